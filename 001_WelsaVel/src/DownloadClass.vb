''' <summary>
''' Carries the outcome of an update check: the newer version's date text when one applies, whether
''' that version is ready to install, and a message for the user.
''' </summary>
Public Class DownloadClass
    ''' <summary>
    ''' Stays empty when no newer version applies; callers test its trimmed length.
    ''' </summary>
    Private _myVerCheckforUpdate As String = String.Empty
    Private _installNewVersion As Boolean = False
    Private _message As String = String.Empty

    Public Property MyVerCheckforUpdate() As String
        Get
            Return _myVerCheckforUpdate
        End Get
        Set(ByVal Value As String)
            _myVerCheckforUpdate = Value
        End Set
    End Property
    Public Property InstallNewVersion() As Boolean
        Get
            Return _installNewVersion
        End Get
        Set(ByVal Value As Boolean)
            _installNewVersion = Value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return _message
        End Get
        Set(ByVal Value As String)
            _message = Value
        End Set
    End Property

End Class

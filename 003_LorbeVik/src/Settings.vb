''' <summary>
''' Holds two read-write settings, a Boolean ListPosition that starts False and an Integer Columns
''' that starts at 3; the setters store any value as given.
''' </summary>
Public Class Settings
    Private _listPosition As Boolean = False
    Public Property ListPosition() As Boolean
        Get
            Return Me._listPosition
        End Get
        Set(value As Boolean)
            Me._listPosition = value
        End Set
    End Property
    Private _columns As Integer = 3
    Public Property Columns() As Integer
        Get
            Return Me._columns
        End Get
        Set(value As Integer)
            Me._columns = value
        End Set
    End Property
End Class

' The maker's control library (WavesControlsLib), which the designers name: its controls are the
' program's own Waves controls under the library's names, so each class here is the program's
' class and adds nothing.

Namespace Global.WavesControlsLib

    Public Class WavesButton : Inherits Global.WelsaVel.WavesButton
    End Class

    Public Class WavesTextBox : Inherits Global.WelsaVel.WavesTextBox
    End Class

    ''' <summary>Declared by frmLogin (003) and never created; the library's rounded button.</summary>
    Public Class gButton : Inherits Global.WelsaVel.WavesButton
    End Class

    ''' <summary>
    ''' Built by DailyDayMonthBillWiseReportForm's export from the column array it fills, a start
    ''' index and two texts; the export reads nothing back from it.
    ''' </summary>
    Public Class WavesCL
        Private ReadOnly _columns As Object(,)
        Private ReadOnly _index As Integer
        Private ReadOnly _text1 As String
        Private ReadOnly _text2 As String

        Public Sub New(columns As Object(,), index As Integer, text1 As String, text2 As String)
            _columns = columns
            _index = index
            _text1 = text1
            _text2 = text2
        End Sub
    End Class

    Namespace WavesControls

        Public Class WavesButton : Inherits Global.WelsaVel.WavesButton
        End Class

        Public Class GalsaNo : Inherits Global.WelsaVel.GalsaNo
        End Class

        Public Class WavesPanel : Inherits Global.WelsaVel.WavesPanel
        End Class

        Public Class WavesTextBox : Inherits Global.WelsaVel.WavesTextBox
        End Class

        Public Class WavesToggleButton : Inherits Global.WelsaVel.WavesToggleButton
        End Class

    End Namespace

End Namespace

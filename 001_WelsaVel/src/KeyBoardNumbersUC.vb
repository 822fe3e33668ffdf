''' <summary>
''' On-screen numeric keypad: each label click sends keystrokes through SendKeys to whichever
''' control currently holds keyboard focus, so the keypad never references its target directly. The
''' digit, double-zero and decimal labels type characters. The Enter label submits, and hides the
''' keypad when OnEnterClose is set, while the Close label sends Escape and always hides it.
''' </summary>
Public Class KeyBoardNumbersUC
#Region "KeyBoard Click"
    ''' <summary>
    ''' Defaults to True, so Enter hides the keypad unless a caller sets OnEnterClose to False.
    ''' </summary>
    Private _onEnterClose As Boolean = True
#End Region

    Private Sub Lbl1_Click(sender As Object, e As EventArgs) Handles Lbl1.Click
        SendKeys.Send("{1}")
        ' End after each character moves the caret to the end of the text, so the next key appends
        ' rather than inserting mid-text.
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl2_Click(sender As Object, e As EventArgs) Handles Lbl2.Click
        SendKeys.Send("{2}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl3_Click(sender As Object, e As EventArgs) Handles Lbl3.Click
        SendKeys.Send("{3}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl4_Click(sender As Object, e As EventArgs) Handles Lbl4.Click
        SendKeys.Send("{4}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl5_Click(sender As Object, e As EventArgs) Handles Lbl5.Click
        SendKeys.Send("{5}")
        SendKeys.Send("{End}")

    End Sub
    Private Sub Lbl6_Click(sender As Object, e As EventArgs) Handles Lbl6.Click
        SendKeys.Send("{6}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl7_Click(sender As Object, e As EventArgs) Handles Lbl7.Click
        SendKeys.Send("{7}")
        SendKeys.Send("{End}")

    End Sub
    Private Sub Lbl8_Click(sender As Object, e As EventArgs) Handles Lbl8.Click
        SendKeys.Send("{8}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl9_Click(sender As Object, e As EventArgs) Handles Lbl9.Click
        SendKeys.Send("{9}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub Lbl0_Click(sender As Object, e As EventArgs) Handles Lbl0.Click
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
    End Sub
    ''' <summary>
    ''' Sends 0 twice, each followed by End, so a field holding 12 becomes 1200.
    ''' </summary>
    Private Sub Lbl00_Click(sender As Object, e As EventArgs) Handles Lbl00.Click
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub LblDec_Click(sender As Object, e As EventArgs) Handles LblDec.Click
        ' Always a period, whatever the current culture's decimal separator.
        SendKeys.Send("{.}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub LblEnter_Click(sender As Object, e As EventArgs) Handles LblEnter.Click
        SendKeys.Send("{Enter}")
        If OnEnterClose Then Me.Visible = False
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' Unlike Enter, Close hides the keypad regardless of OnEnterClose.
        SendKeys.Send("{Esc}")
        Me.Visible = False
    End Sub

    Private Sub KeyBoardNumbersUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Property OnEnterClose() As Boolean
        Get
            Return _onEnterClose
        End Get
        Set(value As Boolean)
            _onEnterClose = value
        End Set
    End Property
End Class

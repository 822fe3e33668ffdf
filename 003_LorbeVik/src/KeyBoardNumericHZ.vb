''' <summary>
''' On-screen numeric keypad whose picture buttons type into another control by sending simulated
''' keystrokes with SendKeys, so the input goes to whatever has keyboard focus rather than to a
''' field on this form. Each digit handler and the decimal handler send their character and then
''' End, so the caret stays at the end of the text between taps. The clear button empties the
''' current line, backspace deletes one character, and enter sends the Enter key.
''' </summary>
Public Class KeyBoardNumericHZ


    Private Sub PictNum1_Click(sender As Object, e As EventArgs) Handles PictNum1.Click
        ' Braces make SendKeys treat the character as a literal key, so "{1}" types the digit 1.
        SendKeys.Send("{1}")
        ' Moving the caret to the end after each character means the next tap appends, even if the
        ' user clicked into the middle of the text.
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum2_Click(sender As Object, e As EventArgs) Handles PictNum2.Click
        SendKeys.Send("{2}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum3_Click(sender As Object, e As EventArgs) Handles PictNum3.Click
        SendKeys.Send("{3}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum4_Click(sender As Object, e As EventArgs) Handles PictNum4.Click
        SendKeys.Send("{4}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum5_Click(sender As Object, e As EventArgs) Handles PictNum5.Click
        SendKeys.Send("{5}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum6_Click(sender As Object, e As EventArgs) Handles PictNum6.Click
        SendKeys.Send("{6}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum7_Click(sender As Object, e As EventArgs) Handles PictNum7.Click
        SendKeys.Send("{7}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum8_Click(sender As Object, e As EventArgs) Handles PictNum8.Click
        SendKeys.Send("{8}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum9_Click(sender As Object, e As EventArgs) Handles PictNum9.Click
        SendKeys.Send("{9}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum0_Click(sender As Object, e As EventArgs) Handles PictNum0.Click
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum1_DoubleClick(sender As Object, e As EventArgs) Handles PictNum1.DoubleClick
        ' Windows Forms raises DoubleClick instead of a second Click when two taps come quickly.
        ' Without these handlers, tapping 1 twice fast would type only one digit.
        SendKeys.Send("{1}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum2_DoubleClick(sender As Object, e As EventArgs) Handles PictNum2.DoubleClick
        SendKeys.Send("{2}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum3_DoubleClick(sender As Object, e As EventArgs) Handles PictNum3.DoubleClick
        SendKeys.Send("{3}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum4_DoubleClick(sender As Object, e As EventArgs) Handles PictNum4.DoubleClick
        SendKeys.Send("{4}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum5_DoubleClick(sender As Object, e As EventArgs) Handles PictNum5.DoubleClick
        SendKeys.Send("{5}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum6_DoubleClick(sender As Object, e As EventArgs) Handles PictNum6.DoubleClick
        SendKeys.Send("{6}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum7_DoubleClick(sender As Object, e As EventArgs) Handles PictNum7.DoubleClick
        SendKeys.Send("{7}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum8_DoubleClick(sender As Object, e As EventArgs) Handles PictNum8.DoubleClick
        SendKeys.Send("{8}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum9_DoubleClick(sender As Object, e As EventArgs) Handles PictNum9.DoubleClick
        SendKeys.Send("{9}")
        SendKeys.Send("{End}")
    End Sub
    Private Sub PictNum0_DoubleClick(sender As Object, e As EventArgs) Handles PictNum0.DoubleClick
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
    End Sub
    'decimal
    Private Sub PictNumDec_Click(sender As Object, e As EventArgs) Handles PictNumDec.Click
        ' A period has no special meaning to SendKeys, but the braces keep it a plain literal key
        ' like the digits.
        SendKeys.Send("{.}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNumClear_Click(sender As Object, e As EventArgs) Handles PictNumClear.Click
        'C
        SendKeys.Send("{Home}")
        ' After Home, Shift+End selects from the line start to its end, so the following Delete
        ' removes the whole line in one step.
        SendKeys.Send("+{End}")
        SendKeys.Send("{Delete}")

    End Sub

    ''' <summary>
    ''' One handler covers both events, so a fast double tap deletes two characters, the same way
    ''' the digit DoubleClick handlers type twice.
    ''' </summary>
    Private Sub PictNumBack_Click(sender As Object, e As EventArgs) Handles PictNumBack.Click, PictNumBack.DoubleClick
        ' The count inside the braces repeats the key, so this sends exactly one backspace.
        SendKeys.Send("{BACKSPACE 1}")
    End Sub

    Private Sub PictNumEnter_Click(sender As Object, e As EventArgs) Handles PictNumEnter.Click
        SendKeys.Send("{Enter}")

    End Sub

End Class

''' <summary>
''' The billing screen's F12 calculator (CalcForm): the result of the expression goes into the box
''' that opened it, and the billing form is enabled again.
''' </summary>
Public Class CalcFormTests

    Private Class CalcUnderTest
        Inherits LorbeVik.CalcForm
        Public Sub Press(ByVal key As Keys)
            OnKeyDown(New KeyEventArgs(key))
        End Sub
    End Class

    Private Function OpenFrom(ByVal caller As Form, ByVal box As TextBox, ByVal expression As String) As CalcUnderTest
        caller.Controls.Add(box)
        caller.Show()
        caller.Enabled = False
        Dim calc As New CalcUnderTest With {.meLoadForm = caller, .meLoadObj = box}
        calc.Show()
        calc.TxtExpression.Text = expression
        Return calc
    End Function

    <Fact>
    Public Sub EnterPutsTheResultIntoTheCallingBox()
        Dim caller As New Form, box As New TextBox With {.Text = "8901"}
        OpenFrom(caller, box, "12*3+4").Press(Keys.Enter)
        Assert.Equal("40", box.Text)
        Assert.True(caller.Enabled)
        caller.Close()
    End Sub

    <Fact>
    Public Sub AnIncompleteExpressionLeavesTheBoxAsItWas()
        Dim caller As New Form, box As New TextBox With {.Text = "8901"}
        OpenFrom(caller, box, "12*").Press(Keys.Enter)
        Assert.Equal("8901", box.Text)
        Assert.True(caller.Enabled)
        caller.Close()
    End Sub
End Class

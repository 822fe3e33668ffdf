''' <summary>
''' A small calculator opened with F12 from the billing screen. The expression is worked out as
''' it is typed; Enter puts the result into meLoadObj (the box that opened it) and closes, Escape
''' closes without it. Closing re-enables meLoadForm.
''' </summary>
Public Class CalcForm
    Public meLoadForm As Form
    Public meLoadObj As Object

    Private Sub CalcForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtExpression.Text = String.Empty
        LblResult.Text = String.Empty
        TxtExpression.Focus()
    End Sub

    Private Sub TxtExpression_TextChanged(sender As Object, e As EventArgs) Handles TxtExpression.TextChanged
        LblResult.Text = Calculate(TxtExpression.Text)
    End Sub

    Private Sub CalcForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meLoadObj IsNot Nothing AndAlso LblResult.Text.Length > 0 Then meLoadObj.Text = LblResult.Text
            e.Handled = True
            e.SuppressKeyPress = True
            Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub CalcForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If meLoadForm IsNot Nothing Then
            meLoadForm.Enabled = True
            meLoadForm.Activate()
        End If
        If meLoadObj IsNot Nothing Then meLoadObj.Focus()
    End Sub

    ''' <summary>
    ''' The value of an arithmetic expression such as "12*3+4", or an empty string while it is
    ''' incomplete or not a number.
    ''' </summary>
    Public Shared Function Calculate(ByVal expr As String) As String
        If Trim(expr & String.Empty).Length = 0 Then Return String.Empty
        Try
            Dim ev As New NCalc.Expression(expr)
            Dim r As Object = ev.Evaluate()
            If r Is Nothing OrElse Not IsNumeric(r) Then Return String.Empty
            Return CDbl(r).ToString(Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
End Class

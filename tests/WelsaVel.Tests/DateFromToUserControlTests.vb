Imports System.ComponentModel
Imports System.Reflection
Imports WelsaVel

' Reports read both boxes as the period; leaving a From date later than the To date moves the To
' date up to it, so the period never runs backwards.
Public Class DateFromToUserControlTests

    <Fact>
    Public Sub FromLaterThanTo_MovesToUp()
        Using c As New DateFromToUserControl()
            c.txtDateFrom.Text = "15-05-2024"
            c.txtDateTo.Text = "01-04-2024"
            Dim validating = GetType(DateFromToUserControl).GetMethod("txtDate_Validating", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim e As New CancelEventArgs()
            validating.Invoke(c, New Object() {c.txtDateFrom, e})
            Assert.False(e.Cancel)
            Assert.Equal("15-05-2024", c.txtDateTo.Text)
        End Using
    End Sub

End Class

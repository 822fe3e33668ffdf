Imports System.Reflection
Imports WelsaVel

' The period picker's labels fill both boxes: the last quarter is the calendar quarter before
' today's, the whole year is the financial year.
Public Class SelectperiodformTests

    Private Shared Sub ClickLabel(f As Selectperiodform, lbl As Object)
        GetType(Selectperiodform).GetMethod("LblPeriod_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {lbl, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub PeriodLabels_FillBothBoxes()
        Using f As New Selectperiodform()
            Dim t As Date = Today.Date
            Dim q As Integer = ((t.Month - 1) \ 3) * 3 + 1
            Dim qStart As New Date(t.Year, q, 1)
            ClickLabel(f, f.LblLastQuarter)
            Assert.Equal(qStart.AddMonths(-3).ToString("dd-MM-yyyy"), f.txtDateFrom.Text)
            Assert.Equal(qStart.AddDays(-1).ToString("dd-MM-yyyy"), f.txtDateTo.Text)

            financialyearfrom = New Date(2024, 4, 1)
            financialyearto = New Date(2025, 3, 31)
            ClickLabel(f, f.LblWholeYear)
            Assert.Equal("01-04-2024", f.txtDateFrom.Text)
            Assert.Equal("31-03-2025", f.txtDateTo.Text)
        End Using
    End Sub

End Class

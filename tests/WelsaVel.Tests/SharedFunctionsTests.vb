Imports WelsaVel

' Report amounts use Indian digit grouping (lakh, crore), and a zero amount is left blank
' unless the caller asks to see it.
Public Class SharedFunctionsTests

    <Fact>
    Public Sub FormatAmountValue_GroupsIndianStyleAndSuppressesZero()
        Assert.Equal("12,34,567.89", SharedFunctions.FormatAmountValue(1234567.891D, False))
        Assert.Equal("999.00", SharedFunctions.FormatAmountValue("999", False))
        Assert.Equal("0.00", SharedFunctions.FormatAmountValue(DBNull.Value, False))
        Assert.Equal("", SharedFunctions.FormatAmountValue(0D))
    End Sub

    ' The lists' grid style (16 pt bold for the company list): Mono draws no text in a row lower
    ' than its font.
    <Fact>
    Public Sub FormatDataGridView_MakesRowsTallEnoughForTheFont()
        Using dgv As New Windows.Forms.DataGridView
            SharedFunctions.FormatDataGridView(dgv, SharedFunctions.StyleGrid.Bold, Drawing.Color.White, "Courier New", Drawing.Color.Black, Drawing.Color.Yellow, Drawing.Color.Black, 6)
            Assert.True(dgv.RowTemplate.Height > dgv.DefaultCellStyle.Font.Height)
        End Using
    End Sub

End Class

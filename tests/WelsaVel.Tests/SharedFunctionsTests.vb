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

End Class

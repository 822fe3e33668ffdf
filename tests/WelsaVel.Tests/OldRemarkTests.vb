Imports WelsaVel

' A saved voucher's narration is kept for NarrationForm's previous-narration list, oldest first;
' a voucher saved without narration adds nothing.
Public Class OldRemarkTests

    <Fact>
    Public Sub OldRemark_KeepsNarrationsInOrderAndSkipsBlank()
        Dim start As Integer = transactionmodule.oldRemIndex
        transactionmodule.OldRemark("BEING GOODS SOLD", "BILL 12")
        transactionmodule.OldRemark("  ", "")
        transactionmodule.OldRemark("CASH PAID", "")
        Assert.Equal(start + 2, transactionmodule.oldRemIndex)
        Assert.Equal("BEING GOODS SOLD", transactionmodule.oldRemark1(start))
        Assert.Equal("BILL 12", transactionmodule.oldRemark2(start))
        Assert.Equal("CASH PAID", transactionmodule.oldRemark1(start + 1))
    End Sub
End Class

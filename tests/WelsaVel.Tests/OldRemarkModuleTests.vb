Imports Xunit

' The session's narration history (OldRemarkModule.OldRemark, filled on each voucher save and listed
' newest first by NarrationForm's "previous narration" view).
Public Class OldRemarkModuleTests

    <Fact>
    Public Sub Saved_narrations_are_kept_in_order_and_blank_ones_are_not()
        Dim before As Integer = WelsaVel.OldRemarkModule.oldRemIndex
        WelsaVel.OldRemarkModule.OldRemark("BEING CASH PAID", "RENT")
        WelsaVel.OldRemarkModule.OldRemark("  ", "")
        WelsaVel.OldRemarkModule.OldRemark("BEING CHEQUE RECEIVED", "")
        Assert.Equal(before + 2, WelsaVel.OldRemarkModule.oldRemIndex)
        Assert.Equal("BEING CASH PAID", WelsaVel.OldRemarkModule.oldRemark1(before))
        Assert.Equal("RENT", WelsaVel.OldRemarkModule.oldRemark2(before))
        Assert.Equal("BEING CHEQUE RECEIVED", WelsaVel.OldRemarkModule.oldRemark1(before + 1))
    End Sub
End Class

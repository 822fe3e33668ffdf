''' <summary>
''' The narrations (remark 1 and 2) of the vouchers saved in this session, oldest first:
''' VoucherEntryForm adds each saved voucher's pair through OldRemark, and NarrationForm's
''' "previous narration" list shows them newest first.
''' </summary>
Module OldRemarkModule
    Public oldRemark1() As String = {}
    Public oldRemark2() As String = {}
    Public oldRemIndex As Integer = 0

    Public Sub OldRemark(ByVal remark1 As String, ByVal remark2 As String)
        If Trim(remark1 & remark2).Length = 0 Then Exit Sub
        ReDim Preserve oldRemark1(oldRemIndex)
        ReDim Preserve oldRemark2(oldRemIndex)
        oldRemark1(oldRemIndex) = remark1
        oldRemark2(oldRemIndex) = remark2
        oldRemIndex += 1
    End Sub
End Module

Partial Module transactionmodule

    ''' <summary>
    ''' The narrations (remark lines 1 and 2) of the vouchers saved in this session, oldest first;
    ''' oldRemIndex is how many are kept. NarrationForm lists them newest first.
    ''' </summary>
    Public oldRemark1() As String = {}
    Public oldRemark2() As String = {}
    Public oldRemIndex As Integer

    ''' <summary>Keeps a saved voucher's narration for the previous-narration list; a blank one is not kept.</summary>
    Public Sub OldRemark(ByVal remark1 As String, ByVal remark2 As String)
        If Trim(remark1 & remark2).Length = 0 Then Exit Sub
        ReDim Preserve oldRemark1(oldRemIndex)
        ReDim Preserve oldRemark2(oldRemIndex)
        oldRemark1(oldRemIndex) = remark1
        oldRemark2(oldRemIndex) = remark2
        oldRemIndex += 1
    End Sub
End Module

Partial Class LoanListForm
    ''' <summary>
    ''' Expands a number range into the quoted list the report filters take, each number prefixed
    ''' by mySeries, as the other list forms do: "INV008" to "INV011" gives
    ''' '0','INV008','INV009','INV010','INV011'. Text before the first digit and the padding width
    ''' come from the start number.
    ''' </summary>
    Public Function GET_FromToNo(startno As String, endno As String) As String
        Dim fromTo As String = "'0'"
        If mySeries = Nothing Then mySeries = ""
        Dim s As String = Trim(startno), e As String = Trim(endno)
        Dim sPos As Integer = s.IndexOfAny("0123456789".ToCharArray())
        Dim ePos As Integer = e.IndexOfAny("0123456789".ToCharArray())
        If sPos < 0 Or ePos < 0 Then Return fromTo
        Dim width As Integer = s.Length - sPos
        For w As Integer = CInt(Val(s.Substring(sPos))) To CInt(Val(e.Substring(ePos)))
            fromTo &= ",'" & mySeries & s.Substring(0, sPos) & Format(w, New String("0"c, width)) & "'"
        Next
        Return fromTo
    End Function
End Class

Partial Module PrintingModule

    ''' <summary>
    ''' The D.M.P. layout of the loaded format: the same header, item and grand-total rows that
    ''' Print_LaserPage draws, placed in character columns and lines instead of pixels. A page has
    ''' ftp_headLine header lines, ftp_itemLine item lines and ftp_footLine footer lines, and ends
    ''' with a form feed; the grand total goes on the last page only.
    ''' </summary>
    Friend Function DMP_PageText(ByVal myVoucher As Double) As List(Of String)
        Dim lines As New List(Of String)
        Try
            Dim itemLines As Integer = Math.Max(1, ftp_itemLine)
            Dim pageLines As Integer = Math.Max(1, ftp_headLine + itemLines + ftp_footLine)
            Dim Hrows As DataRow() = dtMdoc.Select("frmname='" & Replace(FormatName.Trim(), "'", "''") & "' and FRMhead='B. HEADER' AND SUBSTRING(field,1,2)<>'**'", "sno")
            Dim Drows As DataRow() = dtMdoc.Select("frmname='" & Replace(FormatName.Trim(), "'", "''") & "' and FRMhead='C. ITEMS' AND SUBSTRING(field,1,2)<>'**'", "sno")
            Dim Frows As DataRow() = dtMdoc.Select("frmname='" & Replace(FormatName.Trim(), "'", "''") & "' and FRMhead='F. GRAND TOTAL' AND SUBSTRING(field,1,2)<>'**'", "sno")
            PageNo = 1
            DmpPrintingModule.rowno = 0
            Do
                Dim page(pageLines - 1) As String
                For Each rr As DataRow In Hrows
                    Dim FieldName As String = rr("field").ToString()
                    If FieldName.Contains("IIF(") Then FieldName = IF_Condition_PrintText(FieldName, "B. HEADER")
                    If FieldName.Contains("DrawText") AndAlso FieldName.Contains("(") Then
                        Dim s() As String = ParseSettingsString(FieldName.Substring(FieldName.IndexOf("(") + 1).TrimEnd(")"))
                        DMP_Put(page, Val(s(1)), s, ResolveVariable(s(3), "H", myVoucher, 0))
                    End If
                Next

                Dim n As Integer = 0
                While DmpPrintingModule.rowno < disDs.Rows.Count AndAlso n < itemLines
                    For Each Dr1 As DataRow In Drows
                        Dim FieldString As String = Dr1("field").ToString
                        If FieldString.StartsWith("DT") Then
                            Dim oneR As String() = ParseSettingsString(FieldString.Substring(4).TrimEnd(")"))
                            DMP_Put(page, ftp_headLine + n, oneR, ResolveVariable(oneR(2), "I", myVoucher, DmpPrintingModule.rowno))
                        End If
                    Next
                    DmpPrintingModule.rowno += 1
                    n += 1
                End While

                If DmpPrintingModule.rowno >= disDs.Rows.Count Then
                    For Each Fr As DataRow In Frows
                        Dim FieldName As String = Fr("field").ToString()
                        If FieldName.Contains("IIF") Then FieldName = IF_Condition_PrintText(FieldName, "F. GRAND TOTAL")
                        If String.IsNullOrEmpty(FieldName) Then Continue For
                        Dim oneR As String() = ParseSettingsString(FieldName.Substring(FieldName.IndexOf("(") + 1).TrimEnd(")"))
                        ' An "L" prefix counts lines below the item area, as on the laser page.
                        Dim lineNo As Integer = If(oneR(1).StartsWith("L"), ftp_headLine + itemLines + CInt(Val(oneR(1).Substring(1))), CInt(Val(oneR(1))))
                        DMP_Put(page, lineNo, oneR, ResolveVariable(oneR(3), "F", myVoucher, 0))
                    Next
                End If

                For Each ln As String In page
                    lines.Add(If(ln, String.Empty).TrimEnd())
                Next
                lines(lines.Count - 1) &= Chr(12)
                PageNo += 1
            Loop While DmpPrintingModule.rowno < disDs.Rows.Count
        Catch ex As Exception
            MsgBox("Critical Print Error: " & ex.Message)
        End Try
        PageNo = 1
        DmpPrintingModule.rowno = 0
        Return lines
    End Function

    ''' <summary>
    ''' Writes txt into page line lineNo from column s(0), padded or cut to the width field and
    ''' aligned as DrawMyText aligns (2 centre, 1 right, else left). Lines outside the page are
    ''' dropped.
    ''' </summary>
    Private Sub DMP_Put(ByVal page() As String, ByVal lineNo As Integer, ByVal s() As String, ByVal txt As String)
        If lineNo < 0 OrElse lineNo >= page.Length Then Exit Sub
        Dim offset As Integer = If(s.Length > 10, 1, 0)
        Dim col As Integer = Math.Max(0, CInt(Val(s(0))))
        Dim width As Integer = If(s.Length > 1 + offset, CInt(Val(s(1 + offset))), 0)
        Dim align As Integer = If(s.Length > 6 + offset, CInt(Val(s(6 + offset))), 0)
        txt = If(txt, String.Empty)
        If width > 0 Then
            If txt.Length > width Then txt = txt.Substring(0, width)
            Select Case align
                Case 2
                    txt = txt.PadLeft((width + txt.Length) \ 2).PadRight(width)
                Case 1
                    txt = txt.PadLeft(width)
                Case Else
                    txt = txt.PadRight(width)
            End Select
        End If
        Dim ln As String = If(page(lineNo), String.Empty).PadRight(col + txt.Length)
        page(lineNo) = ln.Substring(0, col) & txt & ln.Substring(col + txt.Length)
    End Sub
End Module

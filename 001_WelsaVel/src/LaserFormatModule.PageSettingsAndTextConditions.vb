' Fills the text lines of a laser print layout. Bracketed fields such as [NAME.10.2.R] are
' replaced with looked-up values, and IIF expressions pick one of two quoted texts by comparing a
' field with a literal or with another field. These functions reach the lookup routines only
' through module-level state: they set Vari_Name and the length, decimal, alignment or substring
' fields, call the lookup for the report section, then read the result from Print_Text. That order
' must hold for every field. A page-settings handler also forces a custom paper size for preview,
' file or PDF output when a page width and height are configured.
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module LaserFormatModule

    ''' <summary>
    ''' The custom size applies only for preview, for file output or for the PDF printer matched by
    ''' exact name. Val turns a blank or non-numeric configured width or height into zero, which
    ''' keeps the printer's own paper size. PaperSize reads pageWidth and pageHeight as hundredths
    ''' of an inch.
    ''' </summary>
    Private Sub Print_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        If myPrintAction = PrintAction.PrintToPreview Or myPrintAction = PrintAction.PrintToFile Or e.PageSettings.PrinterSettings.PrinterName = "Microsoft Print to PDF" Then
            If Val(ftp_PageSizeWIDTH) > 0.0 AndAlso Val(ftp_PageSizeHEIGHT) > 0.0 Then
                e.PageSettings.PaperSize = New PaperSize("Custom Size", LaserFormatModule.pageWidth, LaserFormatModule.pageHeight)
            End If
        End If
    End Sub

    Private Function CheckException() As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Substitutes every bracketed field in a header or page-break line. When typ is "P" the
    ''' page-break lookup runs for the current voucher; any other typ uses the header lookup.
    ''' </summary>
    Public Function ConcatenateTextHeader(ByVal txtValue As String, ByVal typ As String) As String
        Dim mymainstr As String = txtValue

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim tmp2 As String = String.Empty
        Dim tmp3 As String = String.Empty
        Dim typename As String = String.Empty

        ' Apostrophes are stripped before parsing, so they never reach the output. mymainstr keeps
        ' the unstripped line for the leading-space test at the end.
        txtValue = Replace(txtValue, "'", "")

        ' The bound is fixed at entry. Each pass handles the first bracket pair, which Replace
        ' then removes, and the loop exits once no pair is left.
        For k As Integer = 1 To txtValue.Length
            If InStr(txtValue, "[") <= 0 OrElse InStr(txtValue, "]") <= 0 Then Exit For
            j = InStr(txtValue, "[")
            i = InStr(txtValue, "]")
            tmp2 = Mid(txtValue, j, i - j + 1)
            ' Cleared for every field so that an "R" from an earlier field does not carry over to
            ' a field without alignment.
            Vari_Align = String.Empty
            Dim vicount As Integer = 0
            ' Counts the dots in the token. When a dot is found, icount1 jumps to it and Next
            ' steps past it, so each dot counts once; "[AMT.12.2.R]" gives 3.
            For icount1 As Integer = 1 To Len(tmp2)
                If InStr(icount1, tmp2, ".") Then
                    vicount = vicount + 1
                    icount1 = InStr(icount1, tmp2, ".")
                End If
            Next
            ' Three dots: "[AMT.12.2.R]" gives name AMT, length 12, decimals 2 and align "R", with
            ' the closing bracket cut from the last segment.
            If vicount = 3 Then
                Vari_Length = Split(tmp2, ".")(1)
                Vari_Deci = Split(tmp2, ".")(2)
                Vari_Align = Mid(Split(tmp2, ".")(3), 1, Len(Split(tmp2, ".")(3)) - 1)
                Vari_Name = Mid(tmp2, 2, InStr(1, tmp2, ".") - 2)
            ElseIf vicount = 2 Then
                ' Two dots: "[AMT.12.2]" gives length 12 and decimals 2, with the bracket cut from
                ' the decimals.
                Vari_Length = Split(tmp2, ".")(1)
                Vari_Deci = Mid(Split(tmp2, ".")(2), 1, Len(Split(tmp2, ".")(2)) - 1)
                Vari_Name = Mid(tmp2, 2, InStr(1, tmp2, ".") - 2)
            ElseIf vicount = 0 Then
                ' No dots: "[AMT]" gives name AMT and length 0, so right alignment can only pad an
                ' empty value.
                Vari_Length = 0
                Vari_Name = Mid(tmp2, 2, Len(tmp2) - 2)
            Else
                ' One dot: "[AMT.12]" gives length 12, with the bracket cut from it.
                Vari_Length = Mid(Split(tmp2, ".")(1), 1, Len(Split(tmp2, ".")(1)) - 1)
                Vari_Name = Mid(tmp2, 2, InStr(1, tmp2, ".") - 2)
            End If
            tmp3 = String.Empty
            ' A field with fewer than two dots is looked up with no decimals. The line's count is
            ' put back afterwards, as ResolveVariable proper-cases the line when it is 1.
            Dim lineDeci As Integer = Vari_Deci
            If vicount < 2 Then Vari_Deci = 0
            ' Both lookups leave their value in Print_Text. The header lookup is passed 0.0, while
            ' the page-break lookup gets myVoucher.
            If typ = "P" Then
                get_Variables_value_PAGEBREAK_LASER(myVoucher)
                tmp3 = Print_Text
            Else
                Get_Variables_value_HEADER_LASER(0.0)
                tmp3 = Print_Text
            End If
            Vari_Deci = lineDeci
            ' Left-pads to the field length. With length 10 and Print_Text "125.50" (6
            ' characters), four spaces are added. A longer value is kept whole and never cut.
            If Vari_Align = "R" Then
                If Vari_Length >= Len(Print_Text) Then
                    tmp3 = New String(" ", Vari_Length - Len(Print_Text)) & tmp3
                End If
            End If
            ' Replace swaps every copy of the token, so a field repeated in the line is looked up
            ' only once.
            txtValue = Replace(txtValue, tmp2, tmp3)
        Next k
        ' A line that starts with a space keeps its leading and trailing padding. Any other line
        ' is trimmed on both sides.
        If Mid(mymainstr, 1, 1) <> " " Then
            txtValue = Trim(txtValue)
        End If
        Return txtValue
    End Function

    ''' <summary>
    ''' Works the same way for item rows, looking values up for row myrowno of voucher myvch. Unlike
    ''' the header version, it does not reset the decimals for one-dot fields and does not trim the
    ''' result.
    ''' </summary>
    Public Function ConcatenateTextItems(ByVal txtValue As String, ByVal typ As String, ByVal myrowno As Double, ByVal myvch As Double) As String
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim tmp2 As String = String.Empty
        Dim tmp3 As String = String.Empty
        Dim typename As String = String.Empty

        txtValue = Replace(txtValue, "'", "")
        For k As Integer = 1 To txtValue.Length
            If InStr(txtValue, "[") <= 0 OrElse InStr(txtValue, "]") <= 0 Then Exit For
            j = InStr(txtValue, "[")
            i = InStr(txtValue, "]")
            tmp2 = Mid(txtValue, j, i - j + 1)
            Vari_Align = String.Empty
            Dim vicount As Integer = 0
            For icount1 As Integer = 1 To Len(tmp2)
                If InStr(icount1, tmp2, ".") Then
                    vicount = vicount + 1
                    icount1 = InStr(icount1, tmp2, ".")
                End If
            Next
            If vicount = 3 Then
                Vari_Length = Split(tmp2, ".")(1)
                Vari_Deci = Split(tmp2, ".")(2)
                Vari_Align = Mid(Split(tmp2, ".")(3), 1, Len(Split(tmp2, ".")(3)) - 1)
                Vari_Name = Mid(tmp2, 2, InStr(1, tmp2, ".") - 2)
            ElseIf vicount = 2 Then
                Vari_Length = Split(tmp2, ".")(1)
                Vari_Deci = Mid(Split(tmp2, ".")(2), 1, Len(Split(tmp2, ".")(2)) - 1)
                Vari_Name = Mid(tmp2, 2, InStr(1, tmp2, ".") - 2)
            Else
                Vari_Length = Mid(Split(tmp2, ".")(1), 1, Len(Split(tmp2, ".")(1)) - 1)
                Vari_Name = Mid(tmp2, 2, InStr(1, tmp2, ".") - 2)
            End If
            tmp3 = String.Empty
            ' Fills Print_Text from the item lookup, using the Vari_* fields just parsed.
            get_Variables_value_ITEMS_LASER(myrowno, myvch)
            If Vari_Align = "R" Then
                If Vari_Length >= Len(Print_Text) Then
                    tmp3 = New String(" ", Vari_Length - Len(Print_Text)) & Print_Text
                Else
                    tmp3 = Print_Text
                End If
            Else
                tmp3 = Print_Text
            End If
            txtValue = Replace(txtValue, tmp2, tmp3)
        Next k
        Return txtValue
    End Function

    ''' <summary>
    ''' Evaluates "IIF(condition;'true text';'false text')" and returns the chosen text without its
    ''' quotes. For example, "IIF(BH_QTY&gt;0;'Yes';'No')" returns Yes when QTY is positive. hed
    ''' names the report section, which decides how fields are looked up.
    ''' </summary>
    Public Function IF_Condition_PrintText(ByVal lin As String, ByVal hed As String) As String
        Dim chk As Boolean = False
        Dim chk1 As Boolean = False
        Dim i As Integer = 0
        Dim lin1 As String = lin
        Dim true_statement As String = String.Empty
        Dim false_statement As String = String.Empty
        Try
            Dim part1, part2, part3, logexpr As String
            part1 = String.Empty
            part2 = String.Empty
            part3 = String.Empty
            logexpr = String.Empty
            ' Each pass parses one IIF level. The loop repeats only to descend into an IIF nested
            ' in the false branch.
            Do
                i = InStr(1, lin1, ";")
                ' For "IIF(A>1;'X';'Y')", part1 is "IIF(A>1" up to the first semicolon, and the
                ' split at "(" leaves "A>1".
                part1 = Mid(lin1, 1, i - 1)
                part1 = Split(part1, "(")(1)
                i = InStr(i + 1, lin1, ";")
                true_statement = Trim(Split(lin1, ";")(1))
                ' Takes everything after the second semicolon but drops the last character, the
                ' closing parenthesis, so "'Y')" becomes "'Y'".
                false_statement = Trim(Mid(lin1, i + 1, Len(lin1) - i - 1))
                ' The two-character operators are tested first so that ">=" is not split at ">".
                ' "#" means not equal. The loop body exits on the first operator it finds.
                For k As Integer = 0 To 5
                    If InStr(part1, ">=") > 0 Then
                        part2 = Split(part1, ">=")(0)
                        part3 = Split(part1, ">=")(1)
                        logexpr = ">="
                        Exit For
                    ElseIf InStr(part1, "<=") > 0 Then
                        part2 = Split(part1, "<=")(0)
                        part3 = Split(part1, "<=")(1)
                        logexpr = "<="
                        Exit For
                    ElseIf InStr(part1, ">") > 0 Then
                        part2 = Split(part1, ">")(0)
                        part3 = Split(part1, ">")(1)
                        logexpr = ">"
                        Exit For
                    ElseIf InStr(part1, "<") > 0 Then
                        part2 = Split(part1, "<")(0)
                        part3 = Split(part1, "<")(1)
                        logexpr = "<"
                        Exit For
                    ElseIf InStr(part1, "=") > 0 Then
                        part2 = Split(part1, "=")(0)
                        part3 = Split(part1, "=")(1)
                        logexpr = "="
                        Exit For
                    ElseIf InStr(part1, "#") > 0 Then
                        part2 = Split(part1, "#")(0)
                        part3 = Split(part1, "#")(1)
                        logexpr = "#"
                        Exit For
                    End If
                Next

                Vari_Name = part2
                ' "NAME|3|2" selects 2 characters from position 3 of the value. Without a pipe,
                ' both are zero and the whole value is compared.
                If InStr(Vari_Name, "|") > 0 Then
                    Vari_SP = Split(Vari_Name, "|")(1)
                    Vari_SPL = Split(Vari_Name, "|")(2)
                    Vari_Name = Split(Vari_Name, "|")(0)
                Else
                    Vari_SP = 0
                    Vari_SPL = 0
                End If
                ' Header and grand-total fields are read directly through variAble. Items and
                ' subtotals use the current rowno and voucher, and any other section uses the
                ' header lookup.
                If hed = "B. HEADER" Or hed = "F. GRAND TOTAL" Then
                    Print_Text = variAble(Vari_Name)
                ElseIf hed = "C. ITEMS" Then
                    get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                ElseIf hed = "E. SUB TOTAL" Then
                    get_Variables_value_SUBTOTAL_LASER(rowno, myVoucher)
                Else
                    Get_Variables_value_HEADER_LASER(myVoucher)
                End If
                If Vari_SP > 0 And Vari_SPL > 0 Then
                    Print_Text = Mid(Print_Text, Vari_SP, Vari_SPL)
                End If
                part2 = Print_Text
                ' The right operand is looked up only when it holds one of these field prefixes.
                ' Otherwise it stays a literal number or quoted text.
                If InStr(part3, "BH_") > 0 Or InStr(part3, "BI_") > 0 Or InStr(part3, "BF_") > 0 Or InStr(part3, "BS_") > 0 Then
                    Vari_Name = part3
                    If InStr(Vari_Name, "|") > 0 Then
                        Vari_SP = Split(Vari_Name, "|")(1)
                        Vari_SPL = Split(Vari_Name, "|")(2)
                        Vari_Name = Split(Vari_Name, "|")(0)
                    Else
                        Vari_SP = 0
                        Vari_SPL = 0
                    End If
                    If hed = "B. HEADER" Or hed = "F. GRAND TOTAL" Then
                        Print_Text = variAble(Vari_Name)
                    ElseIf hed = "C. ITEMS" Then
                        get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                    ElseIf hed = "E. SUB TOTAL" Then
                        get_Variables_value_SUBTOTAL_LASER(rowno, myVoucher)
                    Else
                        Get_Variables_value_HEADER_LASER(myVoucher)
                    End If
                    If Vari_SP > 0 And Vari_SPL > 0 Then
                        Print_Text = Mid(Print_Text, Vari_SP, Vari_SPL)
                    End If
                    part3 = Print_Text
                End If
                ' The ordering operators always compare Val of both sides, so non-numeric text
                ' counts as 0.
                For j As Integer = 0 To 5
                    If logexpr = ">" Then
                        If Val(part2) > Val(part3) Then
                            chk = True
                        Else
                            chk = False
                        End If
                        Exit For
                    ElseIf logexpr = "<" Then
                        If Val(part2) < Val(part3) Then
                            chk = True
                        Else
                            chk = False
                        End If
                        Exit For
                    ElseIf logexpr = "=" Then
                        ' A quoted operand such as "'Y'" is compared as text with Y. An unquoted
                        ' one is compared numerically, so "5" equals "5.0".
                        If InStr(part3, "'") > 0 Then
                            If part2 = Split(part3, "'")(1) Then
                                chk = True
                            Else
                                chk = False
                            End If
                        Else
                            If Val(part2) = Val(part3) Then
                                chk = True
                            Else
                                chk = False
                            End If
                        End If
                        Exit For
                    ElseIf logexpr = "#" Then
                        If InStr(part3, "'") > 0 Then
                            If part2 <> Split(part3, "'")(1) Then
                                chk = True
                            Else
                                chk = False
                            End If
                        Else
                            If Val(part2) <> Val(part3) Then
                                chk = True
                            Else
                                chk = False
                            End If
                        End If
                        Exit For
                    ElseIf logexpr = ">=" Then
                        If Val(part2) >= Val(part3) Then
                            chk = True
                        Else
                            chk = False
                        End If
                        Exit For
                    ElseIf logexpr = "<=" Then
                        If Val(part2) <= Val(part3) Then
                            chk = True
                        Else
                            chk = False
                        End If
                        Exit For
                    End If
                Next
                ' A false result whose false branch holds an IIF goes round again on that branch,
                ' with its first and last characters dropped. "IIF(B=2;'Y';'Z')" becomes
                ' "IF(B=2;'Y';'Z'", which the "(" split and the semicolon parsing still read
                ' correctly.
                If chk = True Then
                    chk1 = True
                ElseIf InStr(false_statement, "IIF(") > 0 Then
                    chk1 = False
                    lin1 = Mid(false_statement, 2, Len(false_statement) - 2)
                Else
                    chk1 = True
                End If
            Loop Until chk1 = True

        Catch ex As Exception

        End Try

        ' Removes the surrounding quotes, so "'Yes'" becomes Yes. Any error inside the loop is
        ' swallowed, and the statements parsed up to that point are used.
        true_statement = Mid(true_statement, 2, Len(true_statement) - 2)
        false_statement = Mid(false_statement, 2, Len(false_statement) - 2)
        If chk = True Then
            lin = true_statement
        Else
            lin = false_statement
        End If
        Return lin
    End Function

End Module

' Lays out a voucher as plain text lines in the DataTable myViewMe, one row per printed line, each
' row tagged with a running sno. For every page, the routine fills a header, item lines and a
' footer from template rows in fdt, replacing each bracketed token with text from the
' _get_Variables_value_* lookups, IF_Condition_PrintText, AmountinWords and Variabel_Align. Token
' state (fld, stPOS, enPOS, Vari_Name, Vari_Length, Vari_Deci, varAlign, word, Print_Text,
' LineString) and paging state (rowno, SERIALNO) are declared outside this routine and rewritten
' token by token. For that reason a lookup has to run right after the token's name, width and
' decimals are set. When ftp_SpaceBtGrandTotal is Y, the routine finally checks that the table
' holds exactly the page-count multiple of the ftp_ section heights.
Imports WelsaVel.Print
Imports System.Data.SqlClient
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Newtonsoft.Json

Imports System.Management
Imports TaxProEInvoice.API
Imports CaldaTro
Imports WavesWhatsApp

Imports Ionic.Zip

Partial Module VoucherPrintingModule

#Region "Lase Format"

    ''' <summary>
    ''' Builds the pages in order: header, then brought-forward lines from page 2 on, then items
    ''' until the page's item slots fill, then filler, then a page-break footer, or the grand-total
    ''' footer on the last page; myVoucher is handed to every lookup.
    ''' </summary>
    Sub designVoucher_DMPformat(ByVal myVoucher As Double, ByVal myBill As String)
        ' Counts the dots in a token name: 0 means no format, 1 means a width follows and 2 means
        ' a width and a decimal count follow.
        Dim varRow As Integer = 0
        ' LineString, SERIALNO and rowno live outside this routine, so they are reset here;
        ' otherwise a new voucher would carry on the previous one's numbering and item position.
        LineString = ""
        myViewMe = New DataTable
        myViewMe.Columns.Add("sno")
        myViewMe.Columns.Add("field")
        ' The 1-based item slot to fill next on the current page; it survives across pages and is
        ' reset only when a page fills at the Mod test below.
        Dim rowcout As Integer = 1
        SERIALNO = 0
        rowno = 0
        ' rowno is the index of the next myDtVch row to print, so each page picks up where the
        ' previous page's item loop stopped.
        For pagecount As Integer = 1 To noOfPage

            ' Counts header lines written on this page so the header never exceeds ftp_headLine;
            ' it is reused for the footer.
            Dim rowcout1 As Integer = 1

            Try

                '**************************************************************************
                '*************************     HEADER PART      ***************************

                For Each FData In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "SNO")

                    ' The Select drops templates whose field starts with "**" and orders by SNO;
                    ' templates beyond ftp_headLine are skipped rather than ending the loop.
                    If rowcout1 <= ftp_headLine Then
                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0
                        ' The body reassigns varPrintTxt to enPOS or to the full length, so each
                        ' pass handles one token plus the literal text before it. For "No:[A]xy",
                        ' pass one emits "No:" and A's value, and pass two emits "xy" and then
                        ' ends the loop.
                        For varPrintTxt = 0 To Len(RTrim(FData("Field")))
                            LineLng = Len(RTrim(FData("Field")))
                            fld = RTrim(FData("Field"))
                            ' Searches for the next "[" after the previous token's "]" (enPOS), or
                            ' from the start on the first pass.
                            stPOS = InStr(enPOS + 1, fld, "[")
                            If stPOS = 0 Then
                                ' With no "[" left, enPOS becomes the length of the trailing text
                                ' (LineLng - enPOS) and is later used as a Mid length: for
                                ' "No:[A]xy", 8 - 6 = 2.
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If
                            ' The text between the brackets, for example "[AMT.12.2]" gives
                            ' "AMT.12.2"; on the trailing-text pass it is just a slice of the line
                            ' start.
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                ' IIF tokens are resolved first, and the returned text is then
                                ' parsed exactly like a plain token.
                                Vari_Name = IF_Condition_PrintText(Vari_Name, FData("frmhead"))
                            Else
                                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            End If
                            varAlign = ""
                            varRow = 0
                            Vari_Deci = 0
                            Vari_Length = 0
                            ' A token containing a single quote is a literal and skips the lookup.
                            If InStr(1, Vari_Name, "'") = 0 Then
                                ' A leading "$" requests the amount in words and is stripped
                                ' before the rest is parsed.
                                If InStr(1, Vari_Name, "$") = 1 Then
                                    word = "yes"
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                Else
                                    word = "no"
                                End If
                                If InStr(1, Vari_Name, "$") > 0 Then
                                    ' The last character is kept as the alignment code, and the
                                    ' three characters ending there are cut from the name.
                                    varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                    Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                                End If
                                ' After a dot is found, J jumps to it and Next moves past it, so
                                ' each dot is counted once: "AMT.12.2" gives varRow 2.
                                For J = 1 To Len(Vari_Name)
                                    If InStr(J, Vari_Name, ".") <> 0 Then
                                        varRow = varRow + 1
                                        J = InStr(J, Vari_Name, ".")
                                    End If
                                Next
                                ' Three or more dots leave width and decimals at 0, and the name
                                ' is still the part before the first dot.
                                If varRow = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf varRow = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                ' The part before the first dot is the lookup name, or the whole
                                ' token when it has no dot.
                                Vari_Name = Split(Vari_Name, ".")(0)
                                ' Print_Text is read right after this call as the token's value,
                                ' so nothing may change it in between.
                                _get_Variables_value_HEADER_LASER(myVoucher)
                                If word = "yes" Then
                                    ' Val reads only the leading numeric part of Print_Text. word
                                    ' is not cleared here; the next non-literal token sets it
                                    ' again at the "$" test.
                                    Dim changenumtxt As Double = Val(Print_Text)
                                    Print_Text = AmountinWords(changenumtxt)
                                End If
                            Else

                                ' Drops the first and last characters of the trimmed literal, so
                                ' 'Rs.' prints as Rs.
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If

                            ' A font token adds nothing to the line; it only sets fnt.
                            If Mid(Vari_Name, 1, 4) = "font" Then
                                fnt = True

                            Else
                                If stPOS = 0 Then
                                    ' Appends the text after the last token. With no tokens at
                                    ' all, FndPOS is 0 and enPOS equals LineLng, so the whole line
                                    ' is copied.
                                    LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                                Else
                                    ' Runs with this token's width, decimals and alignment just
                                    ' before Print_Text is appended.
                                    Variabel_Align()
                                    ' Copies the literal text between the previous "]" and this
                                    ' "["; adjacent tokens give 0 and copy nothing.
                                    If (stPOS - FndPOS) > 0 Then
                                        LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                    End If
                                    LineString = LineString & Print_Text
                                End If
                            End If

                            ' Moves the loop past this token, or to the end once no "[" remains,
                            ' which finishes the line.
                            If stPOS = 0 Then
                                varPrintTxt = Len(RTrim(FData("Field")))
                            Else
                                varPrintTxt = enPOS
                                FndPOS = enPOS
                            End If
                        Next varPrintTxt
                        ' One template line becomes one row, and SERIALNO moves on per header row.
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = LineString
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        LineString = ""
                        SERIALNO = SERIALNO + 1
                        rowcout1 += 1
                    End If
                Next
                ' Pads with blank rows so every page header has exactly ftp_headLine rows.
                If rowcout1 <= ftp_headLine Then
                    For i = rowcout1 To ftp_headLine
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = ""
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        SERIALNO = SERIALNO + 1
                    Next
                End If
            Catch ex As Exception
                ' The message does not stop the page, so items and the footer are still built
                ' after a header error, and the header may then be short.
                MsgBox(ex.ToString)
            End Try


            ' Brought-forward lines appear only from page 2 on, between the header and the items.
            If pagecount > 1 Then
                '**************************************************************************
                '*********************  HEADER BROUGHT F/W PART *********************
                For Each FData In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='H. BROUGHT F/W'", "SNO")
                    fld = ""
                    LineLng = 0
                    FndPOS = 0
                    stPOS = 0
                    enPOS = 0
                    ' Parsed like the header but without words: any "$", even a leading one, is
                    ' read as an alignment suffix.
                    For varPrintTxt = 0 To Len(RTrim(FData("Field")))
                        LineLng = Len(RTrim(FData("Field")))
                        fld = RTrim(FData("Field"))
                        stPOS = InStr(enPOS + 1, fld, "[")
                        If stPOS = 0 Then
                            enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                        Else
                            enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                        End If
                        Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                        If InStr(Vari_Name, "IIF") > 0 Then
                            Vari_Name = IF_Condition_PrintText(Vari_Name, FData("frmhead"))
                        Else
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                        End If
                        varAlign = ""
                        varRow = 0
                        Vari_Deci = 0
                        Vari_Length = 0
                        If InStr(1, Vari_Name, "'") = 0 Then
                            If InStr(1, Vari_Name, "$") > 0 Then
                                varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                            End If
                            For J = 1 To Len(Vari_Name)
                                If InStr(J, Vari_Name, ".") <> 0 Then
                                    varRow = varRow + 1
                                    J = InStr(J, Vari_Name, ".")
                                End If
                            Next
                            If varRow = 1 Then
                                Vari_Length = Split(Vari_Name, ".")(1)
                            ElseIf varRow = 2 Then
                                Vari_Length = Split(Vari_Name, ".")(1)
                                Vari_Deci = Split(Vari_Name, ".")(2)
                            End If
                            Vari_Name = Split(Vari_Name, ".")(0)
                            ' Values come from the brought-forward lookup rather than the header
                            ' one.
                            _get_Variables_value_BROUGHT_LASER(myVoucher)
                        Else
                            Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                        End If
                        If Mid(Vari_Name, 1, 4) = "font" Then
                            fnt = True
                        Else
                            If stPOS = 0 Then
                                LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                            Else
                                Variabel_Align()
                                If (stPOS - FndPOS) > 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                End If
                                LineString = LineString & Print_Text
                            End If
                        End If
                        If stPOS = 0 Then
                            varPrintTxt = Len(RTrim(FData("Field")))
                        Else
                            varPrintTxt = enPOS
                            FndPOS = enPOS
                        End If
                    Next varPrintTxt
                    ' These rows reuse the current SERIALNO without advancing it and raise rowcout
                    ' instead, so they take item slots: with 10 item lines and one brought-forward
                    ' line, page 2 holds 9 items.
                    myViewMe.Rows.Add()
                    myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = LineString
                    myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                    LineString = ""
                    rowcout += 1
                Next
            End If

            ' With no item lines, the items and filler are skipped entirely, which also avoids a
            ' Mod by zero below.
            If ftp_itemLine > 0 Then
                For I = rowno To myDtVch.Rows.Count - 1

                    '**************************************************************************
                    '*************************    ITEMS PART    *******************************

                    For Each FData In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'", "SNO")

                        ' Every template line of the items section is emitted for each voucher
                        ' row, so an item spans as many rows as there are templates.
                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0
                        For varPrintTxt = 0 To Len(RTrim(FData("Field")))
                            LineLng = Len(RTrim(FData("Field")))
                            fld = RTrim(FData("Field"))
                            stPOS = InStr(enPOS + 1, fld, "[")
                            If stPOS = 0 Then
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                Vari_Name = IF_Condition_PrintText(Vari_Name, FData("frmhead"))
                            Else
                                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            End If
                            varAlign = ""
                            varRow = 0
                            Vari_Deci = 0
                            Vari_Length = 0


                            If InStr(1, Vari_Name, "'") = 0 Then
                                ' Item tokens have no words option; a "$" is only an alignment
                                ' suffix here.
                                If InStr(1, Vari_Name, "$") > 0 Then
                                    varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                    Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                                End If
                                For J = 1 To Len(Vari_Name)
                                    If InStr(J, Vari_Name, ".") <> 0 Then
                                        varRow = varRow + 1
                                        J = InStr(J, Vari_Name, ".")
                                    End If
                                Next
                                If varRow = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf varRow = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                Vari_Name = Split(Vari_Name, ".")(0)
                                ' rowno selects which myDtVch row this item lookup reads.
                                _get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                            Else
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If

                            If Mid(Vari_Name, 1, 4) = "font" Then
                                fnt = True
                            Else
                                If stPOS = 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                                Else
                                    Variabel_Align()
                                    If (stPOS - FndPOS) > 0 Then
                                        LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                    End If
                                    LineString = LineString & Print_Text
                                End If
                            End If
                            If stPOS = 0 Then
                                varPrintTxt = Len(RTrim(FData("Field")))
                            Else
                                varPrintTxt = enPOS
                                FndPOS = enPOS
                            End If
                        Next varPrintTxt
                        ' All rows of one item share the same SERIALNO; it moves on only after the
                        ' item, in the Else branch below.
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = LineString
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        LineString = ""
                    Next

                    ' The page is full when rowcout reaches a multiple of ftp_itemLine. With 10
                    ' slots on page 1, this happens after the 10th item, and rowcout returns to 1
                    ' for the next page.
                    If rowcout Mod ftp_itemLine = 0 Then
                        rowcout = 1
                        rowno = rowno + 1
                        ' SERIALNO is not advanced on this branch, so the first footer row shares
                        ' the last item's sno; rowno already points at the next page's first item.
                        Exit For
                    Else
                        rowcout += 1
                        rowno = rowno + 1
                        SERIALNO = SERIALNO + 1
                    End If

                Next
                ' Filler is added on the page where the items run out, for the item slots left
                ' unused on it. With 10 item lines and 5 slots used on that page, 5 filler rows
                ' are added.
                If rowno >= myDtVch.Rows.Count And ftp_SpaceBtGrandTotal = "Y" Then

                    ' A page that filled exactly leaves rowcout at 1, giving (10 - 1 + 1) Mod 10 =
                    ' 0 filler rows; a voucher with no items gives 0 the same way.
                    For i As Integer = 1 To (ftp_itemLine - rowcout + 1) Mod ftp_itemLine
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = ""
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        '******    item BLANK LINE PART     *******
                        For Each FData In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='D. BLANK LINE'", "SNO")
                            ' Filler takes the raw field of the BLANK LINE templates without
                            ' parsing tokens; with several templates the last one wins, and with
                            ' none the row stays empty.
                            myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = FData("field")
                        Next
                        SERIALNO = SERIALNO + 1
                    Next i

                End If
            End If

            ' Restarts the line count for the footer, which is capped at ftp_footLine.
            rowcout1 = 1

            '**************************************************************************
            '****************************  FOOTER PART  *******************************
            If pagecount < noOfPage Then
                ' Pages before the last end with the page-break footer instead of the grand total.
                For Each FData In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='G. PAGE BREAK'", "SNO")
                    If rowcout1 <= ftp_footLine Then
                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0
                        For varPrintTxt = 0 To Len(RTrim(FData("Field")))
                            LineLng = Len(RTrim(FData("Field")))
                            fld = RTrim(FData("Field"))
                            stPOS = InStr(enPOS + 1, fld, "[")
                            If stPOS = 0 Then
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                Vari_Name = IF_Condition_PrintText(Vari_Name, FData("frmhead"))

                            Else
                                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            End If
                            varAlign = ""
                            varRow = 0
                            Vari_Deci = 0
                            Vari_Length = 0
                            ' As in the header, a leading "$" turns on words here, and the first
                            ' character is dropped. The alignment suffix is then looked for
                            ' from the second character on.
                            If InStr(1, Vari_Name, "'") = 0 Then
                                If InStr(1, Vari_Name, "$") = 1 Then
                                    word = "yes"
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                Else
                                    word = "no"
                                End If
                                If InStr(2, Vari_Name, "$") > 0 Then
                                    varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                    Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                                End If

                                For J = 1 To Len(Vari_Name)
                                    If InStr(J, Vari_Name, ".") <> 0 Then
                                        varRow = varRow + 1
                                        J = InStr(J, Vari_Name, ".")
                                    End If
                                Next
                                If varRow = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf varRow = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                Vari_Name = Split(Vari_Name, ".")(0)
                                ' Values come from the page-break lookup.
                                _get_Variables_value_PAGEBREAK_LASER(myVoucher)
                            Else
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If
                            ' Unlike the header, the words conversion here runs after either
                            ' branch, then word is cleared so it affects only one token.
                            If word = "yes" Then
                                Dim changenumtxt As Double = Val(Print_Text)
                                Print_Text = AmountinWords(changenumtxt)
                                word = "no"
                            End If
                            If Mid(Vari_Name, 1, 4) = "font" Then
                                fnt = True

                            Else
                                If stPOS = 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                                Else
                                    Variabel_Align()
                                    If (stPOS - FndPOS) > 0 Then
                                        LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                    End If
                                    LineString = LineString & Print_Text
                                End If
                            End If
                            If stPOS = 0 Then
                                varPrintTxt = Len(RTrim(FData("Field")))
                            Else
                                varPrintTxt = enPOS
                                FndPOS = enPOS
                            End If
                        Next varPrintTxt
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = LineString
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        LineString = ""
                        SERIALNO = SERIALNO + 1
                        rowcout1 = rowcout1 + 1
                    End If
                Next
                ' Pads with blank rows so the footer has exactly ftp_footLine rows.
                If rowcout1 <= ftp_footLine Then
                    For i = rowcout1 To ftp_footLine
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = ""
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        SERIALNO = SERIALNO + 1
                    Next
                End If

            Else
                rowcout1 = 1
                ' Only the last page gets the grand-total footer.
                For Each FData In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='F. GRAND TOTAL'", "SNO")
                    If rowcout1 <= ftp_footLine Then
                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0
                        For varPrintTxt = 0 To Len(RTrim(FData("Field")))
                            LineLng = Len(RTrim(FData("Field")))
                            fld = RTrim(FData("Field"))
                            stPOS = InStr(enPOS + 1, fld, "[")
                            If stPOS = 0 Then
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                ' There is no Else here because Vari_Name already holds the
                                ' bracket text.
                                Vari_Name = IF_Condition_PrintText(Vari_Name, FData("frmhead"))
                            End If
                            varAlign = ""
                            varRow = 0
                            Vari_Deci = 0
                            Vari_Length = 0

                            If InStr(1, Vari_Name, "'") = 0 Then
                                If InStr(1, Vari_Name, "$") = 1 Then
                                    word = "yes"
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                Else
                                    word = "no"
                                End If
                                If InStr(2, Vari_Name, "$") > 0 Then
                                    varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                    Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                                End If

                                For J = 1 To Len(Vari_Name)

                                    If InStr(J, Vari_Name, ".") <> 0 Then
                                        varRow = varRow + 1
                                        J = InStr(J, Vari_Name, ".")
                                    End If
                                Next
                                If varRow = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf varRow = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                Vari_Name = Split(Vari_Name, ".")(0)

                                ' Grand-total tokens are resolved through the header lookup.
                                _get_Variables_value_HEADER_LASER(myVoucher)

                            Else
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If

                            If word = "yes" Then
                                Dim changenumtxt As Double = Val(Print_Text)
                                Print_Text = AmountinWords(changenumtxt)
                                word = "no"

                            End If
                            If Mid(Vari_Name, 1, 4) = "font" Then
                                fnt = True
                            Else
                                If stPOS = 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                                Else
                                    Variabel_Align()
                                    If (stPOS - FndPOS) > 0 Then
                                        LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                    End If
                                    LineString = LineString & Print_Text
                                End If
                            End If
                            If stPOS = 0 Then
                                varPrintTxt = Len(RTrim(FData("Field")))
                            Else
                                varPrintTxt = enPOS
                                FndPOS = enPOS
                            End If
                        Next varPrintTxt
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = LineString
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        LineString = ""
                        SERIALNO = SERIALNO + 1
                        rowcout1 = rowcout1 + 1
                    End If

                Next
                If rowcout1 <= ftp_footLine Then
                    For i = rowcout1 To ftp_footLine
                        myViewMe.Rows.Add()
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = ""
                        myViewMe.Rows(myViewMe.Rows.Count - 1)("sno") = SERIALNO
                        SERIALNO = SERIALNO + 1
                    Next
                End If

            End If

        Next

        ' Each page should give head + item + foot rows; for example 8, 10 and 6 lines over 2
        ' pages need 48 rows. Brought-forward lines fit this count because they take item slots,
        ' while item templates of more than one line add extra rows.
        If myViewMe.Rows.Count <> (ftp_headLine + ftp_itemLine + ftp_footLine) * noOfPage And ftp_SpaceBtGrandTotal = "Y" Then
            MsgBox("Row mismathed")
        End If
    End Sub


#End Region

End Module

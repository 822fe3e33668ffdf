' Builds a plain-text voucher layout in myViewMe, one DataTable row per printed line, by expanding
' the template lines held in fdt. Each page gets a header section, then brought-forward lines on
' every page after the first, then item lines drawn from myDtVch, then optional blank padding.
' Each page then ends with a page-break footer, or with the grand-total footer on the last page.
' Each template line is scanned for bracketed placeholders, whose name, width, decimals, alignment
' and word flag are parsed into shared module fields. A section-specific lookup is then called,
' and Print_Text is spliced in between the literal pieces of the line. The shared counters
' SERIALNO, rowno and noitems carry state from page to page, so each page's items resume where the
' previous page stopped.
Imports WelsaVel.CPrint_S
Imports WelsaVel.CPrjNo
Imports System.Math
Imports System.Data.OleDb
Imports DGVPrinterHelper
Imports System.Drawing.Printing
Imports CaldaTro
Imports System.Net.Mail

Partial Module VoucherPrintingModule


    ''' <summary>
    ''' Needs fdt (with field, FRMhead and SNO columns), myDtVch, noOfPage, PageNo, totalItemsInBill
    ''' and the ftp_ line counts to be set beforehand. The result is left in the shared myViewMe
    ''' table, not returned.
    ''' </summary>
    Public Sub designReceipt_DMPformat(ByVal myVoucher As Double, ByVal myBill As String)


        ' Counts the dots in one placeholder name. It is reset before each placeholder, so that
        ' one placeholder's width and decimals never leak into the next.
        Dim Decimal_Digit As Integer = 0



        LineString = ""
        ' The table is replaced on each call, so rows from an earlier voucher are never carried
        ' over. Each row holds one output line in field and a serial number in sno.
        myViewMe = New DataTable
        myViewMe.Columns.Add("sno")
        myViewMe.Columns.Add("field")

        ' Counts item slots already used on the current page. Brought-forward lines also consume
        ' slots, and the counter is reset to 1 whenever a page fills up.
        Dim noitems As Integer = 1
        ' rowno is the index of the next myDtVch row to print. Starting it at 0 makes the first
        ' page begin at the first item.
        SERIALNO = 0
        rowno = 0
        ' Each pass emits one complete page: header, brought-forward lines, items, padding and
        ' footer, in that order.
        For pg As Integer = 1 To noOfPage

            ' Builds the header section name from the shared PageNo, not from pg. For example,
            ' PageNo = 1 gives Chr(65 + 1) = "B", so the name is "B. PAGE 1".
            Dim myPhead As String = Chr(Asc("A") + PageNo) + ". " & "PAGE " & PageNo

            'page top processing
            Dim i As Integer = 1
            ' An error while building the header shows a message box and is otherwise swallowed.
            ' The items and footer for the page are still produced after it.
            Try
                ' Template rows whose text starts with "**" are excluded, and the rest are taken
                ' in SNO order. The same filter shape is used for every section below.
                For Each r As DataRow In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & myPhead & "'", "SNO")
                    ' Emits at most ftp_headLine lines, and skips template lines that are blank
                    ' after trimming. Because of the skip, i counts emitted lines rather than
                    ' template rows.
                    If i <= ftp_headLine And Len(RTrim(r!Field)) > 0 Then
                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0

                        ' The loop bound is fixed when the loop starts, but i4 is reassigned at
                        ' the end of each pass to jump past the placeholder just handled. So each
                        ' pass handles one placeholder or the trailing text, not one character.
                        For i4 = 0 To Len(RTrim(r!Field))

                            LineLng = Len(RTrim(r!Field))
                            fld = RTrim(r!Field)

                            ' Looks for the next "[" only after the previous "]", so placeholders
                            ' are taken left to right without overlap.
                            stPOS = InStr(enPOS + 1, fld, "[")
                            If stPOS = 0 Then
                                ' With no "[" left and no "]" either, enPOS becomes the length of
                                ' the text after the previous "]", not a position. Tracing
                                ' "No:[X]ab": the first pass ends with enPOS = 6, and the second
                                ' pass sets enPOS = 8 − 6 = 2, so the tail appended later is
                                ' Mid(fld, 7, 2) = "ab".
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                ' enPOS is the closing "]" that matches this "[", so the
                                ' placeholder name lies strictly between stPOS and enPOS.
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If

                            ' For "No:[X]ab" this gives Mid(fld, 5, 1) = "X".
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            ' A name containing IIF is replaced by whatever IF_Condition_PrintText
                            ' returns for it, given the section name. All of the parsing below
                            ' then works on that returned text.
                            If InStr(Vari_Name, "IIF") > 0 Then
                                Vari_Name = IF_Condition_PrintText(Vari_Name, r("frmhead"))
                            Else
                                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            End If
                            varAlign = ""
                            Decimal_Digit = 0
                            Vari_Deci = 0
                            Vari_Length = 0

                            ' A name containing a single quote is treated as quoted literal text.
                            ' Anything else is treated as a variable spec of the form
                            ' name[.width[.decimals]] with optional "$" markers.
                            If InStr(1, Vari_Name, "'") = 0 Then

                                ' In the header, a leading "$" asks for the value to be printed in
                                ' words. The "$" is stripped before the remaining parsing.
                                If InStr(1, Vari_Name, "$") = 1 Then
                                    word = "yes"
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                Else
                                    word = "no"
                                End If
                                ' Any remaining "$" marks an alignment suffix: its last character
                                ' becomes varAlign, and the last three characters are cut off. For
                                ' example, "QTY.8.2$xR" gives varAlign "R" and leaves "QTY.8.2".
                                If InStr(1, Vari_Name, "$") > 0 Then
                                    varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                    Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                                End If

                                ' Counts the dots. When a dot is found, index jumps to it, and
                                ' Next then moves one past it, so each dot is counted once.
                                For index As Integer = 1 To Len(Vari_Name)
                                    If InStr(index, Vari_Name, ".") <> 0 Then
                                        Decimal_Digit = Decimal_Digit + 1
                                        index = InStr(index, Vari_Name, ".")
                                    End If
                                Next index
                                ' Splits the name into its parts. For "QTY.8.2", Decimal_Digit is
                                ' 2, giving Vari_Length = 8, Vari_Deci = 2 and the name "QTY".
                                ' With one dot only the width is set, and with three or more dots
                                ' both stay 0.
                                If Decimal_Digit = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf Decimal_Digit = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                ' The bare name left here is what the lookup below works from.
                                ' Print_Text is read after the lookup returns.
                                Vari_Name = Split(Vari_Name, ".")(0)

                                'getting variable (DB to CR) amount, narration, RemCode etc...
                                _get_Variables_value_HEADER_LASER(myVoucher)
                                ' Uses Val, so only the leading numeric part of Print_Text is
                                ' converted to words. For example, text that starts with a letter
                                ' gives 0.
                                If word = "yes" Then
                                    Dim number As Double = Val(Print_Text)
                                    Print_Text = AmountinWords(number)
                                End If
                            Else
                                ' Strips the first and last characters, which are the quotes. For
                                ' example, "'Paid'" becomes "Paid".
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If




                            ' A name starting with "font" only sets fnt. Nothing is added to the
                            ' line, including any literal text between the previous placeholder
                            ' and this one.
                            If (Mid$(Vari_Name, 1, 4)) = "font" Then
                                fnt = True
                            ElseIf stPOS = 0 Then
                                ' Appends the trailing literal text after the last placeholder.
                                ' Here enPOS holds the tail length worked out above.
                                LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                            Else
                                ' Variabel_Align is called with varAlign, Vari_Length and
                                ' Vari_Deci already set for this placeholder, and before
                                ' Print_Text is appended.
                                Variabel_Align()
                                ' Copies the literal text that sits between the previous "]"
                                ' (FndPOS) and this "[", if there is any.
                                If stPOS - FndPOS > 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                End If
                                LineString = LineString & Print_Text
                            End If

                            ' Once no placeholder is left, i4 is pushed to the end of the line so
                            ' the loop stops after this pass. Otherwise scanning resumes after
                            ' this "]".
                            If stPOS = 0 Then
                                i4 = Len(RTrim(r!Field))
                            Else
                                i4 = enPOS
                                FndPOS = enPOS
                            End If

                        Next

                        ' One output row per template line, holding the finished text and the
                        ' current serial number.
                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = LineString
                            .Item("sno") = SERIALNO
                        End With
                        LineString = ""
                        SERIALNO += 1
                        i = i + 1
                    End If
                Next

                ' Pads the header to exactly ftp_headLine rows. For example, with ftp_headLine = 8
                ' and 5 lines emitted, i is 6, so rows 6 to 8 add 3 blank lines.
                If i <= ftp_headLine Then
                    For rsi As Integer = i To ftp_headLine
                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = ""
                            .Item("sno") = SERIALNO
                        End With
                        SERIALNO += 1
                    Next
                End If
            Catch crex As Exception
                ' The full exception text is shown to the user. Processing then falls through to
                ' the brought-forward lines and the items.
                MsgBox(crex.ToString)
            End Try


            ' Brought-forward lines appear on every page after the first. All of them are emitted,
            ' with no line limit and no blank-line skip.
            If pg > 1 Then
                For Each r As DataRow In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & "H. BROUGHT F/W" & "'", "SNO")


                    fld = ""
                    LineLng = 0
                    FndPOS = 0
                    stPOS = 0
                    enPOS = 0

                    For i4 = 0 To Len(RTrim(r!Field))

                        LineLng = Len(RTrim(r!Field))
                        fld = RTrim(r!Field)

                        stPOS = InStr(enPOS + 1, fld, "[")

                        If stPOS = 0 Then
                            enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                        Else
                            enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                        End If

                        Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                        If InStr(Vari_Name, "IIF") > 0 Then
                            Vari_Name = IF_Condition_PrintText(Vari_Name, r("frmhead"))
                        Else
                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                        End If

                        varAlign = ""
                        Decimal_Digit = 0
                        Vari_Deci = 0
                        Vari_Length = 0

                        If InStr(1, Vari_Name, "'") = 0 Then

                            ' Unlike the header, there is no words flag here. A "$" anywhere in
                            ' the name marks the alignment suffix.
                            If InStr(1, Vari_Name, "$") > 0 Then
                                varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                            End If


                            For index As Integer = 1 To Len(Vari_Name)
                                If InStr(index, Vari_Name, ".") <> 0 Then
                                    Decimal_Digit = Decimal_Digit + 1
                                    index = InStr(index, Vari_Name, ".")
                                End If
                            Next index
                            If Decimal_Digit = 1 Then
                                Vari_Length = Split(Vari_Name, ".")(1)
                            ElseIf Decimal_Digit = 2 Then
                                Vari_Length = Split(Vari_Name, ".")(1)
                                Vari_Deci = Split(Vari_Name, ".")(2)
                            End If
                            Vari_Name = Split(Vari_Name, ".")(0)

                            'getting variable (DB to CR) amount, narration, RemCode etc...
                            _get_Variables_value_BROUGHT_LASER(myVoucher)
                        Else
                            Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                        End If

                        If (Mid$(Vari_Name, 1, 4)) = "font" Then
                            fnt = True
                        ElseIf stPOS = 0 Then
                            LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                        Else
                            Variabel_Align()
                            If stPOS - FndPOS > 0 Then
                                LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                            End If
                            LineString = LineString & Print_Text
                        End If

                        If stPOS = 0 Then
                            i4 = Len(RTrim(r!Field))
                        Else
                            i4 = enPOS
                            FndPOS = enPOS
                        End If

                    Next

                    ' SERIALNO is not advanced here, so brought-forward rows share the serial
                    ' number of the row that follows them.
                    myViewMe.Rows.Add()
                    With myViewMe.Rows(myViewMe.Rows.Count - 1)
                        .Item("field") = LineString
                        .Item("sno") = SERIALNO
                    End With
                    LineString = ""

                    ' Each brought-forward line uses up one item slot on the page. For example,
                    ' with ftp_itemLine = 10 and 2 brought-forward lines, noitems starts the items
                    ' at 3, leaving room for 8 items.
                    noitems += 1
                Next
            End If
            'page items processing
            If ftp_itemLine > 0 Then

                ' This section runs only when ftp_itemLine > 0, which also keeps the Mod test
                ' below from dividing by zero. The loop starts at rowno, so a later page resumes
                ' at the first item not yet printed, and rowno rather than i1 is the item index
                ' used inside.
                For i1 As Integer = rowno To (myDtVch.Rows.Count - 1)

                    ' Every C. ITEMS template line is expanded once per item. An item therefore
                    ' produces as many rows as there are item template lines, but takes only one
                    ' noitems slot.
                    For Each r As DataRow In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & "C. ITEMS" & "'", "SNO")

                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0

                        For i4 = 0 To Len(RTrim(r!Field))

                            LineLng = Len(RTrim(r!Field))
                            fld = RTrim(r!Field)

                            stPOS = InStr(enPOS + 1, fld, "[")

                            If stPOS = 0 Then
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If

                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                Vari_Name = IF_Condition_PrintText(Vari_Name, r("frmhead"))
                            Else
                                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            End If

                            varAlign = ""
                            Decimal_Digit = 0
                            Vari_Deci = 0
                            Vari_Length = 0

                            If InStr(1, Vari_Name, "'") = 0 Then

                                ' Item placeholders have no words flag. Only the alignment suffix
                                ' and the width and decimal parts are parsed.
                                If InStr(1, Vari_Name, "$") > 0 Then
                                    varAlign = Microsoft.VisualBasic.Right(Vari_Name, 1)
                                    Vari_Name = Microsoft.VisualBasic.Left(Vari_Name, Len(Vari_Name) - 3)
                                End If

                                For index As Integer = 1 To Len(Vari_Name)
                                    If InStr(index, Vari_Name, ".") <> 0 Then
                                        Decimal_Digit = Decimal_Digit + 1
                                        index = InStr(index, Vari_Name, ".")
                                    End If
                                Next index
                                If Decimal_Digit = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf Decimal_Digit = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                ' The item lookup below receives rowno, so each placeholder is
                                ' resolved against the current myDtVch row.
                                Vari_Name = Split(Vari_Name, ".")(0)

                                'getting variable (DB to CR) amount, narration, RemCode etc...
                                _get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                            Else
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If

                            If (Mid$(Vari_Name, 1, 4)) = "font" Then
                                fnt = True
                            ElseIf stPOS = 0 Then
                                LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                            Else
                                Variabel_Align()
                                If stPOS - FndPOS > 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                End If
                                LineString = LineString & Print_Text
                            End If

                            If stPOS = 0 Then
                                i4 = Len(RTrim(r!Field))
                            Else
                                i4 = enPOS
                                FndPOS = enPOS
                            End If

                        Next

                        ' All rows produced for one item share the same SERIALNO.
                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = LineString
                            .Item("sno") = SERIALNO
                        End With
                        LineString = ""

                    Next

                    ' When the slot counter reaches a multiple of ftp_itemLine, the page is full.
                    ' The counter resets to 1, rowno moves to the next item, and the item loop
                    ' ends for this page. With 10 slots and no brought-forward lines, the items at
                    ' noitems 1 to 10 fill page 1.
                    If noitems Mod ftp_itemLine = 0 Then
                        noitems = 1
                        rowno += 1
                        Exit For
                    Else
                        noitems += 1

                        rowno += 1

                        SERIALNO += 1
                    End If

                Next i1

                ' Blank padding is added once the last item falls on or before this page and the
                ' "Y" flag is set. The count covers all pages: 2 pages of 10 item lines with 14
                ' items and no brought-forward lines gives 6 blank rows.
                Dim bfLines As Integer = fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & "H. BROUGHT F/W" & "'").Length
                ' With 14 items, 10 item lines and no brought-forward lines, page 1 tests 14 <=
                ' 10, which is false, and page 2 tests 14 <= 20, which is true. So the padding is
                ' written only after the last items.
                If (totalItemsInBill + ((pg - 1) * bfLines) <= (pg * ftp_itemLine)) And ftp_SpaceBtGrandTotal = "Y" Then

                    For j As Integer = 1 To ((noOfPage * ftp_itemLine) - (totalItemsInBill) - ((noOfPage - 1) * bfLines))
                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = ""
                            .Item("sno") = SERIALNO
                        End With
                        ' Each padding row starts empty and is then overwritten with the raw text
                        ' of each D. BLANK LINE template row, so the last one in SNO order wins.
                        ' That text is copied without placeholder expansion.
                        For Each r As DataRow In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & "D. BLANK LINE" & "'", "SNO")

                            myViewMe.Rows(myViewMe.Rows.Count - 1)("field") = r!field
                        Next
                        SERIALNO += 1
                    Next
                End If
            End If
            ' Resets the line counter so the footer limits below count from 1.
            i = 1
            'page bottom processing

            If pg < noOfPage Then

                ' Every page except the last ends with the page-break footer, limited to
                ' ftp_footLine lines. Unlike the header, blank template lines are not skipped
                ' here.
                For Each r As DataRow In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & "G. PAGE BREAK" & "'", "SNO")
                    If i <= ftp_footLine Then

                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0

                        For i4 = 0 To Len(RTrim(r!Field))

                            LineLng = Len(RTrim(r!Field))
                            fld = RTrim(r!Field)

                            stPOS = InStr(enPOS + 1, fld, "[")

                            If stPOS = 0 Then
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If

                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                Vari_Name = IF_Condition_PrintText(Vari_Name, r("frmhead"))
                            Else
                                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            End If

                            varAlign = ""

                            Decimal_Digit = 0
                            Vari_Deci = 0
                            Vari_Length = 0


                            If InStr(1, Vari_Name, "'") = 0 Then

                                ' As in the header, a leading "$" turns on words and is
                                ' dropped. The alignment suffix is then looked for
                                ' from position 2.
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


                                For index As Integer = 1 To Len(Vari_Name)
                                    If InStr(index, Vari_Name, ".") <> 0 Then
                                        Decimal_Digit = Decimal_Digit + 1
                                        index = InStr(index, Vari_Name, ".")
                                    End If
                                Next index

                                If Decimal_Digit = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf Decimal_Digit = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                Vari_Name = Split(Vari_Name, ".")(0)

                                'getting variable (DB to CR) amount, narration, RemCode etc...
                                _get_Variables_value_PAGEBREAK_LASER(myVoucher)
                            Else
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If
                            ' The words conversion sits outside the literal branch and resets word
                            ' afterwards. This way, a flag set by one placeholder is not applied
                            ' to the next.
                            If word = "yes" Then
                                Dim number As Double = Val(Print_Text)
                                Print_Text = AmountinWords(number)
                                word = "no"
                            End If
                            If (Mid$(Vari_Name, 1, 4)) = "font" Then
                                fnt = True
                            ElseIf stPOS = 0 Then
                                LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                            Else
                                Variabel_Align()
                                If stPOS - FndPOS > 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                End If
                                LineString = LineString & Print_Text
                            End If

                            If stPOS = 0 Then
                                i4 = Len(RTrim(r!Field))
                            Else
                                i4 = enPOS
                                FndPOS = enPOS
                            End If

                        Next

                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = LineString
                            .Item("sno") = SERIALNO
                        End With
                        LineString = ""
                        SERIALNO += 1
                        i = i + 1
                    End If
                Next
                ' Pads the page-break footer to exactly ftp_footLine rows, in the same way as the
                ' header.
                If i <= ftp_footLine Then
                    For rsi As Integer = i To ftp_footLine
                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = ""
                            .Item("sno") = SERIALNO
                        End With
                        SERIALNO += 1
                    Next
                End If
            Else
                i = 1
                ' The last page ends with the grand-total footer instead, under the same
                ' ftp_footLine limit and padding.
                For Each r As DataRow In fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='" & "F. GRAND TOTAL" & "'", "SNO")
                    If i <= ftp_footLine Then

                        fld = ""
                        LineLng = 0
                        FndPOS = 0
                        stPOS = 0
                        enPOS = 0
                        For i4 = 0 To Len(RTrim(r!Field))

                            LineLng = Len(RTrim(r!Field))
                            fld = RTrim(r!Field)

                            stPOS = InStr(enPOS + 1, fld, "[")

                            If stPOS = 0 Then
                                enPOS = IIf(InStr(enPOS + 1, fld, "]") <> 0, InStr(enPOS + 1, fld, "]"), LineLng - enPOS)
                            Else
                                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng - enPOS)
                            End If

                            Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                            If InStr(Vari_Name, "IIF") > 0 Then
                                Vari_Name = IF_Condition_PrintText(Vari_Name, r("frmhead"))
                            End If

                            varAlign = ""


                            Decimal_Digit = 0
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

                                For index As Integer = 1 To Len(Vari_Name)
                                    If InStr(index, Vari_Name, ".") <> 0 Then
                                        Decimal_Digit = Decimal_Digit + 1
                                        index = InStr(index, Vari_Name, ".")
                                    End If
                                Next index

                                If Decimal_Digit = 1 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                ElseIf Decimal_Digit = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Split(Vari_Name, ".")(2)
                                End If
                                ' Grand-total placeholders are resolved with the header lookup,
                                ' not a footer-specific one.
                                Vari_Name = Split(Vari_Name, ".")(0)


                                'getting variable (DB to CR) amount, narration, RemCode etc...
                                _get_Variables_value_HEADER_LASER(myVoucher)


                            Else
                                Print_Text = Mid(Trim(Vari_Name), 2, Len(Trim(Vari_Name)) - 2)
                            End If

                            If word = "yes" Then
                                Dim number As Double = Val(Print_Text)
                                Print_Text = AmountinWords(number)

                                word = "no"
                            End If
                            If (Mid$(Vari_Name, 1, 4)) = "font" Then
                                fnt = True
                            ElseIf stPOS = 0 Then
                                LineString = LineString & Mid(fld, FndPOS + 1, enPOS)
                            Else
                                Variabel_Align()
                                If stPOS - FndPOS > 0 Then
                                    LineString = LineString & Mid(fld, FndPOS + 1, stPOS - FndPOS - 1)
                                End If
                                LineString = LineString & Print_Text
                            End If

                            If stPOS = 0 Then
                                i4 = Len(RTrim(r!Field))
                            Else
                                i4 = enPOS
                                FndPOS = enPOS
                            End If

                        Next

                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = LineString
                            .Item("sno") = SERIALNO
                        End With
                        LineString = ""
                        SERIALNO += 1
                        i = i + 1
                    End If
                Next
                ' Pads the grand-total footer to ftp_footLine rows, so the last page has the same
                ' height as the others.
                If i <= ftp_footLine Then
                    For rsi As Integer = i To ftp_footLine
                        myViewMe.Rows.Add()
                        With myViewMe.Rows(myViewMe.Rows.Count - 1)
                            .Item("field") = ""
                            .Item("sno") = SERIALNO
                        End With
                        SERIALNO += 1
                    Next
                End If
            End If

        Next


        ' With padding on, every page should be exactly head + item + foot lines long. For
        ' example, 8 + 10 + 6 lines over 2 pages should give 48 rows. A different count only shows
        ' a message, and the table is still left as built.
        If myViewMe.Rows.Count <> ((ftp_headLine + ftp_itemLine + ftp_footLine) * (noOfPage)) And ftp_SpaceBtGrandTotal = "Y" Then
            MsgBox("Row mismathed")
        End If


    End Sub
End Module

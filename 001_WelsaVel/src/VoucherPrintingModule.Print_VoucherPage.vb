Partial Module VoucherPrintingModule


#Region "PageSetup"

    ''' <summary>
    ''' PrintPage handler that draws the page numbered PageNo and advances the module state that the
    ''' next call depends on. Items are taken from myDtVch starting at rowno, and rowno is left
    ''' pointing at the first item not yet printed. PageNo and noOfPage decide whether
    ''' e.HasMorePages asks the printing framework for another page. On the last page both counters
    ''' are reset, so the next print job starts again at item 0 and page 1.
    ''' </summary>
    Public Sub Print_VoucherPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Holds the numeric value of a field whose name was marked with "$", just before
        ' AmountinWords turns it into words.
        Dim dblVch_ItmAmt As Double

        ' Shared parse buffer reused by every text and picture command. The 12 slots fit the
        ' largest command, WaterMark, which has twelve fields with the rotation angle in slot 11.
        ' Shorter commands fill fewer slots and read only those, so a slot they do not fill can
        ' still hold a value from an earlier command.
        Dim arrFields(11) As String
        Dim arrDupli(7) As Short
        ' Integer buffer for the eight numeric fields of PaintBox, DrawBox and DrawLine. Assigning
        ' the Split pieces converts them, so a non-numeric piece throws and ends that section with
        ' its message.
        Dim arrayP(8) As Integer
        ' Val turns an empty or non-numeric setting into 0, and 0 switches a copy off, because
        ' every duplication block tests for a value above 0. When a copy is drawn, this value is
        ' its x offset. Most sections add it to x1 in place of the left margin, not on top of it.
        Dim sngDupliHoriCol As Short = Val(setupmodule.ftp_DupliHoriCol)
        ' Same as the horizontal setting, but for the copy printed lower on the sheet. Most
        ' sections add it to y1 in place of the top margin, while the watermark section adds it on
        ' top of the margin.
        Dim sngDupliVertRow As Short = Val(setupmodule.ftp_DupliVertRow)
        Dim cntf As Integer = 0
        ' Starting value only; every text section overwrites it with "yes" or "no" for each field,
        ' depending on whether the field name contains "$", and sets it back to "no" once the
        ' amount has been turned into words.
        Dim Num_format As String = modBillFormating.formatTyp
        Dim Variable_Name As String = modBillFormating.FormatName
        Dim myPen As Pen
        Dim myBrush As Brush
        Dim Text As String
        Dim sizex As Integer
        Dim fntName As String
        Dim fntSize As Integer
        Dim fntItalic As Integer
        Dim Alignmnt As Integer
        Dim myD As SizeF
        LineString = ""
        Dim Font As Font
        ' Every primary, non-duplicated position is shifted by these margins. Layout coordinates
        ' are therefore relative to the printable corner set up in setupmodule.
        Dim basePageHpos As Integer = setupmodule.ftp_LeftMargin
        Dim basePageVpos As Integer = setupmodule.ftp_TopMargin
        Dim RowpageBreak As Integer = 1
        Dim mydt As Data.DataSet = New Data.DataSet
        ' BR_TaxableAmnt, WHL_TaxableAmnt and NonGST_TaxableAmnt are set while DrawBox rows are
        ' drawn. They hold the smallest box left edge, the largest box width and the largest box
        ' height, which later size and place the cancellation stamp. This makes the stamp depend
        ' on the DrawBox section running first.
        Dim BR_TaxableAmnt As Double = 0.0
        Dim WHL_TaxableAmnt As Double = 0.0
        Dim FTR_TaxableAmnt As Double = 0.0
        Dim NonGST_TaxableAmnt As Double = 0.0
        ' Each section below has its own Try, so a bad command shows that section's message, drops
        ' the rest of that section's rows, and later sections still draw. This outer handler only
        ' sees errors raised outside those blocks, such as in the page-break test or the final
        ' page bookkeeping.
        Try
            Try
                Dim rows1(-1) As DataRow
                ' DataTable.Select filter: Field contains "WaterMark", Field does not begin with
                ' "**" (rows switched off that way are skipped), and the row belongs to the header
                ' section. The second argument sorts the rows by sno, so later rows paint over
                ' earlier ones.
                rows1 = fdt.Select("Field like '%WaterMark%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
                For Each row As DataRow In rows1
                    ' A row containing IIF is resolved by _IF_Condition_PrintText, which returns
                    ' the command text to use. When it returns an empty string the row is skipped
                    ' by the emptiness test below.
                    If InStr(row("field"), "IIF") > 0 Then

                        variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                        If variabel.Length > 0 Then
                            ' Removes the 10-character "WaterMark(" prefix and the final
                            ' character, which is the closing bracket. For example,
                            ' "WaterMark(1,2,3)" has 16 characters, so Mid(…, 11, 5) gives
                            ' "1,2,3". The slice assumes the text begins with the command word.
                            variabel = Mid(variabel, 11, Len(variabel) - 11)
                        End If

                    Else
                        ' The stored text is trimmed before slicing, so spaces around the command
                        ' do not shift the 11-character offset.
                        variabel = Mid(row("Field").ToString.Trim, 11, row("Field").ToString.Trim.Length - 11)
                    End If

                    If variabel <> "" Then

                        ' Comma positions: aa(0) to aa(2) hold the first three commas from the
                        ' left, and aa(3) to aa(10) hold the last eight from the right. Only field
                        ' 3, the text or field name, may therefore contain commas of its own. The
                        ' twelve fields are x, y, box width, text, quoted font name, size, style,
                        ' alignment, red, green, blue and rotation.
                        Dim aa(10) As Integer
                        Dim varlen As Integer
                        Dim F As Integer
                        Dim cnt As Integer
                        varlen = Len(variabel)

                        cnt = 0
                        ' Left-to-right scan that stops as soon as the third comma is recorded, so
                        ' the commas inside field 3 are never counted here.
                        For F = 1 To varlen
                            If Mid(variabel, F, 1) = "," Then
                                aa(cnt) = F
                                cnt = cnt + 1
                            End If
                            If cnt = 3 Then
                                Exit For
                            End If
                        Next

                        ' The right-to-left scan fills the array from its last slot downward, so
                        ' the final comma lands in aa(10).
                        cnt = 10

                        ' The scan stops once eight commas have been recorded (cnt drops below 3).
                        ' With fewer than eleven commas in all it reaches F = 0, where Mid throws
                        ' for a start below 1. The section handler then shows the WaterMark
                        ' message and skips the remaining watermark rows. Extra commas beyond
                        ' eleven stay inside field 3, for example a literal "'Net, total'".
                        For F = varlen To 0 Step -1
                            If Mid(variabel, F, 1) = "," Then
                                aa(cnt) = F
                                cnt = cnt - 1
                            End If
                            If cnt < 3 Then
                                Exit For
                            End If

                        Next

                        'WH_OPNCRNo, 3, 2257, F,Arial, 12, 0, 80, RGB, Gradient_Value
                        arrFields(0) = Mid(variabel, 1, aa(0) - 1)

                        arrFields(1) = Mid(variabel, aa(0) + 1, aa(1) - aa(0) - 1)

                        arrFields(2) = Mid(variabel, aa(1) + 1, aa(2) - aa(1) - 1)

                        arrFields(3) = Mid(variabel, aa(2) + 1, aa(3) - aa(2) - 1) 'Field Name

                        arrFields(4) = Mid(variabel, aa(3) + 1, aa(4) - aa(3) - 1) 'Font Name
                        ' The font name must be quoted. Splitting on the apostrophe and taking
                        ' piece 1 keeps the text between the first two quotes, so "'Arial'" gives
                        ' Arial. An unquoted name has no piece 1 and throws into the section
                        ' handler.
                        arrFields(4) = Split(arrFields(4), "'")(1)
                        arrFields(5) = Mid(variabel, aa(4) + 1, aa(5) - aa(4) - 1) 'Font Size

                        arrFields(6) = Mid(variabel, aa(5) + 1, aa(6) - aa(5) - 1) 'italic/Underline/Bold/Strikeout

                        arrFields(7) = Mid(variabel, aa(6) + 1, aa(7) - aa(6) - 1)


                        arrFields(8) = Mid(variabel, aa(7) + 1, aa(8) - aa(7) - 1) 'Red

                        arrFields(9) = Mid(variabel, aa(8) + 1, aa(9) - aa(8) - 1) 'Green

                        arrFields(10) = Mid(variabel, aa(9) + 1, aa(10) - aa(9) - 1) 'Blue

                        arrFields(11) = Mid(variabel, aa(10) + 1, varlen - aa(10))

                        Vari_Name = ""

                        ' Field 3 without an apostrophe names a value to look up. With one, it is
                        ' literal text, and the else-branch drops its first and last characters,
                        ' the surrounding quotes.
                        If InStr(1, arrFields(3), "'") = 0 Then
                            Vari_Name = Trim(arrFields(3))
                            ' The bracketed form "[NAME.LEN]" is split here. Vari_Length takes the
                            ' part after the first dot with its closing bracket removed, and
                            ' Vari_Name the part between "[" and that dot. For example,
                            ' "[BH_NAME.30]" gives Vari_Length "30" and Vari_Name "BH_NAME".
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If

                            ' For company type "ELECTRIC SERVICE" the lookup is skipped, and
                            ' Print_Text keeps whatever it last held.
                            If comptype <> "ELECTRIC SERVICE" Then
                                _get_Variables_value_HEADER_LASER(myVoucher)
                            End If
                            Text = Print_Text
                        Else
                            Text = Mid(Trim(arrFields(3)), 2, Len(Trim(arrFields(3))) - 2)
                        End If


                        x1 = arrFields(0)
                        y1 = arrFields(1)
                        sizex = arrFields(2)
                        fntName = arrFields(4)
                        fntSize = arrFields(5)
                        fntItalic = arrFields(6)
                        Alignmnt = arrFields(7)

                        ' Style code: 0 regular, 1 bold, 3 italic, 4 underline, and any other
                        ' value, including 2, strikeout. The size is read in points whatever the
                        ' page unit is.
                        Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        myD = e.Graphics.MeasureString(Text, Font)

                        ' Alignment turns into a pixel offset inside the box width sizex: 1 is
                        ' right-aligned, 2 centred, anything else left. For example, with sizex
                        ' 200 and a measured width of 80, right gives 120 and centre gives 60.
                        ' Assigning back to the Integer rounds to the nearest even number, so 59.5
                        ' becomes 60.
                        If Alignmnt = 1 Then
                            Alignmnt = sizex - myD.Width
                        ElseIf Alignmnt = 2 Then
                            Alignmnt = (sizex - myD.Width) / 2
                        Else
                            Alignmnt = 0
                        End If

                        R = arrFields(8)
                        G = arrFields(9)
                        B = arrFields(10)
                        ' RGB packs red, green and blue into an OLE colour value, which
                        ' ColorTranslator.FromOle turns back into a Color. Val maps a missing or
                        ' non-numeric part to 0.
                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))


                        ' Moving the origin to the text position before rotating makes the text
                        ' turn about its own top-left corner by field 11 degrees. ResetTransform
                        ' must follow each draw, or the next element would inherit both the offset
                        ' and the rotation.
                        e.Graphics.TranslateTransform(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)
                        e.Graphics.RotateTransform(arrFields(11))
                        e.Graphics.DrawString(Text, Font, myBrush, 0, 0)
                        e.Graphics.ResetTransform()

                        ' The horizontal copy uses sngDupliHoriCol in place of the left margin.
                        ' The vertical copies below use x1 without any margin, and add
                        ' sngDupliVertRow on top of the top margin.
                        If sngDupliHoriCol > 0 Then
                            e.Graphics.TranslateTransform(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                            e.Graphics.RotateTransform(arrFields(11))
                            e.Graphics.DrawString(Text, Font, myBrush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If

                        If sngDupliVertRow > 0 Then
                            e.Graphics.TranslateTransform(x1 + Alignmnt, y1 + basePageVpos + sngDupliVertRow)
                            e.Graphics.RotateTransform(arrFields(11))
                            e.Graphics.DrawString(Text, Font, myBrush, 0, 0)
                            e.Graphics.ResetTransform()

                            If sngDupliHoriCol > 0 Then
                                e.Graphics.TranslateTransform(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos + sngDupliVertRow)
                                e.Graphics.RotateTransform(arrFields(11))
                                e.Graphics.DrawString(Text, Font, myBrush, 0, 0)
                                e.Graphics.ResetTransform()
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any parse or drawing error in a watermark row ends the watermark loop here; the
                ' picture section still runs.
                MsgBox("Syntax is wrong in WaterMark command")
            End Try
            Try
                Dim rows(-1) As DataRow
                ' Same filter pattern for DrawPicture. Its slice drops the 12-character
                ' "DrawPicture(" prefix and the last character. Unlike the watermark branch, the
                ' stored text is not trimmed first.
                rows = fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
                For Each row As DataRow In rows
                    If InStr(row("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 13, Len(variabel) - 13)
                        End If
                    Else
                        variabel = Mid(row("Field").ToString, 13, Len(row("Field").ToString) - 13)
                    End If

                    If variabel <> "" Then
                        Dim k As Integer
                        ' Plain comma split into exactly ten fields: x, y, width, height, image
                        ' file name, border width, background flag, red, green, blue. Fewer than
                        ' ten pieces throw, and extra pieces are ignored, so the file name cannot
                        ' contain a comma.
                        For k = 0 To 9
                            arrFields(k) = Split(variabel, ",")(k)
                        Next

                        x1 = arrFields(0)
                        y1 = arrFields(1)
                        x2 = arrFields(2)
                        y2 = arrFields(3)
                        Dim a As System.Drawing.Image
                        ' The image is loaded from the reports folder beside the executable on
                        ' every row and page. A missing or unreadable file throws into the
                        ' DrawPicture message.
                        a = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & arrFields(4))
                        LineSize = arrFields(5)
                        picBack = arrFields(6)
                        R = arrFields(7)
                        G = arrFields(8)
                        B = arrFields(9)
                        myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' A border width above 0 draws a frame that starts 5 units left of and
                        ' above the image. Because its size is only 5 larger, it ends at the
                        ' image's right and bottom edges.
                        If LineSize > 0 Then
                            e.Graphics.DrawRectangle(myPen, x1 + basePageHpos - 5, y1 + basePageVpos - 5, x2 + 5, y2 + 5)
                        End If
                        ' Background flag 1 fills the image area with the border colour first, so
                        ' transparent parts of the image show that colour. The draw order is
                        ' frame, then fill, then image.
                        If picBack = 1 Then
                            e.Graphics.FillRectangle(myBrush, x1 + basePageHpos, y1 + basePageVpos, x2, y2)
                        End If
                        e.Graphics.DrawImage(a, x1 + basePageHpos, y1 + basePageVpos, x2, y2)

                        If sngDupliHoriCol > 0 Then

                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(myPen, x1 + sngDupliHoriCol - 5, y1 + basePageVpos - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(myBrush, x1 + sngDupliHoriCol, y1 + basePageVpos, x2, y2)
                            End If
                            e.Graphics.DrawImage(a, x1 + sngDupliHoriCol, y1 + basePageVpos, x2, y2)
                        End If
                        ' The vertical copies here use x1 and y1 plus sngDupliVertRow with no
                        ' margins at all, unlike the primary image.
                        If sngDupliVertRow > 0 Then
                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(myPen, x1 - 5, y1 + sngDupliVertRow - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(myBrush, x1, y1 + sngDupliVertRow, x2, y2)
                            End If
                            e.Graphics.DrawImage(a, x1, y1 + sngDupliVertRow, x2, y2)
                            If sngDupliHoriCol > 0 Then
                                If LineSize > 0 Then
                                    e.Graphics.DrawRectangle(myPen, x1 + sngDupliHoriCol - 5, y1 + sngDupliVertRow - 5, x2 + 5, y2 + 5)
                                End If
                                If picBack = 1 Then
                                    e.Graphics.FillRectangle(myBrush, x1 + sngDupliHoriCol, y1 + sngDupliVertRow, x2, y2)
                                End If
                                e.Graphics.DrawImage(a, x1 + sngDupliHoriCol, y1 + sngDupliVertRow, x2, y2)
                            End If
                        End If
                        ' Released after all copies are drawn, since every copy draws the same
                        ' Image object.
                        a.Dispose()


                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawPicture command")
            End Try

            Try
                Dim rows(-1) As DataRow
                ' PaintBox slice: drops the 9-character "PaintBox(" prefix and the closing
                ' character.
                rows = fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
                For Each row As DataRow In rows
                    If InStr(row("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(row("Field").ToString, 10, Len(row("Field").ToString) - 10)
                    End If


                    If variabel <> "" Then
                        Dim d As Integer
                        ' Eight fields: x, y, width, height, a size value, red, green, blue. The
                        ' fill below uses only position, size and colour.
                        For d = 0 To 7
                            arrayP(d) = Split(variabel, ",")(d)
                        Next

                        x1 = arrayP(0)
                        y1 = arrayP(1)
                        x2 = arrayP(2)
                        y2 = arrayP(3)
                        LineSize = arrayP(4)
                        R = arrayP(5)
                        G = arrayP(6)
                        B = arrayP(7)
                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        e.Graphics.FillRectangle(myBrush, x1 + basePageHpos, y1 + basePageVpos, x2, y2)

                        If sngDupliHoriCol > 0 Then
                            e.Graphics.FillRectangle(myBrush, x1 + sngDupliHoriCol, y1 + basePageVpos, x2, y2) 'for Horizontal duplication
                        End If
                        If sngDupliVertRow > 0 Then
                            e.Graphics.FillRectangle(myBrush, x1 + basePageHpos, y1 + sngDupliVertRow, x2, y2) 'for Vertical duplication

                            If sngDupliHoriCol > 0 Then
                                e.Graphics.FillRectangle(myBrush, x1 + sngDupliHoriCol, y1 + sngDupliVertRow, x2, y2) 'for Horizontal-Vertical duplication
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in PaintBox command")
            End Try


            Try
                Dim rows(-1) As DataRow
                ' DrawBox slice: drops the 8-character "DrawBox(" prefix and closing bracket from
                ' the trimmed text.
                rows = fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
                For Each row As DataRow In rows
                    If InStr(row("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 9, Len(variabel) - 9)
                        End If
                    Else
                        variabel = Mid(Trim(row("Field").ToString), 9, Len(Trim(row("Field").ToString)) - 9)
                    End If

                    If variabel <> "" Then
                        Dim d As Integer
                        For d = 0 To 7
                            arrayP(d) = Split(variabel, ",")(d)
                        Next
                        x1 = arrayP(0)
                        y1 = arrayP(1)
                        x2 = arrayP(2)
                        y2 = arrayP(3)
                        ' Tracks the smallest left edge. A value of 0 counts as "not yet set", so
                        ' the first box sets it and later boxes only lower it. For boxes
                        ' (20,30,500,700) and (10,40,300,900), the result is 10, with largest
                        ' width 500 and largest height 900.
                        If BR_TaxableAmnt > x1 Then
                            BR_TaxableAmnt = x1
                        ElseIf BR_TaxableAmnt = 0 Then
                            BR_TaxableAmnt = x1
                        End If
                        If FTR_TaxableAmnt > y1 Then
                            FTR_TaxableAmnt = y1
                        End If
                        ' x2 and y2 are the width and height passed to DrawRectangle, so these
                        ' keep the largest size, not the farthest right or bottom edge.
                        If WHL_TaxableAmnt < x2 Then
                            WHL_TaxableAmnt = x2
                        End If
                        If NonGST_TaxableAmnt < y2 Then
                            NonGST_TaxableAmnt = y2
                        End If


                        LineSize = arrayP(4)
                        R = arrayP(5)
                        G = arrayP(6)
                        B = arrayP(7)
                        myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                        ' Outline of width LineSize. The rectangle arguments are left, top, width
                        ' and height.
                        e.Graphics.DrawRectangle(myPen, x1 + basePageHpos, y1 + basePageVpos, x2, y2)
                        If sngDupliHoriCol > 0 Then
                            e.Graphics.DrawRectangle(myPen, x1 + sngDupliHoriCol, y1 + basePageVpos, x2, y2) 'for Horizontal duplication
                        End If
                        If sngDupliVertRow > 0 Then
                            e.Graphics.DrawRectangle(myPen, x1 + basePageHpos, y1 + sngDupliVertRow, x2, y2) 'for Vertical duplication

                            If sngDupliHoriCol > 0 Then
                                e.Graphics.DrawRectangle(myPen, x1 + sngDupliHoriCol, y1 + sngDupliVertRow, x2, y2) 'for Horizontal-Vertical duplication
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawBox command")
            End Try

            Try
                Dim rows(-1) As DataRow
                ' DrawLine slice: drops the 9-character "DrawLine(" prefix and the closing
                ' character.
                rows = fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'", "sno")
                For Each row As DataRow In rows
                    If InStr(row("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(row("Field").ToString(), 10, Len(row("Field").ToString) - 10)
                    End If

                    If variabel <> "" Then
                        Dim d As Integer
                        For d = 0 To 7
                            arrayP(d) = Split(variabel, ",")(d)
                        Next
                        x1 = arrayP(0)
                        y1 = arrayP(1)
                        x2 = arrayP(2)
                        y2 = arrayP(3)
                        LineSize = arrayP(4)
                        R = arrayP(5)
                        G = arrayP(6)
                        B = arrayP(7)
                        myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                        ' Here x2 and y2 are the second end point, not a size. The line runs from
                        ' (x2,y2) to (x1,y1), and both ends are shifted by the same margins or
                        ' copy offsets.
                        Dim startPoint As New Point(x2 + basePageHpos, y2 + basePageVpos)
                        Dim endPoint As New Point(x1 + basePageHpos, y1 + basePageVpos)

                        e.Graphics.DrawLine(myPen, startPoint, endPoint)

                        If sngDupliHoriCol > 0 Then
                            startPoint = New Point(x2 + sngDupliHoriCol, y2 + basePageVpos)
                            endPoint = New Point(x1 + sngDupliHoriCol, y1 + basePageVpos)
                            e.Graphics.DrawLine(myPen, startPoint, endPoint)
                        End If

                        If sngDupliVertRow > 0 Then
                            startPoint = New Point(x2 + basePageHpos, y2 + sngDupliVertRow)
                            endPoint = New Point(x1 + basePageHpos, y1 + sngDupliVertRow)
                            e.Graphics.DrawLine(myPen, startPoint, endPoint)

                            If sngDupliHoriCol > 0 Then
                                startPoint = New Point(x2 + sngDupliHoriCol, y2 + sngDupliVertRow)
                                endPoint = New Point(x1 + sngDupliHoriCol, y1 + sngDupliVertRow)
                                e.Graphics.DrawLine(myPen, startPoint, endPoint)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawLine command")
            End Try

            'Drawing Text to bill background image
            Try
                ' A non-empty isCancel is printed as a large rotated stamp across the voucher.
                ' Nothing compares equal to "" in Visual Basic, so a Nothing value stops at the
                ' first test and Length is never read.
                If isCancel <> "" AndAlso isCancel.Length > 0 Then
                    ' In this block Vari_Length1 holds the font family, Alignmnt1 the point size,
                    ' Vari_Deci1 the rotation in degrees, and Methd1 the stamp text.
                    Dim Methd1 = isCancel
                    Dim Vari_Name1 = 500
                    Dim Vari_Length1 = "Arial"
                    Dim Vari_Deci1 = -60
                    Dim Alignmnt1 = 80
                    ' Size and angle come from the largest DrawBox height (NonGST_TaxableAmnt) and
                    ' width (WHL_TaxableAmnt). For example: height 580 and width 250 give 30pt at
                    ' -60; height 580 and width 550 give 70pt at -40; height 700 and width 450
                    ' give 60pt; height 1000 and width 700 give 120pt. Larger layouts keep the
                    ' default 80pt at -60.
                    If NonGST_TaxableAmnt < 600 And WHL_TaxableAmnt < 300 Then
                        Alignmnt1 = 30
                        Vari_Deci1 = -60
                    Else
                        If NonGST_TaxableAmnt < 600 And WHL_TaxableAmnt > 500 Then
                            Alignmnt1 = 70
                            Vari_Deci1 = -40
                        Else
                            If NonGST_TaxableAmnt < 750 And WHL_TaxableAmnt < 500 Then
                                Alignmnt1 = 60
                                Vari_Deci1 = -60
                            Else
                                If NonGST_TaxableAmnt < 1250 And WHL_TaxableAmnt < 800 Then
                                    Alignmnt1 = 120
                                    Vari_Deci1 = -60
                                End If
                            End If
                        End If
                    End If

                    Dim FontCancel As Font
                    ' All conditions are constants, so the stamp font is always bold.
                    FontCancel = New Drawing.Font(Vari_Length1, Alignmnt1, IIf(1 = 0, FontStyle.Regular, IIf(1 = 1, FontStyle.Bold, IIf(1 = 3, FontStyle.Italic, IIf(1 = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    Dim ZZZ As Integer = 2
                    myD = e.Graphics.MeasureString(Methd1, FontCancel)
                    If ZZZ = 1 Then
                        ZZZ = Vari_Name1 - myD.Width
                    ElseIf ZZZ = 2 Then
                        ZZZ = (Vari_Name1 - myD.Width) / 2
                    Else
                        ZZZ = 0
                    End If

                    Dim Alignmnt2 = 200
                    Dim Alignmnt3 = 200
                    Dim Alignmnt4 = 200

                    ' All three channels are set to 200, giving a light grey so the stamp does not
                    ' hide the printed text.
                    R = Alignmnt2
                    G = Alignmnt3
                    B = Alignmnt4

                    Dim tempBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                    Dim pntSrt As New Point(x1, y1)
                    ' The stamp origin is the smallest box left edge plus the left margin, and the
                    ' largest box height with no top margin. A negative angle turns the text
                    ' anticlockwise on the page, so it rises toward the upper right.
                    e.Graphics.TranslateTransform(BR_TaxableAmnt + basePageHpos, NonGST_TaxableAmnt)
                    e.Graphics.RotateTransform(Vari_Deci1)
                    e.Graphics.DrawString(Methd1, FontCancel, tempBrush, 0, 0)
                    e.Graphics.ResetTransform()
                    If sngDupliHoriCol > 0 Then
                        e.Graphics.TranslateTransform(BR_TaxableAmnt + sngDupliHoriCol, NonGST_TaxableAmnt)
                        e.Graphics.RotateTransform(Vari_Deci1)
                        e.Graphics.DrawString(Methd1, FontCancel, tempBrush, 0, 0)
                        e.Graphics.ResetTransform()
                    End If
                    If sngDupliVertRow > 0 Then
                        e.Graphics.TranslateTransform(BR_TaxableAmnt + basePageHpos, NonGST_TaxableAmnt + sngDupliVertRow)
                        e.Graphics.RotateTransform(Vari_Deci1)
                        e.Graphics.DrawString(Methd1, FontCancel, tempBrush, 0, 0)
                        e.Graphics.ResetTransform()

                        If sngDupliHoriCol > 0 Then
                            e.Graphics.TranslateTransform(BR_TaxableAmnt + sngDupliHoriCol, NonGST_TaxableAmnt + sngDupliVertRow)
                            e.Graphics.RotateTransform(Vari_Deci1)
                            e.Graphics.DrawString(Methd1, FontCancel, tempBrush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If
                    End If

                End If
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            Try
                Dim rows(-1) As DataRow
                ' Header DrawText rows: the slice drops the 9-character "DrawText(" prefix and the
                ' closing bracket.
                rows = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
                For Each row As DataRow In rows
                    If InStr(row("field"), "IIF") > 0 Then
                        variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(row("Field").ToString.Trim, 10, row("Field").ToString.Trim.Length - 10)
                    End If

                    If variabel <> "" Then
                        ' Ten comma slots, three from the left and seven from the right, give
                        ' eleven fields; there is no rotation field. Field 3 may still contain
                        ' commas. A row with fewer than ten commas reaches Mid at position 0 and
                        ' ends the section with its message.
                        Dim aa(9) As Integer
                        Dim varlen As Integer
                        Dim F As Integer
                        Dim cnt As Integer
                        varlen = Len(variabel)

                        cnt = 0
                        For F = 1 To varlen
                            If Mid(variabel, F, 1) = "," Then
                                aa(cnt) = F
                                cnt = cnt + 1
                            End If
                            If cnt = 3 Then
                                Exit For
                            End If
                        Next

                        cnt = 9

                        For F = varlen To 0 Step -1
                            If Mid(variabel, F, 1) = "," Then
                                aa(cnt) = F
                                cnt = cnt - 1
                            End If
                            If cnt < 3 Then
                                Exit For
                            End If

                        Next

                        'WH_OPNCRNo, 3, 2257, F,Arial, 12, 0, 80, RGB, Gradient_Value
                        arrFields(0) = Mid(variabel, 1, aa(0) - 1)

                        arrFields(1) = Mid(variabel, aa(0) + 1, aa(1) - aa(0) - 1)

                        arrFields(2) = Mid(variabel, aa(1) + 1, aa(2) - aa(1) - 1)

                        arrFields(3) = Mid(variabel, aa(2) + 1, aa(3) - aa(2) - 1) 'Field Name

                        arrFields(4) = Mid(variabel, aa(3) + 1, aa(4) - aa(3) - 1) 'Font Name
                        arrFields(4) = Split(arrFields(4), "'")(1)
                        arrFields(5) = Mid(variabel, aa(4) + 1, aa(5) - aa(4) - 1) 'Font Size

                        arrFields(6) = Mid(variabel, aa(5) + 1, aa(6) - aa(5) - 1) 'italic/Underline/Bold/Strikeout

                        arrFields(7) = Mid(variabel, aa(6) + 1, aa(7) - aa(6) - 1)


                        arrFields(8) = Mid(variabel, aa(7) + 1, aa(8) - aa(7) - 1) 'Red

                        arrFields(9) = Mid(variabel, aa(8) + 1, aa(9) - aa(8) - 1) 'Green

                        arrFields(10) = Mid(variabel, aa(9) + 1, varlen - aa(9)) 'Blue

                        Vari_Name = ""


                        If InStr(1, arrFields(3), "'") = 0 Then

                            Vari_Name = Trim(arrFields(3))
                            ' A "$" anywhere in the field name means the value is printed as an
                            ' amount in words.
                            If InStr(1, Vari_Name, "$") <> 0 Then
                                Num_format = "yes"
                            Else
                                Num_format = "no"
                            End If
                            ' Reset for each field, so a plain name does not pass on the length or
                            ' decimals of the previous bracketed field.
                            Vari_Length = 0
                            Vari_Deci = 0

                            ' The loop counts the dots by jumping j to each dot found. For
                            ' example, "[AMT.12.2]" has two dots and gives Vari_Length "12",
                            ' Vari_Deci "2" (closing bracket removed) and Vari_Name "AMT". One
                            ' dot, as in "[AMT.12]", sets only the length.
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                cntf = 0
                                For j As Integer = 1 To Len(Vari_Name)
                                    If InStr(j, Vari_Name, ".") <> 0 Then
                                        cntf += 1
                                        j = InStr(j, Vari_Name, ".")
                                    End If
                                Next
                                If cntf = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                Else
                                    Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                End If
                                ' cntf must be back at 0 after each count, because the other
                                ' sections add to it without zeroing it first.
                                cntf = 0

                            End If
                            ' BH_HEADNEXT prints setup headings instead of voucher data. The
                            ' primary copy takes ftp_DupliHoriHead1, and each duplicate copy below
                            ' swaps in its own heading.
                            If Vari_Name = "BH_HEADNEXT" Then 'for Duplicate Text
                                Text = setupmodule.ftp_DupliHoriHead1
                            Else
                                If comptype <> "ELECTRIC SERVICE" Then
                                    If Num_format = "yes" Then
                                        ' Drops the first character, which is the "$" when it
                                        ' leads the name. For example, "[$AMT.12]" becomes "$AMT"
                                        ' after the bracket parse and "AMT" here.
                                        Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                    End If
                                    _get_Variables_value_HEADER_LASER(myVoucher)
                                End If
                                Text = Print_Text

                                ' Val reads the looked-up text as a number, which AmountinWords
                                ' turns into words. Num_format returns to "no" so the next field
                                ' does not reuse the mode.
                                If Num_format = "yes" Then
                                    dblVch_ItmAmt = Val(Text)
                                    Text = AmountinWords(dblVch_ItmAmt)
                                    Num_format = "no"
                                End If

                            End If
                        Else
                            ' Quoted text goes to ConcatenateTextHeader with the header flag "H",
                            ' not through the plain quote-stripping used for watermarks.
                            Text = ConcatenateTextHeader(arrFields(3), "H", myVoucher)

                        End If


                        x1 = arrFields(0)
                        y1 = arrFields(1)
                        sizex = arrFields(2)
                        fntName = arrFields(4)
                        fntSize = arrFields(5)
                        fntItalic = arrFields(6)
                        Alignmnt = arrFields(7)

                        Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        myD = e.Graphics.MeasureString(Text, Font)

                        If Alignmnt = 1 Then
                            Alignmnt = sizex - myD.Width
                        ElseIf Alignmnt = 2 Then
                            Alignmnt = (sizex - myD.Width) / 2
                        Else
                            Alignmnt = 0
                        End If

                        R = arrFields(8)
                        G = arrFields(9)
                        B = arrFields(10)
                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        ' Header text is drawn without rotation at an integer point that combines
                        ' position, margin and alignment offset.
                        Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)


                        e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                        ' For BH_HEADNEXT the copy gets different text, so it is measured again.
                        ' The alignment code is read from arrFields(7) because Alignmnt now holds
                        ' the primary copy's pixel offset. Other fields reuse that offset as it
                        ' is.
                        If sngDupliHoriCol > 0 Then
                            If Vari_Name = "BH_HEADNEXT" Then
                                Text = setupmodule.ftp_DupliHoriHead2.Trim
                                myD = e.Graphics.MeasureString(Text, Font)
                                If arrFields(7) = 1 Then
                                    Alignmnt = sizex - myD.Width
                                ElseIf arrFields(7) = 2 Then
                                    Alignmnt = (sizex - myD.Width) / 2
                                Else
                                    Alignmnt = 0
                                End If
                            End If
                            startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                        End If

                        ' The vertical copies keep the left margin but put y1 plus sngDupliVertRow
                        ' in place of the top margin.
                        If sngDupliVertRow > 0 Then
                            If Vari_Name = "BH_HEADNEXT" Then 'for Duplicate Text
                                Text = setupmodule.ftp_DupliVertHead1.Trim
                                myD = e.Graphics.MeasureString(Text, Font)
                                If arrFields(7) = 1 Then
                                    Alignmnt = sizex - myD.Width
                                ElseIf arrFields(7) = 2 Then
                                    Alignmnt = (sizex - myD.Width) / 2
                                Else
                                    Alignmnt = 0
                                End If
                            End If

                            startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)
                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then
                                If Vari_Name = "BH_HEADNEXT" Then 'for Duplicate Text
                                    Text = setupmodule.ftp_DupliVertHead2.Trim
                                    myD = e.Graphics.MeasureString(Text, Font)
                                    If arrFields(7) = 1 Then
                                        Alignmnt = sizex - myD.Width
                                    ElseIf arrFields(7) = 2 Then
                                        Alignmnt = (sizex - myD.Width) / 2
                                    Else
                                        Alignmnt = 0
                                    End If
                                End If

                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            'Printing Total Brought Forward Format
            Try
                ' Brought-forward rows print only from the second page on, on the first item line
                ' of the page.
                If PageNo > 1 Then
                    Dim f As Integer = 0
                    Dim rows1(-1) As DataRow
                    rows1 = fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='H. BROUGHT F/W'", "sno")
                    For Each row As DataRow In rows1
                        If InStr(row("field"), "IIF") > 0 Then 'in case of IIF Condition
                            variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                            If variabel.Length > 0 Then
                                ' DT slice: drops the 3-character "DT(" prefix and the closing
                                ' bracket.
                                variabel = Mid(variabel, 4, Len(variabel) - 4)
                            End If
                        Else
                            variabel = Mid(row("Field").ToString.Trim, 4, row("Field").ToString.Trim.Length - 4)
                        End If

                        If variabel <> "" Then
                            Dim cnt = 0
                            ' DT rows split on every comma into ten fields: x, width, field name
                            ' or quoted text, quoted font, size, style, alignment, red, green,
                            ' blue. No field can contain a comma, and y does not come from the
                            ' row.
                            For cnt = 0 To 9
                                arrFields(cnt) = Split(variabel, ",")(cnt)
                            Next
                            arrFields(3) = Split(arrFields(3), "'")(1)
                            If InStr(1, arrFields(2), "'") = 0 Then
                                Vari_Name = Trim(arrFields(2))
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For j As Integer = 1 To Len(Vari_Name)
                                        If InStr(j, Vari_Name, ".") <> 0 Then
                                            cntf += 1
                                            j = InStr(j, Vari_Name, ".")
                                        End If
                                    Next
                                    If cntf = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If

                                    cntf = 0
                                End If

                                ' The brought-forward helper supplies the value for Vari_Name,
                                ' with Vari_Length and Vari_Deci set only when the name was
                                ' bracketed.
                                _get_Variables_value_BROUGHT_LASER(myVoucher)
                                Text = Print_Text
                            Else
                                Text = Split(arrFields(2), "'")(1)
                            End If


                            x1 = arrFields(0)
                            ' The y position comes from the current line counter. For example,
                            ' with 10 header lines of 20 units and RowpageBreak 1, y1 is 200 + 20
                            ' = 220, and the top margin is added when drawing.
                            y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * RowpageBreak)
                            sizex = arrFields(1)
                            fntName = arrFields(3)
                            fntSize = arrFields(4)
                            fntItalic = arrFields(5)
                            Alignmnt = arrFields(6)

                            Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            myD = e.Graphics.MeasureString(Text, Font)

                            If Alignmnt = 1 Then
                                Alignmnt = sizex - myD.Width
                            ElseIf Alignmnt = 2 Then
                                Alignmnt = (sizex - myD.Width) / 2
                            Else
                                Alignmnt = 0
                            End If

                            R = arrFields(7)
                            G = arrFields(8)
                            B = arrFields(9)
                            myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)

                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then

                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)

                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            End If
                            If sngDupliVertRow > 0 Then

                                startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)

                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                                If sngDupliHoriCol > 0 Then

                                    startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)

                                    e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                                End If
                            End If

                        End If
                        ' Counts matching rows, including ones skipped as empty, so the presence
                        ' of any brought-forward row uses up a line.
                        f = f + 1
                    Next
                    ' Moves the first item down one line when a brought-forward line was printed.
                    If f > 0 Then
                        RowpageBreak = RowpageBreak + 1
                    End If
                End If

            Catch ex As Exception
                MsgBox("Syntax is wrong in Total Brought Forward command")
            End Try

            'Printing Item Section
            Try
                Dim j As Integer

                ' Starts at rowno, where the previous page stopped. rowno is raised together with
                ' j on every pass, so both always point at the same item.
                For j = rowno To myDtVch.Rows.Count - 1
                    Dim letRow As DataRow = myDtVch.Rows(rowno)

                    Dim R1 As Integer
                    Dim rows3(-1) As DataRow
                    ' Each DT row in the items section prints one field of the current item, and
                    ' all of them share the same print line.
                    rows3 = fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'", "sno")
                    For Each row As DataRow In rows3
                        If InStr(row("field"), "IIF") > 0 Then 'in case of IIF Condition
                            variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                            If variabel.Length > 0 Then
                                variabel = Mid(variabel, 4, Len(variabel) - 4)
                            End If
                        Else
                            variabel = Mid(row("Field").ToString.Trim, 4, row("Field").ToString.Trim.Length - 4)
                        End If
                        If variabel <> "" Then

                            For R1 = 0 To 9

                                arrFields(R1) = Split(variabel, ",")(R1)

                            Next
                            arrFields(3) = Split(arrFields(3), "'")(1)

                            If InStr(1, arrFields(2), "'") = 0 Then
                                Vari_Name = Trim(arrFields(2))
                                ' Same "$" and bracket handling as the header texts. cntf is not
                                ' reset before counting, so it relies on the reset after the
                                ' previous count.
                                If InStr(1, Vari_Name, "$") <> 0 Then
                                    Num_format = "yes"
                                Else
                                    Num_format = "no"
                                End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For R1 = 1 To Len(Vari_Name)
                                        If InStr(R1, Vari_Name, ".") <> 0 Then
                                            cntf += 1
                                            R1 = InStr(R1, Vari_Name, ".")
                                        End If
                                    Next
                                    If cntf = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    cntf = 0
                                End If

                                If Num_format = "yes" Then
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If

                                ' The item helper receives rowno, so the value comes from the
                                ' current item.
                                _get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                                Text = Print_Text
                            Else
                                Text = Split(arrFields(2), "'")(1)
                            End If


                            ' This check sits outside the lookup branch. After any amount is
                            ' converted, Num_format returns to "no", so a later literal row is
                            ' printed as it is.
                            If Num_format = "yes" Then
                                dblVch_ItmAmt = Val(Text)
                                Text = AmountinWords(dblVch_ItmAmt)
                                Num_format = "no"
                            End If

                            x1 = arrFields(0)
                            ' Every DT row of one item uses the same RowpageBreak, so they line up
                            ' on one print line.
                            y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * RowpageBreak)
                            sizex = arrFields(1)
                            fntName = arrFields(3)
                            fntSize = arrFields(4)
                            fntItalic = arrFields(5)
                            Alignmnt = arrFields(6)

                            Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            myD = e.Graphics.MeasureString(Text, Font)

                            If Alignmnt = 1 Then
                                Alignmnt = sizex - myD.Width
                            ElseIf Alignmnt = 2 Then
                                Alignmnt = (sizex - myD.Width) / 2
                            Else
                                Alignmnt = 0
                            End If

                            R = arrFields(7)
                            G = arrFields(8)
                            B = arrFields(9)
                            myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)

                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then
                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                            End If

                            If sngDupliVertRow > 0 Then
                                startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                If sngDupliHoriCol > 0 Then
                                    startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)
                                    e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                End If
                            End If

                        End If
                    Next
                    ' F remembers the item's own line. Each DL row is placed h lines below it, not
                    ' below the previous DL row.
                    Dim F As Integer = RowpageBreak
                    Dim h As Integer = 0
                    Dim rows2(-1) As DataRow
                    rows2 = fdt.Select("Field like '%DL%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'", "sno")
                    For Each row As DataRow In rows2

                        If InStr(row("field"), "IIF") > 0 Then
                            variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                            If variabel.Length > 0 Then
                                ' A DL row is either "DL(…)", which keeps the current h, or
                                ' "DLn(…)", where the single digit n gives the line offset. For
                                ' "DLn(" the text starts after four characters. h is not reset
                                ' between rows, so a plain "DL(" after "DL2(" also lands two lines
                                ' down.
                                If Mid(variabel, 3, 1) = "(" Then
                                    variabel = Mid(variabel, 4, Len(variabel) - 4)
                                Else
                                    h = Val(Mid(variabel, 3, 1))
                                    variabel = Mid(variabel, 5, Len(variabel) - 5)
                                End If

                            End If
                        Else
                            If Mid(row("Field").ToString.Trim, 3, 1) = "(" Then
                                variabel = Mid(row("Field").ToString.Trim, 4, row("Field").ToString.Trim.Length - 4)
                            Else
                                h = Val(Mid(row("Field").ToString.Trim, 3, 1))
                                variabel = Mid(row("Field").ToString.Trim, 5, row("Field").ToString.Trim.Length - 5)

                            End If
                        End If
                        h = IIf(h = 0, 1, h)
                        RowpageBreak = F + h
                        If variabel <> "" Then

                            For R1 = 0 To 9

                                arrFields(R1) = Split(variabel, ",")(R1)

                            Next
                            arrFields(3) = Split(arrFields(3), "'")(1)

                            If InStr(1, arrFields(2), "'") = 0 Then
                                Vari_Name = Trim(arrFields(2))
                                If InStr(1, Vari_Name, "$") <> 0 Then
                                    Num_format = "yes"
                                Else
                                    Num_format = "no"
                                End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For R1 = 1 To Len(Vari_Name)
                                        If InStr(R1, Vari_Name, ".") <> 0 Then
                                            cntf += 1
                                            R1 = InStr(R1, Vari_Name, ".")
                                        End If
                                    Next
                                    If cntf = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    cntf = 0
                                End If

                                If Num_format = "yes" Then
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If

                                ' DL values also come from the current item through the items
                                ' helper.
                                _get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                                Text = Print_Text
                            Else
                                Text = Split(arrFields(2), "'")(1)
                            End If

                            If Num_format = "yes" Then
                                dblVch_ItmAmt = Val(Text)
                                Text = AmountinWords(dblVch_ItmAmt)
                                Num_format = "no"
                            End If


                            x1 = arrFields(0)
                            ' y uses the line counter already moved by h, so each DL row prints on
                            ' its own line below the item.
                            y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * RowpageBreak)
                            sizex = arrFields(1)
                            fntName = arrFields(3)
                            fntSize = arrFields(4)
                            fntItalic = arrFields(5)
                            Alignmnt = arrFields(6)

                            Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            myD = e.Graphics.MeasureString(Text, Font)

                            If Alignmnt = 1 Then
                                Alignmnt = sizex - myD.Width
                            ElseIf Alignmnt = 2 Then
                                Alignmnt = (sizex - myD.Width) / 2
                            Else
                                Alignmnt = 0
                            End If

                            R = arrFields(7)
                            G = arrFields(8)
                            B = arrFields(9)
                            myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)

                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then
                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                            End If

                            If sngDupliVertRow > 0 Then
                                startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                If sngDupliHoriCol > 0 Then
                                    startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)
                                    e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                End If
                            End If

                        End If
                    Next


                    ' A page is full once RowpageBreak reaches ftp_itemLine.
                    ' The counter then returns to 1, the current item counts as printed, and the
                    ' loop ends so the remaining items go to the next page. With 20 lines per
                    ' page, an item whose DL rows move the counter from 19 to 21 also ends the
                    ' page. DL rows can fill pages sooner than the item count foresaw, so a full
                    ' last page with items left adds a page.
                    If RowpageBreak >= setupmodule.ftp_itemLine Then
                        RowpageBreak = 1
                        rowno = rowno + 1
                        If PageNo >= noOfPage And rowno < myDtVch.Rows.Count Then noOfPage = noOfPage + 1
                        Exit For
                    End If
                    RowpageBreak = RowpageBreak + 1
                    rowno = rowno + 1

                Next

            Catch ex As Exception
                ' An error here ends the item loop without moving rowno past the failing item.
                MsgBox("Syntax is wrong in Item Section command")
            End Try

            ' Mod binds more tightly than subtraction, so this reads RowpageBreak - (1 Mod
            ' ftp_itemLine) = 0. For an item area of more than one line, that is RowpageBreak = 1,
            ' which holds when the item loop reset it on a full page. Together with PageNo below
            ' noOfPage, pages that continue get page-break texts, and other pages get sundries and
            ' grand total.
            If RowpageBreak - 1 Mod setupmodule.ftp_itemLine = 0 And PageNo < noOfPage Then

                Try
                    Dim rows1(-1) As DataRow
                    ' Page-break texts use the same eleven-field DrawText layout as header texts,
                    ' but can place y by lines or pixels.
                    rows1 = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead= 'G. PAGE BREAK'", "sno")
                    For Each row As DataRow In rows1
                        If InStr(row("field"), "IIF") > 0 Then
                            variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                            If variabel.Length > 0 Then
                                variabel = Mid(variabel, 10, Len(variabel) - 10)
                            End If
                        Else
                            variabel = Mid(row("Field").ToString.Trim, 10, row("Field").ToString.Trim.Length - 10)
                        End If
                        If variabel <> "" Then
                            Dim aa(9) As Integer
                            Dim varlen As Integer
                            Dim F As Integer
                            Dim cnt As Integer
                            varlen = Len(variabel)

                            cnt = 0
                            For F = 1 To varlen
                                If Mid(variabel, F, 1) = "," Then
                                    aa(cnt) = F
                                    cnt = cnt + 1
                                End If
                                If cnt = 3 Then
                                    Exit For
                                End If
                            Next

                            cnt = 9

                            For F = varlen To 0 Step -1
                                If Mid(variabel, F, 1) = "," Then
                                    aa(cnt) = F
                                    cnt = cnt - 1
                                End If
                                If cnt < 3 Then
                                    Exit For
                                End If

                            Next

                            'WH_OPNCRNo, 3, 2257, F,Arial, 12, 0, 80, RGB, Gradient_Value
                            arrFields(0) = Mid(variabel, 1, aa(0) - 1)

                            arrFields(1) = Mid(variabel, aa(0) + 1, aa(1) - aa(0) - 1)

                            arrFields(2) = Mid(variabel, aa(1) + 1, aa(2) - aa(1) - 1)

                            arrFields(3) = Mid(variabel, aa(2) + 1, aa(3) - aa(2) - 1) 'Field Name

                            arrFields(4) = Mid(variabel, aa(3) + 1, aa(4) - aa(3) - 1) 'Font Name
                            arrFields(4) = Split(arrFields(4), "'")(1)
                            arrFields(5) = Mid(variabel, aa(4) + 1, aa(5) - aa(4) - 1) 'Font Size

                            arrFields(6) = Mid(variabel, aa(5) + 1, aa(6) - aa(5) - 1) 'italic/Underline/Bold/Strikeout

                            arrFields(7) = Mid(variabel, aa(6) + 1, aa(7) - aa(6) - 1)


                            arrFields(8) = Mid(variabel, aa(7) + 1, aa(8) - aa(7) - 1) 'Red

                            arrFields(9) = Mid(variabel, aa(8) + 1, aa(9) - aa(8) - 1) 'Green

                            arrFields(10) = Mid(variabel, aa(9) + 1, varlen - aa(9)) 'Blue

                            If InStr(1, arrFields(3), "'") = 0 Then
                                Vari_Name = Trim(arrFields(3))
                                If InStr(1, Vari_Name, "$") <> 0 Then
                                    Num_format = "yes"
                                Else
                                    Num_format = "no"
                                End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For F = 1 To Len(Vari_Name)
                                        If InStr(F, Vari_Name, ".") <> 0 Then
                                            cntf += 1
                                            F = InStr(F, Vari_Name, ".")
                                        End If
                                    Next
                                    If cntf = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    cntf = 0
                                End If

                                If Num_format = "yes" Then
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If
                                ' Page-break values come from their own helper, with Vari_Name
                                ' already stripped of brackets and "$".
                                _get_Variables_value_PAGEBREAK_LASER(myVoucher)
                                Text = Print_Text

                            Else
                                Text = Split(arrFields(3), "'")(1)
                            End If

                            If Num_format = "yes" Then
                                dblVch_ItmAmt = Val(Text)
                                Text = AmountinWords(dblVch_ItmAmt)
                                Num_format = "no"
                            End If

                            x1 = arrFields(0)

                            ' An "L" prefix on field 1 means a number of print lines, "P" means a
                            ' number of units, and anything else is an absolute y. With
                            ' ftp_SpaceBtGrandTotal = "N", the offset counts from the last used
                            ' item line. Otherwise it counts from the bottom of the item area. For
                            ' example, "L2" with 10 header lines, 20 item lines and 20 units per
                            ' line gives 200 + 400 + 40 = 640.
                            If Mid(Trim(arrFields(1)), 1, 1) = "L" Then
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    ' When no line has been used (RowpageBreak - 1 = 0), the
                                    ' bottom of the item area is used. That is always the case
                                    ' here, because this branch runs only when RowpageBreak is 1.
                                    If RowpageBreak - 1 = 0 Then
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                    Else
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * (RowpageBreak - 1)) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                    End If
                                Else
                                    y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                End If
                            ElseIf Mid(Trim(arrFields(1)), 1, 1) = "P" Then
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    If RowpageBreak - 1 = 0 Then
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                    Else
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * (RowpageBreak - 1)) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                    End If
                                Else
                                    ' In this pixel case the base is one unit above the bottom of
                                    ' the item area before the offset is added.
                                    y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + ((setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) - 1) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                End If
                            Else
                                y1 = arrFields(1)
                            End If
                            sizex = arrFields(2)
                            fntName = arrFields(4)
                            fntSize = arrFields(5)
                            fntItalic = arrFields(6)
                            Alignmnt = arrFields(7)

                            Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            myD = e.Graphics.MeasureString(Text, Font)

                            If Alignmnt = 1 Then
                                Alignmnt = sizex - myD.Width
                            ElseIf Alignmnt = 2 Then
                                Alignmnt = (sizex - myD.Width) / 2
                            Else
                                Alignmnt = 0
                            End If

                            R = arrFields(8)
                            G = arrFields(9)
                            B = arrFields(10)
                            myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)

                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then
                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                            End If

                            If sngDupliVertRow > 0 Then
                                startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                If sngDupliHoriCol > 0 Then
                                    startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)
                                    e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                End If
                            End If

                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Syntax is wrong in Page Break command")
                End Try

            Else

                Try
                    Dim rows1(-1) As DataRow
                    ' Sundries texts print on the final page, or on any page the page-break test
                    ' above turns down, and are laid out like page-break texts.
                    rows1 = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='I. SUNDRIES TOTAL'", "SNO")
                    For Each row As DataRow In rows1
                        If InStr(row("field"), "IIF") > 0 Then
                            variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                            If variabel.Length > 0 Then
                                variabel = Mid(variabel, 10, Len(variabel) - 10)
                            End If
                        Else
                            variabel = Mid(row("Field").ToString.Trim, 10, row("Field").ToString.Trim.Length - 10)
                        End If
                        If variabel <> "" Then
                            Dim aa(9) As Integer
                            Dim varlen As Integer
                            Dim F As Integer
                            Dim cnt As Integer
                            varlen = Len(variabel)

                            cnt = 0
                            For F = 1 To varlen
                                If Mid(variabel, F, 1) = "," Then
                                    aa(cnt) = F
                                    cnt = cnt + 1
                                End If
                                If cnt = 3 Then
                                    Exit For
                                End If
                            Next

                            cnt = 9

                            For F = varlen To 0 Step -1
                                If Mid(variabel, F, 1) = "," Then
                                    aa(cnt) = F
                                    cnt = cnt - 1
                                End If
                                If cnt < 3 Then
                                    Exit For
                                End If

                            Next

                            'WH_OPNCRNo, 3, 2257, F,Arial, 12, 0, 80, RGB, Gradient_Value
                            arrFields(0) = Mid(variabel, 1, aa(0) - 1)

                            arrFields(1) = Mid(variabel, aa(0) + 1, aa(1) - aa(0) - 1)

                            arrFields(2) = Mid(variabel, aa(1) + 1, aa(2) - aa(1) - 1)

                            arrFields(3) = Mid(variabel, aa(2) + 1, aa(3) - aa(2) - 1) 'Field Name

                            arrFields(4) = Mid(variabel, aa(3) + 1, aa(4) - aa(3) - 1) 'Font Name
                            arrFields(4) = Split(arrFields(4), "'")(1)
                            arrFields(5) = Mid(variabel, aa(4) + 1, aa(5) - aa(4) - 1) 'Font Size

                            arrFields(6) = Mid(variabel, aa(5) + 1, aa(6) - aa(5) - 1) 'italic/Underline/Bold/Strikeout

                            arrFields(7) = Mid(variabel, aa(6) + 1, aa(7) - aa(6) - 1)


                            arrFields(8) = Mid(variabel, aa(7) + 1, aa(8) - aa(7) - 1) 'Red

                            arrFields(9) = Mid(variabel, aa(8) + 1, aa(9) - aa(8) - 1) 'Green

                            arrFields(10) = Mid(variabel, aa(9) + 1, varlen - aa(9)) 'Blue

                            If InStr(1, arrFields(3), "'") = 0 Then
                                Vari_Name = Trim(arrFields(3))
                                If InStr(1, Vari_Name, "$") <> 0 Then
                                    Num_format = "yes"
                                Else
                                    Num_format = "no"
                                End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For j As Integer = 1 To Len(Vari_Name)
                                        If InStr(j, Vari_Name, ".") <> 0 Then
                                            cntf += 1
                                            j = InStr(j, Vari_Name, ".")
                                        End If
                                    Next
                                    If cntf = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    cntf = 0
                                End If

                                If Num_format = "yes" Then
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If
                                ' Sundries values are looked up through the header helper.
                                _get_Variables_value_HEADER_LASER(myVoucher)
                                Text = Print_Text
                            Else
                                Text = Split(arrFields(3), "'")(1)
                            End If

                            If Num_format = "yes" Then
                                dblVch_ItmAmt = Val(Text)
                                Text = AmountinWords(dblVch_ItmAmt)
                                Num_format = "no"
                            End If

                            x1 = arrFields(0)
                            If Mid(Trim(arrFields(1)), 1, 1) = "L" Then
                                ' Placement follows ftp_SpaceBtSundriesTotal. With "N" and, say,
                                ' RowpageBreak 6, "L2" gives 200 + 20*5 + 40 = 340 for 10 header
                                ' lines of 20 units.
                                If ftp_SpaceBtSundriesTotal = "N" Then
                                    If RowpageBreak - 1 = 0 Then
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                    Else
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * (RowpageBreak - 1)) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                    End If
                                Else
                                    y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                End If
                            ElseIf Mid(Trim(arrFields(1)), 1, 1) = "P" Then
                                If ftp_SpaceBtSundriesTotal = "N" Then
                                    If RowpageBreak - 1 = 0 Then
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                    Else
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * (RowpageBreak - 1)) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                    End If
                                Else
                                    y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + ((setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) - 1) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                End If
                            Else
                                y1 = arrFields(1)
                            End If
                            sizex = arrFields(2)
                            fntName = arrFields(4)
                            fntSize = arrFields(5)
                            fntItalic = arrFields(6)
                            Alignmnt = arrFields(7)

                            Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            myD = e.Graphics.MeasureString(Text, Font)

                            If Alignmnt = 1 Then
                                Alignmnt = sizex - myD.Width
                            ElseIf Alignmnt = 2 Then
                                Alignmnt = (sizex - myD.Width) / 2
                            Else
                                Alignmnt = 0
                            End If

                            R = arrFields(8)
                            G = arrFields(9)
                            B = arrFields(10)
                            myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)

                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then
                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                            End If

                            If sngDupliVertRow > 0 Then
                                startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                If sngDupliHoriCol > 0 Then
                                    startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)
                                    e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                End If
                            End If

                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Syntax is wrong in Sundry Total command")
                End Try

                Try
                    Dim rows1(-1) As DataRow
                    ' Grand-total texts run after the sundries in the same branch, with the same
                    ' field layout and placement rules.
                    rows1 = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='F. GRAND TOTAL'", "SNO")
                    For Each row As DataRow In rows1
                        If InStr(row("field"), "IIF") > 0 Then
                            variabel = _IF_Condition_PrintText(row("field"), row("frmhead"))
                            If variabel.Length > 0 Then
                                variabel = Mid(variabel, 10, Len(variabel) - 10)
                            End If
                        Else
                            variabel = Mid(row("Field").ToString.Trim, 10, row("Field").ToString.Trim.Length - 10)
                        End If
                        If variabel <> "" Then
                            Dim aa(9) As Integer
                            Dim varlen As Integer
                            Dim F As Integer
                            Dim cnt As Integer
                            varlen = Len(variabel)

                            cnt = 0
                            For F = 1 To varlen
                                If Mid(variabel, F, 1) = "," Then
                                    aa(cnt) = F
                                    cnt = cnt + 1
                                End If
                                If cnt = 3 Then
                                    Exit For
                                End If
                            Next

                            cnt = 9

                            For F = varlen To 0 Step -1
                                If Mid(variabel, F, 1) = "," Then
                                    aa(cnt) = F
                                    cnt = cnt - 1
                                End If
                                If cnt < 3 Then
                                    Exit For
                                End If

                            Next

                            'WH_OPNCRNo, 3, 2257, F,Arial, 12, 0, 80, RGB, Gradient_Value
                            arrFields(0) = Mid(variabel, 1, aa(0) - 1)

                            arrFields(1) = Mid(variabel, aa(0) + 1, aa(1) - aa(0) - 1)

                            arrFields(2) = Mid(variabel, aa(1) + 1, aa(2) - aa(1) - 1)

                            arrFields(3) = Mid(variabel, aa(2) + 1, aa(3) - aa(2) - 1) 'Field Name

                            arrFields(4) = Mid(variabel, aa(3) + 1, aa(4) - aa(3) - 1) 'Font Name
                            arrFields(4) = Split(arrFields(4), "'")(1)
                            arrFields(5) = Mid(variabel, aa(4) + 1, aa(5) - aa(4) - 1) 'Font Size

                            arrFields(6) = Mid(variabel, aa(5) + 1, aa(6) - aa(5) - 1) 'italic/Underline/Bold/Strikeout

                            arrFields(7) = Mid(variabel, aa(6) + 1, aa(7) - aa(6) - 1)


                            arrFields(8) = Mid(variabel, aa(7) + 1, aa(8) - aa(7) - 1) 'Red

                            arrFields(9) = Mid(variabel, aa(8) + 1, aa(9) - aa(8) - 1) 'Green

                            arrFields(10) = Mid(variabel, aa(9) + 1, varlen - aa(9)) 'Blue


                            If InStr(1, arrFields(3), "'") = 0 Then
                                Vari_Name = Trim(arrFields(3))
                                If InStr(1, Vari_Name, "$") <> 0 Then
                                    Num_format = "yes"
                                Else
                                    Num_format = "no"
                                End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For j As Integer = 1 To Len(Vari_Name)
                                        If InStr(j, Vari_Name, ".") <> 0 Then
                                            cntf += 1
                                            j = InStr(j, Vari_Name, ".")
                                        End If
                                    Next
                                    If cntf = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    cntf = 0
                                End If

                                If Num_format = "yes" Then
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If
                                _get_Variables_value_HEADER_LASER(myVoucher)
                                Text = Print_Text
                            Else
                                Text = Split(arrFields(3), "'")(1)
                            End If

                            If Num_format = "yes" Then
                                dblVch_ItmAmt = Val(Text)
                                Text = AmountinWords(dblVch_ItmAmt)
                                Num_format = "no"
                            End If

                            x1 = arrFields(0)

                            If Mid(Trim(arrFields(1)), 1, 1) = "L" Then
                                ' Grand-total placement uses ftp_SpaceBtGrandTotal. With "N", the
                                ' totals follow directly after the last item line used, not at the
                                ' bottom of the item area.
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    If RowpageBreak - 1 = 0 Then
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                    Else
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * (RowpageBreak - 1)) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                    End If
                                Else
                                    y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + ((Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1) * setupmodule.ftp_PixelLine))
                                End If
                            ElseIf Mid(Trim(arrFields(1)), 1, 1) = "P" Then
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    If RowpageBreak - 1 = 0 Then
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                    Else
                                        y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + (setupmodule.ftp_PixelLine * (RowpageBreak - 1)) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                    End If
                                Else
                                    y1 = (setupmodule.ftp_headLine * setupmodule.ftp_PixelLine) + ((setupmodule.ftp_PixelLine * setupmodule.ftp_itemLine) - 1) + (Mid(Trim(arrFields(1)), 2, Len(Trim(arrFields(1))) - 1))
                                End If
                            Else
                                y1 = arrFields(1)
                            End If
                            sizex = arrFields(2)
                            fntName = arrFields(4)
                            fntSize = arrFields(5)
                            fntItalic = arrFields(6)
                            Alignmnt = arrFields(7)

                            Font = New Drawing.Font(fntName, fntSize, IIf(fntItalic = 0, FontStyle.Regular, IIf(fntItalic = 1, FontStyle.Bold, IIf(fntItalic = 3, FontStyle.Italic, IIf(fntItalic = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            myD = e.Graphics.MeasureString(Text, Font)

                            If Alignmnt = 1 Then
                                Alignmnt = sizex - myD.Width
                            ElseIf Alignmnt = 2 Then
                                Alignmnt = (sizex - myD.Width) / 2
                            Else
                                Alignmnt = 0
                            End If

                            R = arrFields(8)
                            G = arrFields(9)
                            B = arrFields(10)
                            myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim startPoint As New Point(x1 + basePageHpos + Alignmnt, y1 + basePageVpos)

                            e.Graphics.DrawString(Text, Font, myBrush, startPoint)

                            If sngDupliHoriCol > 0 Then
                                startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + basePageVpos)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                            End If

                            If sngDupliVertRow > 0 Then
                                startPoint = New Point(x1 + basePageHpos + Alignmnt, y1 + sngDupliVertRow)
                                e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                If sngDupliHoriCol > 0 Then
                                    startPoint = New Point(x1 + sngDupliHoriCol + Alignmnt, y1 + sngDupliVertRow)
                                    e.Graphics.DrawString(Text, Font, myBrush, startPoint)
                                End If
                            End If

                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Syntax is wrong in Grand Total command")
                End Try

            End If

            ' Setting HasMorePages makes the printing framework raise PrintPage again for the next
            ' page, which starts from the saved rowno.
            If PageNo < noOfPage Then
                PageNo = PageNo + 1
                e.HasMorePages = True
            Else
                ' Resets the shared counters after the last page, so a new print or preview starts
                ' from the first item and page 1.
                PageNo = 1
                rowno = 0
                e.HasMorePages = False

            End If
        Catch ex As Exception
            ' variabel still holds the last command text parsed, so the message shows which
            ' command was being processed.
            MsgBox("Error at line " & variabel)
        End Try
    End Sub

#End Region

End Module

' Draws one printed page of a voucher from the layout rows in fdt. Each row's Field holds a
' drawing command such as WaterMark, DrawPicture, PaintBox, DrawBox, DrawLine, DrawText, DT or DL,
' and its FRMhead names the section the row belongs to. Variable names in those commands are
' resolved by setting Vari_Name, Vari_Length and Vari_Deci, calling one of the
' _get_Variables_value_ lookups, and reading the result back from modBillFormating.Print_Text.
' PageNo and rowno live outside the handler and carry the position from one call to the next, and
' noOfPage must be set before printing starts. Right, lower and diagonal copies of every element
' are drawn with the ftp_Dupli offsets.
Imports System.Management
Imports Microsoft.VisualBasic.FileIO
Imports System.Speech.Synthesis
Imports Newtonsoft
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WavesApp.WhatsAppModule
Partial Module VoucherPrintingModule
    ''' <summary>
    ''' PrintPage handler for the laser voucher. Each call draws the header elements,
    ''' brought-forward lines from page 2 on, as many item rows as fit, then either page-break text
    ''' or the totals, and tells the print job whether another page follows.
    ''' </summary>
    Public Sub Print_AdvisePage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Val returns 0 for blank or non-numeric settings, and 0 turns that copy off.
        Dim colset As Short = Val(ftp_DupliHoriCol)
        ' Both offsets are converted from Val's Double into Short before the outer Try opens. A
        ' setting beyond the Short range therefore throws out of the handler instead of reaching a
        ' message box. A fraction rounds half to even, so "12.5" becomes 12.
        Dim rowset As Short = Val(ftp_DupliVertRow)
        ' Counts the dots inside a bracketed variable, so the bracket parsers can tell "[NAME.12]"
        ' from "[NAME.12.2]". Each parser that adds to it sets it back to 0 after use.
        Dim Num_Point As Integer = 0
        Dim formatTyp As String = modBillFormating.formatTyp
        Dim FormatName As String = modBillFormating.FormatName
        ' Holds "yes" when a variable name contains "$", meaning the looked-up number is printed
        ' through AmountinWords. Each use sets it back to "no".
        Dim LoHi As String = String.Empty
        Dim Times_repeat As Short() = New Short(7) {}
        ' This local hides any shared Print_Text. That is why every lookup result is copied in
        ' through modBillFormating.Print_Text by its full name.
        Dim Print_Text As String
        ' Reassigned for every element, each time built from that element's own colour fields.
        Dim print_brush As Brush
        Dim pPen As Pen
        ' Integer slots for the eight numbers of a PaintBox, DrawBox or DrawLine row. The strings
        ' are converted to Integer when assigned, and the ninth slot is never written.
        Dim pen_color(8) As Integer
        ' Shared scratch for the parsed fields of every element type; each parser overwrites only
        ' the slots it uses.
        Dim variabelArr(11) As String
        LineString = ""

        ' The margins are added to the main copy of every element. The duplicate copies use colset
        ' in place of Left_Margin and treat Top_Margin differently for each element type, as noted
        ' at each draw.
        Dim Left_Margin As Integer = ftp_LeftMargin
        Dim Top_Margin As Integer = ftp_TopMargin
        ' Item line counter for this page, starting at 1; every line-based y is headLine *
        ' PixelLine + PixelLine * ItemLines.
        Dim ItemLines As Integer = 1
        Dim rs As New DataSet

        ' Filled by the DrawBox pass and read by the cancel stamp.
        Dim maxx As Double = 0
        ' All four extents start at 0. With no DrawBox rows, the stamp therefore falls into its
        ' first size band, 30 pt at -60 degrees, and is drawn at x Left_Margin and y 0.
        Dim maxy As Double = 0
        Dim minx As Double = 0
        Dim miny As Double = 0


        ' If anything throws outside the per-section Trys, the final PageNo block is skipped.
        ' HasMorePages keeps its default of False, so the job ends, and PageNo and rowno are not
        ' reset.
        Try
            Dim Region_Font As Font
            Dim Region_Font_Width As Integer
            Dim Print_String As String
            Dim Font_Name As String
            Dim Font_Size As Integer
            Dim Font_Style As Integer
            ' Font_Alignment first receives the layout's alignment code and is then overwritten
            ' with the x shift. Because it is an Integer, a measured shift such as 25.6 is stored
            ' as 26.
            Dim Font_Alignment As Integer
            ' Each element type has its own Try, so a malformed row skips only the remaining rows
            ' of that type and later element types still print.
            Try
                ' Rows whose Field starts with "**" are switched off, and only the B. HEADER
                ' section is searched.
                Dim drField() As DataRow = fdt.Select("Field like '%WaterMark%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                'get the header section and print the row in that section
                For Each dr As DataRow In drField
                    ' The test looks for "IIF" anywhere in the field. Such rows go to
                    ' IF_Condition_PrintText together with their section name. The returned string
                    ' is cut like a plain field, so it is expected to begin with "WaterMark(".
                    ' This pass matches "IIF", while most later passes look for "IIF(".
                    If InStr(dr("field"), "IIF") > 0 Then
                        variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        ' Strips "WaterMark(" (10 characters) and the last character, so
                        ' "WaterMark(1,2)" gives "1,2". The length guard matters because Mid
                        ' throws on a negative length, which an empty IIF result would give.
                        If variabel.Length > 0 Then variabel = Mid(variabel, 11, Len(variabel) - 11)
                    Else
                        ' A plain field is trimmed before the fixed cut, so surrounding spaces do
                        ' not shift it. The cut assumes the trimmed text begins with "WaterMark(",
                        ' although the Select matches the word anywhere in the field.
                        variabel = Mid(dr("Field").ToString.Trim, 11, dr("Field").ToString.Trim.Length - 11)
                    End If
                    ' An empty result, such as an IIF that returned nothing, draws nothing for
                    ' this row and moves on to the next.
                    If variabel <> "" Then
                        ' Eleven commas split twelve fields, read below as x1, y1,
                        ' Region_Font_Width, text, font name, size, style, alignment, R, G, B and
                        ' angle.
                        Dim SpcPos(10) As Integer
                        Dim i As Integer
                        Dim DCount As Integer
                        Dim Vari_Stri As Integer
                        Vari_Stri = Len(variabel)
                        DCount = 0
                        ' Only the first three commas are taken from the left and the rest from
                        ' the right, so field 3 (the text or variable) may contain commas. In
                        ' "10,20,200,'A, B',..." everything between the third comma and the eighth
                        ' comma from the end becomes field 3.
                        For i = 1 To Vari_Stri
                            If Mid(variabel, i, 1) = "," Then
                                ' Positions are one-based, as Mid and InStr count from 1, so a
                                ' comma that is the string's first character is stored as 1.
                                SpcPos(DCount) = i
                                DCount = DCount + 1
                                ' Stopping at the third comma leaves SpcPos(0) to SpcPos(2) filled
                                ' from the left; later commas are left to the right-hand scan.
                                If DCount = 3 Then Exit For
                            End If
                        Next
                        ' The right-hand scan fills SpcPos(10) down to SpcPos(3), so eight commas
                        ' are found counting from the end.
                        DCount = 10
                        ' If the string holds fewer than eight commas, this scan reaches position
                        ' 0, where Mid throws, and the section's Catch shows its syntax message.
                        For i = Vari_Stri To 0 Step -1
                            If Mid(variabel, i, 1) = "," Then
                                SpcPos(DCount) = i
                                DCount = DCount - 1
                                If DCount < 3 Then Exit For
                            End If
                        Next
                        variabelArr(0) = Mid(variabel, 1, SpcPos(0) - 1)
                        ' Each field is the text between two neighbouring comma positions. With
                        ' commas at 3 and 6, field 1 is Mid(v, 4, 2).
                        variabelArr(1) = Mid(variabel, SpcPos(0) + 1, SpcPos(1) - SpcPos(0) - 1)
                        variabelArr(2) = Mid(variabel, SpcPos(1) + 1, SpcPos(2) - SpcPos(1) - 1)
                        variabelArr(3) = Mid(variabel, SpcPos(2) + 1, SpcPos(3) - SpcPos(2) - 1)
                        variabelArr(4) = Mid(variabel, SpcPos(3) + 1, SpcPos(4) - SpcPos(3) - 1)
                        ' Field 4 is a quoted font name, and the part between the first pair of
                        ' single quotes is kept, so " 'Arial' " becomes "Arial". A name without a
                        ' quote throws and ends this section.
                        variabelArr(4) = Split(variabelArr(4), "'")(1)
                        variabelArr(5) = Mid(variabel, SpcPos(4) + 1, SpcPos(5) - SpcPos(4) - 1)
                        variabelArr(6) = Mid(variabel, SpcPos(5) + 1, SpcPos(6) - SpcPos(5) - 1)
                        variabelArr(7) = Mid(variabel, SpcPos(6) + 1, SpcPos(7) - SpcPos(6) - 1)
                        variabelArr(8) = Mid(variabel, SpcPos(7) + 1, SpcPos(8) - SpcPos(7) - 1)
                        variabelArr(9) = Mid(variabel, SpcPos(8) + 1, SpcPos(9) - SpcPos(8) - 1)
                        variabelArr(10) = Mid(variabel, SpcPos(9) + 1, SpcPos(10) - SpcPos(9) - 1)
                        ' The last field, the angle, runs from the final comma to the end of the
                        ' string, which is Vari_Stri - SpcPos(10) characters.
                        variabelArr(11) = Mid(variabel, SpcPos(10) + 1, Vari_Stri - SpcPos(10))
                        ' Cleared so that a literal-text row does not carry the previous row's
                        ' variable name.
                        Vari_Name = String.Empty
                        ' A field 3 without a single quote is a variable name; a quoted one is
                        ' literal text printed without its first and last character.
                        If InStr(1, variabelArr(3), "'") = 0 Then
                            ' Vari_Length is set only in the bracket branch below. A bare name
                            ' such as BH_NAME is therefore looked up with whatever length the
                            ' previous bracketed variable left.
                            Vari_Name = Trim(variabelArr(3))
                            ' "[BH_NAME.30]" gives Vari_Length "30" and Vari_Name "BH_NAME". Both
                            ' are set before the lookup call, and the text is then read from
                            ' modBillFormating.Print_Text.
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                ' Mid from position 2 up to just before the first dot drops the
                                ' opening bracket. "[BH_NAME.30]" has its dot at position 9, so
                                ' Mid(v, 2, 7) gives "BH_NAME".
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If
                            ' For ELECTRIC SERVICE companies no lookup runs, and whatever
                            ' modBillFormating.Print_Text already holds is printed.
                            If CompanyModule.comptype <> "ELECTRIC SERVICE" Then
                                _get_Variables_value_HEADER_LASER(myVoucher)
                            End If
                            Print_Text = modBillFormating.Print_Text
                        Else
                            ' Trim runs before the first and last characters are dropped, so "
                            ' 'Original' " prints Original and spaces outside the quotes do not
                            ' eat into the text.
                            Print_Text = Mid(Trim(variabelArr(3)), 2, Len(Trim(variabelArr(3))) - 2)
                        End If
                        'Print Statement
                        x1 = variabelArr(0)
                        ' These assignments convert text to numbers implicitly. A non-numeric
                        ' coordinate, width, size or style throws, and the section's Catch shows
                        ' the WaterMark message.
                        y1 = variabelArr(1)
                        Region_Font_Width = variabelArr(2)
                        Font_Name = variabelArr(4)
                        Font_Size = variabelArr(5)
                        Font_Style = variabelArr(6)
                        Font_Alignment = variabelArr(7)
                        ' Style codes are 0 regular, 1 bold, 3 italic and 4 underline; any other
                        ' value, 2 included, gives strikeout. The size is in points whatever the
                        ' page unit.
                        Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        Dim dataSize As SizeF
                        ' Measured on the page's own Graphics so the width matches what is
                        ' printed.
                        dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                        ' Code 1 shifts the text by the whole free width, which puts it flush with
                        ' the region's right edge; code 2 shifts by half. A 200-wide region with
                        ' 150-wide text gives 50 and 25, and text wider than the region gives a
                        ' negative shift.
                        If Font_Alignment = 1 Then 'Left
                            Font_Alignment = Region_Font_Width - dataSize.Width
                        ElseIf Font_Alignment = 2 Then 'Center
                            ' The division gives a Double, which is rounded half to even when
                            ' stored in the Integer. (200 - 151) / 2 = 24.5 therefore becomes 24.
                            Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                        Else
                            Font_Alignment = 0
                        End If

                        R = variabelArr(8)
                        G = variabelArr(9)
                        B = variabelArr(10)
                        ' RGB packs red into the low byte as OLE colours expect, and FromOle reads
                        ' it back into a Color.
                        print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        ' Translate first, then rotate, so the text turns about its own start
                        ' point by the angle in field 11. ResetTransform must follow every draw,
                        ' or the offset and rotation carry into each later element on the page.
                        e.Graphics.TranslateTransform(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                        ' The angle field converts to Single degrees. 0 keeps the text level, and
                        ' positive values turn it clockwise on the page because the y axis points
                        ' down.
                        e.Graphics.RotateTransform(variabelArr(11))
                        ' Drawing at 0,0 places the text at the translated origin, which already
                        ' holds the margins and the alignment shift.
                        e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                        e.Graphics.ResetTransform()

                        ' colset repeats the element to the right and rowset repeats it lower
                        ' down; together they add a fourth, diagonal copy.
                        If colset > 0 Then
                            ' With x1 100, colset 400 and a left margin of 20, the main copy
                            ' starts at 120 and the right copy at 500, each plus the alignment
                            ' shift.
                            e.Graphics.TranslateTransform(x1 + colset + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.RotateTransform(variabelArr(11))
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If

                        If rowset > 0 Then
                            ' The lower watermark copy has no left offset and keeps Top_Margin
                            ' before adding rowset. With x1 100, left margin 20, top margin 30 and
                            ' rowset 500, it sits at x 100 and y y1 + 530.
                            e.Graphics.TranslateTransform(x1 + Font_Alignment, y1 + Top_Margin + rowset)
                            e.Graphics.RotateTransform(variabelArr(11))
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                            e.Graphics.ResetTransform()

                            If colset > 0 Then
                                ' The diagonal copy takes the right copy's x and the lower copy's
                                ' y.
                                e.Graphics.TranslateTransform(x1 + colset + Font_Alignment, y1 + Top_Margin + rowset)
                                e.Graphics.RotateTransform(variabelArr(11))
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                                e.Graphics.ResetTransform()
                            End If
                        End If
                        ' The font and brush are released only after every copy of this watermark
                        ' is drawn, because each copy reuses them.
                        pofont.Dispose()
                        print_brush.Dispose()

                    End If
                Next
            Catch ex As Exception
                ' A failure leaves the remaining watermark rows undrawn, and drawing carries on
                ' with the picture pass.
                MsgBox("Syntax is wrong in WaterMark command")
            End Try

            Try
                ' DrawPicture rows take ten plain fields: x, y, width, height, file name, frame
                ' width, fill flag, and R, G, B.
                Dim drField() As DataRow = fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                'get the header section and print the row in that section
                For Each dr As DataRow In drField
                    ' Unlike the watermark pass, this test needs "IIF(" with its parenthesis.
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        ' Strips "DrawPicture(" (12 characters) and the closing character.
                        If variabel.Length > 0 Then variabel = Mid(variabel, 13, Len(variabel) - 13)
                    Else
                        ' The field is not trimmed here. It must begin exactly with "DrawPicture("
                        ' for the 12-character cut to land on the first field.
                        variabel = Mid(dr("Field").ToString, 13, Len(dr("Field").ToString) - 13)
                    End If
                    If variabel <> "" Then
                        ' Plain comma split, so none of the ten picture fields may contain a
                        ' comma.
                        For i As Integer = 0 To 9
                            ' Split runs again for each index. A row with fewer than ten fields
                            ' throws on the missing index and ends the pass, and fields beyond the
                            ' tenth are ignored.
                            variabelArr(i) = Split(variabel, ",")(i)
                        Next
                        'For Draw Picture
                        x1 = variabelArr(0)
                        y1 = variabelArr(1)
                        x2 = variabelArr(2)
                        y2 = variabelArr(3)
                        ' Pictures are read from the reports folder beside the executable; a
                        ' missing file throws and skips the remaining pictures.
                        Dim picImage As Image = Image.FromFile(My.Application.Info.DirectoryPath + "\reports\" + variabelArr(4))
                        ' LineSize is the frame pen's width; zero or less draws no frame at all.
                        LineSize = variabelArr(5)
                        ' Only a fill flag of 1 paints the background behind the picture.
                        picBack = variabelArr(6)
                        R = variabelArr(7)
                        G = variabelArr(8)
                        B = variabelArr(9)

                        ' The frame pen and the fill brush share the row's single colour.
                        pPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                        print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' The frame sits 5 units above and left of the picture and is 5 larger, so
                        ' x1 100 with margin 20 puts the frame at 115 and the picture at 120.
                        If LineSize > 0 Then
                            ' Because the frame is also 5 wider and taller, its right and bottom
                            ' edges meet the picture's. With a left edge of 120 after the margin
                            ' and width 200, the frame spans 115 to 320 and the picture 120 to
                            ' 320.
                            e.Graphics.DrawRectangle(pPen, x1 + Left_Margin - 5, y1 + Top_Margin - 5, x2 + 5, y2 + 5)
                        End If
                        ' The fill is drawn before the image so the image stays on top and its
                        ' transparent parts show the fill colour.
                        If picBack = 1 Then
                            e.Graphics.FillRectangle(print_brush, x1 + Left_Margin, y1 + Top_Margin, x2, y2)
                        End If
                        ' The image is stretched to the width and height in the row, whatever its
                        ' own pixel size.
                        e.Graphics.DrawImage(picImage, x1 + Left_Margin, y1 + Top_Margin, x2, y2)

                        If colset > 0 Then
                            If LineSize > 0 Then
                                ' The copies add colset or rowset without the margins, so these
                                ' offsets count from the sheet edge, not from the margin.
                                e.Graphics.DrawRectangle(pPen, x1 + colset - 5, y1 + Top_Margin - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(print_brush, x1 + colset, y1 + Top_Margin, x2, y2)
                            End If
                            e.Graphics.DrawImage(picImage, x1 + colset, y1 + Top_Margin, x2, y2)
                        End If

                        If rowset > 0 Then
                            If LineSize > 0 Then
                                ' The lower picture copy uses no margin on either axis: only x1,
                                ' and y1 plus rowset.
                                e.Graphics.DrawRectangle(pPen, x1 - 5, y1 + rowset - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(print_brush, x1, y1 + rowset, x2, y2)
                            End If
                            e.Graphics.DrawImage(picImage, x1, y1 + rowset, x2, y2)
                            If colset > 0 Then
                                If LineSize > 0 Then
                                    e.Graphics.DrawRectangle(pPen, x1 + colset - 5, y1 + rowset - 5, x2 + 5, y2 + 5)
                                End If
                                If picBack = 1 Then
                                    e.Graphics.FillRectangle(print_brush, x1 + colset, y1 + rowset, x2, y2)
                                End If
                                ' The diagonal picture copy likewise uses colset and rowset with
                                ' no margins.
                                e.Graphics.DrawImage(picImage, x1 + colset, y1 + rowset, x2, y2)
                            End If
                        End If
                        ' The image file is released once all copies of it are drawn.
                        picImage.Dispose()

                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawPicture command")
            End Try

            Try
                ' PaintBox rows fill solid rectangles in the row's colour; the line-size field is
                ' read but not drawn.
                Dim drField() As DataRow = fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                'get the header section and print the row in that section
                For Each dr As DataRow In drField
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        ' Strips "PaintBox(" (9 characters) and the closing character.
                        If variabel.Length > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                    Else
                        ' The field is not trimmed, so it must start exactly with "PaintBox(" for
                        ' the 9-character cut.
                        variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                    End If
                    If variabel <> "" Then
                        ' Eight numeric fields: x, y, width, height, line size, R, G, B. A
                        ' non-numeric value fails the Integer conversion and ends this section.
                        For i As Integer = 0 To 7
                            ' Only the first eight fields are read, and any further ones are
                            ' ignored.
                            pen_color(i) = Split(variabel, ",")(i)
                        Next
                        x1 = pen_color(0)
                        y1 = pen_color(1)
                        x2 = pen_color(2)
                        y2 = pen_color(3)
                        LineSize = pen_color(4)
                        R = pen_color(5)
                        G = pen_color(6)
                        B = pen_color(7)

                        print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        ' The third and fourth numbers are width and height, not a second corner.
                        e.Graphics.FillRectangle(print_brush, x1 + Left_Margin, y1 + Top_Margin, x2, y2)

                        If colset > 0 Then
                            ' Right copy: colset takes the place of the left margin, and the top
                            ' margin stays.
                            e.Graphics.FillRectangle(print_brush, x1 + colset, y1 + Top_Margin, x2, y2)
                        End If

                        If rowset > 0 Then
                            ' Lower copy: the left margin stays, and rowset takes the place of the
                            ' top margin. y1 50 with rowset 560 therefore fills from 610 down,
                            ' whatever Top_Margin is.
                            e.Graphics.FillRectangle(print_brush, x1 + Left_Margin, y1 + rowset, x2, y2)
                            If colset > 0 Then
                                ' Diagonal copy: colset and rowset only, with neither margin.
                                e.Graphics.FillRectangle(print_brush, x1 + colset, y1 + rowset, x2, y2)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in PaintBox command")
            End Try

            Try
                ' DrawBox rows outline rectangles and, while they are read, collect the extents
                ' that place and size the cancel stamp.
                Dim drField() As DataRow = fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                'get the header section and print the row in that section
                For Each dr As DataRow In drField
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        ' Strips "DrawBox(" (8 characters) and the closing character.
                        If variabel.Length > 0 Then variabel = Mid(variabel, 9, Len(variabel) - 9)
                    Else
                        ' The field is trimmed before the 8-character cut, unlike in the PaintBox
                        ' and DrawPicture passes.
                        variabel = Mid(Trim(dr("Field").ToString), 9, Len(Trim(dr("Field").ToString)) - 9)
                    End If
                    If variabel <> "" Then
                        For i As Integer = 0 To 7
                            pen_color(i) = Split(variabel, ",")(i)
                        Next
                        x1 = pen_color(0)
                        y1 = pen_color(1)
                        x2 = pen_color(2)
                        y2 = pen_color(3)
                        ' DrawBox extents are collected here for the cancel stamp. maxx holds the
                        ' smallest x1, and the first box sets it because it starts at 0. minx
                        ' holds the largest x2 and miny the largest y2, so boxes (50,40,700,500)
                        ' and (30,60,650,900) give maxx 30, minx 700, miny 900.
                        If maxx > x1 Then : maxx = x1 : ElseIf maxx = 0 Then : maxx = x1 : End If
                        ' maxy is lowered only when a box's y1 is below it. Starting at 0, it
                        ' therefore moves only for a negative y1, and the stamp never reads it.
                        If maxy > y1 Then : maxy = y1 : End If
                        If minx < x2 Then : minx = x2 : End If
                        If miny < y2 Then : miny = y2 : End If

                        LineSize = pen_color(4)
                        R = pen_color(5)
                        G = pen_color(6)
                        B = pen_color(7)

                        ' The pen width comes from the fifth number, and the outline colour from
                        ' the last three.
                        pPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)

                        ' Here too x2 and y2 are width and height.
                        e.Graphics.DrawRectangle(pPen, x1 + Left_Margin, y1 + Top_Margin, x2, y2)

                        If colset > 0 Then
                            e.Graphics.DrawRectangle(pPen, x1 + colset, y1 + Top_Margin, x2, y2)
                        End If

                        If rowset > 0 Then
                            ' The lower box copy keeps the left margin and uses rowset in place of
                            ' the top margin, as PaintBox does.
                            e.Graphics.DrawRectangle(pPen, x1 + Left_Margin, y1 + rowset, x2, y2)
                            If colset > 0 Then
                                e.Graphics.DrawRectangle(pPen, x1 + colset, y1 + rowset, x2, y2)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawBox command")
            End Try

            Try
                ' DrawLine rows: start x, start y, end x, end y, pen width, and R, G, B.
                Dim drField() As DataRow = fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                'get the header section and print the row in that section
                For Each dr As DataRow In drField
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        ' Strips "DrawLine(" (9 characters) and the closing character.
                        If variabel.Length > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                    Else
                        ' The field is not trimmed, so it must start exactly with "DrawLine(" for
                        ' the 9-character cut.
                        variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                    End If
                    If variabel <> "" Then
                        For i As Integer = 0 To 7
                            pen_color(i) = Split(variabel, ",")(i)
                        Next
                        x1 = pen_color(0)
                        y1 = pen_color(1)
                        x2 = pen_color(2)
                        y2 = pen_color(3)
                        LineSize = pen_color(4)
                        R = pen_color(5)
                        G = pen_color(6)
                        B = pen_color(7)

                        pPen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)

                        ' Unlike boxes, x2 and y2 here are the line's other end point, so both
                        ' ends get the same margins.
                        Dim pt11, pt22 As Point
                        ' The line is drawn from the end point to the start point, which gives the
                        ' same line as the other order.
                        pt11 = New Point(x2 + Left_Margin, y2 + Top_Margin)
                        pt22 = New Point(x1 + Left_Margin, y1 + Top_Margin)
                        e.Graphics.DrawLine(pPen, pt11, pt22)

                        If colset > 0 Then
                            ' Each copy moves both ends by the same offsets, so the line keeps its
                            ' length and slope.
                            pt11 = New Point(x2 + colset, y2 + Top_Margin)
                            pt22 = New Point(x1 + colset, y1 + Top_Margin)
                            e.Graphics.DrawLine(pPen, pt11, pt22)
                        End If

                        If rowset > 0 Then
                            ' The lower copy keeps the left margin and puts rowset in place of the
                            ' top margin on both ends.
                            pt11 = New Point(x2 + Left_Margin, y2 + rowset)
                            pt22 = New Point(x1 + Left_Margin, y1 + rowset)
                            e.Graphics.DrawLine(pPen, pt11, pt22)
                            If colset > 0 Then
                                pt11 = New Point(x2 + colset, y2 + rowset)
                                pt22 = New Point(x1 + colset, y1 + rowset)
                                e.Graphics.DrawLine(pPen, pt11, pt22)
                            End If
                        End If

                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawLine command")
            End Try

            ' The cancel stamp draws the isCancel text across the voucher whenever that text is
            ' not empty.
            Try

                ' The stamp reads the extents gathered by the DrawBox pass, so it must stay after
                ' that pass; with no DrawBox rows they are still 0.
                If isCancel IsNot Nothing AndAlso isCancel.Length > 0 Then
                    Print_Text = isCancel
                    Region_Font_Width = 500
                    Font_Name = "Arial"
                    ' fosize is the rotation angle in degrees handed to RotateTransform, not a
                    ' font size. It starts at -60.
                    Dim fosize As Integer = -60
                    ' The stamp keeps 80 pt when minx and miny fall outside every band below.
                    Font_Size = 80

                    ' The first matching band sets the stamp's size and angle. minx 400 with miny
                    ' 500 skips the first two bands and gets 60; minx exactly 500 with miny 500
                    ' falls through to 120. Values outside every band keep 80 at -60 degrees.
                    If miny < 600 And minx < 300 Then
                        ' A small layout such as minx 250 with miny 450 gets the smallest stamp,
                        ' 30 pt.
                        Font_Size = 30
                        fosize = -60
                    ElseIf miny < 600 And minx > 500 Then
                        ' A wide but short layout, for example minx 700 with miny 550, gets 70 pt
                        ' at the shallower -40 degrees.
                        Font_Size = 70
                        fosize = -40
                    ElseIf miny < 750 And minx < 500 Then
                        Font_Size = 60
                        fosize = -60
                    ElseIf miny < 1250 And minx < 800 Then
                        ' A full-page layout such as minx 700 with miny 1100 gets the largest
                        ' size, 120 pt.
                        Font_Size = 120
                        fosize = -60

                    End If
                    ' The stamp is always bold, because style code 1 maps to FontStyle.Bold.
                    Font_Style = 1
                    Font_Alignment = 2
                    Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    Dim dataSize As SizeF
                    dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                    If Font_Alignment = 1 Then 'Left
                        Font_Alignment = Region_Font_Width - dataSize.Width
                    ElseIf Font_Alignment = 2 Then 'Center
                        Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                    Else
                        Font_Alignment = 0
                    End If

                    ' The stamp colour is fixed at a light grey with each channel 200; no layout
                    ' colour is read.
                    R = 200
                    G = 200
                    B = 200
                    print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                    Dim pt As New Point(x1, y1)
                    ' A negative angle turns the text anticlockwise on the page, so the stamp
                    ' rises from the left edge of the boxes at the bottom of the tallest box.
                    ' ResetTransform after each draw keeps the rotation off the next element.
                    e.Graphics.TranslateTransform(maxx + Left_Margin, miny)
                    ' fosize from the band chosen above sets the tilt, turning about the
                    ' translated origin.
                    e.Graphics.RotateTransform(fosize)
                    e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                    e.Graphics.ResetTransform()

                    If colset > 0 Then
                        ' The copies shift like boxes do: colset takes the place of the left
                        ' margin, and rowset is added to miny.
                        e.Graphics.TranslateTransform(maxx + colset, miny)
                        e.Graphics.RotateTransform(fosize)
                        e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                        e.Graphics.ResetTransform()
                    End If

                    If rowset > 0 Then
                        ' The lower stamp copy keeps the left margin and moves down by rowset from
                        ' miny.
                        e.Graphics.TranslateTransform(maxx + Left_Margin, miny + rowset)
                        e.Graphics.RotateTransform(fosize)
                        e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                        e.Graphics.ResetTransform()

                        If colset > 0 Then
                            e.Graphics.TranslateTransform(maxx + colset, miny + rowset)
                            e.Graphics.RotateTransform(fosize)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If
                    End If

                End If

            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            Try
                ' Header text rows carry eleven fields, and only the text field may contain
                ' commas.
                Dim drField() As DataRow = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                'get the header section and print the row in that section
                For Each dr As DataRow In drField
                    If InStr(dr("field"), "IIF") > 0 Then
                        ' The section name is passed along with the field, so the same IIF helper
                        ' serves every section.
                        variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        ' Strips "DrawText(" (9 characters) and the closing character; the guard
                        ' keeps Mid away from a negative length.
                        If variabel.Length > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                    Else
                        variabel = Mid(dr("Field").ToString.Trim, 10, dr("Field").ToString.Trim.Length - 10)
                    End If
                    If variabel <> "" Then
                        ' Ten commas split eleven fields: three found from the left, seven from
                        ' the right.
                        Dim SpcPos(9) As Integer
                        Dim i As Integer
                        Dim DCount As Integer
                        Dim Vari_Stri As Integer
                        Vari_Stri = Len(variabel)
                        DCount = 0
                        For i = 1 To Vari_Stri
                            If Mid(variabel, i, 1) = "," Then
                                SpcPos(DCount) = i
                                DCount = DCount + 1
                                If DCount = 3 Then Exit For
                            End If
                        Next
                        ' DCount starts at 9 because DrawText rows have ten commas, one fewer than
                        ' WaterMark rows, which add an angle field.
                        DCount = 9
                        For i = Vari_Stri To 0 Step -1
                            If Mid(variabel, i, 1) = "," Then
                                SpcPos(DCount) = i
                                DCount = DCount - 1
                                If DCount < 3 Then Exit For
                            End If
                        Next
                        variabelArr(0) = Mid(variabel, 1, SpcPos(0) - 1)
                        variabelArr(1) = Mid(variabel, SpcPos(0) + 1, SpcPos(1) - SpcPos(0) - 1)
                        variabelArr(2) = Mid(variabel, SpcPos(1) + 1, SpcPos(2) - SpcPos(1) - 1)
                        variabelArr(3) = Mid(variabel, SpcPos(2) + 1, SpcPos(3) - SpcPos(2) - 1)
                        variabelArr(4) = Mid(variabel, SpcPos(3) + 1, SpcPos(4) - SpcPos(3) - 1)
                        variabelArr(4) = Split(variabelArr(4), "'")(1)
                        variabelArr(5) = Mid(variabel, SpcPos(4) + 1, SpcPos(5) - SpcPos(4) - 1)
                        variabelArr(6) = Mid(variabel, SpcPos(5) + 1, SpcPos(6) - SpcPos(5) - 1)
                        variabelArr(7) = Mid(variabel, SpcPos(6) + 1, SpcPos(7) - SpcPos(6) - 1)
                        variabelArr(8) = Mid(variabel, SpcPos(7) + 1, SpcPos(8) - SpcPos(7) - 1)
                        variabelArr(9) = Mid(variabel, SpcPos(8) + 1, SpcPos(9) - SpcPos(8) - 1)
                        ' Field 10, the blue value, runs to the end of the string.
                        variabelArr(10) = Mid(variabel, SpcPos(9) + 1, Vari_Stri - SpcPos(9))
                        ' Clearing matters below, where the copy branches test Vari_Name for
                        ' BH_HEADNEXT; a literal row must not inherit that name from the row
                        ' before.
                        Vari_Name = String.Empty
                        'Print Statement
                        If InStr(1, variabelArr(3), "'") = 0 Then
                            Vari_Name = Trim(variabelArr(3))
                            'Check '$' symbol
                            If InStr(1, Vari_Name, "$") <> 0 Then : LoHi = "yes" : Else : LoHi = "no" : End If
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If
                            ' BH_HEADNEXT prints the duplicate headings instead of a looked-up
                            ' value: ftp_DupliHoriHead1 on the main copy, HoriHead2 on the right
                            ' copy, VertHead1 below and VertHead2 on the diagonal copy.
                            If Vari_Name = "BH_HEADNEXT" Then
                                ' The main copy prints ftp_DupliHoriHead1 without trimming, while
                                ' the three copies below trim their headings.
                                Print_Text = ftp_DupliHoriHead1
                            Else
                                ' For ELECTRIC SERVICE companies neither the "$" strip nor the
                                ' lookup runs. A "$" name still turns the held text into words
                                ' below.
                                If CompanyModule.comptype <> "ELECTRIC SERVICE" Then
                                    ' The "$" is removed after the bracket parse, so
                                    ' "[$BH_TOTAL.12]" is looked up as BH_TOTAL; its Val is then
                                    ' written out by AmountinWords.
                                    If LoHi = "yes" Then Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                    _get_Variables_value_HEADER_LASER(myVoucher)
                                End If
                                Print_Text = modBillFormating.Print_Text
                                If LoHi = "yes" Then
                                    Dim num As Double = Val(Print_Text)
                                    Print_Text = AmountinWords(num)
                                    ' LoHi goes back to "no", so each variable row starts from its
                                    ' own "$" test.
                                    LoHi = "no"
                                End If
                            End If
                        Else
                            ' Header literals lose their first and last characters after trimming,
                            ' so "'Invoice'" prints Invoice.
                            Print_Text = Mid(Trim(variabelArr(3)), 2, Len(Trim(variabelArr(3))) - 2)
                        End If
                        'Print Statement
                        x1 = variabelArr(0)
                        y1 = variabelArr(1)
                        Region_Font_Width = variabelArr(2)
                        Font_Name = variabelArr(4)
                        Font_Size = variabelArr(5)
                        Font_Style = variabelArr(6)
                        Font_Alignment = variabelArr(7)
                        Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        Dim dataSize As SizeF
                        ' Measured after Print_Text is final, so the shift matches the text
                        ' actually drawn, including text turned into words.
                        dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                        If Font_Alignment = 1 Then 'Left
                            Font_Alignment = Region_Font_Width - dataSize.Width
                        ElseIf Font_Alignment = 2 Then 'Center
                            Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                        Else
                            Font_Alignment = 0
                        End If

                        R = variabelArr(8)
                        G = variabelArr(9)
                        B = variabelArr(10)
                        print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        ' DrawText has no angle field, so the text is placed directly at a point
                        ' with no transform to reset.
                        Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                        e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                        If colset > 0 Then
                            'For Print Number.
                            If Vari_Name = "BH_HEADNEXT" Then
                                ' Print_Text is replaced here, and the later copies reuse whatever
                                ' it holds. Each copy branch therefore sets its own heading.
                                Print_Text = ftp_DupliHoriHead2.Trim
                                dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))
                                ' The offset is measured again for the new heading from the raw
                                ' code in variabelArr(7), because Font_Alignment now holds the
                                ' previous text's offset, not the code.
                                If variabelArr(7) = 1 Then 'Left
                                    ' variabelArr(7) is the alignment field as text, and it is
                                    ' compared as a number with 1 and 2.
                                    Font_Alignment = Region_Font_Width - dataSize.Width
                                ElseIf variabelArr(7) = 2 Then 'Center
                                    Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                                Else
                                    Font_Alignment = 0
                                End If
                            End If
                            ' The right copy uses x1 + colset plus the shift and keeps the top
                            ' margin.
                            pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                        End If

                        If rowset > 0 Then
                            If Vari_Name = "BH_HEADNEXT" Then
                                Print_Text = ftp_DupliVertHead1.Trim
                                dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))
                                If variabelArr(7) = 1 Then 'Left
                                    Font_Alignment = Region_Font_Width - dataSize.Width
                                ElseIf variabelArr(7) = 2 Then 'Center
                                    Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                                Else
                                    Font_Alignment = 0
                                End If
                            End If
                            ' With y1 40, a top margin of 30 and rowset 550, the main copy sits at
                            ' 70 and the lower copy at 590.
                            pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                'For Print Number.
                                If Vari_Name = "BH_HEADNEXT" Then
                                    Print_Text = ftp_DupliVertHead2.Trim
                                    dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))
                                    If variabelArr(7) = 1 Then 'Left
                                        Font_Alignment = Region_Font_Width - dataSize.Width
                                    ElseIf variabelArr(7) = 2 Then 'Center
                                        Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                                    Else
                                        Font_Alignment = 0
                                    End If
                                End If
                                ' The diagonal copy uses colset and rowset with no margins, plus
                                ' the shift measured for the last heading.
                                pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            Try
                ' Brought-forward lines print only from page 2 on.
                If PageNo > 1 Then
                    ' klm counts the brought-forward rows met on this page, whether or not they
                    ' printed.
                    Dim klm As Integer = 0
                    ' Ten plain comma fields: x, width, text or variable, quoted font, size,
                    ' style, alignment, R, G, B. The y comes from the line counter, not from the
                    ' layout.
                    Dim drDL() As DataRow = fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='H. BROUGHT F/W'")
                    For Each dr As DataRow In drDL
                        If InStr(dr("field"), "IIF") > 0 Then
                            variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                            ' Strips "DT(" (3 characters) and the closing character.
                            If variabel.Length > 0 Then variabel = Mid(variabel, 4, Len(variabel) - 4)
                        Else
                            variabel = Mid(dr("Field").ToString.Trim, 4, dr("Field").ToString.Trim.Length - 4)
                        End If
                        If variabel <> "" Then
                            For i As Integer = 0 To 9
                                ' This is a plain comma split, so no field of a brought-forward
                                ' row, the text included, may contain a comma.
                                variabelArr(i) = Split(variabel, ",")(i)
                            Next
                            ' The font field keeps only the part between its first pair of single
                            ' quotes.
                            variabelArr(3) = Split(variabelArr(3), "'")(1)
                            ' Here the text is field 2 and the font field 3, one place earlier
                            ' than in DrawText rows, because there is no y field.
                            If InStr(1, variabelArr(2), "'") = 0 Then
                                Vari_Name = Trim(variabelArr(2))
                                ' A bracket with two dots carries length and decimals:
                                ' "[NAME.12.2]" gives Vari_Length "12", Vari_Deci "2" and
                                ' Vari_Name "NAME". One dot sets the length only.
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For kk As Integer = 1 To Len(Vari_Name)
                                        ' kk jumps to each dot found, so "[A.12.2]" counts 2.
                                        ' Num_Point is shared by every section, which is why it
                                        ' goes back to 0 after each use.
                                        If InStr(kk, Vari_Name, ".") <> 0 Then : Num_Point = Num_Point + 1 : kk = InStr(kk, Vari_Name, ".") : End If
                                    Next
                                    If Num_Point = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        ' Vari_Deci sets how many zeros follow the point in the
                                        ' lookups' Format patterns. "2" gives "0.00", so 12.5
                                        ' prints "12.50".
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    Num_Point = 0
                                End If
                                ' The BROUGHT lookup sets text only for PAGENO and BB_SUBTOTAL and
                                ' blanks any other name.
                                _get_Variables_value_BROUGHT_LASER(myVoucher)
                                Print_Text = modBillFormating.Print_Text
                            Else
                                ' Literal text here is the part between the first pair of single
                                ' quotes, so "'B/F'" prints B/F and anything after the closing
                                ' quote is dropped.
                                Print_Text = Split(variabelArr(2), "'")(1)
                            End If
                            'Print Statement
                            x1 = variabelArr(0)
                            ' Line-based y: with ftp_headLine 10, ftp_PixelLine 18 and ItemLines 1
                            ' the text sits at 180 + 18 = 198 before the top margin.
                            y1 = (ftp_headLine * ftp_PixelLine) + (ftp_PixelLine * ItemLines)
                            ' Field 1 here is the region width used for alignment, since the y
                            ' comes from the line counter.
                            Region_Font_Width = variabelArr(1)
                            Font_Name = variabelArr(3)
                            Font_Size = variabelArr(4)
                            Font_Style = variabelArr(5)
                            Font_Alignment = variabelArr(6)
                            Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            Dim dataSize As SizeF
                            dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                            If Font_Alignment = 1 Then 'Left
                                Font_Alignment = Region_Font_Width - dataSize.Width
                            ElseIf Font_Alignment = 2 Then 'Center
                                Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                            Else
                                Font_Alignment = 0
                            End If

                            R = variabelArr(7)
                            G = variabelArr(8)
                            B = variabelArr(9)
                            print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            ' The main copy gets both margins, and the copies below swap them for
                            ' colset and rowset as in the header text.
                            Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If

                            If rowset > 0 Then
                                pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                                If colset > 0 Then
                                    pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                    e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                End If
                            End If
                        End If
                        klm = klm + 1
                    Next
                    ' Any brought-forward row, even one that printed nothing, pushes the items
                    ' down one line.
                    If klm > 0 Then ItemLines = ItemLines + 1
                End If
            Catch ex As Exception
                MsgBox("Syntax is wrong in Total Brought Forward command")
            End Try

            Try
                ' Items resume from rowno, which survives between PrintPage calls; each pass
                ' prints the row at rowno and advances rowno by one.
                For i As Integer = rowno To myDtVch.Rows.Count - 1
                    ' The counter i is not used inside the loop. Every read goes through rowno,
                    ' which the loop advances itself, so starting i at rowno makes the pass count
                    ' equal the rows left.
                    Dim dr3 As DataRow = myDtVch.Rows(rowno)
                    Dim StartItemLine As Integer = ItemLines, Line_Count As Integer = 0
                    ' DT rows are an item's single-line fields and all print on the item's current
                    ' line.
                    Dim drDL() As DataRow = fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'")
                    For Each dr As DataRow In drDL
                        If InStr(dr("field"), "IIF") > 0 Then
                            variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                            If variabel.Length > 0 Then variabel = Mid(variabel, 4, Len(variabel) - 4)
                        Else
                            variabel = Mid(dr("Field").ToString.Trim, 4, dr("Field").ToString.Trim.Length - 4)
                        End If
                        If variabel <> "" Then
                            For k As Integer = 0 To 9
                                variabelArr(k) = Split(variabel, ",")(k)
                            Next
                            ' The font name keeps the part inside its single quotes, as for
                            ' brought-forward rows.
                            variabelArr(3) = Split(variabelArr(3), "'")(1)
                            If InStr(1, variabelArr(2), "'") = 0 Then
                                Vari_Name = Trim(variabelArr(2))
                                'Check '$' symbol
                                If InStr(1, Vari_Name, "$") <> 0 Then : LoHi = "yes" : Else : LoHi = "no" : End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For kk As Integer = 1 To Len(Vari_Name)
                                        If InStr(kk, Vari_Name, ".") <> 0 Then : Num_Point = Num_Point + 1 : kk = InStr(kk, Vari_Name, ".") : End If
                                    Next
                                    If Num_Point = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    Num_Point = 0
                                End If
                                ' For items the "$" comes off after the bracket parse.
                                ' "[$BI_DEBIT.12.2]" is parsed to "$BI_DEBIT" and then looked up
                                ' as BI_DEBIT with length 12 and two decimals.
                                If LoHi = "yes" Then Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                ' The lookup is given rowno, the row being printed.
                                _get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                                Print_Text = modBillFormating.Print_Text
                            Else
                                Print_Text = Split(variabelArr(2), "'")(1)
                            End If
                            If LoHi = "yes" Then
                                Dim num As Double = Val(Print_Text)
                                Print_Text = AmountinWords(num)
                                ' This reset matters because the test above sits outside the
                                ' variable branch. Without it, a literal row following a "$" row
                                ' would also be turned into words.
                                LoHi = "no"
                            End If
                            'Print Statement
                            x1 = variabelArr(0)
                            ' Every DT field of an item shares the line ItemLines, so they print
                            ' side by side on the item's first line.
                            y1 = (ftp_headLine * ftp_PixelLine) + (ftp_PixelLine * ItemLines)
                            Region_Font_Width = variabelArr(1)
                            Font_Name = variabelArr(3)
                            Font_Size = variabelArr(4)
                            Font_Style = variabelArr(5)
                            Font_Alignment = variabelArr(6)
                            Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            Dim dataSize As SizeF
                            dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                            If Font_Alignment = 1 Then 'Left
                                Font_Alignment = Region_Font_Width - dataSize.Width
                            ElseIf Font_Alignment = 2 Then 'Center
                                Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                            Else
                                Font_Alignment = 0
                            End If

                            R = variabelArr(7)
                            G = variabelArr(8)
                            B = variabelArr(9)
                            print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If

                            If rowset > 0 Then
                                pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                                If colset > 0 Then
                                    pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                    e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                End If
                            End If
                        End If
                    Next

                    ' itm_j is the item's first line, and itm_i is the line offset for DL rows.
                    ' itm_i is set once per item and is not cleared between DL rows.
                    Dim itm_j As Integer = ItemLines, itm_i As Integer = 0
                    ' DL rows are the item's fields that may sit on later lines of the same item.
                    Dim drDL1() As DataRow = fdt.Select("Field like '%DL%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'")
                    For Each dr As DataRow In drDL1
                        'Get Line Count & Values
                        If InStr(dr("field"), "IIF") > 0 Then
                            variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                            If variabel.Length > 0 Then
                                ' "DL(" is three characters and "DLn(" four, the digit n at
                                ' position 3 being the line offset.
                                If Mid(variabel, 3, 1) = "(" Then
                                    variabel = Mid(variabel, 4, Len(variabel) - 4)
                                Else
                                    ' Only one digit is read, so offsets run from 0 to 9. The cut
                                    ' then skips the four-character prefix and the closing
                                    ' character.
                                    itm_i = Val(Mid(variabel, 3, 1))
                                    variabel = Mid(variabel, 5, Len(variabel) - 5)
                                End If
                            End If
                        Else
                            If Mid(dr("Field").ToString.Trim, 3, 1) = "(" Then
                                variabel = Mid(dr("Field").ToString.Trim, 4, dr("Field").ToString.Trim.Length - 4)
                            Else
                                itm_i = Val(Mid(dr("Field").ToString.Trim, 3, 1))
                                variabel = Mid(dr("Field").ToString.Trim, 5, dr("Field").ToString.Trim.Length - 5)
                            End If
                        End If
                        itm_i = IIf(itm_i = 0, 1, itm_i)
                        ' ItemLines is left on the line of the last DL row processed, so the next
                        ' item starts below the lowest line this item used.
                        ItemLines = itm_j + itm_i
                        'Get Line Count & Values
                        If variabel <> "" Then
                            For k As Integer = 0 To 9
                                variabelArr(k) = Split(variabel, ",")(k)
                            Next
                            variabelArr(3) = Split(variabelArr(3), "'")(1)
                            If InStr(1, variabelArr(2), "'") = 0 Then
                                Vari_Name = Trim(variabelArr(2))
                                'Check '$' symbol
                                If InStr(1, Vari_Name, "$") <> 0 Then : LoHi = "yes" : Else : LoHi = "no" : End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For kk As Integer = 1 To Len(Vari_Name)
                                        If InStr(kk, Vari_Name, ".") <> 0 Then : Num_Point = Num_Point + 1 : kk = InStr(kk, Vari_Name, ".") : End If
                                    Next
                                    If Num_Point = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    Num_Point = 0
                                End If
                                If LoHi = "yes" Then Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                _get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                                Print_Text = modBillFormating.Print_Text
                            Else
                                Print_Text = Split(variabelArr(2), "'")(1)
                            End If
                            If LoHi = "yes" Then
                                Dim num As Double = Val(Print_Text)
                                Print_Text = AmountinWords(num)
                                LoHi = "no"
                            End If
                            'Print Statement
                            x1 = variabelArr(0)
                            ' The DL row's y uses its offset line. With ftp_headLine 10,
                            ' ftp_PixelLine 18 and ItemLines 6, it gives 180 + 108 = 288 before
                            ' the top margin.
                            y1 = (ftp_headLine * ftp_PixelLine) + (ftp_PixelLine * ItemLines)
                            Region_Font_Width = variabelArr(1)
                            Font_Name = variabelArr(3)
                            Font_Size = variabelArr(4)
                            Font_Style = variabelArr(5)
                            Font_Alignment = variabelArr(6)
                            Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            Dim dataSize As SizeF
                            dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                            If Font_Alignment = 1 Then 'Left
                                Font_Alignment = Region_Font_Width - dataSize.Width
                            ElseIf Font_Alignment = 2 Then 'Center
                                Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                            Else
                                Font_Alignment = 0
                            End If

                            R = variabelArr(7)
                            G = variabelArr(8)
                            B = variabelArr(9)
                            print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If

                            If rowset > 0 Then
                                pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                                If colset > 0 Then
                                    pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                    e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                End If
                            End If
                        End If
                    Next

                    If ItemLines Mod ftp_itemLine = 0 Then
                        ' ItemLines goes back to 1 so the test after the loop sees a full page.
                        ' rowno still moves past the item just printed, so the next page starts
                        ' with the following item.
                        ItemLines = 1
                        rowno = rowno + 1
                        Exit For
                    End If
                    ' The next item starts one line below the last line this item used.
                    ItemLines = ItemLines + 1
                    ' Without a full page, the loop goes on with the next row, which starts on the
                    ' line ItemLines now holds.
                    rowno = rowno + 1
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in Item Section command")
            End Try

            ' Mod binds tighter than minus, so when ftp_itemLine is above 1 this reads ItemLines -
            ' 1 = 0, i.e. ItemLines = 1, the value the item loop leaves after a full page. A full
            ' page that is not the last prints the page-break text; every other page prints the
            ' sundry and grand totals.
            If (ItemLines - 1 Mod ftp_itemLine) = 0 And PageNo < noOfPage Then
                Try
                    ' Page-break text comes from DrawText rows of the G. PAGE BREAK section and
                    ' uses the page-break lookup.
                    Dim drf() As DataRow = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead= 'G. PAGE BREAK'")
                    For Each dr As DataRow In drf
                        If InStr(dr("field"), "IIF") > 0 Then
                            variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                            If variabel.Length > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                        Else
                            variabel = Mid(dr("Field").ToString.Trim, 10, dr("Field").ToString.Trim.Length - 10)
                        End If
                        If variabel <> "" Then
                            Dim SpcPos(9) As Integer
                            Dim i As Integer
                            Dim DCount As Integer
                            Dim Vari_Stri As Integer
                            Vari_Stri = Len(variabel)
                            DCount = 0
                            For i = 1 To Vari_Stri
                                If Mid(variabel, i, 1) = "," Then
                                    SpcPos(DCount) = i
                                    DCount = DCount + 1
                                    If DCount = 3 Then Exit For
                                End If
                            Next
                            DCount = 9
                            For i = Vari_Stri To 0 Step -1
                                If Mid(variabel, i, 1) = "," Then
                                    SpcPos(DCount) = i
                                    DCount = DCount - 1
                                    If DCount < 3 Then Exit For
                                End If
                            Next
                            ' Page-break rows use the same ten-comma layout as header DrawText
                            ' rows, but field 1 holds the y rule described below.
                            variabelArr(0) = Mid(variabel, 1, SpcPos(0) - 1)
                            variabelArr(1) = Mid(variabel, SpcPos(0) + 1, SpcPos(1) - SpcPos(0) - 1)
                            variabelArr(2) = Mid(variabel, SpcPos(1) + 1, SpcPos(2) - SpcPos(1) - 1)
                            variabelArr(3) = Mid(variabel, SpcPos(2) + 1, SpcPos(3) - SpcPos(2) - 1)
                            variabelArr(4) = Mid(variabel, SpcPos(3) + 1, SpcPos(4) - SpcPos(3) - 1)
                            variabelArr(4) = Split(variabelArr(4), "'")(1)
                            variabelArr(5) = Mid(variabel, SpcPos(4) + 1, SpcPos(5) - SpcPos(4) - 1)
                            variabelArr(6) = Mid(variabel, SpcPos(5) + 1, SpcPos(6) - SpcPos(5) - 1)
                            variabelArr(7) = Mid(variabel, SpcPos(6) + 1, SpcPos(7) - SpcPos(6) - 1)
                            variabelArr(8) = Mid(variabel, SpcPos(7) + 1, SpcPos(8) - SpcPos(7) - 1)
                            variabelArr(9) = Mid(variabel, SpcPos(8) + 1, SpcPos(9) - SpcPos(8) - 1)
                            variabelArr(10) = Mid(variabel, SpcPos(9) + 1, Vari_Stri - SpcPos(9))
                            If InStr(1, variabelArr(3), "'") = 0 Then
                                'Print Statement
                                Vari_Name = Trim(variabelArr(3))
                                'Check '$' symbol
                                If InStr(1, Vari_Name, "$") <> 0 Then : LoHi = "yes" : Else : LoHi = "no" : End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For kk As Integer = 1 To Len(Vari_Name)
                                        If InStr(kk, Vari_Name, ".") <> 0 Then : Num_Point = Num_Point + 1 : kk = InStr(kk, Vari_Name, ".") : End If
                                    Next
                                    If Num_Point = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    Num_Point = 0
                                End If
                                If LoHi = "yes" Then Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                ' The page-break lookup gives PAGENO as PageNo + 1 and BP_SUBTOTAL
                                ' as a formatted number, and blanks any other name.
                                _get_Variables_value_PAGEBREAK_LASER(myVoucher)
                                Print_Text = modBillFormating.Print_Text
                            Else
                                ' Literal text is the part between the first pair of single
                                ' quotes.
                                Print_Text = Split(variabelArr(3), "'")(1)
                            End If
                            If LoHi = "yes" Then
                                Dim num As Double = Val(Print_Text)
                                Print_Text = AmountinWords(num)
                                LoHi = "no"
                            End If
                            'Calculation for Horizontal Line
                            x1 = variabelArr(0)
                            ' Field 1 picks the y: "L<n>" is n lines below the items, "P<n>" is n
                            ' units below, anything else is an absolute y. With headLine 10,
                            ' PixelLine 18, itemLine 20, ItemLines 8 and "L2", flag "N" gives 180
                            ' + 126 + 36 = 342, and any other flag gives 180 + 360 + 36 = 576.
                            If Mid(Trim(variabelArr(1)), 1, 1) = "L" Then
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    ' ItemLines 1 means no item line is counted on this page, as
                                    ' after a full page, so the whole item area is used even when
                                    ' the flag is "N".
                                    If (ItemLines - 1) = 0 Then
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                    Else
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * (ItemLines - 1)) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                    End If
                                Else
                                    ' Any flag other than "N" measures from the bottom of the full
                                    ' item area, however many item lines this page used.
                                    y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                End If
                            ElseIf Mid(Trim(variabelArr(1)), 1, 1) = "P" Then
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    If (ItemLines - 1) = 0 Then
                                        ' A "P" offset is added as it stands, in the same units as
                                        ' the y, not multiplied by ftp_PixelLine.
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                    Else
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * (ItemLines - 1)) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                    End If
                                Else
                                    ' With the flag other than "N", a "P" offset is measured from
                                    ' one unit above the bottom of the item area.
                                    y1 = ftp_headLine * ftp_PixelLine + ((ftp_PixelLine * ftp_itemLine) - 1) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                End If
                            Else
                                ' Any other first character makes field 1 an absolute y, converted
                                ' from its text.
                                y1 = (variabelArr(1))
                            End If
                            ' Field 2 is the region width for alignment, and field 4 the quoted
                            ' font, as in header text.
                            Region_Font_Width = variabelArr(2)
                            Font_Name = variabelArr(4)
                            Font_Size = variabelArr(5)
                            Font_Style = variabelArr(6)
                            Font_Alignment = variabelArr(7)
                            Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            Dim dataSize As SizeF
                            dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                            If Font_Alignment = 1 Then 'Left
                                Font_Alignment = Region_Font_Width - dataSize.Width
                            ElseIf Font_Alignment = 2 Then 'Center
                                Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                            Else
                                Font_Alignment = 0
                            End If

                            R = variabelArr(8)
                            G = variabelArr(9)
                            B = variabelArr(10)
                            print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            ' The main copy takes both margins, and the copies below use colset
                            ' and rowset as elsewhere.
                            Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If

                            If rowset > 0 Then
                                pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                If colset > 0 Then
                                    pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                    e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                End If
                            End If

                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Syntax is wrong in Page Break command")
                End Try

            Else

                Try
                    ' Sorted by SNO so the total rows print in layout order.
                    Dim drTotal() As DataRow = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='I. SUNDRIES TOTAL'", "SNO")
                    For Each dr As DataRow In drTotal
                        If InStr(dr("field"), "IIF") > 0 Then
                            variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                            If variabel.Length > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                        Else
                            variabel = Mid(dr("Field").ToString.Trim, 10, dr("Field").ToString.Trim.Length - 10)
                        End If
                        If variabel <> "" Then
                            Dim SpcPos(9) As Integer
                            Dim i As Integer
                            Dim DCount As Integer
                            Dim Vari_Stri As Integer
                            Vari_Stri = Len(variabel)
                            DCount = 0
                            For i = 1 To Vari_Stri
                                If Mid(variabel, i, 1) = "," Then
                                    SpcPos(DCount) = i
                                    DCount = DCount + 1
                                    If DCount = 3 Then Exit For
                                End If
                            Next
                            DCount = 9
                            For i = Vari_Stri To 0 Step -1
                                If Mid(variabel, i, 1) = "," Then
                                    SpcPos(DCount) = i
                                    DCount = DCount - 1
                                    If DCount < 3 Then Exit For
                                End If
                            Next
                            ' Sundry rows share the ten-comma layout, including the L, P or
                            ' absolute y rule in field 1.
                            variabelArr(0) = Mid(variabel, 1, SpcPos(0) - 1)
                            variabelArr(1) = Mid(variabel, SpcPos(0) + 1, SpcPos(1) - SpcPos(0) - 1)
                            variabelArr(2) = Mid(variabel, SpcPos(1) + 1, SpcPos(2) - SpcPos(1) - 1)
                            variabelArr(3) = Mid(variabel, SpcPos(2) + 1, SpcPos(3) - SpcPos(2) - 1)
                            variabelArr(4) = Mid(variabel, SpcPos(3) + 1, SpcPos(4) - SpcPos(3) - 1)
                            variabelArr(4) = Split(variabelArr(4), "'")(1)
                            variabelArr(5) = Mid(variabel, SpcPos(4) + 1, SpcPos(5) - SpcPos(4) - 1)
                            variabelArr(6) = Mid(variabel, SpcPos(5) + 1, SpcPos(6) - SpcPos(5) - 1)
                            variabelArr(7) = Mid(variabel, SpcPos(6) + 1, SpcPos(7) - SpcPos(6) - 1)
                            variabelArr(8) = Mid(variabel, SpcPos(7) + 1, SpcPos(8) - SpcPos(7) - 1)
                            variabelArr(9) = Mid(variabel, SpcPos(8) + 1, SpcPos(9) - SpcPos(8) - 1)
                            variabelArr(10) = Mid(variabel, SpcPos(9) + 1, Vari_Stri - SpcPos(9))
                            'Print Statement
                            If InStr(1, variabelArr(3), "'") = 0 Then
                                Vari_Name = Trim(variabelArr(3))
                                'Check '$' symbol
                                If InStr(1, Vari_Name, "$") <> 0 Then : LoHi = "yes" : Else : LoHi = "no" : End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For kk As Integer = 1 To Len(Vari_Name)
                                        If InStr(kk, Vari_Name, ".") <> 0 Then : Num_Point = Num_Point + 1 : kk = InStr(kk, Vari_Name, ".") : End If
                                    Next
                                    If Num_Point = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    Num_Point = 0
                                End If
                                If LoHi = "yes" Then Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                ' Sundry totals use the header lookup.
                                _get_Variables_value_HEADER_LASER(myVoucher)
                                Print_Text = modBillFormating.Print_Text
                            Else
                                Print_Text = Split(variabelArr(3), "'")(1)
                            End If
                            If LoHi = "yes" Then
                                Dim num As Double = Val(Print_Text)
                                Print_Text = AmountinWords(num)
                                LoHi = "no"
                            End If
                            'Calculation for Horizontal Line
                            x1 = variabelArr(0)
                            If Mid(Trim(variabelArr(1)), 1, 1) = "L" Then
                                ' Sundries follow ftp_SpaceBtSundriesTotal, while page-break and
                                ' grand-total text follow ftp_SpaceBtGrandTotal.
                                If ftp_SpaceBtSundriesTotal = "N" Then
                                    If (ItemLines - 1) = 0 Then
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                    Else
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * (ItemLines - 1)) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                    End If
                                Else
                                    y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                End If
                            ElseIf Mid(Trim(variabelArr(1)), 1, 1) = "P" Then
                                If ftp_SpaceBtSundriesTotal = "N" Then
                                    If (ItemLines - 1) = 0 Then
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                    Else
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * (ItemLines - 1)) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                    End If
                                Else
                                    y1 = ftp_headLine * ftp_PixelLine + ((ftp_PixelLine * ftp_itemLine) - 1) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                End If
                            Else
                                ' An absolute y on a sundry row ignores how many item lines were
                                ' printed.
                                y1 = (variabelArr(1))
                            End If
                            '----End
                            Region_Font_Width = variabelArr(2)
                            Font_Name = variabelArr(4)
                            Font_Size = variabelArr(5)
                            Font_Style = variabelArr(6)
                            Font_Alignment = variabelArr(7)
                            Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            Dim dataSize As SizeF
                            dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                            If Font_Alignment = 1 Then 'Left
                                Font_Alignment = Region_Font_Width - dataSize.Width
                            ElseIf Font_Alignment = 2 Then 'Center
                                Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                            Else
                                Font_Alignment = 0
                            End If

                            R = variabelArr(8)
                            G = variabelArr(9)
                            B = variabelArr(10)
                            print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If

                            If rowset > 0 Then
                                pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                If colset > 0 Then
                                    pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                    e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Syntax is wrong in Sundry Total command")
                End Try

                Try
                    ' Grand-total rows are also ordered by SNO and, like the sundries, resolve
                    ' through the header lookup.
                    Dim drTotal() As DataRow = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='F. GRAND TOTAL'", "SNO")
                    For Each dr As DataRow In drTotal
                        If InStr(dr("field"), "IIF") > 0 Then
                            variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                            If variabel.Length > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                        Else
                            variabel = Mid(dr("Field").ToString.Trim, 10, dr("Field").ToString.Trim.Length - 10)
                        End If
                        If variabel <> "" Then
                            Dim SpcPos(9) As Integer
                            Dim i As Integer
                            Dim DCount As Integer
                            Dim Vari_Stri As Integer
                            Vari_Stri = Len(variabel)
                            DCount = 0
                            For i = 1 To Vari_Stri
                                If Mid(variabel, i, 1) = "," Then
                                    SpcPos(DCount) = i
                                    DCount = DCount + 1
                                    If DCount = 3 Then Exit For
                                End If
                            Next
                            DCount = 9
                            For i = Vari_Stri To 0 Step -1
                                If Mid(variabel, i, 1) = "," Then
                                    SpcPos(DCount) = i
                                    DCount = DCount - 1
                                    If DCount < 3 Then Exit For
                                End If
                            Next
                            variabelArr(0) = Mid(variabel, 1, SpcPos(0) - 1)
                            variabelArr(1) = Mid(variabel, SpcPos(0) + 1, SpcPos(1) - SpcPos(0) - 1)
                            variabelArr(2) = Mid(variabel, SpcPos(1) + 1, SpcPos(2) - SpcPos(1) - 1)
                            variabelArr(3) = Mid(variabel, SpcPos(2) + 1, SpcPos(3) - SpcPos(2) - 1)
                            variabelArr(4) = Mid(variabel, SpcPos(3) + 1, SpcPos(4) - SpcPos(3) - 1)
                            variabelArr(4) = Split(variabelArr(4), "'")(1)
                            variabelArr(5) = Mid(variabel, SpcPos(4) + 1, SpcPos(5) - SpcPos(4) - 1)
                            variabelArr(6) = Mid(variabel, SpcPos(5) + 1, SpcPos(6) - SpcPos(5) - 1)
                            variabelArr(7) = Mid(variabel, SpcPos(6) + 1, SpcPos(7) - SpcPos(6) - 1)
                            variabelArr(8) = Mid(variabel, SpcPos(7) + 1, SpcPos(8) - SpcPos(7) - 1)
                            variabelArr(9) = Mid(variabel, SpcPos(8) + 1, SpcPos(9) - SpcPos(8) - 1)
                            variabelArr(10) = Mid(variabel, SpcPos(9) + 1, Vari_Stri - SpcPos(9))
                            'Print Statement
                            If InStr(1, variabelArr(3), "'") = 0 Then
                                Vari_Name = Trim(variabelArr(3))
                                'Check '$' symbol
                                If InStr(1, Vari_Name, "$") <> 0 Then : LoHi = "yes" : Else : LoHi = "no" : End If
                                If InStr(1, Vari_Name, "[") <> 0 Then
                                    For kk As Integer = 1 To Len(Vari_Name)
                                        If InStr(kk, Vari_Name, ".") <> 0 Then : Num_Point = Num_Point + 1 : kk = InStr(kk, Vari_Name, ".") : End If
                                    Next
                                    If Num_Point = 2 Then
                                        Vari_Length = Split(Vari_Name, ".")(1)
                                        Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    Else
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    Num_Point = 0
                                End If
                                If LoHi = "yes" Then Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                ' The header lookup supplies grand-total values too, so the same
                                ' variable names work in both sections.
                                _get_Variables_value_HEADER_LASER(myVoucher)
                                Print_Text = modBillFormating.Print_Text
                            Else
                                Print_Text = Split(variabelArr(3), "'")(1)
                            End If
                            If LoHi = "yes" Then
                                Dim num As Double = Val(Print_Text)
                                Print_Text = AmountinWords(num)
                                LoHi = "no"
                            End If
                            'Calculation for Horizontal Line
                            x1 = variabelArr(0)
                            If Mid(Trim(variabelArr(1)), 1, 1) = "L" Then
                                ' Grand-total text follows ftp_SpaceBtGrandTotal, the same flag
                                ' the page-break text reads.
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    If (ItemLines - 1) = 0 Then
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                    Else
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * (ItemLines - 1)) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                    End If
                                Else
                                    y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1)) * ftp_PixelLine
                                End If
                            ElseIf Mid(Trim(variabelArr(1)), 1, 1) = "P" Then
                                If ftp_SpaceBtGrandTotal = "N" Then
                                    If (ItemLines - 1) = 0 Then
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * ftp_itemLine) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                    Else
                                        y1 = ftp_headLine * ftp_PixelLine + (ftp_PixelLine * (ItemLines - 1)) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                    End If
                                Else
                                    y1 = ftp_headLine * ftp_PixelLine + ((ftp_PixelLine * ftp_itemLine) - 1) + CDbl(Mid(Trim(variabelArr(1)), 2, Len(Trim(variabelArr(1))) - 1))
                                End If
                            Else
                                ' An absolute y places the grand-total text at a fixed height
                                ' whatever the item count.
                                y1 = (variabelArr(1))
                            End If
                            '----End
                            Region_Font_Width = variabelArr(2)
                            Font_Name = variabelArr(4)
                            Font_Size = variabelArr(5)
                            Font_Style = variabelArr(6)
                            Font_Alignment = variabelArr(7)
                            Dim pofont As New Font(Font_Name, Font_Size, IIf(Font_Style = 0, FontStyle.Regular, IIf(Font_Style = 1, FontStyle.Bold, IIf(Font_Style = 3, FontStyle.Italic, IIf(Font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                            Dim dataSize As SizeF
                            dataSize = New SizeF(e.Graphics.MeasureString(Print_Text, pofont))

                            If Font_Alignment = 1 Then 'Left
                                Font_Alignment = Region_Font_Width - dataSize.Width
                            ElseIf Font_Alignment = 2 Then 'Center
                                Font_Alignment = (Region_Font_Width - dataSize.Width) / 2
                            Else
                                Font_Alignment = 0
                            End If

                            R = variabelArr(8)
                            G = variabelArr(9)
                            B = variabelArr(10)
                            print_brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                            Dim pt As New Point(x1 + Left_Margin + Font_Alignment, y1 + Top_Margin)
                            e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)

                            If colset > 0 Then
                                pt = New Point(x1 + colset + Font_Alignment, y1 + Top_Margin)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                            End If

                            If rowset > 0 Then
                                pt = New Point(x1 + Left_Margin + Font_Alignment, y1 + rowset)
                                e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                If colset > 0 Then
                                    pt = New Point(x1 + colset + Font_Alignment, y1 + rowset)
                                    e.Graphics.DrawString(Print_Text, pofont, print_brush, pt)
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Syntax is wrong in Grand Total command")
                End Try

            End If


            ' The page count comes from noOfPage, which has to be set before printing. PageNo and
            ' rowno live outside this handler, so the last page sets them back to 1 and 0 for the
            ' next print job.
            If PageNo < noOfPage Then
                ' Setting HasMorePages makes the print job call this handler again for the next
                ' page.
                PageNo = PageNo + 1
                e.HasMorePages = True
            Else
                ' Reset so the next print job starts at page 1 and the first item row.
                PageNo = 1
                rowno = 0
                ' Ending the job here leaves no further PrintPage calls for this document.
                e.HasMorePages = False
            End If

        Catch ex As Exception
            ' The message shows the last layout string that was being parsed.
            MsgBox("Error at line " + variabel)
        End Try
    End Sub

End Module

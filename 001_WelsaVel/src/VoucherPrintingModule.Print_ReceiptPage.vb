' Draws one page of a voucher from layout commands stored as rows of fdt, and serves as a
' PrintPage handler. Rows whose FRMhead equals the current page label are picked by command name
' and drawn in a fixed order: WaterMark, DrawPicture, PaintBox, DrawBox, an optional cancel stamp,
' then DrawText. Each command runs in its own Try, so a bad row stops only the remaining rows of
' that command. Positions are offset by the configured margins, and every item can be repeated to
' the right and below when the duplicate offsets are set. The DrawBox pass records box extents
' that the cancel stamp later uses for its size and position, and the end of the method finds the
' next page label that has rows to decide whether printing continues.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.IO
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json

Partial Module VoucherPrintingModule
    ''' <summary>
    ''' Works through shared module state: PageNo selects the page label, fdt holds the layout rows,
    ''' and PageNo, noOfPage and rowno are updated at the end. The print document calls this handler
    ''' again for as long as it sets HasMorePages, and each call draws the page then held in PageNo.
    ''' </summary>
    Public Sub Print_ReceiptPage(sender As Object, e As PrintPageEventArgs)

        Dim SolidBrushColour As Brush
        Dim p1 As Pen
        Dim FontPrint As Font
        Dim PrintTextSIze As SizeF
        Dim Height As Integer

        Dim FontName As String
        Dim FontSizee As Integer
        Dim FontAttr As Integer

        ' The duplicate offsets are text settings read through Val, so a blank or non-numeric
        ' value gives 0 and turns the copies off. In most commands below, a copy's X uses
        ' DupliHori in place of LeftMarg, and its Y uses DupliVert in place of TopMarg.
        Dim DupliHori As Short = Val(ftp_DupliHoriCol)
        Dim DupliVert As Short = Val(ftp_DupliVertRow)
        Dim CntVari As Integer = 0
        Dim match1 As String = formatTyp
        Dim match2 As String = FormatName
        Dim Amount_Report As String = String.Empty
        Dim PrintVari_Value As String
        Dim PrintVari_Decl As String
        Dim variablen(7) As Short
        Dim VariabelNum(8) As Integer
        ' Vari_Value holds up to twelve text parameters for WaterMark, DrawPicture and DrawText.
        ' VariabelNum holds the eight numeric parameters of PaintBox, DrawBox and DrawLine.
        Dim Vari_Value(11) As String
        Dim Print_Amount As Integer
        LineString = ""

        Dim LeftMarg As Integer = ftp_LeftMargin
        Dim TopMarg As Integer = ftp_TopMargin
        Dim tdt As New System.Data.DataSet
        ' Bounds gathered from the DrawBox rows. FinalXpoint is the leftmost box X, and LastXpoint
        ' and LastYpoint are the largest box width and height. The cancel stamp reads them, so
        ' they must be filled before that block runs; on a page with no DrawBox rows they stay 0.
        Dim FinalXpoint As Double = 0
        Dim LastXpoint As Double = 0
        Dim FirstYpoint As Double = 0
        Dim LastYpoint As Double = 0
        Dim RepPgLet As String = Nothing


        ' The page label pairs a letter with a number: PageNo 1 gives "B. PAGE 1" and PageNo 3
        ' gives "D. PAGE 3". Only rows whose FRMhead equals this text are drawn on this page.
        RepPgLet = (Chr(65 + PageNo) & ". PAGE " & PageNo)

        Try
            Try

                ' Selects this page's WaterMark rows in sno order and skips any field that starts
                ' with two asterisks. An exception on one row jumps to the Catch, so the rest of
                ' the WaterMark rows are not drawn, but the later commands still run.
                Dim mrow() As DataRow = fdt.Select("Field like '%WaterMark%' AND SUBSTRING(field,1,2)<>'**'" & " AND FRMhead='" & RepPgLet & "'", "sno")
                For i As Integer = 0 To mrow.Length - 1
                    Dim dr As DataRow = mrow(i)
                    If InStr(dr("field"), "IIF") > 0 Then
                        ' A conditional field is resolved first. An empty result skips the row,
                        ' and a non-empty result is cut the same way as a plain field.
                        variabel = _IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 11, Len(variabel) - 11)
                        End If
                    Else
                        ' Drops the first ten characters and the last one. A field made of the
                        ' ten-character WaterMark( prefix, the parameters and a closing
                        ' parenthesis is left with only the comma-separated parameters.
                        variabel = Mid(dr("Field").ToString().Trim(), 11, dr("Field").ToString().Trim().Length - 11)
                    End If

                    If variabel <> "" Then
                        Dim [paramarray](10) As Integer
                        Dim LenVari As Integer = Len(variabel)
                        Dim k As Integer = 0

                        ' Commas are found from both ends so that the fourth item, the text, may
                        ' itself contain commas. The first three comma positions go into slots 0
                        ' to 2, and the last eight go into slots 10 down to 3. With twelve items,
                        ' eleven commas and none inside the text, the two scans meet exactly. With
                        ' fewer than eleven commas, a later Mid call gets an invalid start or
                        ' length and the row ends in the Catch.
                        For j As Integer = 1 To LenVari Step 1
                            If Mid(variabel, j, 1) = "," Then
                                [paramarray](k) = j
                                k = k + 1
                            End If

                            'EXIT LOOP IF WE FIND THIRD COMA (FOR VARIABLEN 0 TO 3)
                            If k = 3 Then
                                Exit For
                            End If
                        Next

                        k = 10
                        For j As Integer = LenVari To 0 Step -1
                            If Mid(variabel, j, 1) = "," Then
                                [paramarray](k) = j
                                k = k - 1
                            End If
                            If k < 3 Then
                                Exit For
                            End If
                        Next

                        'VARIABLEN(0)=X COORDINATE
                        Vari_Value(0) = Mid(variabel, 1, [paramarray](0) - 1)

                        'VARIABLEN(1)=Y COORDINATE
                        Vari_Value(1) = Mid(variabel, [paramarray](0) + 1, [paramarray](1) - [paramarray](0) - 1)

                        'VARIABLEN(2)=PARAMETERS(1)
                        Vari_Value(2) = Mid(variabel, [paramarray](1) + 1, [paramarray](2) - [paramarray](1) - 1)

                        'VARIABLEN(3)=PARAMETERS(2)
                        Vari_Value(3) = Mid(variabel, [paramarray](2) + 1, [paramarray](3) - [paramarray](2) - 1)

                        'VARIABLEN(4)=PARAMETERS(3)
                        Vari_Value(4) = Mid(variabel, [paramarray](3) + 1, [paramarray](4) - [paramarray](3) - 1)
                        ' The font item must be wrapped in single quotes; taking the part after
                        ' the first quote turns 'Arial' into Arial. A font name with no quote has
                        ' no second part, so the row fails.
                        Vari_Value(4) = Split(Vari_Value(4), "'")(1)

                        'VARIABLEN(5)=PARAMETERS(4)
                        Vari_Value(5) = Mid(variabel, [paramarray](4) + 1, [paramarray](5) - [paramarray](4) - 1)

                        'VARIABLEN(6)=PARAMETERS(5)
                        Vari_Value(6) = Mid(variabel, [paramarray](5) + 1, [paramarray](6) - [paramarray](5) - 1)

                        'VARIABLEN(7)=PARAMETERS(6)
                        Vari_Value(7) = Mid(variabel, [paramarray](6) + 1, [paramarray](7) - [paramarray](6) - 1)

                        'VARIABLEN(8)=PARAMETERS(7)
                        Vari_Value(8) = Mid(variabel, [paramarray](7) + 1, [paramarray](8) - [paramarray](7) - 1)

                        'VARIABLEN(9)=PARAMETERS(8)
                        Vari_Value(9) = Mid(variabel, [paramarray](8) + 1, [paramarray](9) - [paramarray](8) - 1)

                        'VARIABLEN(10)=PARAMETERS(9)
                        Vari_Value(10) = Mid(variabel, [paramarray](9) + 1, [paramarray](10) - [paramarray](9) - 1)

                        'VARIABLEN(11)=PARAMETERS(10)
                        Vari_Value(11) = Mid(variabel, [paramarray](10) + 1, LenVari - [paramarray](10))

                        'CONTROL WHETHER FIELD IS A SAVED VARIABLENNAME

                        Vari_Name = String.Empty
                        ' A fourth item with no single quote is treated as a variable name, and
                        ' its printed value comes from the shared Print_Text. A quoted item is
                        ' literal text.
                        If InStr(1, Vari_Value(3), "'") = 0 Then
                            Vari_Name = Trim(Vari_Value(3))
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                ' For a bracketed name such as [CUSTNAME.30], the text after the
                                ' dot loses its closing bracket and gives Vari_Length 30. The text
                                ' between the bracket and the dot gives Vari_Name CUSTNAME.
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If

                            ' Print_Text is read straight after this call. For the ELECTRIC
                            ' SERVICE company type the call is skipped, so whatever Print_Text
                            ' already holds is printed.
                            If comptype <> "ELECTRIC SERVICE" Then _get_Variables_value_HEADER_LASER(myVoucher)
                            PrintVari_Value = Print_Text

                        Else
                            ' Mid from position 2 with length Len minus 2 strips the outer quotes,
                            ' so 'PAID' prints as PAID.
                            PrintVari_Value = Mid(Trim(Vari_Value(3)), 2, Len(Trim(Vari_Value(3))) - 2)
                        End If

                        x1 = Vari_Value(0)
                        y1 = Vari_Value(1)
                        ' Height is the width of the slot the text is aligned in, and the
                        ' alignment step below measures against it. Converting a non-numeric item
                        ' into these Integer locals throws and ends the row in the Catch.
                        Height = Vari_Value(2)
                        FontName = Vari_Value(4)
                        FontSizee = Vari_Value(5)
                        FontAttr = Vari_Value(6)
                        Print_Amount = Vari_Value(7)
                        ' Style codes map to 0 Regular, 1 Bold, 3 Italic and 4 Underline. Any
                        ' other value, including 2, gives Strikeout. The size is measured in
                        ' points.
                        FontPrint = New Font(FontName, FontSizee, IIf(FontAttr = 0, FontStyle.Regular, IIf(FontAttr = 1, FontStyle.Bold, IIf(FontAttr = 3, FontStyle.Italic, IIf(FontAttr = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        PrintTextSIze = e.Graphics.MeasureString(PrintVari_Value, FontPrint)
                        ' Item 7 selects the alignment by shifting the start X. Mode 1
                        ' right-aligns within Height and mode 2 centres. For example, Height 200
                        ' and a measured width of 80 give a shift of 120 in mode 1 and 60 in mode
                        ' 2. Any other mode draws from x1 unchanged, and text wider than Height
                        ' gives a negative shift.
                        If Print_Amount = 1 Then
                            Print_Amount = Height - PrintTextSIze.Width
                        ElseIf Print_Amount = 2 Then
                            Print_Amount = (Height - PrintTextSIze.Width) / 2
                        Else
                            Print_Amount = 0
                        End If
                        R = Vari_Value(8)
                        G = Vari_Value(9)
                        B = Vari_Value(10)
                        ' R, G and B pass through Val, so a blank counts as 0. RGB packs them into
                        ' an OLE colour value, and FromOle turns that back into a Color for the
                        ' brush.
                        SolidBrushColour = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' The origin moves to the text's start point before the item-11 angle is
                        ' applied, so the text turns about that point; a positive angle turns
                        ' clockwise on the page. ResetTransform afterwards stops the offset and
                        ' rotation from carrying into the next drawing.
                        e.Graphics.TranslateTransform(x1 + LeftMarg + Print_Amount, y1 + TopMarg)
                        e.Graphics.RotateTransform(Vari_Value(11))
                        e.Graphics.DrawString(PrintVari_Value, FontPrint, SolidBrushColour, 0, 0)
                        e.Graphics.ResetTransform()

                        ' The copy to the right takes DupliHori in place of LeftMarg and keeps
                        ' TopMarg.
                        If DupliHori > 0 Then
                            e.Graphics.TranslateTransform(x1 + DupliHori + Print_Amount, y1 + TopMarg)
                            e.Graphics.RotateTransform(Vari_Value(11))
                            e.Graphics.DrawString(PrintVari_Value, FontPrint, SolidBrushColour, 0, 0)
                            e.Graphics.ResetTransform()
                        End If

                        ' For the copies below, DupliVert is added on top of TopMarg. The
                        ' lower-left copy adds no margin to X. With both offsets set, the
                        ' watermark appears up to four times.
                        If DupliVert > 0 Then
                            e.Graphics.TranslateTransform(x1 + Print_Amount, y1 + TopMarg + DupliVert)
                            e.Graphics.RotateTransform(Vari_Value(11))
                            e.Graphics.DrawString(PrintVari_Value, FontPrint, SolidBrushColour, 0, 0)
                            e.Graphics.ResetTransform()

                            If DupliHori > 0 Then
                                e.Graphics.TranslateTransform(x1 + DupliHori + Print_Amount, y1 + TopMarg + DupliVert)
                                e.Graphics.RotateTransform(Vari_Value(11))
                                e.Graphics.DrawString(PrintVari_Value, FontPrint, SolidBrushColour, 0, 0)
                                e.Graphics.ResetTransform()
                            End If
                        End If
                    End If

                Next
            Catch ex As Exception
                ' Only a message is shown here; the page continues with the next command type.
                MsgBox("Syntax is wrong in WaterMark command")
            End Try

            '*************************************************************************************************

            Try

                ' Same row selection for DrawPicture. The conditional check here needs IIF
                ' followed by an opening parenthesis.
                Dim mrow() As DataRow = fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**'" & " AND FRMhead='" & RepPgLet & "'", "sno")
                For i As Integer = 0 To mrow.Length - 1
                    Dim dr As DataRow = mrow(i)
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 13, Len(variabel) - 13)
                        End If
                    Else

                        ' DrawPicture( is twelve characters, so the cut starts at 13 and drops the
                        ' final character. The field is not trimmed, so it must begin exactly with
                        ' the command name.
                        variabel = Mid(dr("Field").ToString(), 13, Len(dr("Field").ToString()) - 13)
                    End If
                    If variabel <> "" Then
                        Dim PicImage As Image
                        Dim k = 0
                        ' Exactly the first ten comma-separated items are read, each one from a
                        ' fresh Split. Fewer than ten raises an index error that ends the row, and
                        ' any extra items are ignored. Unlike WaterMark, no item here may contain
                        ' a comma. The items are: position, size, file name under the reports
                        ' folder beside the application, line size, background flag and colour.
                        Do
                            Vari_Value(k) = Split(variabel, ",")(k)

                            k = k + 1
                        Loop While k <= 9


                        'VARIABLEN(0)=X COORDINATE
                        x1 = Vari_Value(0)

                        'VARIABLEN(1)=Y COORDINATE
                        y1 = Vari_Value(1)

                        'VARIABLEN(2)=L
                        x2 = Vari_Value(2)

                        'VARIABLEN(3)=H
                        y2 = Vari_Value(3)

                        'VARIABLEN(4)=PICTURE PATH
                        PicImage = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & Vari_Value(4))

                        'VARIABLEN(5)=LINESIZE
                        LineSize = Vari_Value(5)

                        'VARIABLEN(6)=PICBACK
                        picBack = Vari_Value(6)

                        R = Vari_Value(7)
                        G = Vari_Value(8)
                        B = Vari_Value(9)

                        ' The frame pen and the background brush share the colour in items 7 to 9,
                        ' and item 5 also sets the pen width.
                        p1 = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)

                        SolidBrushColour = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        ' With a positive LineSize, a frame is drawn that starts 5 units left of
                        ' and above the image. Because the width and height grow by only 5, its
                        ' right and bottom edges meet the image's edges. For example, x1 100, y1
                        ' 50 and a size of 200 by 80, with no margins, frame the area from 95,45
                        ' to 300,130.
                        If LineSize > 0 Then
                            e.Graphics.DrawRectangle(p1, x1 + LeftMarg - 5, y1 + TopMarg - 5, x2 + 5, y2 + 5)
                        End If
                        ' A picBack of 1 fills the area before the image is drawn, so the picture
                        ' lies over the colour. Any other value leaves the area unfilled.
                        If picBack = 1 Then
                            e.Graphics.FillRectangle(SolidBrushColour, x1 + LeftMarg, y1 + TopMarg, x2, y2)
                        End If

                        ' The image is stretched to x2 by y2, so items 2 and 3 are a width and a
                        ' height, not an end point.
                        e.Graphics.DrawImage(PicImage, x1 + LeftMarg, y1 + TopMarg, x2, y2)
                        ' Each duplicate position repeats the same frame, fill and image steps in
                        ' the same order, with DupliHori replacing LeftMarg and DupliVert
                        ' replacing TopMarg.
                        If DupliHori > 0 Then
                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(p1, x1 + DupliHori - 5, y1 + TopMarg - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(SolidBrushColour, x1 + DupliHori, y1 + TopMarg, x2, y2)
                            End If
                            e.Graphics.DrawImage(PicImage, x1 + DupliHori, y1 + TopMarg, x2, y2)
                        End If

                        If DupliVert > 0 Then
                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(p1, x1 + LeftMarg - 5, y1 + DupliVert - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(SolidBrushColour, x1 + LeftMarg, y1 + DupliVert, x2, y2)
                            End If
                            e.Graphics.DrawImage(PicImage, x1 + LeftMarg, y1 + DupliVert, x2, y2)
                            If DupliHori > 0 Then
                                If LineSize > 0 Then
                                    e.Graphics.DrawRectangle(p1, x1 + DupliHori - 5, y1 + DupliVert - 5, x2 + 5, y2 + 5)
                                End If
                                If picBack = 1 Then
                                    e.Graphics.FillRectangle(SolidBrushColour, x1 + DupliHori, y1 + DupliVert, x2, y2)
                                End If
                                e.Graphics.DrawImage(PicImage, x1 + DupliHori, y1 + DupliVert, x2, y2)

                            End If
                        End If
                        ' Releases the picture, which FromFile keeps bound to its file while the
                        ' Image lives. It runs once per row, after all copies have been drawn.
                        PicImage.Dispose()
                    End If

                Next


            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawPicture command")
            End Try
            '*************************************************************************************************
            Try

                ' PaintBox rows are selected the same way, in sno order, for this page only.
                Dim mrow() As DataRow = fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**'" & " AND FRMhead='" & RepPgLet & "'", "sno")
                For i As Integer = 0 To mrow.Length - 1
                    Dim dr As DataRow = mrow(i)
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        ' PaintBox( is nine characters, hence the cut from position 10, again
                        ' without trimming.
                        variabel = Mid(dr("Field").ToString(), 10, Len(dr("Field").ToString()) - 10)
                    End If

                    If variabel <> "" Then

                        Dim k = 0
                        Do
                            ' VariabelNum is an Integer array, so each of the first eight items
                            ' must convert to a number. A non-numeric or missing item ends the row
                            ' in the Catch.
                            VariabelNum(k) = Split(variabel, ",")(k)
                            k = k + 1
                        Loop While k <= 7

                        x1 = VariabelNum(0)
                        y1 = VariabelNum(1)
                        x2 = VariabelNum(2)
                        y2 = VariabelNum(3)
                        LineSize = VariabelNum(4)
                        R = VariabelNum(5)
                        G = VariabelNum(6)
                        B = VariabelNum(7)
                        SolidBrushColour = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' Fills a solid rectangle of width x2 and height y2 at the margin origin,
                        ' then at each duplicate position.
                        e.Graphics.FillRectangle(SolidBrushColour, x1 + LeftMarg, y1 + TopMarg, x2, y2)
                        If DupliHori > 0 Then
                            e.Graphics.FillRectangle(SolidBrushColour, x1 + DupliHori, y1 + TopMarg, x2, y2)
                        End If
                        If DupliVert > 0 Then
                            e.Graphics.FillRectangle(SolidBrushColour, x1 + LeftMarg, y1 + DupliVert, x2, y2)
                            If DupliHori > 0 Then
                                e.Graphics.FillRectangle(SolidBrushColour, x1 + DupliHori, y1 + DupliVert, x2, y2)
                            End If
                        End If
                    End If

                Next


            Catch ex As Exception
                MsgBox("Syntax is wrong in PaintBox command")
            End Try
            '*************************************************************************************************

            '*************************************************************************************************
            Try
                ' DrawBox rows are selected the same way; their extents also feed the cancel stamp
                ' further down.
                Dim mrow() As DataRow = fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**'" & " AND FRMhead='" & RepPgLet & "'", "sno")
                For i As Integer = 0 To mrow.Length - 1
                    Dim dr As DataRow = mrow(i)
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 9, Len(variabel) - 9)
                        End If
                    Else

                        ' The field is trimmed before cutting. DrawBox( is eight characters, so
                        ' the parameters start at position 9.
                        variabel = Mid(Trim(dr("Field").ToString()), 9, Trim(dr("Field").ToString()).Length - 9)
                    End If
                    If variabel <> "" Then
                        Dim k = 0
                        Do
                            VariabelNum(k) = Split(variabel, ",")(k)
                            k = k + 1
                        Loop While k <= 7

                        x1 = VariabelNum(0)
                        y1 = VariabelNum(1)
                        x2 = VariabelNum(2)
                        y2 = VariabelNum(3)

                        ' Tracks the smallest left edge. FinalXpoint starts at 0, the first box
                        ' sets it through the ElseIf, and later boxes can only lower it. For
                        ' example, boxes at x1 50 and then x1 20 leave 20.
                        If FinalXpoint > x1 Then
                            FinalXpoint = x1
                        ElseIf FinalXpoint = 0 Then
                            FinalXpoint = x1
                        End If
                        If FirstYpoint > y1 Then
                            FirstYpoint = y1
                        End If
                        ' LastXpoint and LastYpoint keep the largest width and height seen, not
                        ' the largest right or bottom edge. For example, boxes of 400 by 200 and
                        ' 300 by 500 leave 400 and 500.
                        If LastXpoint < x2 Then
                            LastXpoint = x2
                        End If
                        If LastYpoint < y2 Then
                            LastYpoint = y2
                        End If

                        LineSize = VariabelNum(4)
                        R = VariabelNum(5)
                        G = VariabelNum(6)
                        B = VariabelNum(7)
                        p1 = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)

                        ' Only the outline is drawn, using the pen width from item 4. Items 2 and
                        ' 3 are the width and height of the box.
                        e.Graphics.DrawRectangle(p1, x1 + LeftMarg, y1 + TopMarg, x2, y2)

                        If DupliHori > 0 Then
                            e.Graphics.DrawRectangle(p1, x1 + DupliHori, y1 + TopMarg, x2, y2)
                        End If
                        If DupliVert > 0 Then

                            e.Graphics.DrawRectangle(p1, x1 + LeftMarg, y1 + DupliVert, x2, y2)
                            If DupliHori > 0 Then
                                e.Graphics.DrawRectangle(p1, x1 + DupliHori, y1 + DupliVert, x2, y2)
                            End If
                        End If
                    End If

                Next


            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawBox command")
            End Try
            '*************************************************************************************************
            Try
                ' DrawLine rows are selected the same way, in sno order.
                Dim mrow() As DataRow = fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='" & RepPgLet & "'", "sno")
                Dim Point1 As System.Drawing.Point
                Dim Point2 As System.Drawing.Point
                For i As Integer = 0 To mrow.Length - 1
                    Dim dr As DataRow = mrow(i)
                    If InStr(dr("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else

                        variabel = Mid(dr("Field").ToString(), 10, Len(dr("Field").ToString()) - 10)
                    End If
                    If variabel <> "" Then
                        Dim k = 0
                        Do
                            VariabelNum(k) = Split(variabel, ",")(k)
                            k = k + 1
                        Loop While k <= 7


                        'VARIABLEN(0)=X COORDINATE
                        x1 = VariabelNum(0)

                        'VARIABLEN(1)=Y COORDINATE
                        y1 = VariabelNum(1)

                        'VARIABLEN(2)=L
                        x2 = VariabelNum(2)

                        'VARIABLEN(3)=H
                        y2 = VariabelNum(3)

                        'VARIABLEN(4)=LINESIZE
                        LineSize = VariabelNum(4)

                        'VARIABLEN(5)=PARAMETERS(4)
                        R = VariabelNum(5)

                        'VARIABLEN(6)=PARAMETERS(5)
                        G = VariabelNum(6)

                        'VARIABLEN(7)=PARAMETERS(6)
                        B = VariabelNum(7)

                        p1 = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                        Point1 = New System.Drawing.Point(x2 + LeftMarg, y2 + TopMarg)
                        Point2 = New System.Drawing.Point(x1 + LeftMarg, y1 + TopMarg)

                        e.Graphics.DrawLine(p1, Point1, Point2)

                        If DupliHori > 0 Then
                            Point1 = New System.Drawing.Point(x2 + DupliHori, y2 + TopMarg)
                            Point2 = New System.Drawing.Point(x1 + DupliHori, y1 + TopMarg)
                            e.Graphics.DrawLine(p1, Point1, Point2)
                        End If
                        If DupliVert > 0 Then
                            Point1 = New System.Drawing.Point(x2 + LeftMarg, y2 + DupliVert)
                            Point2 = New System.Drawing.Point(x1 + LeftMarg, y1 + DupliVert)
                            e.Graphics.DrawLine(p1, Point1, Point2)
                            If DupliHori > 0 Then
                                Point1 = New System.Drawing.Point(x2 + DupliHori, y2 + DupliVert)
                                Point2 = New System.Drawing.Point(x1 + DupliHori, y1 + DupliVert)
                                e.Graphics.DrawLine(p1, Point1, Point2)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawLine command")
            End Try
            '*************************************************************************************************
            Try
                ' When isCancel holds text, it is stamped in light grey (200,200,200) bold Arial.
                ' This block comes after DrawBox, so the box bounds gathered there decide the size
                ' and anchor of the stamp.
                If Not isCancel Is Nothing AndAlso isCancel.Length > 0 Then
                    PrintVari_Decl = isCancel
                    Height = 500
                    FontName = "Arial"
                    Dim FntOrigIn As Integer = -60
                    FontSizee = 80

                    ' The size and angle follow the box extent, and the tests run in order.
                    ' LastYpoint 500 with LastXpoint 250 gives 30 pt. 500 with 600 gives 70 pt at
                    ' -40 degrees. 700 with 400 gives 60 pt, and 1000 with 700 gives 120 pt.
                    ' Anything else keeps 80 pt at -60 degrees.
                    If LastYpoint < 600 And LastXpoint < 300 Then
                        FontSizee = 30
                        FntOrigIn = -60

                    ElseIf LastYpoint < 600 And LastXpoint > 500 Then
                        FontSizee = 70
                        FntOrigIn = -40
                    ElseIf LastYpoint < 750 And LastXpoint < 500 Then
                        FontSizee = 60
                        FntOrigIn = -60
                    ElseIf LastYpoint < 1250 And LastXpoint < 800 Then
                        FontSizee = 120
                        FntOrigIn = -60
                    End If
                    FontAttr = 1 'BOLD
                    Print_Amount = 2

                    FontPrint = New Font(FontName, FontSizee, IIf(FontAttr = 0, FontStyle.Regular, IIf(FontAttr = 1, FontStyle.Bold, IIf(FontAttr = 3, FontStyle.Italic, IIf(FontAttr = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    PrintTextSIze = e.Graphics.MeasureString(PrintVari_Decl, FontPrint)
                    If Print_Amount = 1 Then
                        Print_Amount = Height - PrintTextSIze.Width
                    ElseIf Print_Amount = 2 Then
                        Print_Amount = (Height - PrintTextSIze.Width) / 2
                    Else
                        Print_Amount = 0
                    End If
                    R = 200
                    G = 200
                    B = 200
                    SolidBrushColour = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                    Dim Point2 As System.Drawing.Point = New System.Drawing.Point(x1, y1)
                    ' The stamp is anchored at the leftmost box X plus LeftMarg, and at LastYpoint
                    ' without TopMarg. The negative angle turns the text counter-clockwise, so it
                    ' rises to the right from that point.
                    e.Graphics.TranslateTransform(FinalXpoint + LeftMarg, LastYpoint)
                    e.Graphics.RotateTransform(FntOrigIn)
                    e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, 0, 0)
                    e.Graphics.ResetTransform()

                    ' The copies of the stamp follow the same duplicate rule as the other
                    ' commands.
                    If DupliHori > 0 Then
                        e.Graphics.TranslateTransform(FinalXpoint + DupliHori, LastYpoint)
                        e.Graphics.RotateTransform(FntOrigIn)
                        e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, 0, 0)
                        e.Graphics.ResetTransform()
                    End If

                    If DupliVert > 0 Then
                        e.Graphics.TranslateTransform(FinalXpoint + LeftMarg, LastYpoint + DupliVert)
                        e.Graphics.RotateTransform(FntOrigIn)
                        e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, 0, 0)
                        e.Graphics.ResetTransform()

                        If DupliHori > 0 Then
                            e.Graphics.TranslateTransform(FinalXpoint + DupliHori, LastYpoint + DupliVert)
                            e.Graphics.RotateTransform(FntOrigIn)
                            e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, 0, 0)
                            e.Graphics.ResetTransform()
                        End If
                    End If

                End If


            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            '*************************************************************************************************
            Try

                ' DrawText rows are drawn last, after the cancel stamp, so their text prints over
                ' it. As with WaterMark, any field containing IIF is treated as conditional.
                Dim mrow() As DataRow = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**'" & " AND FRMhead='" & RepPgLet & "'", "sno")
                For i As Integer = 0 To mrow.Length - 1
                    Dim dr As DataRow = mrow(i)
                    If InStr(dr("field"), "IIF") > 0 Then
                        variabel = _IF_Condition_PrintText(dr("field"), dr("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If

                    Else
                        ' DrawText( is nine characters, so the trimmed field is cut from position
                        ' 10 and loses its final character.
                        variabel = Mid(dr("Field").ToString().Trim(), 10, dr("Field").ToString().Trim().Length - 10)
                    End If

                    If variabel <> "" Then
                        Dim [paramarray](9) As Integer
                        Dim k = 0
                        'k maximum 4 comma between instr function 'k = 9 maximum 4 comma between end of variabel and instr function
                        Dim LenVari As Integer = Len(variabel)
                        ' This is the same two-ended comma scan as WaterMark, but for eleven
                        ' items. Three commas are taken from the front and the last seven from the
                        ' back, so at least ten commas are needed, and only the text item may
                        ' contain extra ones.
                        For j As Integer = 1 To LenVari Step 1
                            If Mid(variabel, j, 1) = "," Then
                                [paramarray](k) = j
                                k = k + 1
                            End If

                            'EXIT LOOP IF WE FIND THIRD COMA (FOR VARIABLEN 0 TO 3)
                            If k = 3 Then
                                Exit For
                            End If
                        Next

                        'EXITING FROM  LOOP BY VALUE OF COMMA WILL BE FOUND
                        k = 9
                        For j As Integer = LenVari To 0 Step -1
                            If Mid(variabel, j, 1) = "," Then
                                [paramarray](k) = j
                                k = k - 1
                            End If
                            If k < 3 Then
                                Exit For
                            End If
                        Next

                        'VARIABLEN(0)=X COORDINATE
                        Vari_Value(0) = Mid(variabel, 1, [paramarray](0) - 1)

                        'VARIABLEN(1)=Y COORDINATE
                        Vari_Value(1) = Mid(variabel, [paramarray](0) + 1, [paramarray](1) - [paramarray](0) - 1)

                        'VARIABLEN(2)=PARAMETERS(1)
                        Vari_Value(2) = Mid(variabel, [paramarray](1) + 1, [paramarray](2) - [paramarray](1) - 1)

                        'VARIABLEN(3)=PARAMETERS(2)
                        Vari_Value(3) = Mid(variabel, [paramarray](2) + 1, [paramarray](3) - [paramarray](2) - 1)

                        'VARIABLEN(4)=PARAMETERS(3)
                        Vari_Value(4) = Mid(variabel, [paramarray](3) + 1, [paramarray](4) - [paramarray](3) - 1)
                        ' As in WaterMark, the font name must be enclosed in single quotes.
                        Vari_Value(4) = Split(Vari_Value(4), "'")(1)

                        'VARIABLEN(5)=PARAMETERS(4)
                        Vari_Value(5) = Mid(variabel, [paramarray](4) + 1, [paramarray](5) - [paramarray](4) - 1)

                        'VARIABLEN(6)=PARAMETERS(5)
                        Vari_Value(6) = Mid(variabel, [paramarray](5) + 1, [paramarray](6) - [paramarray](5) - 1)

                        'VARIABLEN(7)=PARAMETERS(6)
                        Vari_Value(7) = Mid(variabel, [paramarray](6) + 1, [paramarray](7) - [paramarray](6) - 1)

                        'VARIABLEN(8)=PARAMETERS(7)
                        Vari_Value(8) = Mid(variabel, [paramarray](7) + 1, [paramarray](8) - [paramarray](7) - 1)

                        'VARIABLEN(9)=PARAMETERS(8)
                        Vari_Value(9) = Mid(variabel, [paramarray](8) + 1, [paramarray](9) - [paramarray](8) - 1)

                        'VARIABLEN(10)=PARAMETERS(9)
                        Vari_Value(10) = Mid(variabel, [paramarray](9) + 1, LenVari - [paramarray](9))

                        'CONTROL WHETHER FIELD IS A SAVED VARIABLENNAME

                        Vari_Name = String.Empty
                        If InStr(1, Vari_Value(3), "'") = 0 Then
                            Vari_Name = Trim(Vari_Value(3))
                            ' A $ anywhere in the variable name marks an amount that is printed in
                            ' words. The flag is set again for every row.
                            If InStr(1, Vari_Name, "$") <> 0 Then
                                Amount_Report = "yes"
                            Else
                                Amount_Report = "no"
                            End If
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                ' Counts the dots in the bracketed name. Each hit moves i1 to that
                                ' dot, so the next search starts after it; [AMT.12.2] gives two.
                                For i1 As Integer = 1 To Len(Vari_Name) Step 1
                                    If InStr(i1, Vari_Name, ".") <> 0 Then
                                        CntVari = CntVari + 1
                                        i1 = InStr(i1, Vari_Name, ".")
                                    End If
                                Next

                                ' Two dots give a name, a length and a decimal count. [AMT.12.2]
                                ' yields Vari_Name AMT, Vari_Length 12, and Vari_Deci 2 once the
                                ' closing bracket is dropped. One dot gives only a length, as with
                                ' [NAME.30].
                                If CntVari = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                Else
                                    Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)

                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                End If
                                ' CntVari is declared for the whole method, so it is cleared here
                                ' before the next row counts again.
                                CntVari = 0
                            End If


                            '***** To increase the length of the Header text in Preprinted Format
                            If Vari_Name = "BH_HEADNEXT" Then
                                ' BH_HEADNEXT takes its text from the ftp_ header settings instead
                                ' of a variable lookup. Each duplicate position below uses its own
                                ' setting and re-aligns the text for its width.
                                PrintVari_Decl = ftp_DupliHoriHead1
                            Else
                                If comptype <> "ELECTRIC SERVICE" AndAlso Amount_Report = "yes" Then ' To remove the field of Amount Summary from Amount Format
                                    ' Drops the first character of the name, so $TOTAL becomes
                                    ' TOTAL. For ELECTRIC SERVICE the name keeps its first
                                    ' character when it is looked up.
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If
                                PrintVari_Decl = get_Design_Varibale(Vari_Name)

                                If Amount_Report = "yes" Then
                                    ' Val reads leading numeric text and gives 0 otherwise. The
                                    ' number is then replaced by its wording from
                                    ' module5.AmountinWords, and the flag is cleared for the
                                    ' copies below.
                                    Dim AmtWord As Double = Val(PrintVari_Decl)
                                    PrintVari_Decl = module5.AmountinWords(AmtWord)
                                    Amount_Report = "no"
                                End If
                            End If

                        Else
                            ' A quoted item is passed whole, quotes included, to
                            ' ConcatenateTextHeader with "H", and the returned string is printed.
                            PrintVari_Decl = ConcatenateTextHeader(Vari_Value(3), "H")
                        End If

                        x1 = Vari_Value(0)
                        y1 = Vari_Value(1)
                        Height = Vari_Value(2)
                        FontName = Vari_Value(4)
                        FontSizee = Vari_Value(5)
                        FontAttr = Vari_Value(6)
                        Print_Amount = Vari_Value(7)

                        ' The style codes map the same way as in WaterMark: 0 Regular, 1 Bold, 3
                        ' Italic, 4 Underline, and anything else Strikeout.
                        FontPrint = New Font(FontName, FontSizee, IIf(FontAttr = 0, FontStyle.Regular, IIf(FontAttr = 1, FontStyle.Bold, IIf(FontAttr = 3, FontStyle.Italic, IIf(FontAttr = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        PrintTextSIze = e.Graphics.MeasureString(PrintVari_Decl, FontPrint)
                        If Print_Amount = 1 Then
                            Print_Amount = Height - PrintTextSIze.Width
                        ElseIf Print_Amount = 2 Then
                            Print_Amount = (Height - PrintTextSIze.Width) / 2
                        Else
                            Print_Amount = 0
                        End If
                        R = Vari_Value(8)
                        G = Vari_Value(9)
                        B = Vari_Value(10)

                        SolidBrushColour = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' DrawText draws without rotation, at x1 plus LeftMarg plus the alignment
                        ' shift and y1 plus TopMarg.
                        Dim Point2 As System.Drawing.Point = New System.Drawing.Point(x1 + LeftMarg + Print_Amount, y1 + TopMarg)

                        e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, Point2)

                        ' For ordinary names, the copies reuse the text and the shift computed for
                        ' the first copy. Only BH_HEADNEXT swaps in another string and re-measures
                        ' it.
                        If DupliHori > 0 Then
                            'If the Vari_name is BH_HEADNEXT then calculate the future page header string
                            If Vari_Name = "BH_HEADNEXT" Then
                                PrintVari_Decl = ftp_DupliHoriHead2.Trim
                                PrintTextSIze = e.Graphics.MeasureString(PrintVari_Decl, FontPrint)
                                ' The mode is re-read from item 7 because Print_Amount now holds
                                ' the computed shift, not the mode.
                                If Vari_Value(7) = 1 Then
                                    Print_Amount = Height - PrintTextSIze.Width
                                ElseIf Vari_Value(7) = 2 Then
                                    Print_Amount = (Height - PrintTextSIze.Width) / 2
                                Else
                                    Print_Amount = 0
                                End If
                            End If

                            Point2 = New System.Drawing.Point(x1 + DupliHori + Print_Amount, y1 + TopMarg)
                            e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, Point2)
                        End If

                        If DupliVert > 0 Then
                            'If the Vari_name is BH_HEADNEXT then calculate the future page header string
                            If Vari_Name = "BH_HEADNEXT" Then
                                PrintVari_Decl = ftp_DupliVertHead1.Trim

                                PrintTextSIze = e.Graphics.MeasureString(PrintVari_Decl, FontPrint)
                                If Vari_Value(7) = 1 Then
                                    Print_Amount = Height - PrintTextSIze.Width
                                ElseIf Vari_Value(7) = 2 Then
                                    Print_Amount = (Height - PrintTextSIze.Width) / 2
                                Else
                                    Print_Amount = 0
                                End If
                            End If

                            Point2 = New System.Drawing.Point(x1 + LeftMarg + Print_Amount, y1 + DupliVert)
                            e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, Point2)

                            If DupliHori > 0 Then
                                'If the Vari_name is BH_HEADNEXT then calculate the future page header string
                                If Vari_Name = "BH_HEADNEXT" Then
                                    PrintVari_Decl = ftp_DupliVertHead2.Trim
                                    PrintTextSIze = e.Graphics.MeasureString(PrintVari_Decl, FontPrint)
                                    If Vari_Value(7) = 1 Then
                                        Print_Amount = Height - PrintTextSIze.Width
                                    ElseIf Vari_Value(7) = 2 Then
                                        Print_Amount = (Height - PrintTextSIze.Width) / 2
                                    Else
                                        Print_Amount = 0
                                    End If
                                End If

                                Point2 = New System.Drawing.Point(x1 + DupliHori + Print_Amount, y1 + DupliVert)
                                e.Graphics.DrawString(PrintVari_Decl, FontPrint, SolidBrushColour, Point2)
                            End If
                        End If
                    End If

                Next


            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            '*************************************************************************************************
            Dim NextRepHead As Integer = 0
            ' Looks for the next page label that has rows, up to PageNo 8 (Asc("H") minus 64), and
            ' skips empty labels. From PageNo 1, with no "C. PAGE 2" rows but some "D. PAGE 3"
            ' rows, PageNo becomes 3. The While only checks whether any row exists, and it exits
            ' on the first one.
            For i As Integer = PageNo + 1 To Asc("H") - 64
                Dim NextRepPgLet As String = Nothing
                NextRepPgLet = (Chr(65 + i) & ". PAGE " & i)
                Dim nextmrow() As DataRow = fdt.Select("FRMhead='" & NextRepPgLet & "'")
                Dim RowCount As Integer = 0
                While RowCount < nextmrow.Length
                    Dim dr As DataRow = nextmrow(RowCount)
                    ' noOfPage grows by one for each further page found, and it becomes the page
                    ' total shown in the preview.
                    noOfPage = noOfPage + 1
                    PageNo = i
                    NextRepHead = 1
                    Exit While
                End While
                If NextRepHead = 1 Then
                    Exit For

                End If
            Next
            If NextRepHead = 1 Then

                ' Setting HasMorePages makes the print document call this handler again for the
                ' label now held in PageNo.
                e.HasMorePages = True
            Else
                ' There is no later page, so PageNo is set back to 1 and rowno to 0, and the next
                ' run starts at "B. PAGE 1". The preview form receives the page total and a
                ' caption such as "1 Of 3".
                PageNo = 1
                rowno = 0
                e.HasMorePages = False
                PrintPriviewForm.totalPage = CInt(noOfPage)
                PrintPriviewForm.txtPageno.Text = Val(PrintPriviewForm.PrintPreviewControl1.StartPage) + 1 & " Of " & noOfPage
            End If

        Catch ex As Exception
            ' Errors outside the per-command blocks, such as in the page lookup, show the last
            ' parameter text held in variabel.
            MsgBox("Error at line " & variabel)
        End Try

    End Sub

End Module

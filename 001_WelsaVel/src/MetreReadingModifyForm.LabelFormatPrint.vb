' Prints one page of labels, one label for each grid row picked for printing. Each label is drawn
' from the layout rows in fdt: pictures, filled boxes, outlined boxes, lines and text, all placed
' relative to the label's cell on the sheet. format_Label runs as a PrintPage handler and keeps
' its place across pages in shared state. rowno is the next grid row; LabelNo, LabelColNo and
' LabelRowNo give the cell on the current sheet; PageNo is compared with noOfPage. Each layout
' command is text such as DrawBox(...) holding comma-separated fields, and it may be wrapped in an
' IIF condition that IF_Condition_PrintText resolves.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resumes at rowno on every call and fills cells until the sheet's label count ftp_TotalLabel
    ''' is reached or the grid runs out. So the counters must hold their starting values before the
    ''' first page is printed.
    ''' </summary>
    Public Sub format_Label(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim b_font As Font
        Dim ff_LineFrom As Integer, ff_style1 As String
        Dim ff_LineFrom1 As Integer
        Dim X2_temp As Integer
        Dim ff_Length, a As Integer
        Dim Replace_shape(8) As Short
        Dim Replace_line(10) As String
        Dim ft_str As String
        Dim ds1 As New DataSet
        Dim i As Integer = rowno
        For i = i To DGV.Rows.Count - 1
            ' The selection test reads the row at rowno, not i. rowno moves forward only in the
            ' check after this block, so a row that does not qualify is stepped past there.
            If txtPrint.Text = "ALL" Or (txtPrint.Text = "SELECTED" And DGV.Item("check", rowno).Value = True) Then


                ' Runs exactly once, so each qualifying grid row yields a single label. n is
                ' copied into QT below to mark that the row was consumed.
                For n As Integer = 1 To 1
                    ' LabelNo counts labels already placed on this sheet. LabelColNo is advanced
                    ' here and then reset to 1 when a new row of cells begins.
                    LabelNo = LabelNo + 1
                    LabelColNo = LabelColNo + 1

                    '-----LOGIC IS----BUT  ON LAST HORIZONTAL COLUMN Rather than Logic sent LabelRowNo = ( LabelNo MOD Val(ftp_vert))
                    '-----Bcoz its difficult in LABEL when last label cell is deleted 
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        ' ftp_vert is the number of labels across one row. With ftp_vert = 3,
                        ' labels 1 to 3 stay in the current row, while label 4 gives (4-1) Mod 3 =
                        ' 0 and 4 > 3, so it opens the next row; label 7 opens the row after that.
                        LabelRowNo = LabelRowNo + 1
                        ' The label's top edge is the top margin plus the offset of its row of
                        ' cells. Every command below adds this yyyy to its y field.
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    Else
                        'upper margin+ label cell 1 location
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    End If

                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        ' Starting a new row puts this label in the first column, matching the row
                        ' step made just above.
                        LabelColNo = 1
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    Else
                        ' xxxx is the label's left edge, made from ftp_LRightMargin plus the
                        ' column offset. Commands add it to their x field.
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    End If

                    '-----Call Value Replacement Module For Square BOX
                    Try
                        ' Only layout rows for this command are used, in the 'B. HEADER' section,
                        ' skipping rows whose text begins with '**'.
                        For Each ff_rows As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            ' A row holding IIF( is resolved first by IF_Condition_PrintText. An
                            ' empty result means the command is skipped for this label.
                            If InStr(ff_rows("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(ff_rows("field"), ff_rows("frmhead"))
                                ' "DrawPicture(" is 12 characters, so taking from character 13
                                ' with length Len - 13 leaves only the text between the brackets.
                                ' Example: "DrawPicture(a)" gives "a".
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 13, Len(variabel) - 13)
                            Else
                                variabel = Mid(ff_rows("Field").ToString, 13, Len(ff_rows("Field").ToString) - 13)
                            End If
                            If variabel <> "" Then
                                For k As Integer = 0 To 9
                                    ' Ten fields are expected. Fewer makes Split(...)(k) throw,
                                    ' and the Catch below stops all remaining DrawPicture rows for
                                    ' this label and shows a message.
                                    Replace_line(k) = Split(variabel, ",")(k)
                                Next
                                x1 = Val(Replace_line(0)) + xxxx
                                y1 = Val(Replace_line(1)) + yyyy
                                x2 = Val(Replace_line(2))
                                y2 = Val(Replace_line(3))
                                ' Field 4 is a file name looked up in the reports folder beside
                                ' the application. The Using block disposes the loaded image after
                                ' it is drawn.
                                Using img As Image = Drawing.Bitmap.FromFile(My.Application.Info.DirectoryPath & "\reports\" & Replace_line(4))
                                LineSize = Replace_line(5)
                                Dim f As Integer = Replace_line(6)
                                R = Replace_line(7)
                                G = Replace_line(8)
                                B = Replace_line(9)

                                ' Fields 7 to 9 are passed through Val into RGB, and
                                ' ColorTranslator.FromOle turns the result into the pen and brush
                                ' colour.
                                Dim myPen As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim myBackBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                ' The border is shifted 5 units up and left and widened by 5, so
                                ' it frames the picture area. A line size of 0 leaves it out.
                                If LineSize > 0 Then e.Graphics.DrawRectangle(myPen, x1 - 5, y1 - 5, x2 + 5, y2 + 5)
                                ' A fill flag of 1 paints the area first, so the image drawn next
                                ' sits on top of the fill.
                                If f = 1 Then e.Graphics.FillRectangle(myBackBrush, CInt(x1), CInt(y1), CInt(x2), CInt(y2))
                                e.Graphics.DrawImage(img, CInt(x1), CInt(y1), CInt(x2), CInt(y2))
                                myPen.Dispose() : myBackBrush.Dispose()
                                End Using
                            End If
                        Next
                    Catch ex As Exception
                        ' The message is shown once for each label whose DrawPicture rows fail, so
                        ' one bad layout row can raise it several times per page.
                        MsgBox("Syntax is wrong in DrawPicture command")
                    End Try
                    '-----For PaintBox
                    Try
                        ' PaintBox expects eight fields: x, y, width, height, a line size and
                        ' three colour values.
                        For Each ff_rows As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(ff_rows("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(ff_rows("field"), ff_rows("frmhead"))
                                ' "PaintBox(" is 9 characters long, so the text between the
                                ' brackets starts at character 10.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(ff_rows("Field").ToString, 10, Len(ff_rows("Field").ToString) - 10)
                            End If
                            If variabel <> "" Then
                                For k As Integer = 0 To 7
                                    Replace_shape(k) = Split(variabel, ",")(k)
                                Next
                                x1 = Val(Replace_shape(0)) + xxxx
                                y1 = Val(Replace_shape(1)) + yyyy
                                x2 = Val(Replace_shape(2))
                                y2 = Val(Replace_shape(3))
                                LineSize = Replace_shape(4)
                                R = Replace_shape(5)
                                G = Replace_shape(6)
                                B = Replace_shape(7)
                                Dim myBackBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                ' Only the x and y fields are offset by the label origin. Fields 2
                                ' and 3 are used as width and height.
                                e.Graphics.FillRectangle(myBackBrush, CInt(x1), CInt(y1), CInt(x2), CInt(y2))
                                myBackBrush.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in PaintBox command")
                    End Try

                    '-----For DrawBox
                    Try
                        ' DrawBox uses the same eight-field layout as PaintBox but draws an
                        ' outline with a pen of the given line size.
                        For Each ff_rows As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(ff_rows("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(ff_rows("field"), ff_rows("frmhead"))
                                ' "DrawBox(" is 8 characters long, hence start 9. The non-IIF
                                ' branch trims the row text before cutting.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 9, Len(variabel) - 9)
                            Else
                                variabel = Mid(Trim(ff_rows("Field").ToString), 9, Len(Trim(ff_rows("Field").ToString)) - 9)
                            End If
                            If variabel <> "" Then
                                For k As Integer = 0 To 7
                                    Replace_shape(k) = Split(variabel, ",")(k)
                                Next
                                x1 = Val(Replace_shape(0)) + xxxx
                                y1 = Val(Replace_shape(1)) + yyyy
                                x2 = Val(Replace_shape(2))
                                y2 = Val(Replace_shape(3))
                                LineSize = Replace_shape(4)
                                R = Replace_shape(5)
                                G = Replace_shape(6)
                                B = Replace_shape(7)
                                Dim myPen As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                e.Graphics.DrawRectangle(myPen, CInt(x1), CInt(y1), CInt(x2), CInt(y2))
                                myPen.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawBox command")
                    End Try

                    '-----For DrawLine
                    Try
                        ' DrawLine takes two end points plus line size and colour, again as eight
                        ' fields.
                        For Each ff_rows As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                            '-----Call Value Replacement Module For Line
                            If InStr(ff_rows("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(ff_rows("field"), ff_rows("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(ff_rows("Field").ToString, 10, Len(ff_rows("Field").ToString) - 10)
                            End If

                            If variabel <> "" Then
                                For k As Integer = 0 To 7
                                    Replace_shape(k) = Split(variabel, ",")(k)
                                Next
                                x1 = Val(Replace_shape(0)) + xxxx
                                y1 = Val(Replace_shape(1)) + yyyy
                                ' Unlike the boxes, the second point is also an absolute position
                                ' inside the label, so both ends get the label origin added.
                                x2 = Val(Replace_shape(2)) + xxxx
                                y2 = Val(Replace_shape(3)) + yyyy
                                LineSize = Replace_shape(4)
                                R = Replace_shape(5)
                                G = Replace_shape(6)
                                B = Replace_shape(7)
                                Dim myPen As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim p_fromPoint As New Point(CInt(x2), CInt(y2))
                                Dim P_toPoint As New Point(CInt(x1), CInt(y1))
                                e.Graphics.DrawLine(myPen, p_fromPoint, P_toPoint)
                                myPen.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawLine command")
                    End Try

                    '-----For DrawText
                    Try
                        ' DrawText expects eleven fields: x, y, width, text, quoted font name,
                        ' size, style code, alignment and three colour values.
                        For Each ff_rows As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            '-----Call Value Replacement Module For Text
                            If InStr(ff_rows("field"), "IIF") > 0 Then
                                variabel = IF_Condition_PrintText(ff_rows("field"), ff_rows("frmhead"))
                                If variabel.Length > 0 Then
                                    variabel = Mid(variabel, 10, Len(variabel) - 10)
                                End If
                            Else
                                variabel = Mid(ff_rows("Field").ToString.Trim, 10, ff_rows("Field").ToString.Trim.Length - 10)
                            End If
                            If variabel <> "" Then
                                ' comma holds positions of ten separators. The first three are
                                ' found from the left and the last seven from the right, so the
                                ' text field between comma(2) and comma(3) may itself contain
                                ' commas.
                                Dim comma(9) As Integer
                                ff_Length = Len(variabel)
                                a = 0
                                For i1 As Integer = 1 To ff_Length
                                    If Mid(variabel, i1, 1) = "," Then
                                        comma(a) = i1
                                        a += 1
                                    End If
                                    If a = 3 Then Exit For
                                Next
                                ' Scanning from the end fills comma(9) down to comma(3). Too few
                                ' commas lets the scan reach position 0, where Mid throws and the
                                ' Catch reports the row.
                                a = 9
                                For i1 As Integer = ff_Length To 0 Step -1
                                    If Mid(variabel, i1, 1) = "," Then
                                        comma(a) = i1
                                        a -= 1
                                    End If
                                    If a < 3 Then Exit For
                                Next

                                ' Each field is the text between two neighbouring separators,
                                ' found with Mid by start and length.
                                Replace_line(0) = Mid(variabel, 1, comma(0) - 1)
                                Replace_line(1) = Mid(variabel, comma(0) + 1, comma(1) - comma(0) - 1)
                                Replace_line(2) = Mid(variabel, comma(1) + 1, comma(2) - comma(1) - 1)
                                Replace_line(3) = Mid(variabel, comma(2) + 1, comma(3) - comma(2) - 1)
                                Replace_line(4) = Mid(variabel, comma(3) + 1, comma(4) - comma(3) - 1)
                                ' The font name is written in single quotes. Element 1 of the
                                ' split is the name without them, and a missing quote throws into
                                ' the Catch.
                                Replace_line(4) = Split(Replace_line(4), "'")(1)
                                Replace_line(5) = Mid(variabel, comma(4) + 1, comma(5) - comma(4) - 1)
                                Replace_line(6) = Mid(variabel, comma(5) + 1, comma(6) - comma(5) - 1)
                                Replace_line(7) = Mid(variabel, comma(6) + 1, comma(7) - comma(6) - 1)
                                Replace_line(8) = Mid(variabel, comma(7) + 1, comma(8) - comma(7) - 1)
                                Replace_line(9) = Mid(variabel, comma(8) + 1, comma(9) - comma(8) - 1)
                                Replace_line(10) = Mid(variabel, comma(9) + 1, ff_Length - comma(9))

                                '-----If Not Any Condition on BILL
                                If InStr(1, Replace_line(3), "'") = 0 Then
                                    ' Text with no single quote is a variable name. Its value
                                    ' comes from get_Variables_value_LABEL for this row's voucher
                                    ' cell and is read back from Print_Text.
                                    Vari_Name = Trim(Replace_line(3))
                                    If InStr(1, Vari_Name, "[") Then
                                        ' For a bracketed name such as [NAME.20], the part after
                                        ' the dot with its last character dropped gives
                                        ' Vari_Length = "20". The next line gives Vari_Name =
                                        ' "NAME".
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    get_Variables_value_LABEL(DGV.Item("voucher", rowno).Value)
                                    ft_str = Print_Text
                                Else
                                    ' Quoted literal text is printed as written, with its first
                                    ' and last characters (the quotes) removed.
                                    ft_str = Mid(Trim(Replace_line(3)), 2, Len(Trim(Replace_line(3))) - 2)
                                End If
                                x1 = Val(Replace_line(0)) + xxxx
                                y1 = Val(Replace_line(1)) + yyyy
                                X2_temp = Replace_line(2)
                                ff_style1 = Replace_line(4)
                                ff_LineFrom1 = Replace_line(5)
                                ff_LineFrom = Replace_line(6)
                                ' Style codes map as 0 Regular, 1 Bold, 3 Italic, 4 Underline.
                                ' Every other value, including 2, gives Strikeout.
                                Dim alignment As Integer = Replace_line(7) 'Alignment
                                '----Logic is to use IIf( to call Font Style Name        
                                b_font = New Font(ff_style1, ff_LineFrom1, IIf(ff_LineFrom = 0, FontStyle.Regular, IIf(ff_LineFrom = 1, FontStyle.Bold, _
                                                IIf(ff_LineFrom = 3, FontStyle.Italic, IIf(ff_LineFrom = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                                ' The measured text width is needed to place right- or
                                ' centre-aligned text inside the field width taken from field 2.
                                Dim stringSize As New SizeF(e.Graphics.MeasureString(ft_str, b_font))
                                If alignment = 1 Then 'Right side
                                    ' Right alignment shifts the start so the text ends at the
                                    ' field width. Example: width 200 with text 80 wide gives an
                                    ' offset of 120.
                                    alignment = CInt(X2_temp - stringSize.Width)
                                ElseIf alignment = 2 Then  'Center side
                                    ' Centre alignment splits the spare space. With width 200 and
                                    ' text 80 the offset is (200 - 80) / 2 = 60.
                                    alignment = CInt((X2_temp - stringSize.Width) / 2)
                                Else
                                    alignment = 0
                                End If
                                R = Replace_line(8)
                                G = Replace_line(9)
                                B = Replace_line(10)
                                Dim myBackBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                ' The alignment offset is added to the label-relative x, and the
                                ' text's top-left corner is placed at that point.
                                Dim pPoint As New Point(CInt(x1 + alignment), CInt(y1))
                                e.Graphics.DrawString(ft_str, b_font, myBackBrush, pPoint)
                                b_font.Dispose() : myBackBrush.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawText command")
                    End Try

                    ' Marks that a label was produced for the current grid row, so the check after
                    ' the inner loop advances rowno.
                    QT = n
                    If LabelNo = Val(ftp_TotalLabel) Then Exit For
                Next

            End If
            ' The row is consumed either when a label was drawn or when it is unchecked. QT is
            ' cleared so the next row starts unmarked.
            If QT = 1 Or DGV.Item("check", rowno).Value = False Then
                QT = 0
                rowno = rowno + 1
            End If
            ' A full sheet resets the cell counters to the first cell and ends this page.
            ' LabelColNo is set to 0 because it is incremented before use; LabelRowNo restarts at
            ' 1.
            If LabelNo = Val(ftp_TotalLabel) Then
                LabelNo = 0
                LabelColNo = 0
                LabelRowNo = 1
                Exit For
            End If
        Next
        '-----For Printing Page
        If PageNo < noOfPage Then
            ' Asks the print system for another page while PageNo is below noOfPage. The next call
            ' resumes from the saved rowno.
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        ' LabelFrom_No is one past the labels used on this sheet. After a full sheet LabelNo is 0,
        ' so it becomes 1.
        LabelFrom_No = LabelNo + 1
    End Sub

End Class

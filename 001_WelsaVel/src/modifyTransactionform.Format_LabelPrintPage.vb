' Prints one page of labels for the grid's rows, one label per eligible row, and is run for each
' page of a print job. For each row it works out the label's origin from running row and column
' counters. It then runs the layout commands stored in fdt, each a command name followed by
' comma-separated parameters offset from that origin: pictures, filled boxes, outlined boxes,
' lines and text. rowno, LabelNo, LabelColNo, LabelRowNo, QT and PageNo live outside the method,
' so each page carries on from where the last one stopped. HasMorePages is set from PageNo against
' noOfPage.
Imports System.Drawing.Printing

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Sub format_Label(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Holds the eight numeric parameters of PaintBox, DrawBox and DrawLine. Because it is
        ' Short, text that cannot convert to Short throws and is caught by that command's handler.
        Dim frm_Linenumber(8) As Short
        Dim Printer_Str As String
        ' Holds up to eleven parameters, which DrawText needs (indexes 0 to 10).
        Dim Para(10) As String
        Dim dtself As New DataSet

        ' The counter i only sets how many passes run (Count minus the starting rowno). The row
        ' actually read and advanced is rowno, so a new page picks up at the row after the last
        ' one printed.
        For i = rowno To DGV.Rows.Count - 1

            ' A row qualifies when every row is to be printed, or when only selected rows are and
            ' its check cell is True.
            If txtPrint.Text = "ALL" Or (txtPrint.Text = "SELECTED" And DGV.Item("check", rowno).Value = True) Then
                ' Runs once, so each qualifying row gives exactly one label. qtyNo is copied to QT
                ' below to record that a label was made.
                For qtyNo = 1 To 1
                    LabelNo = LabelNo + 1

                    LabelColNo = LabelColNo + 1
                    ' LabelColNo has already been increased, so it counts across the current label
                    ' row. With ftp_vert = 3, labels 1 to 3 take columns 1 to 3. At label 4, (4-1)
                    ' Mod 3 = 0 and 4 > 3, so the row counter moves on and the column is reset to
                    ' 1 just below.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And (LabelNo > Val(ftp_vert)) Then
                        LabelRowNo = LabelRowNo + 1
                        ' Both branches use the same formula; only the row counter differs. The Y
                        ' origin is the top margin plus that row's offset from ftp_LabelRow.
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    Else
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    End If

                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And (LabelNo > Val(ftp_vert)) Then
                        LabelColNo = 1
                        ' The X origin is the margin plus the offset of the current column from
                        ' ftp_LabelColumn, read after any reset to column 1.
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    Else
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    End If

                    Try
                        ' Only commands in the 'B. HEADER' group run, and a field starting with **
                        ' is skipped. The Try surrounds the whole loop, so one bad command stops
                        ' the remaining DrawPicture commands for this label.
                        For Each dr As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                ' "DrawPicture(" is 12 characters, so starting at 13 and taking
                                ' Len-13 characters keeps only the text inside the brackets and
                                ' drops the closing one.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 13, Len(variabel) - 13)
                            Else
                                variabel = Mid(dr("Field").ToString, 13, Len(dr("Field").ToString) - 13)
                            End If

                            If variabel <> "" Then
                                For i1 = 0 To 9
                                    ' Expects ten fields: x, y, width, height, image file, line
                                    ' size, fill flag, R, G, B. With fewer fields Split's array is
                                    ' too short, an exception is thrown, and the message below is
                                    ' shown.
                                    Para(i1) = Split(variabel, ",")(i1)
                                Next
                                x1 = Val(Para(0)) + xxxx
                                y1 = Val(Para(1)) + yyyy
                                x2 = Val(Para(2))
                                y2 = Val(Para(3))
                                ' The image file is looked up in the reports folder under the
                                ' application directory.
                                Dim PPicture As Image = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & Para(4))
                                LineSize = Para(5)
                                Dim bord_fill As Integer = Para(6)

                                R = Para(7)
                                G = Para(8)
                                B = Para(9)

                                Dim format_Pen_1 As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim format_fill_1 As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                If LineSize > 0 Then
                                    ' The border starts 5 units left of and above the image, and
                                    ' its size grows by only 5. So its right and bottom edges meet
                                    ' the image's: x1 = 100 and x2 = 50 give a border from 95 to
                                    ' 150.
                                    e.Graphics.DrawRectangle(format_Pen_1, x1 - 5, y1 - 5, x2 + 5, y2 + 5)
                                End If
                                ' The fill is drawn before the image, so the image paints over it.
                                If bord_fill = 1 Then
                                    e.Graphics.FillRectangle(format_fill_1, x1, y1, x2, y2)
                                End If
                                e.Graphics.DrawImage(PPicture, x1, y1, x2, y2)
                                PPicture.Dispose()
                                format_Pen_1.Dispose()
                                format_fill_1.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawPicture command")
                    End Try


                    Try
                        For Each dr As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                ' "PaintBox(" is 9 characters, so the text starts at 10 and the
                                ' last character, the closing bracket, is dropped.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                            End If

                            If variabel <> "" Then
                                For i1 = 0 To 7
                                    ' Eight fields: x, y, width, height, line size, R, G, B. Line
                                    ' size is read but only the fill is drawn.
                                    frm_Linenumber(i1) = Split(variabel, ",")(i1)
                                Next
                                x1 = Val(frm_Linenumber(0)) + xxxx
                                y1 = Val(frm_Linenumber(1)) + yyyy

                                x2 = Val(frm_Linenumber(2))
                                y2 = Val(frm_Linenumber(3))
                                LineSize = frm_Linenumber(4)

                                R = frm_Linenumber(5)
                                G = frm_Linenumber(6)
                                B = frm_Linenumber(7)

                                Dim format_fill_1 As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                e.Graphics.FillRectangle(format_fill_1, x1, y1, x2, y2)
                                format_fill_1.Dispose()
                            End If
                        Next

                    Catch ex As Exception
                        MsgBox("Syntax is wrong in PaintBox command")
                    End Try


                    Try
                        For Each dr As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                ' "DrawBox(" is 8 characters; in the plain branch the field is
                                ' trimmed first so surrounding spaces do not shift the cut.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 9, Len(variabel) - 9)
                            Else
                                variabel = Mid(Trim(dr("Field").ToString), 9, Len(Trim(dr("Field").ToString)) - 9)
                            End If

                            If variabel <> "" Then
                                For i1 = 0 To 7
                                    frm_Linenumber(i1) = Split(variabel, ",")(i1)
                                Next
                                ' Only the first two fields are moved by the label origin; fields
                                ' 2 and 3 are the box's width and height.
                                x1 = Val(frm_Linenumber(0)) + xxxx
                                y1 = Val(frm_Linenumber(1)) + yyyy

                                x2 = Val(frm_Linenumber(2))
                                y2 = Val(frm_Linenumber(3))
                                LineSize = frm_Linenumber(4)

                                R = frm_Linenumber(5)
                                G = frm_Linenumber(6)
                                B = frm_Linenumber(7)

                                Dim format_Pen_1 As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                e.Graphics.DrawRectangle(format_Pen_1, x1, y1, x2, y2)
                                format_Pen_1.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawBox command")
                    End Try

                    Try
                        For Each dr As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                            End If

                            If variabel <> "" Then
                                For i1 = 0 To 7
                                    frm_Linenumber(i1) = Split(variabel, ",")(i1)
                                Next
                                ' Unlike DrawBox, both endpoints are absolute positions inside the
                                ' label, so each one gets the label origin added.
                                x1 = Val(frm_Linenumber(0)) + xxxx
                                y1 = Val(frm_Linenumber(1)) + yyyy

                                x2 = Val(frm_Linenumber(2)) + xxxx
                                y2 = Val(frm_Linenumber(3)) + yyyy
                                LineSize = frm_Linenumber(4)

                                R = frm_Linenumber(5)
                                G = frm_Linenumber(6)
                                B = frm_Linenumber(7)

                                Dim format_Pen_1 As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim point2 As New Point(x2, y2)
                                Dim point1 As New Point(x1, y1)
                                e.Graphics.DrawLine(format_Pen_1, point2, point1)
                                format_Pen_1.Dispose()
                            End If
                        Next

                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawLine command")
                    End Try

                    Try
                        For Each dr As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            ' Only "IIF" is searched for here, without the bracket the other
                            ' commands require.
                            If InStr(dr("field"), "IIF") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                If variabel.Length > 0 Then
                                    variabel = Mid(variabel, 10, Len(variabel) - 10)
                                End If
                            Else
                                variabel = Mid(dr("Field").ToString.Trim, 10, dr("Field").ToString.Trim.Length - 10)
                            End If

                            If variabel <> "" Then
                                ' Ary gets the positions of the first three commas (indexes 0 to
                                ' 2) and of the last seven (indexes 3 to 9). The text field
                                ' between them may therefore contain commas. In
                                ' 10,20,100,'A,B','Arial',9,1,2,0,0,0 the comma inside 'A,B' is in
                                ' neither set, so the text stays whole.
                                Dim Ary(9) As Integer
                                Dim totalLen As Integer
                                totalLen = Len(variabel)

                                Dim a As Integer = 0
                                For k = 1 To totalLen
                                    If Mid(variabel, k, 1) = "," Then
                                        Ary(a) = k
                                        a = a + 1
                                    End If
                                    If a = 3 Then Exit For
                                Next
                                a = 9
                                ' If fewer than seven commas exist, j falls to 0 and Mid throws
                                ' because its start must be at least 1; the handler below then
                                ' shows the DrawText message.
                                For j = totalLen To 0 Step -1
                                    If Mid(variabel, j, 1) = "," Then
                                        Ary(a) = j
                                        a = a - 1
                                    End If
                                    If a < 3 Then Exit For
                                Next

                                Para(0) = Mid(variabel, 1, Ary(0) - 1)

                                Para(1) = Mid(variabel, Ary(0) + 1, Ary(1) - Ary(0) - 1)
                                Para(2) = Mid(variabel, Ary(1) + 1, Ary(2) - Ary(1) - 1)
                                Para(3) = Mid(variabel, Ary(2) + 1, Ary(3) - Ary(2) - 1)

                                Para(4) = Mid(variabel, Ary(3) + 1, Ary(4) - Ary(3) - 1)
                                ' The font name is given in single quotes; the part between the
                                ' first pair of quotes is used.
                                Para(4) = Split(Para(4), "'")(1)
                                Para(5) = Mid(variabel, Ary(4) + 1, Ary(5) - Ary(4) - 1)
                                Para(6) = Mid(variabel, Ary(5) + 1, Ary(6) - Ary(5) - 1)
                                Para(7) = Mid(variabel, Ary(6) + 1, Ary(7) - Ary(6) - 1)

                                Para(8) = Mid(variabel, Ary(7) + 1, Ary(8) - Ary(7) - 1)
                                Para(9) = Mid(variabel, Ary(8) + 1, Ary(9) - Ary(8) - 1)
                                Para(10) = Mid(variabel, Ary(9) + 1, totalLen - Ary(9))


                                ' Unquoted text is a variable name. A form like [amount.10] gives
                                ' Vari_Length "10" and Vari_Name "amount".
                                If InStr(1, Para(3), "'") = 0 Then
                                    Vari_Name = Trim(Para(3))
                                    If InStr(1, Vari_Name, "[") <> 0 Then
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If

                                    ' get_Variables_value_LABEL is passed the current row's
                                    ' voucher value, and the result is read back from Print_Text.
                                    get_Variables_value_LABEL(DGV.Item("voucher", rowno).Value)
                                    Printer_Str = Print_Text
                                Else
                                    ' Quoted literal text loses its first and last characters,
                                    ' which are the quotes.
                                    Printer_Str = Mid(Trim(Para(3)), 2, Len(Trim(Para(3))) - 2)
                                End If

                                x1 = Val(Para(0)) + xxxx
                                y1 = Val(Para(1)) + yyyy
                                Dim Width As Integer = Para(2)
                                Dim font_name As String = Para(4)
                                Dim font_size As Integer = Para(5)
                                Dim font_Style, Wdth As Integer
                                font_Style = Para(6)
                                Wdth = Para(7)

                                ' Style codes map as follows: 0 regular, 1 bold, 3 italic, 4
                                ' underline, any other value strikeout.
                                Dim format_font_1 As New Font(font_name, font_size, IIf(font_Style = 0, FontStyle.Regular, IIf(font_Style = 1, FontStyle.Bold, IIf(font_Style = 3, FontStyle.Italic, IIf(font_Style = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                                Dim textSize As SizeF = New SizeF(e.Graphics.MeasureString(Printer_Str, format_font_1))

                                ' Field 7 sets alignment within Width. With Width 200 and text 80
                                ' wide, 1 gives an offset of 120 (right-aligned), 2 gives 60
                                ' (centred), and anything else gives 0 (left). Wdth is an Integer,
                                ' so fractional results are rounded.
                                If Wdth = 1 Then
                                    Wdth = Width - textSize.Width
                                ElseIf Wdth = 2 Then
                                    Wdth = (Width - textSize.Width) / 2
                                Else
                                    Wdth = 0
                                End If


                                R = Para(8)
                                G = Para(9)
                                B = Para(10)
                                Dim format_fill_1 As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                Dim point0 As New Point(x1 + Wdth, y1)
                                e.Graphics.DrawString(Printer_Str, format_font_1, format_fill_1, point0)
                                format_font_1.Dispose()
                                format_fill_1.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawText command")
                    End Try

                    QT = qtyNo
                    ' The page is full once LabelNo reaches ftp_TotalLabel.
                    If (LabelNo = Val(ftp_TotalLabel)) = True Then Exit For
                Next qtyNo
            End If

            ' rowno moves on after a label was made or when the row is unchecked. This happens
            ' before the page-full test, so the next page does not print the same row again.
            If QT = 1 Or (DGV.Item("check", rowno).Value = False) Then
                QT = 0
                rowno = rowno + 1
            End If

            ' Resets the counters for the next page; rows restart at 1 because ftp_LabelRow is
            ' indexed from row 1 here.
            If (LabelNo = Val(ftp_TotalLabel)) = True Then
                LabelNo = 0
                LabelColNo = 0
                LabelRowNo = 1
                Exit For
            End If
        Next i

        ' HasMorePages True makes the print document run this handler again for the next page.
        If PageNo < noOfPage Then
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

        ' Stores the next label number; after a full page LabelNo is 0, so this is 1.
        LabelFrom_No = LabelNo + 1
    End Sub

End Class

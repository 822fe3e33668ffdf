' Prints labels for grid rows during a print-page event, drawing each label from layout commands
' stored as rows in fdt. Shared fields carry the position between calls: rowno (next grid row),
' LabelNo, LabelColNo and LabelRowNo (slot on the page) and PageNo, so each page event resumes
' where the last one stopped. For each label the slot origin (xxxx, yyyy) is found first, then
' every DrawPicture, PaintBox, DrawBox, DrawLine and DrawText command is parsed and drawn relative
' to that origin. A page ends when it holds ftp_TotalLabel labels or when the grid rows run out.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports WelsaVel.LaserFormatModule
Imports Microsoft.VisualBasic.ApplicationServices
Imports WelsaVel.FacultyPayrollMonthlyGenerationForm
Imports System.Math

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills one page and sets e.HasMorePages, so the print system calls it once per page. Rows are
    ''' read through the field rowno rather than rowIndex; rowno only advances at the bottom of the
    ''' loop.
    ''' </summary>
    Public Sub format_Label(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim iMgEr(8) As Int16
        Dim VARR(10) As String
        Dim test As DataSet = New DataSet
        Dim txt As String
        For rowIndex As Integer = rowno To DGV.Rows.Count() - 1
            ' In "SELECTED" mode only rows with the check column ticked get a label; in "ALL" mode
            ' every row does.
            If txtPrint.Text = "ALL" Or (txtPrint.Text = "SELECTED" And DGV.Item("check", rowno).Value = True) Then
                ' Runs once, so each row yields one label; copyNo is later copied into QT to mark
                ' the row as printed.
                For copyNo As Integer = 1 To 1
                    LabelNo = LabelNo + 1
                    LabelColNo = LabelColNo + 1
                    ' ftp_vert is the number of labels per row. With ftp_vert = 3, labels 1 to 3
                    ' fill columns 1 to 3 of row 1; label 4 gives (4 - 1) Mod 3 = 0 and 4 > 3, so
                    ' the row counter moves to 2. Both branches then compute the same vertical
                    ' offset from the current row.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        LabelRowNo += 1
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    Else
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    End If
                    ' The same test restarts the column at 1 when a new row begins; otherwise the
                    ' column already incremented above is used.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        LabelColNo = 1
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    Else
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    End If
                    Try

                        'Draw Picture
                        For Each dr As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            ' Conditional commands are first resolved by IF_Condition_PrintText;
                            ' an empty result means nothing is drawn.
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                ' "DrawPicture(" is 12 characters, so starting at 13 with length
                                ' Len - 13 removes the prefix and the closing parenthesis, leaving
                                ' the argument list.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 13, Len(variabel) - 13)
                            Else
                                variabel = Mid(dr("Field").ToString, 13, Len(dr("Field").ToString) - 13)
                            End If
                            If variabel <> "" Then
                                ' Ten arguments are needed: x, y, width, height, image file,
                                ' border width, fill flag, R, G, B. Fewer parts make Split throw
                                ' and show the message below.
                                For i As Integer = 0 To 9
                                    VARR(i) = Split(variabel, ",")(i)
                                Next
                                x1 = Val(VARR(0)) + xxxx
                                y1 = Val(VARR(1)) + yyyy
                                x2 = Val(VARR(2))
                                y2 = Val(VARR(3))
                                ' The image file is looked up in the reports folder under the
                                ' application directory.
                                Using Im As Image = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & VARR(4))
                                LineSize = VARR(5)
                                Dim kjj As Integer = VARR(6)
                                R = VARR(7)
                                G = VARR(8)
                                B = VARR(9)
                                Dim RctBoxClr As New Pen((ColorTranslator.FromOle(RGB(R, G, B))), LineSize)
                                Dim RctFAreaClr As New SolidBrush((ColorTranslator.FromOle(RGB(R, G, B))))
                                ' The border is drawn 5 units outside the picture's top-left
                                ' corner, and 5 units are added to the given width and height.
                                If LineSize > 0 Then e.Graphics.DrawRectangle(RctBoxClr, x1 - 5, y1 - 5, x2 + 5, y2 + 5)
                                ' A fill flag of 1 paints the area before the image is drawn, so
                                ' the picture sits on top of the colour.
                                If kjj = 1 Then e.Graphics.FillRectangle(RctFAreaClr, x1, y1, x2, y2) 'To fill the rectangle
                                e.Graphics.DrawImage(Im, x1, y1, x2, y2)
                                RctBoxClr.Dispose() : RctFAreaClr.Dispose()
                                End Using
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawPicture command")
                    End Try
                    Try

                        'Draw Paintbox
                        For Each dr As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                            End If
                            If variabel <> "" Then
                                ' PaintBox takes eight arguments: x, y, width, height, line size,
                                ' R, G, B. They are converted to Int16, so non-numeric text throws
                                ' and is reported. Only the fill is drawn; the line size is read
                                ' but not used for drawing.
                                For i As Integer = 0 To 7
                                    iMgEr(i) = Split(variabel, ",")(i)
                                Next
                                x1 = Val(iMgEr(0)) + xxxx
                                y1 = Val(iMgEr(1)) + yyyy
                                x2 = Val(iMgEr(2))
                                y2 = Val(iMgEr(3))
                                LineSize = iMgEr(4)
                                R = iMgEr(5)
                                G = iMgEr(6)
                                B = iMgEr(7)
                                Dim RctFAreaClr As New SolidBrush((ColorTranslator.FromOle(RGB(R, G, B))))
                                e.Graphics.FillRectangle(RctFAreaClr, x1, y1, x2, y2) 'To fill the rectangle
                                RctFAreaClr.Dispose()
                            End If
                        Next
                    Catch exp As Exception
                        MsgBox("Syntax is wrong in PaintBox command")
                    End Try
                    Try

                        'Draw Box
                        For Each dr As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 9, Len(variabel) - 9)
                            Else
                                variabel = Mid(Trim(dr("Field").ToString), 9, Len(Trim(dr("Field").ToString)) - 9)
                            End If
                            If variabel <> "" Then
                                For i As Integer = 0 To 7
                                    iMgEr(i) = Split(variabel, ",")(i)
                                Next
                                ' As with PaintBox, only x and y are offset by the label origin;
                                ' the third and fourth values are width and height.
                                x1 = Val(iMgEr(0)) + xxxx
                                y1 = Val(iMgEr(1)) + yyyy
                                x2 = Val(iMgEr(2))
                                y2 = Val(iMgEr(3))
                                LineSize = iMgEr(4)
                                R = iMgEr(5)
                                G = iMgEr(6)
                                B = iMgEr(7)
                                Dim RctBoxClr As New Pen((ColorTranslator.FromOle(RGB(R, G, B))), LineSize)
                                e.Graphics.DrawRectangle(RctBoxClr, x1, y1, x2, y2)
                                RctBoxClr.Dispose()
                            End If
                        Next
                    Catch exp As Exception
                        MsgBox("Syntax is wrong in DrawBox command")
                    End Try
                    Try

                        'Draw Line
                        For Each dr As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                            End If
                            If variabel <> "" Then
                                For i As Integer = 0 To 7
                                    iMgEr(i) = Split(variabel, ",")(i)
                                Next
                                x1 = Val(iMgEr(0)) + xxxx
                                y1 = Val(iMgEr(1)) + yyyy
                                ' Unlike the box commands, both ends of a line are positions, so
                                ' both are shifted by the label origin.
                                x2 = Val(iMgEr(2)) + xxxx
                                y2 = Val(iMgEr(3)) + yyyy
                                LineSize = iMgEr(4)
                                R = iMgEr(5)
                                G = iMgEr(6)
                                B = iMgEr(7)
                                Dim LineClr As New Pen((ColorTranslator.FromOle(RGB(R, G, B))), LineSize)
                                Dim Pp1 As New Point(x2, y2)
                                Dim Pp2 As New Point(x1, y1)
                                e.Graphics.DrawLine(LineClr, Pp1, Pp2)
                                LineClr.Dispose()
                            End If
                        Next
                    Catch exp As Exception
                        MsgBox("Syntax is wrong in DrawLine command")
                    End Try
                    Try

                        'Draw Text
                        For Each dr As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(dr("field"), "IIF") > 0 Then
                                variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                                If variabel.Length > 0 Then
                                    variabel = Mid(variabel, 10, Len(variabel) - 10)
                                End If

                            Else
                                ' "DrawText(" is 9 characters, so starting at 10 with length Len -
                                ' 10 keeps the text between the parentheses.
                                variabel = Mid(dr("Field").ToString.Trim, 10, dr("Field").ToString.Trim.Length - 10)
                            End If
                            If variabel <> "" Then
                                ' The text argument may itself contain commas, so plain Split
                                ' cannot be used: the first three commas are found from the left
                                ' and the last seven from the right, and the text is whatever lies
                                ' between them.
                                Dim commaPosition(9) As Integer
                                Dim vlength As Integer = Len(variabel)
                                Dim jj As Integer = 0
                                For iii As Integer = 1 To vlength
                                    If Mid(variabel, iii, 1) = "," Then
                                        commaPosition(jj) = iii
                                        jj += 1
                                    End If
                                    If jj = 3 Then Exit For
                                Next
                                ' Scanning backwards fills positions 9 down to 3. For
                                ' "10,20,200,'A, B','Arial',10,1,0,0,0,0" the comma inside 'A, B'
                                ' lies before the comma ahead of 'Arial', so it is never reached
                                ' and VARR(3) becomes 'A, B'.
                                jj = 9
                                For iii As Integer = vlength To 0 Step -1
                                    If Mid(variabel, iii, 1) = "," Then
                                        commaPosition(jj) = iii
                                        jj -= 1
                                    End If
                                    If jj < 3 Then Exit For
                                Next

                                VARR(0) = Mid(variabel, 1, commaPosition(0) - 1)
                                VARR(1) = Mid(variabel, commaPosition(0) + 1, commaPosition(1) - commaPosition(0) - 1)
                                VARR(2) = Mid(variabel, commaPosition(1) + 1, commaPosition(2) - commaPosition(1) - 1)
                                VARR(3) = Mid(variabel, commaPosition(2) + 1, commaPosition(3) - commaPosition(2) - 1)
                                VARR(4) = Mid(variabel, commaPosition(3) + 1, commaPosition(4) - commaPosition(3) - 1)
                                ' The font name is written in single quotes; the part after the
                                ' first quote is the name without them.
                                VARR(4) = Split(VARR(4), "'")(1)
                                VARR(5) = Mid(variabel, commaPosition(4) + 1, commaPosition(5) - commaPosition(4) - 1)
                                VARR(6) = Mid(variabel, commaPosition(5) + 1, commaPosition(6) - commaPosition(5) - 1)
                                VARR(7) = Mid(variabel, commaPosition(6) + 1, commaPosition(7) - commaPosition(6) - 1)
                                VARR(8) = Mid(variabel, commaPosition(7) + 1, commaPosition(8) - commaPosition(7) - 1)
                                VARR(9) = Mid(variabel, commaPosition(8) + 1, commaPosition(9) - commaPosition(8) - 1)
                                ' The last field runs from the final comma to the end of the
                                ' argument list.
                                VARR(10) = Mid(variabel, commaPosition(9) + 1, vlength - commaPosition(9))

                                ' An unquoted VARR(3) names a variable. A bracketed form such as
                                ' "[name.20]" is split into Vari_Length "20" (after the dot, minus
                                ' the closing bracket) and Vari_Name "name" (between the bracket
                                ' and the dot).
                                If InStr(1, VARR(3), "'") = 0 Then
                                    Vari_Name = Trim(VARR(3))
                                    If InStr(1, Vari_Name, "[") Then
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    ' The value for this label's row is looked up by its voucher,
                                    ' and the text to print is read from Print_Text after the
                                    ' call.
                                    get_Variables_value_LABEL(DGV.Item("voucher", rowno).Value)
                                    txt = Print_Text
                                Else
                                    ' A quoted literal is printed without its first and last
                                    ' characters, which are the quotes.
                                    txt = Mid(Trim(VARR(3)), 2, Len(Trim(VARR(3))) - 2)
                                End If
                                x1 = Val(VARR(0)) + xxxx
                                y1 = Val(VARR(1)) + yyyy
                                Dim txtwdth As Integer = VARR(2)
                                Dim txtFont As String = VARR(4)
                                Dim txtSize As Integer = VARR(5)
                                Dim txtstyle As Integer = VARR(6)
                                Dim txtAlign As Integer = VARR(7)
                                ' Style codes map as 0 regular, 1 bold, 3 italic, 4 underline; any
                                ' other value, including 2, gives strikeout.
                                Dim f As Font = New Font(txtFont, txtSize, IIf(txtstyle = 0, FontStyle.Regular, IIf(txtstyle = 1, FontStyle.Bold, IIf(txtstyle = 3, FontStyle.Italic, IIf(txtstyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                                Dim sizeOfString As New SizeF(e.Graphics.MeasureString(txt, f))
                                ' The alignment code is replaced by an x offset inside the field
                                ' width. With width 200 and measured text width 80, code 1 (right)
                                ' gives 120, code 2 (centre) gives 60 and any other code gives 0.
                                If txtAlign = 1 Then
                                    txtAlign = txtwdth - sizeOfString.Width
                                ElseIf txtAlign = 2 Then
                                    txtAlign = (txtwdth - sizeOfString.Width) / 2
                                Else
                                    txtAlign = 0
                                End If
                                R = VARR(8)
                                G = VARR(9)
                                B = VARR(10)
                                Dim FDR As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(R, G, B)))
                                Dim po As Point = New Point(x1 + txtAlign, y1)
                                e.Graphics.DrawString(txt, f, FDR, po)
                                FDR.Dispose()
                                f.Dispose()
                            End If
                        Next
                    Catch exp As Exception
                        MsgBox("Syntax is wrong in DrawText command")
                    End Try
                    ' A value of 1 here tells the check below that the row produced its label.
                    QT = copyNo
                    ' A full page ends the copy loop even if more copies were pending.
                    If LabelNo = Val(ftp_TotalLabel) Then
                        Exit For
                    End If
                Next
            End If
            ' The row cursor advances only when the row was printed or its check box is clear, so
            ' a row reached on a full page is kept for the next page.
            If QT = 1 Or DGV.Item("check", rowno).Value = False Then
                QT = 0
                rowno = rowno + 1
            End If
            ' When the page holds ftp_TotalLabel labels the slot counters reset to the first slot
            ' and the row loop stops, ending this page.
            If LabelNo = Val(ftp_TotalLabel) Then
                LabelNo = 0
                LabelColNo = 0
                LabelRowNo = 1
                Exit For
            End If
        Next
        ' Whether another page event follows is decided by the page count alone, not by how many
        ' rows remain.
        If PageNo < noOfPage Then
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        ' After a full page this is 1; if the rows ran out mid-page it is the slot after the last
        ' label printed.
        LabelFrom_No = LabelNo + 1
    End Sub
End Class

' Draws one page of labels, walking grid rows from the shared cursor rowno and drawing one label
' for each qualifying row into a grid of cells until the page's label count is reached. Each
' label's origin comes from margin settings plus per-row and per-column offsets. Every command row
' in fdt for the B. HEADER section, other than rows starting with **, is parsed from its
' comma-separated arguments and drawn relative to that origin. The commands run in a fixed order:
' pictures, filled boxes, outlined boxes, lines, then text. LabelNo, LabelColNo, LabelRowNo,
' rowno, PageNo and LabelFrom_No live outside the method and carry state from one page to the
' next.
Imports System.Data.SqlClient
Imports WavesWhatsApp
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    'draw image  in a laser form

    Public Sub format_Label(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Word(8) As Short 'to hold the value for drawing lines
        Dim FixWord As String
        ' Holds up to 11 parsed arguments: DrawPicture uses indexes 0 to 9 and DrawText uses 0 to
        ' 10.
        Dim FixWord1(10) As String
        Dim mySet As DataSet
        mySet = New DataSet
        ' ID only fixes how many times the loop runs. Rows are read through rowno, which is
        ' advanced inside the loop, not through the loop index.
        Dim ID As Integer = rowno
        For i As Integer = ID To DGV.Rows.Count - 1
            ' In ALL mode a row qualifies whatever its tick box says. In SELECTED mode it
            ' qualifies only when its check cell is True. The cell read is always the one at
            ' rowno.
            If (txtPrint.Text = "ALL") OrElse (txtPrint.Text = "SELECTED" AndAlso DGV.Item("check", rowno).Value = True) Then
                ' This loop runs once, so each qualifying row yields exactly one label.
                For i1 = 1 To 1
                    LabelNo += 1
                    LabelColNo += 1
                    ' A new grid row starts on the first label after each full row. With ftp_vert
                    ' = 3, labels 4, 7, 10 move down one row; with 1 across, every label after the
                    ' first does. The second test keeps label 1 on the first row.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 AndAlso LabelNo > Val(ftp_vert) Then
                        ' yyyy here and xxxx below are the label's origin, which every draw
                        ' command adds to its own coordinates.
                        LabelRowNo += 1
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    Else
                        yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                    End If
                    ' The column resets on the same condition that starts a new row. With ftp_vert
                    ' = 3, label 4 has pushed LabelColNo to 4 and it is set back to 1, so label 5
                    ' lands in column 2.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 AndAlso LabelNo > Val(ftp_vert) Then
                        LabelColNo = 1
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    Else
                        xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                    End If
                    'print text
                    '------To insert a Pictures-----------
                    Try
                        ' Arguments are x, y, width, height, an image file in the reports folder,
                        ' border width, fill flag and R, G, B. An error such as too few arguments
                        ' or a missing file jumps to the Catch, which skips the remaining picture
                        ' commands for this label.
                        For Each pRowMid As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            ' A field containing IIF( is passed to IF_Condition_PrintText with its
                            ' section. The returned text is cut the same way, and an empty result
                            ' skips the command.
                            If InStr(pRowMid.Item("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(pRowMid.Item("field"), pRowMid.Item("frmhead"))
                                ' Drops the first 12 characters, the command name and its opening
                                ' bracket, and the final closing bracket.
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 13, Len(variabel) - 13)
                            Else
                                variabel = Mid(pRowMid.Item("Field").ToString(), 13, Len(pRowMid.Item("Field").ToString()) - 13)
                            End If
                            If variabel <> "" Then
                                For i2 = 0 To 9
                                    FixWord1(i2) = Split(variabel, ",")(i2)
                                Next
                                ' Position is relative to the label origin, while the third and
                                ' fourth arguments are absolute width and height.
                                x1 = Val(FixWord1(0)) + xxxx
                                y1 = (Val(FixWord1(1)) + yyyy)
                                x2 = (Val(FixWord1(2)))
                                y2 = (Val(FixWord1(3)))
                                Using picture As Image = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & FixWord1(4))
                                LineSize = CShort(FixWord1(5))
                                Dim FillBox As Integer = FixWord1(6)
                                R = FixWord1(7) : G = FixWord1(8) : B = FixWord1(9)
                                Dim myPen As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                                ' The border is drawn first, then the optional fill, then the
                                ' image on top. A border width of 0 skips the border, and any fill
                                ' flag other than 1 skips the fill.
                                If LineSize > 0 Then
                                    e.Graphics.DrawRectangle(myPen, x1 - 5, y1 - 5, x2 + 5, y2 + 5)
                                End If

                                If FillBox = 1 Then
                                    e.Graphics.FillRectangle(myBrush, x1, y1, x2, y2)
                                End If
                                e.Graphics.DrawImage(picture, x1, y1, x2, y2)
                                myPen.Dispose() : myBrush.Dispose()
                                End Using
                            End If
                        Next
                    Catch ex As Exception
                        ' Each command type reports at most once per label, and the command types
                        ' after it still run.
                        MsgBox("Syntax is wrong in DrawPicture command")
                    End Try
                    '------To insert a Box-----------
                    Try
                        ' Arguments are x, y, width, height, a line size and R, G, B. Only a fill
                        ' is drawn, so the line size is parsed but not used.
                        For Each pRowMid As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(pRowMid.Item("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(pRowMid.Item("field"), pRowMid.Item("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(pRowMid.Item("Field").ToString(), 10, Len(pRowMid.Item("Field").ToString()) - 10)
                            End If

                            If variabel <> "" Then
                                For i2 = 0 To 7
                                    ' Word is Short, so each argument is converted on assignment.
                                    ' A non-numeric argument or fewer than eight parts raises an
                                    ' error that the Catch reports.
                                    Word(i2) = Split(variabel, ",")(i2)
                                Next
                                x1 = Val(Word(0)) + xxxx
                                y1 = (Val(Word(1)) + yyyy)
                                x2 = (Val(Word(2)))
                                y2 = (Val(Word(3)))
                                LineSize = Word(4) : R = Word(5) : G = Word(6) : B = Word(7)
                                ' RGB packs the colour as R + G*256 + B*65536 and FromOle unpacks
                                ' it, so 255,0,0 gives red.
                                Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                e.Graphics.FillRectangle(myBrush, x1, y1, x2, y2)
                                myBrush.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in PaintBox command")
                    End Try
                    '------To insert a Box-----------

                    Try
                        For Each pRowMid As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(pRowMid.Item("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(pRowMid.Item("field"), pRowMid.Item("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 9, Len(variabel) - 9)
                            Else
                                ' This field is trimmed before the 8-character cut. For
                                ' DrawBox(10,20,100,40,1,0,0,0), length 29, Mid from position 9
                                ' for 20 characters yields 10,20,100,40,1,0,0,0.
                                variabel = Mid(Trim(pRowMid.Item("Field").ToString()), 9, Len(Trim(pRowMid.Item("Field").ToString())) - 9)
                            End If

                            If variabel <> "" Then
                                For i2 = 0 To 7
                                    Word(i2) = Split(variabel, ",")(i2)
                                Next
                                x1 = Val(Word(0)) + xxxx
                                y1 = (Val(Word(1)) + yyyy)
                                x2 = (Val(Word(2)))
                                y2 = (Val(Word(3)))
                                LineSize = Word(4) : R = Word(5) : G = Word(6) : B = Word(7)
                                Dim myPen As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                ' Draws an outline only, using the fifth argument as the pen
                                ' width.
                                e.Graphics.DrawRectangle(myPen, x1, y1, x2, y2)
                                myPen.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawBox command")
                    End Try
                    '------To insert a Line-----------
                    Try
                        For Each pRowMid As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                            If InStr(pRowMid.Item("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(pRowMid.Item("field"), pRowMid.Item("frmhead"))
                                If Len(variabel) > 0 Then variabel = Mid(variabel, 10, Len(variabel) - 10)
                            Else
                                variabel = Mid(pRowMid.Item("Field").ToString(), 10, Len(pRowMid.Item("Field").ToString()) - 10)
                            End If

                            If variabel <> "" Then
                                For i2 = 0 To 7
                                    Word(i2) = Split(variabel, ",")(i2)
                                Next
                                x1 = Val(Word(0)) + xxxx
                                y1 = (Val(Word(1)) + yyyy)
                                ' Unlike the box commands, the third and fourth arguments are a
                                ' second point, so both ends are offset by the label origin.
                                x2 = (Val(Word(2)) + xxxx)
                                y2 = (Val(Word(3)) + yyyy)
                                LineSize = Word(4) : R = Word(5) : G = Word(6) : B = Word(7)
                                Dim myPen As New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim myPenStartPoint As New Point(x2, y2)
                                Dim myPenEndPoint As New Point(x1, y1)

                                e.Graphics.DrawLine(myPen, myPenStartPoint, myPenEndPoint)
                                myPen.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawLine command")
                    End Try
                    '------To insert a text-----------
                    Try
                        ' Arguments are x, y, width, text, quoted font name, size, style,
                        ' alignment and R, G, B, eleven in all. The IIF test here has no bracket,
                        ' unlike the other commands.
                        For Each pRowMid As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(pRowMid.Item("field"), "IIF") > 0 Then
                                variabel = IF_Condition_PrintText(pRowMid.Item("field"), pRowMid.Item("frmhead"))
                                If variabel.Length > 0 Then
                                    variabel = Mid(variabel, 10, Len(variabel) - 10)
                                End If

                            Else
                                variabel = Mid(pRowMid.Item("Field").ToString().Trim, 10, pRowMid.Item("Field").ToString().Trim.Length - 10)
                            End If
                            If variabel <> "" Then
                                Dim loc(9) As Integer
                                Dim a As Integer = Len(variabel)
                                Dim j As Integer = 0

                                ' Records the first three commas from the left. The text argument
                                ' lies between the third comma from the left and the seventh from
                                ' the right, so the text itself may contain commas.
                                For k = 1 To a
                                    If Mid(variabel, k, 1) = "," Then
                                        loc(j) = k
                                        j = j + 1
                                    End If
                                    If j = 3 Then
                                        Exit For
                                    End If
                                Next

                                '------ position starts from last
                                j = 9
                                ' Fills loc(9) down to loc(3) with the last seven commas. With too
                                ' few commas the scan reaches position 0, where Mid raises an
                                ' error that the Catch reports.
                                For k = a To 0 Step -1
                                    If Mid(variabel, k, 1) = "," Then
                                        loc(j) = k
                                        j = j - 1
                                    End If
                                    If j < 3 Then
                                        Exit For
                                    End If
                                Next

                                FixWord1(0) = Mid(variabel, 1, loc(0) - 1)
                                FixWord1(1) = Mid(variabel, loc(0) + 1, loc(1) - loc(0) - 1)
                                FixWord1(2) = Mid(variabel, loc(1) + 1, loc(2) - loc(1) - 1)
                                FixWord1(3) = Mid(variabel, loc(2) + 1, loc(3) - loc(2) - 1)
                                FixWord1(4) = Mid(variabel, loc(3) + 1, loc(4) - loc(3) - 1)
                                ' Keeps only the part between the first pair of single quotes as
                                ' the font name.
                                FixWord1(4) = Split(FixWord1(4), "'")(1)
                                FixWord1(5) = Mid(variabel, loc(4) + 1, loc(5) - loc(4) - 1)
                                FixWord1(6) = Mid(variabel, loc(5) + 1, loc(6) - loc(5) - 1)
                                FixWord1(7) = Mid(variabel, loc(6) + 1, loc(7) - loc(6) - 1)
                                FixWord1(8) = Mid(variabel, loc(7) + 1, loc(8) - loc(7) - 1)
                                FixWord1(9) = Mid(variabel, loc(8) + 1, loc(9) - loc(8) - 1)
                                FixWord1(10) = Mid(variabel, loc(9) + 1, a - loc(9))

                                ' An unquoted text argument names a value to look up. The form
                                ' [name.length] is split, so [Amount.12] gives Vari_Name Amount
                                ' and Vari_Length 12.
                                If InStr(1, FixWord1(3), "'") = 0 Then
                                    Vari_Name = Trim(FixWord1(3))
                                    If InStr(1, Vari_Name, "[") <> 0 Then
                                        Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                        Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                    End If
                                    ' The lookup is keyed by the voucher cell of the current row,
                                    ' and the text to draw is read from Print_Text afterwards.
                                    get_Variables_value_LABEL(DGV.Item("voucher", rowno).Value())
                                    FixWord = Print_Text
                                Else
                                    ' A quoted literal loses its first and last characters, the
                                    ' quotes.
                                    FixWord = Mid(Trim(FixWord1(3)), 2, Len(Trim(FixWord1(3))) - 2)
                                End If

                                x1 = Val(FixWord1(0)) + xxxx
                                y1 = Val(FixWord1(1)) + yyyy
                                Dim FWidth As Integer = FixWord1(2)
                                Dim FName As String = FixWord1(4)
                                Dim FSize As Integer = FixWord1(5)
                                Dim FStyle As Integer = FixWord1(6)
                                Dim Fpos As Integer = FixWord1(7)
                                ' Style 0 is regular, 1 bold, 3 italic and 4 underline; any other
                                ' value, including 2, gives strikeout. Size is in points.
                                Dim NewFont As Font = New Font(FName, CSng(FSize), IIf(FStyle = 0, FontStyle.Regular, IIf(FStyle = 1, FontStyle.Bold, IIf(FStyle = 3, FontStyle.Italic, IIf(FStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                                Dim stringSize As SizeF = New SizeF(e.Graphics.MeasureString(FixWord, NewFont))
                                ' Alignment 1 right-aligns within the given width and 2 centres.
                                ' With width 200 and measured text 80 the offset is 120 or 60; any
                                ' other value starts at x.
                                If Fpos = 1 Then
                                    Fpos = FWidth - stringSize.Width
                                ElseIf Fpos = 2 Then
                                    Fpos = (FWidth - stringSize.Width) / 2
                                Else
                                    Fpos = 0
                                End If
                                R = FixWord1(8) : G = FixWord1(9) : B = FixWord1(10)
                                Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                Dim gg As System.Drawing.Point = New Point(x1 + Fpos, y1)
                                e.Graphics.DrawString(FixWord, NewFont, myBrush, gg)
                                NewFont.Dispose() : myBrush.Dispose()

                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawText command")
                    End Try
                    ' QT = 1 marks the row as printed so the cursor is advanced below.
                    QT = i1
                    ' Stops as soon as the page's label count is reached.
                    If LabelNo = Val(ftp_TotalLabel) Then Exit For
                Next

            End If
            ' The cursor moves past a row once it has been printed, or when its tick box is False.
            If QT = 1 OrElse (DGV.Item("check", rowno).Value = False) Then
                QT = 0 : rowno = rowno + 1
            End If
            ' A full page resets the counters, with rows counted from 1, and leaves the row loop
            ' so the next page resumes at rowno.
            If LabelNo = Val(ftp_TotalLabel) Then LabelNo = 0 : LabelColNo = 0 : LabelRowNo = 1 : Exit For
        Next
        ' Another page is requested while PageNo is below noOfPage. That page count is not derived
        ' from the rows here.
        If PageNo < noOfPage Then
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        ' Records the label number the next page starts from. After a full page LabelNo is 0, so
        ' this gives 1.
        LabelFrom_No = LabelNo + 1
    End Sub

End Class

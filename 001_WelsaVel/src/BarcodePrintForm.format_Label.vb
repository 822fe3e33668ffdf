' Draws the ticked grid rows as labels on a sheet, one PrintPage at a time, using layout commands
' held in fdt under the 'B. HEADER' heading. Each label gets a position from the sheet counters
' LabelNo, LabelColNo and LabelRowNo. The picture, box, line and text commands are then drawn at
' that position, shifted by the label's origin. rowno and QT carry the current row and the labels
' already drawn for it from one page to the next, so each page continues where the last one
' stopped. When ftp_LabelAsDLL is "Y", the port, setup, barcode, Windows-font and print calls of
' the label printer routines are also made for each page.
Imports System.Drawing.Printing

Partial Public Class BarcodePrintForm

    ''' <summary>
    ''' PrintPage handler of the item labels, as LedgerLabelPrntForm draws the ledger labels: as
    ''' many labels as fit on one sheet, carrying on from rowno and QT left by the previous page.
    ''' LabelNo, LabelColNo and LabelRowNo hold the sheet position of the last label drawn and are
    ''' set by format_LabelGetSetting before the first page. Field values come from
    ''' get_Variables_value_LABEL for the grid row's item code and batch.
    ''' </summary>
    Public Sub format_Label(sender As Object, e As Printing.PrintPageEventArgs)
        Dim Imageheader As Image
        Dim fontheader As System.Drawing.Font
        Dim fontheaderhead As System.Drawing.Font
        Dim Imagebody As Image
        Dim Imagetotal As Image
        Dim pensubheader As Pen
        Dim pensubbody As Pen
        Dim penbox As Pen
        Dim penbarcode As Pen
        Dim Brushbody As Brush
        Dim Brushheader As Brush
        Dim Brushbarcode As Brush
        ' Holds the eight numbers of a PaintBox, DrawBox or DrawLine command; assigning the split
        ' text to Int16 converts it, and text that cannot be converted lands in the command's
        ' Catch.
        Dim varib(0 To 8) As Int16
        Dim KJ As Integer
        Dim printText As String
        ' Has eleven slots (0 to 10) because DrawText uses all of them; the other commands use
        ' fewer.
        Dim Variabal(10) As String
        Dim cmdName As String
        Dim M As Integer

        ' In printer-routine mode each page opens the port, sets up and clears the buffer here,
        ' and prints and closes the port after the labels are drawn.
        If ftp_LabelAsDLL = "Y" Then
            For Each sdr As DataRow In fdt.Select("Field like '%OPENPORT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                ' Drops the first 10 characters and the last 2 of the field text and passes what
                ' is left to openport.
                variabel = Mid((sdr("Field").ToString), 11, (Len(sdr("Field").ToString) - 12))

                If variabel <> "" Then
                    openport(variabel)
                End If
            Next
            For Each sdr As DataRow In fdt.Select("Field like '%SETUP%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                ' Drops the first 6 characters and the last one; the arguments are then read as
                ' seven comma-separated values, each taken from between its quotes.
                variabel = Mid((sdr("Field").ToString), 7, (Len(sdr("Field").ToString) - 7))

                If variabel <> "" Then
                    For KJ = 0 To 6
                        Variabal(KJ) = Split(Split(variabel, ",")(KJ), "'")(1)
                    Next
                    setup(Variabal(0), Variabal(1), Variabal(2), Variabal(3), Variabal(4), Variabal(5), Variabal(6))
                    ' Only the first SETUP row with arguments is used.
                    Exit For
                End If
            Next
            For Each sdr As DataRow In fdt.Select("Field like '%CLEARBUFFER%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                clearbuffer()
            Next
        End If

        ' Each pass works on rowno rather than Vcnt. rowno moves on only when a row is finished,
        ' so a row whose labels do not fit on this sheet keeps the next page on the same row.
        For Vcnt As Integer = rowno To DGV.Rows.Count - 1
            If DGV("check", rowno).Value = True Then
                ' Starts after QT, the labels of this row already drawn on earlier pages. For
                ' example, with qty 10 and 8 labels per sheet, page 1 draws labels 1 to 8 and page
                ' 2 starts at 9.
                For Q As Integer = QT + 1 To Val(DGV("qty", rowno).Value)

                    LabelNo = LabelNo + 1
                    LabelColNo = LabelColNo + 1
                    ' ftp_vert is the number of labels across a row. With ftp_vert 3, labels 1 to
                    ' 3 fill columns 1 to 3. At label 4, (4-1) Mod 3 = 0 and 4 > 3, so the row
                    ' index goes up and the column goes back to 1. The label origin is the margin
                    ' plus that row's and column's offset.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        LabelRowNo = LabelRowNo + 1
                        yyyy = Val(ftp_LTopMargin) + Val(CInt(ftp_LabelRow(LabelRowNo)))
                    Else
                        yyyy = Val(ftp_LTopMargin) + Val(CInt(ftp_LabelRow(LabelRowNo)))
                    End If
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        LabelColNo = 1
                        xxxx = Val(ftp_LRightMargin) + Val(CInt(ftp_LabelColumn(LabelColNo)))
                    Else
                        xxxx = Val(ftp_LRightMargin) + Val(CInt(ftp_LabelColumn(LabelColNo)))
                    End If

                    ' A failed command shows the message and skips the remaining commands of the
                    ' same kind for this label; the other kinds are still drawn.
                    Try
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            ' When the field holds IIF(, the text returned by
                            ' IF_Condition_PrintText is parsed in place of the field.
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 13, (Len(variabel) - 13))
                            Else
                                ' Drops the 12-character command prefix and the last character.
                                ' The ten values are x, y, width, height, image file, line size,
                                ' fill flag and R, G, B.
                                variabel = Mid((sdr("Field").ToString), 13, (Len(sdr("Field").ToString) - 13))
                            End If
                            If variabel <> "" Then
                                For KJ = 0 To 9
                                    Variabal(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(Variabal(0)) + xxxx
                                y1 = Val(Variabal(1)) + yyyy
                                x2 = Val(Variabal(2))
                                y2 = Val(Variabal(3))
                                ' The image file is looked up in the reports folder under the
                                ' program's directory.
                                Imageheader = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & Variabal(4))
                                LineSize = Variabal(5)
                                Dim FillnoFill As Integer = Variabal(6)
                                R = Variabal(7)
                                G = Variabal(8)
                                B = Variabal(9)
                                pensubheader = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Brushheader = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                If LineSize > 0 Then
                                    ' The border starts 5 pixels above and to the left of the
                                    ' picture and is drawn only when the line size is above 0.
                                    e.Graphics.DrawRectangle(pensubheader, (x1 - 5), (y1 - 5), x2 + 5, y2 + 5)
                                End If
                                If FillnoFill = 1 Then
                                    e.Graphics.FillRectangle(Brushheader, x1, y1, x2, y2)
                                End If
                                ' The image is drawn after the fill, so it sits on top of it.
                                e.Graphics.DrawImage(Imageheader, x1, y1, x2, y2)
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawPicture command")
                    End Try

                    Try
                        For Each sdr As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 10, (Len(variabel) - 10))
                            Else
                                variabel = Mid((sdr("Field").ToString), 10, (Len(sdr("Field").ToString) - 10))
                            End If
                            If variabel <> "" Then
                                ' Values are x, y, width, height, line size and R, G, B. Only the
                                ' fill is drawn; the line size is read but not used for drawing.
                                For KJ = 0 To 7
                                    varib(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(varib(0)) + xxxx
                                y1 = Val(varib(1)) + yyyy
                                x2 = Val(varib(2))
                                y2 = Val(varib(3))
                                LineSize = varib(4)
                                R = varib(5)
                                G = varib(6)
                                B = varib(7)
                                Brushheader = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                e.Graphics.FillRectangle(Brushheader, x1, y1, x2, y2)
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in PaintBox command")
                    End Try

                    Try
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 9, (Len(variabel) - 9))
                            Else
                                variabel = Mid(Trim(sdr("Field").ToString), 9, (Len(Trim(sdr("Field").ToString)) - 9))
                            End If

                            If variabel <> "" Then
                                ' The same eight values as PaintBox, drawn as an outline with a
                                ' pen of that line size.
                                For KJ = 0 To 7
                                    varib(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(varib(0)) + xxxx
                                y1 = Val(varib(1)) + yyyy
                                x2 = Val(varib(2))
                                y2 = Val(varib(3))
                                LineSize = varib(4)
                                R = varib(5)
                                G = varib(6)
                                B = varib(7)
                                penbox = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                e.Graphics.DrawRectangle(penbox, x1, y1, x2, y2)
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawBox command")
                    End Try

                    Try
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 10, (Len(variabel) - 10))
                            Else
                                variabel = Mid((sdr("Field").ToString), 10, (Len(sdr("Field").ToString) - 10))
                            End If
                            If variabel <> "" Then
                                For KJ = 0 To 7
                                    varib(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(varib(0)) + xxxx
                                y1 = Val(varib(1)) + yyyy
                                ' Both end points are offset by the label origin, so the line
                                ' moves with each label.
                                x2 = Val(varib(2)) + xxxx
                                y2 = Val(varib(3)) + yyyy
                                LineSize = varib(4)
                                R = varib(5)
                                G = varib(6)
                                B = varib(7)
                                pensubheader = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim p1 As New Point(x2, y2)
                                Dim p2 As New Point(x1, y1)
                                e.Graphics.DrawLine(pensubheader, p1, p2)
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawLine command")
                    End Try

                    Try
                        If ftp_LabelAsDLL = "Y" Then
                            ' Barcode commands are tied to the column, so BARCOD2 applies to
                            ' labels in column 2. The seven-character compare matches single-digit
                            ' column numbers.
                            cmdName = "BARCOD" & LabelColNo
                            For Each sdr As DataRow In fdt.Select("SUBSTRING(Field,1,7)='" & cmdName & "' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                                If InStr((sdr("Field").ToString), cmdName) > 0 Then
                                    variabel = Mid((sdr("Field").ToString), 9, (Len(sdr("Field").ToString) - 9))
                                    If variabel <> "" Then
                                        For KJ = 0 To 8
                                            ' Nine quoted values. The first eight go to barcode,
                                            ' and the ninth names the field whose value is
                                            ' printed.
                                            Variabal(KJ) = Split(Split(variabel, ",")(KJ), "'")(1)
                                        Next
                                        Vari_Name = Variabal(8)
                                        If InStr(1, Vari_Name, "[") Then
                                            ' Counts the dots in a field reference by jumping past
                                            ' each one found. "[NAME.20.2]" has two dots, giving
                                            ' length 20, decimals 2 and name NAME; "[NAME.20]" has
                                            ' one dot, giving length 20.
                                            For KJ = 1 To Len(Vari_Name)
                                                If InStr(KJ, Vari_Name, ".") Then
                                                    decim = decim + 1
                                                    KJ = InStr(KJ, Vari_Name, ".")
                                                End If
                                            Next
                                            If decim = 2 Then
                                                Vari_Length = Split(Vari_Name, ".")(1)
                                                Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, (Len(Split(Vari_Name, ".")(2)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            Else
                                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, (Len(Split(Vari_Name, ".")(1)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            End If
                                            ' decim is shared across commands, so it is reset
                                            ' before the next reference is counted.
                                            decim = 0
                                        End If
                                        ' The name, length and decimals are left in the shared
                                        ' Vari_ fields before this call; Print_Text is read after
                                        ' it for the row's code and batch.
                                        get_Variables_value_LABEL(DGV("code", rowno).Value, DGV("batch", rowno).Value & String.Empty, rowno)
                                        printText = Print_Text
                                        barcode(Variabal(0), Variabal(1), Variabal(2), Variabal(3), Variabal(4), Variabal(5), Variabal(6), Variabal(7), printText)
                                    End If
                                End If
                            Next

                            ' Windows-font commands are tied to the label's place on the sheet, so
                            ' WINDOWSFON3 applies to the third label. The eleven-character compare
                            ' matches single-digit numbers.
                            cmdName = "WINDOWSFON" & LabelNo
                            Dim i As Integer
                            For Each sdr As DataRow In fdt.Select("SUBSTRING(Field,1,11)='" & cmdName & "' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                                If InStr((sdr("Field").ToString), cmdName) > 0 Then
                                    variabel = Mid((sdr("Field").ToString), 13, (Len(sdr("Field").ToString) - 13))

                                    If variabel <> "" Then

                                        For i = 0 To 7
                                            Variabal(i) = Split(variabel, ",")(i)
                                        Next
                                        Vari_Name = Variabal(7)

                                        ' The eighth value is a bracketed field reference, a
                                        ' quoted literal with its quotes stripped, or else the
                                        ' whole argument text is printed.
                                        If InStr(1, Vari_Name, "[") Then
                                            For KJ = 1 To Len(Vari_Name)
                                                If InStr(KJ, Vari_Name, ".") Then
                                                    decim = decim + 1
                                                    KJ = InStr(KJ, Vari_Name, ".")
                                                End If
                                            Next
                                            If decim = 2 Then
                                                Vari_Length = Split(Vari_Name, ".")(1)
                                                Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, (Len(Split(Vari_Name, ".")(2)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            Else
                                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, (Len(Split(Vari_Name, ".")(1)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            End If
                                            decim = 0

                                            get_Variables_value_LABEL(DGV("code", rowno).Value, DGV("batch", rowno).Value & String.Empty, rowno)
                                            printText = Print_Text

                                        ElseIf InStr(Vari_Name, "'") > 0 Then
                                            printText = Mid(Vari_Name, 2, (Len(Vari_Name) - 2))
                                        Else
                                            printText = variabel
                                        End If
                                        ' The seventh value loses its last two characters before
                                        ' being passed to windowsfont.
                                        Variabal(6) = Mid(Variabal(6), 1, Len(Variabal(6)) - 2)
                                        windowsfont(Variabal(0), Variabal(1), Variabal(2), Variabal(3), Variabal(4), Variabal(5), Variabal(6), printText)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in WINDOWSFONT command" & variabel)
                    End Try

                    Try
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            variabel = Mid((sdr("Field").ToString), 10, (Len(sdr("Field").ToString.Trim) - 10))
                            If InStr(sdr("field"), "IIF") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                If variabel.Length > 0 Then
                                    variabel = Mid(variabel, 10, (Len(variabel) - 10))
                                End If
                            Else
                                variabel = Mid((sdr("Field").ToString.Trim), 10, (sdr("Field").ToString.Trim.Length) - 10)
                            End If
                            ' Eleven values: x, y, width, text, quoted font name, size, style,
                            ' alignment and R, G, B.
                            If variabel <> "" Then
                                For KJ = 0 To 10
                                    Variabal(KJ) = Split(variabel, ",")(KJ)
                                Next
                                Variabal(4) = Split(Variabal(4), "'")(1)
                                printText = Variabal(3)
                                ' Text with no quote is a field reference read through
                                ' get_Variables_value_LABEL; otherwise the part between the first
                                ' pair of quotes is printed as it stands.
                                If InStr(1, printText, "'") = 0 Then
                                    Vari_Name = Trim(printText)
                                    If InStr(1, Vari_Name, "[") Then
                                        For M = 1 To Len(Vari_Name)
                                            If InStr(M, Vari_Name, ".") Then
                                                decim = decim + 1
                                                M = InStr(M, Vari_Name, ".")
                                            End If
                                        Next
                                        If decim = 2 Then
                                            Vari_Length = Split(Vari_Name, ".")(1)
                                            Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, (Len(Split(Vari_Name, ".")(2)) - 1))
                                            Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                        Else
                                            Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, (Len(Split(Vari_Name, ".")(1)) - 1))
                                            Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                        End If
                                        decim = 0
                                    End If
                                    get_Variables_value_LABEL(DGV("code", rowno).Value, DGV("batch", rowno).Value & String.Empty, rowno)
                                    printText = Print_Text
                                Else
                                    printText = Split(printText, "'")(1)
                                End If
                                x1 = Val(Val(Variabal(0)) + xxxx)
                                y1 = Val(Val(Variabal(1)) + yyyy)
                                M = Val(Variabal(2))
                                Dim fontname As String = Variabal(4)
                                Dim fontsize As Integer = Variabal(5)
                                Dim fontStyleNo As Integer = Variabal(6)
                                Dim position As Integer = Variabal(7)
                                R = Variabal(8)
                                G = Variabal(9)
                                B = Variabal(10)
                                Brushheader = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                ' Style 0 is Regular, 1 Bold, 3 Italic and 4 Underline; any other
                                ' number, 2 included, gives Strikeout.
                                fontheader = New Drawing.Font(fontname, fontsize, IIf(fontStyleNo = 0, FontStyle.Regular, IIf(fontStyleNo = 1, FontStyle.Bold, IIf(fontStyleNo = 3, FontStyle.Italic, IIf(fontStyleNo = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                                Dim sizeHead As New SizeF
                                sizeHead = e.Graphics.MeasureString(printText, fontheader)
                                ' Alignment is within the width M. With M 200 and text 80 wide, 1
                                ' places it at 120 (right), 2 at 60 (centre), and anything else at
                                ' 0 (left).
                                If position = 1 Then
                                    position = (M - sizeHead.Width)
                                ElseIf position = 2 Then
                                    position = (M - sizeHead.Width) / 2
                                Else
                                    position = 0
                                End If
                                Dim p As New Point(x1 + position, y1)
                                ' In printer-routine mode the text goes to PrintLabel_DLL only
                                ' when actually printing; a preview still draws it on the page.
                                If ftp_LabelAsDLL = "Y" And myPrn = "print" Then
                                    PrintLabel_DLL(x1 + position, y1, fontsize, fontStyleNo, 0, 0, fontname, printText)
                                Else
                                    e.Graphics.DrawString(printText, fontheader, Brushheader, p)
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawText command" & variabel)
                    End Try
                    ' Recorded after each label, so a sheet that fills mid-row resumes from the
                    ' next label of that row.
                    QT = Q
                    ' The sheet is full when LabelNo reaches ftp_TotalLabel, and no more labels
                    ' are drawn on this page.
                    If LabelNo = Val(ftp_TotalLabel) Then
                        Exit For
                    End If
                Next
            End If

            ' A row is finished when all its labels are drawn or it is unticked. A ticked row with
            ' qty 0 also moves on, since QT stays 0.
            If QT = Val(DGV("qty", rowno).Value) Or DGV("check", rowno).Value = False Then
                QT = 0
                rowno = rowno + 1
            End If
            ' The counters are reset for a fresh sheet on the next page, with the row index back
            ' to 1.
            If LabelNo = Val(ftp_TotalLabel) Then
                LabelNo = 0
                LabelColNo = 0
                LabelRowNo = 1
                Exit For
            End If
        Next

        ' Whether more pages follow is decided by the page counter against noOfPage, not by
        ' whether ticked rows remain.
        If PageNo < noOfPage Then
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If


        If ftp_LabelAsDLL = "Y" Then
            printlabel("1", "1")
            closeport()
        End If
        ' After a full sheet LabelNo is 0, so the next label starts at position 1; otherwise it
        ' starts after the last label drawn.
        LabelFrom_No = LabelNo + 1
    End Sub
    ''' <summary>
    ''' Sets Print_Text for Vari_Name from the account whose id matches code, or from company fields

End Class

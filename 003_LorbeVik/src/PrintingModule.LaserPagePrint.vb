' Renders one page of a laser-printed voucher. Header, brought-forward, line-item, merge/remark,
' grand-total and cancel-stamp entries are laid out from rows in dtMdoc that match the current
' FormatName. Each entry's field text is split into positional settings by ParseSettingsString,
' and its value is resolved by ResolveVariable through the module-level Vari_* and Print_Text
' state. DrawMyText then places the value on the page. Paging state lives outside the handler:
' PageNo, DmpPrintingModule.rowno and the prnStatus column of disDs_AP carry progress from one
' page call to the next, and all three are reset after the last page so the job can run again.
Imports System.Drawing.Printing

Partial Module PrintingModule

#Region "private"
    'LASER PRINT DELARATION

#End Region

    ''' <summary>
    ''' PrintPage handler, called once per page. Every path that sets HasMorePages to True leads to
    ''' another call, which continues from the shared paging state.
    ''' </summary>
    Public Sub Print_LaserPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Clears any transform left from a previous page before the optional scale. The scale is
        ' applied only when both factors are positive, so a zero in either leaves the page at 1:1.
        e.Graphics.ResetTransform()

        If pageChangeHeight > 0 And pageChangeWidth > 0 Then
            e.Graphics.ScaleTransform(pageChangeWidth, pageChangeHeight)
        End If
        ' A nonzero DupliHoriCol or DupliVertRow makes DrawMyText print each text again, shifted
        ' horizontally or vertically, so the voucher carries duplicate copies.
        Dim DupliHoriCol As Short = Val(SetupsModule.ftp_DupliHoriCol)
        Dim DupliVertRow As Short = Val(SetupsModule.ftp_DupliVertRow)
        Dim LeftMargin As Integer = SetupsModule.ftp_LeftMargin
        Dim TopMargin As Integer = SetupsModule.ftp_TopMargin
        ' Counts the item lines used on this page and starts at 1 on every call. It drives each
        ' row's Y position and the page-break test against ftp_itemLine.
        Dim MY_Lines As Integer = 1

        ' Extents of the header's DrawBox entries, collected in the header loop. Only top_x and
        ' Right_x are used later, to place the cancel stamp.
        Dim top_x As Double = 0
        Dim Left_x As Double = 0
        Dim Bottom_x As Double = 0
        Dim Right_x As Double = 0

        Try

            ' Grey strips mark the unprintable left and top margins, shown only in preview and
            ' only when the setup flag is "Y".
            If SetupsModule.ftp_ShowPrintableArea = "Y" AndAlso myPrintAction = PrintAction.PrintToPreview Then

                Using SolidBrush_ = New SolidBrush(Color.FromArgb(200, 200, 200))
                    e.Graphics.FillRectangle(SolidBrush_, New RectangleF(0, 0, e.PageSettings.PrintableArea.X, pageHeight))
                    e.Graphics.FillRectangle(SolidBrush_, New RectangleF(0, 0, pageWidth, e.PageSettings.PrintableArea.Y))
                End Using

            End If

            'ft_Header
            Dim rows As DataRow() = dtMdoc.[Select]("frmname='" + Replace(FormatName.Trim(), "'", "''") + "' and FRMhead='B. HEADER' AND SUBSTRING(field,1,2)<>'**'", "sno")

            For Each rr As DataRow In rows

                Dim FieldName As String = rr("field").ToString()
                Dim FieldSql As String = ""

                ' IIF entries are evaluated first for this header section, and an empty result
                ' skips the entry for this voucher.
                If FieldName.Contains("IIF(") Then 'ft_PrintText=IIF([D(chkThisPrintCurr]='Y','Curr','')+'@'+IIF([D(chkThisPrintFCrncy]='Y',[H(txtFCurrency)],'')+'@'+IIF([D(chkThisPrintAmtF]='Y',[H(txtFAmount)],'')
                    FieldSql = IF_Condition_PrintText(FieldName, "B. HEADER")
                Else
                    FieldSql = FieldName
                End If

                If Not String.IsNullOrEmpty(FieldSql) Then

                    Dim tempValue As String = ""

                    ' Settings are the text after the first "(" with every trailing ")" trimmed.
                    ' An entry with no "(" leaves an empty string, which parses to a single empty
                    ' setting.
                    If FieldSql.Contains("(") Then tempValue = FieldSql.Substring(FieldSql.IndexOf("(") + 1).TrimEnd(")")

                    Dim Vsettings() As String = ParseSettingsString(tempValue)

                    ' Text comes from setting 3 and the Y position from setting 1. With more than
                    ' 10 settings, DrawMyText reads the width from setting 2 and the font from
                    ' setting 4 onward, which matches this layout.
                    If FieldName.Contains("DrawText") Or FieldName.Contains("WaterMark") Then

                        Dim txtout As String = ResolveVariable(Vsettings(3), "H", myVoucher, 0)
                        DrawMyText(e.Graphics, txtout, Vsettings, LeftMargin, TopMargin, Val(Vsettings(1)), DupliHoriCol, DupliVertRow)

                    ElseIf FieldName.Contains("DrawPicture") Then

                        Dim pthname As String = Vsettings(4)
                        ' Pictures are loaded from the reports folder under the application
                        ' directory. A path containing "[COMPLOGO" is replaced as a whole by the
                        ' COMPLOGO variable.
                        If pthname.Contains("[COMPLOGO") Then pthname = variAble("COMPLOGO")

                        Dim myImg As Image = GetCachedImage(My.Application.Info.DirectoryPath & "\reports\" & pthname)

                        If myImg IsNot Nothing Then

                            e.Graphics.DrawImage(myImg, CInt(Val(Vsettings(0))) + LeftMargin, CInt(Val(Vsettings(1))) + TopMargin, CInt(Val(Vsettings(2))), CInt(Val(Vsettings(3))))

                        End If

                    ElseIf (FieldName.Contains("DrawBox") Or FieldName.Contains("PaintBox")) AndAlso FieldName.Contains("DrawBox") Then

                        Dim boxTop As Double = Val(Vsettings(0))
                        Dim boxLeft As Double = Val(Vsettings(1))
                        Dim boxBottom As Double = Val(Vsettings(2))
                        Dim boxRight As Double = Val(Vsettings(3))

                        ' top_x treats 0 as "not yet set", so the first box always sets it and
                        ' later boxes can only lower it. Left_x starts at 0 and so changes only
                        ' for a negative left value.
                        If (top_x = 0) Or boxTop < top_x Then top_x = boxTop
                        If boxLeft < Left_x Then Left_x = boxLeft
                        If boxBottom > Bottom_x Then Bottom_x = boxBottom
                        If boxRight > Right_x Then Right_x = boxRight

                    End If


                End If

            Next 'rr As DataRow In rows


            '-----------------------------------Header portion------------------------------------------
            If PageNo > 1 Then
                '--------------------------------------------------Header Brought Forward Amt-------------------------------------------------------------
                'DT1(1,3,[H(txtBroughtFw)],4,3,0,16,0,0,'Courier New',600,1,2)
                Dim Hrows1 As DataRow() = dtMdoc.[Select]("frmname='" + Replace(FormatName.Trim(), "'", "''") + "' and Field like 'DT%' AND FRMhead='H. BROUGHT F/W'", "sno")
                ' From page 2 on, brought-forward entries print on the first line below the
                ' header. For example, with ftp_headLine 10, ftp_PixelLine 20 and MY_Lines 1,
                ' headPosY is 10*20 + 20*1 = 220.
                For Each Hr1 As DataRow In Hrows1


                    ' Substring(4) drops a four-character prefix such as "DT1(", so in these
                    ' entries the text is setting 2.
                    Dim tempResolve As String = Hr1("field").ToString().Substring(4).TrimEnd(")")
                    Dim Vsettings() As String = ParseSettingsString(tempResolve)
                    Dim txtOut As String = ResolveVariable(Vsettings(2), "H", myVoucher, 0)
                    Dim headPosY As Integer = SetupsModule.ftp_headLine * SetupsModule.ftp_PixelLine + (SetupsModule.ftp_PixelLine * MY_Lines)

                    DrawMyText(e.Graphics, txtOut, Vsettings, LeftMargin, TopMargin, headPosY, DupliHoriCol, DupliVertRow)

                Next
                ' All brought-forward entries share one line, so items move down a line only when
                ' at least one such entry exists.
                If Hrows1.Length > 0 Then MY_Lines = MY_Lines + 1

                '--------------------------------------------------------------------------------------------------------------------------------------
            End If
            '_________________________________________________________________________________________________

            '-----------------------------LINE ITEMS------------------------------------------------
            Dim Drows As DataRow() = dtMdoc.[Select]("frmname='" + Replace(FormatName.Trim(), "'", "''") + "' and FRMhead='C. ITEMS' AND SUBSTRING(field,1,2)<>'**'", "sno")
            ' The row actually printed is DmpPrintingModule.rowno, which advances once per pass
            ' and survives between page calls. Each page therefore resumes where the previous one
            ' stopped, while rowIndex only bounds the loop.
            For rowIndex As Integer = DmpPrintingModule.rowno To disDs.Rows.Count - 1 'transaction loop
                Dim dr As DataRow = disDs.Rows(DmpPrintingModule.rowno)
                ' For example, ftp_headLine 10, ftp_PixelLine 20 and MY_Lines 3 put this row at
                ' 200 + 60 = 260.
                Dim Y_Pos As Integer = (SetupsModule.ftp_headLine * SetupsModule.ftp_PixelLine + SetupsModule.ftp_PixelLine * MY_Lines)

                Dim partNo As Integer = DmpPrintingModule.rowno
                For Each Dr1 As DataRow In Drows
                    Dim FieldString As String = Dr1("field").ToString
                    Dim oneR As String() = ParseSettingsString(FieldString.Substring(4).TrimEnd(")"))
                    If FieldString.StartsWith("DT") Then
                        Dim txtOut As String = ResolveVariable(oneR(2), "I", myVoucher, DmpPrintingModule.rowno)
                        DrawMyText(e.Graphics, txtOut, oneR, LeftMargin, TopMargin, Y_Pos, DupliHoriCol, DupliVertRow)

                    ElseIf FieldString.StartsWith("DP") Then 'DP2(376,'{IF([T(acc)]='','','PIC\'+[T(acc)]+'.JPG')}#2',560,80)
                        ' For DP entries, setting 1 resolves to a path relative to the application
                        ' folder. Setting 0 is X, settings 2 and 3 are width and height, and Y is
                        ' the current row line.
                        Dim txtOut As String = ResolveVariable(oneR(1), "I", myVoucher, DmpPrintingModule.rowno)
                        Dim myImg As Image = GetCachedImage(My.Application.Info.DirectoryPath & "\" + txtOut)
                        If myImg IsNot Nothing Then
                            e.Graphics.DrawImage(myImg, CInt(Val(oneR(0))) + LeftMargin, Y_Pos + TopMargin, CInt(Val(oneR(2))), CInt(Val(oneR(3))))
                        End If
                    End If


                Next

                ' Merge and remark lines are the disDs_AP rows with this item's misc1 that are
                ' still marked "NO". The misc1 value goes into the filter unquoted.
                Dim merrows As DataRow() = disDs_AP.[Select]("prnStatus='NO' and misc1=" & dr("misc1"), "sno")
                If merrows.Length > 0 Then
                    For Each tp As DataRow In merrows
                        ' Incrementing before drawing puts each merge line beneath the item it
                        ' belongs to.
                        MY_Lines = MY_Lines + 1

                        Dim linePos As Integer = SetupsModule.ftp_headLine * SetupsModule.ftp_PixelLine + (SetupsModule.ftp_PixelLine * MY_Lines)
                        Dim headPosY As Integer = 0
                        ' MERGEITEM rows take the merge column as X; any other prnType takes the
                        ' remark column.
                        If tp("prnType") = "MERGEITEM" Then
                            headPosY = Val(SetupsModule.ftp_MergePrintPos)
                        Else
                            headPosY = Val(SetupsModule.ftp_RemarkPrintPos)
                        End If
                        Using PrintFontG As New Font("Arial", 8)
                            e.Graphics.DrawString(tp("prn").ToString(), PrintFontG, Brushes.Black, headPosY + LeftMargin, linePos + TopMargin)
                        End Using

                        ' Marking the row "YES" keeps it from printing again when this item is
                        ' repeated on the next page.
                        tp("prnStatus") = "YES"

                        ' The return leaves rowno unchanged, so the next page prints this item
                        ' again, followed only by its merge lines still marked "NO". Returning
                        ' also skips the grand total, the cancel stamp and the end-of-job reset
                        ' for this page.
                        If MY_Lines >= SetupsModule.ftp_itemLine Then 'if merge print go to next page this condition must be
                            rownoMergePrint = tp("sno") 'imp 
                            chkMergePrintOnNextPage = True
                            e.HasMorePages = True
                            PageNo = PageNo + 1
                            Return
                        End If
                    Next tp
                End If

                'the above condition cheks the merge print condition 

                DmpPrintingModule.rowno = DmpPrintingModule.rowno + 1
                If MY_Lines >= SetupsModule.ftp_itemLine Then 'this condition checks when the page ends & we go to nextpage in below
                    MY_Lines = 1
                    If DmpPrintingModule.rowno < disDs.Rows.Count Then
                        e.HasMorePages = True
                        PageNo = PageNo + 1
                        Return
                    End If
                    Continue For
                End If
                MY_Lines = MY_Lines + 1
            Next 'transaction loop
            '_________________________________________________________________________________________________

            '-----------------------------LAST PRINT portion------------------------------------------------
            If PageNo = noOfPage Then   'only last page print
                ' Grand-total entries print only when PageNo equals noOfPage. An entry with no "("
                ' uses its whole text as settings, because IndexOf returns -1 and the substring
                ' starts at 0.
                Dim Frows As DataRow() = dtMdoc.[Select]("frmname='" + Replace(FormatName.Trim(), "'", "''") + "' and FRMhead='F. GRAND TOTAL' AND SUBSTRING(field,1,2)<>'**'", "sno")
                For Each Fr As DataRow In Frows
                    Dim FieldName As String = Fr("field").ToString()
                    Dim FieldSql As String = ""

                    If FieldName.Contains("IIF") Then 'ft_PrintText=IIF([D(chkThisPrintCurr]='Y','Curr','')+'@'+IIF([D(chkThisPrintFCrncy]='Y',[H(txtFCurrency)],'')+'@'+IIF([D(chkThisPrintAmtF]='Y',[H(txtFAmount)],'')
                        FieldSql = IF_Condition_PrintText(FieldName, "F. GRAND TOTAL")
                    Else
                        FieldSql = FieldName
                    End If

                    If String.IsNullOrEmpty(FieldSql) Then Continue For
                    Dim Tmp As String = FieldSql.Substring(FieldSql.IndexOf("(") + 1).TrimEnd(")")
                    Dim oneR As String() = ParseSettingsString(Tmp)


                    Dim txtOut As String = ResolveVariable(oneR(3), "F", myVoucher, 0)
                    Dim headPosY As Integer = 0
                    ' A Y setting starting with "L" counts lines below the item area. For example,
                    ' headLine 10, itemLine 30, PixelLine 20 and "L2" give 200 + 600 + 40 = 840.
                    ' Any other value is an absolute Y.
                    If oneR(1).StartsWith("L") Then
                        headPosY = SetupsModule.ftp_headLine * SetupsModule.ftp_PixelLine + (SetupsModule.ftp_itemLine * SetupsModule.ftp_PixelLine) + (Val(oneR(1).Substring(1)) * SetupsModule.ftp_PixelLine)
                    Else
                        headPosY = Val(oneR(1))
                    End If
                    DrawMyText(e.Graphics, txtOut, oneR, LeftMargin, TopMargin, headPosY, DupliHoriCol, DupliVertRow)

                Next
            End If

            '___________________________Cancel_________________________________________________________________
            If isCancel.Length > 0 Then
                ' The cancel stamp is translucent grey, rotated -40 degrees about a point at top_x
                ' plus the left margin across and Right_x down.
                Using PrintFont = New Font("Arial", 80, FontStyle.Bold)
                    Using cancelBrush = New SolidBrush(Color.FromArgb(60, 200, 200, 200))
                        e.Graphics.TranslateTransform(CInt(top_x) + LeftMargin, CInt(Right_x))
                        e.Graphics.RotateTransform(-40) ' -40 degree rotation

                        e.Graphics.DrawString(isCancel, PrintFont, cancelBrush, 0, 0)
                        ' ResetTransform also removes the page scale set at the start, so it
                        ' follows the last drawing call.
                        e.Graphics.ResetTransform()
                    End Using
                End Using
            End If

            '______________________________________________________________________________________________

            If PageNo < noOfPage Then        ' this condition checks is last page or not
                ' More pages remain, so the next call prints page PageNo with rowno already
                ' pointing at the next item.
                PageNo = PageNo + 1
                e.HasMorePages = True
            Else            'code for last page (PageNo = noOfPage)

                ' After the last page, PageNo, rowno and every prnStatus return to their start
                ' values. A preview followed by a print, or a reprint, then starts at page 1 with
                ' all merge lines pending.
                e.HasMorePages = False
                PageNo = 1            'for preview page starting from first page
                DmpPrintingModule.rowno = 0
                For Each Dr2 As DataRow In disDs_AP.Rows
                    Dr2("prnStatus") = "NO"
                Next Dr2
            End If

        Catch ex As Exception
            ' Any error shows a message, and HasMorePages keeps its default of False when no
            ' branch above set it, which ends the job at this page.
            MsgBox("Critical Print Error: " & ex.Message)
        End Try

    End Sub

    ' Core Helper: Caches images to prevent memory leaks and disk thrashing
    Private Function GetCachedImage(path As String) As Image
        ' Images are keyed by full path and kept after the first load, so each file is read once.
        ' A missing or unreadable file returns Nothing and is not cached, so it is checked again
        ' on the next call.
        If Not _imageCache.ContainsKey(path) Then
            Try
                If IO.File.Exists(path) Then
                    _imageCache.Add(path, Image.FromFile(path))
                Else
                    Return Nothing
                End If
            Catch
                Return Nothing
            End Try
        End If
        Return _imageCache(path)
    End Function

    ' Core Helper: Safely parses comma-separated settings (handles commas inside quotes like date formats)
    Private Function ParseSettingsString(input As String) As String()
        ' Splits on commas outside single quotes and keeps the quotes in the values:
        ' "10,'dd,MM',3" gives "10", "'dd,MM'" and "3". Empty input gives one empty element, and a
        ' trailing comma adds an empty last element.
        Dim results As New List(Of String)
        Dim currentVal As New Text.StringBuilder
        Dim inQuotes As Boolean = False

        For Each c As Char In input.ToCharArray()
            If c = "'"c Then
                inQuotes = Not inQuotes
                currentVal.Append(c)
            ElseIf c = ","c AndAlso Not inQuotes Then
                ' Comma outside of quotes = delimiter
                results.Add(currentVal.ToString())
                currentVal.Clear()
            Else
                currentVal.Append(c)
            End If
        Next

        results.Add(currentVal.ToString()) ' Add the last element
        Return results.ToArray()
    End Function

    ' Core Helper: Single location to resolve all variables
    Private Function ResolveVariable(ByVal inputStr As String, section As String, ByVal vch As Double, ByVal row As Integer) As String

        Dim txtValue As String = String.Empty
        ' Vari_Deci, Vari_SP and Vari_SPL are module-level and reset on each call. Vari_Length is
        ' not reset, so it keeps an earlier value when the spec has no length part.
        Vari_Deci = 0
        Vari_SP = 0
        Vari_SPL = 0

        ' Text without a quote is a single variable spec. Quoted text is literal text with
        ' embedded [NAME] variables and goes to ConcatenateTextHeader.
        If InStr(1, inputStr, "'") = 0 Then
            Vari_Name = Trim(inputStr)

            If InStr(1, Vari_Name, "[") <> 0 Then
                ' A bracketed spec is NAME.length.deci: "[AMT.12.2]" gives name AMT, length 12 and
                ' deci 2. Four or more parts fall to the Else branch, which keeps only the name.
                Dim VarParam As String() = Vari_Name.Replace("[", "").Replace("]", "").Split(".")
                If VarParam.Length = 3 Then

                    Vari_Name = VarParam(0)
                    Vari_Length = Val(VarParam(1))
                    Vari_Deci = Val(VarParam(2))

                ElseIf VarParam.Length = 2 Then

                    Vari_Name = VarParam(0)
                    Vari_Length = Val(VarParam(1))
                    Vari_Deci = 0
                Else
                    Vari_Name = VarParam(0)
                    Vari_Deci = 0
                End If
            End If

            'Vari_SP= 'sub_String postion
            'Vari_SPL='Sub _String length
            If InStr(Vari_Name, "|") > 0 Then
                ' A spec such as "ACCNAME|3|5" applied to the text "ABCDEFGH" yields "CDEFG"
                ' through Mid below. The cut happens only when both numbers are positive and the
                ' text is at least as long as the start.
                Dim tempWrd = Vari_Name.Split("|")
                Vari_Name = tempWrd(0)

                If tempWrd.Length > 1 Then
                    Vari_SP = Val(tempWrd(1))
                End If

                If tempWrd.Length > 2 Then
                    Vari_SPL = Val(tempWrd(2))
                End If
            End If

            ' BH_HEADNEXT returns the duplicate-copy heading from setup directly, without any
            ' lookup.
            If Vari_Name = "BH_HEADNEXT" Then

                txtValue = SetupsModule.ftp_DupliHoriHead1
            Else
                ' When comptype is "ELECTRIC SERVICE" nothing is looked up, so txtValue takes
                ' whatever Print_Text already holds.
                If comptype <> "ELECTRIC SERVICE" Then 'head office

                    ' Names containing + - * / go to Manipulate_Variable; all others go to the
                    ' lookup for their section. Print_Text is read afterwards, so each of these
                    ' calls has to leave its result there.
                    If Vari_Name.IndexOfAny({"+"c, "-"c, "*"c, "/"c}) > -1 Then '-- code for manipulate variable
                        Manipulate_Variable(Vari_Name, section, vch, row)
                    Else
                        Select Case section
                            Case "H", "F" ' header, grid, footer(Function will differ)
                                get_Variables_value_HEADER_LASER(vch)
                            Case "I"
                                get_Variables_value_ITEMS_LASER(row, vch)
                            Case "S"
                                get_Variables_value_SUBTOTAL_LASER(row, vch)
                        End Select

                    End If
                End If
                txtValue = Print_Text
            End If

            If Vari_SP > 0 And Vari_SPL > 0 Then
                If txtValue.Length >= Vari_SP Then

                    txtValue = Mid(txtValue, Vari_SP, Vari_SPL)


                End If
            End If

        Else
            txtValue = ConcatenateTextHeader(inputStr, section)

        End If

        ' A deci of 1 acts as a proper-case flag. In the quoted path, ConcatenateTextHeader sets
        ' Vari_Deci from the last [NAME.len.deci] it meets.
        If Vari_Deci = 1 Then
            txtValue = StrConv(txtValue, VbStrConv.ProperCase)
        End If

        Return txtValue
    End Function

    ''' <summary>
    ''' Settings layout: X at 0, width at 1, font name at 3, size at 4, bold flag at 5, alignment at
    ''' 6 and RGB at 7 to 9. Every index from 1 up shifts by one when there are more than 10
    ''' settings.
    ''' </summary>
    Private Sub DrawMyText(ByVal g As System.Drawing.Graphics, txt As String, s As String(), ByVal lft As Integer, ByVal tp As Integer, yBase As Integer, hX As Integer, vY As Integer)

        ' Any error, such as too few settings or a bad colour value, skips this text silently.
        Try

            Dim offset As Integer = If(s.Length > 10, 1, 0)
            Dim startW As Integer = Val(s(0))
            Dim defW As Integer = Val(s(1 + offset))

            Dim fName As String = s(3 + offset).Trim("'")
            Dim fSize As Single = Val(s(4 + offset))
            Dim fStyle As Integer = Val(s(5 + offset))
            Dim fAlign As Integer = Val(s(6 + offset))

            Dim fColor As Color = Color.FromArgb(Val(s(7 + offset)), Val(s(8 + offset)), Val(s(9 + offset)))

            Using PrintFont As Font = New Font(fName, fSize, If(fStyle = 1, FontStyle.Bold, FontStyle.Regular))

                Using Brush = New SolidBrush(fColor)

                    Dim stringSize As SizeF = g.MeasureString(txt, PrintFont)

                    Dim aliX As Single
                    ' Alignment 2 centres the text in the width and 1 right-aligns it. For
                    ' example, a width of 200 and a text width of 80 give offsets of 60 and 120.
                    Select Case fAlign
                        Case 2
                            aliX = (defW - stringSize.Width) / 2
                        Case 1
                            aliX = defW - stringSize.Width
                        Case Else
                            aliX = 0
                    End Select

                    g.DrawString(txt, PrintFont, Brush, startW + lft + aliX, yBase + tp)

                    ' Copies replace the left margin with hX, or the top margin with vY, while
                    ' keeping the same X setting and alignment.
                    If hX > 0 Then g.DrawString(txt, PrintFont, Brush, startW + hX + aliX, yBase + tp)
                    If vY > 0 Then g.DrawString(txt, PrintFont, Brush, startW + lft + aliX, yBase + vY)

                End Using
            End Using


        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Draws an outline at X setting 0 plus lft and Y yPos plus tp. Settings 2 and 3 give its size,
    ''' setting 4 the pen width and settings 5 to 7 the RGB colour. Errors are skipped silently.
    ''' </summary>
    Private Sub DrawMyBox(ByVal g As System.Drawing.Graphics, settings As String(), lft As Integer, tp As Integer, ByVal yPos As Integer, ByVal horiX As Integer, ByVal vertY As Integer, ByVal fill As Boolean)
        Try

            Dim xPos As Integer = Val(settings(0))
            Dim topp As Integer = Val(settings(1))
            Dim toppSetAutoSize As Integer = Val(settings(2))
            Dim BoxHeight As Integer = Val(settings(3))
            Dim thickness As Integer = Val(settings(4))

            Dim colr As Color = Color.FromArgb(Val(settings(5)), Val(settings(6)), Val(settings(7)))

            Using PenW = New Pen(colr, thickness)
                g.DrawRectangle(PenW, xPos + lft, yPos + tp, toppSetAutoSize, BoxHeight)
            End Using

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Always returns False.
    ''' </summary>
    Private Function CheckException() As Boolean
        Return False
    End Function

#Region "For Print Preview Scroll Page Check This and Uncheck These Codes in All Printing Modules if Necessary"

    ''' <summary>
    ''' Strips every single quote, then replaces each [NAME], [NAME.len] or [NAME.len.deci] with
    ''' variAble(NAME). An unknown NAME throws KeyNotFoundException. For example, 'No: [INVNO.10]'
    ''' becomes "No: " followed by the INVNO value.
    ''' </summary>
    Public Function ConcatenateTextHeader(ByVal txtValue As String, ByVal typ As String) As String
        Dim pos1 As Integer = 0
        Dim pos2 As Integer = 0
        Dim varSTR As String = String.Empty
        Dim varSTR1 As String = String.Empty
        txtValue = Replace(txtValue, "'", "")
        ' Each pass replaces the first bracketed variable, and Replace swaps every identical
        ' occurrence of it. The loop stops once no "[" and "]" pair remains, and runs at most
        ' Length times.
        For i = 1 To txtValue.Length
            If InStr(txtValue, "[") > 0 And InStr(txtValue, "]") > 0 Then

                pos1 = InStr(txtValue, "[")
                pos2 = InStr(txtValue, "]")
                'variable value
                varSTR = Mid(txtValue, pos1, (pos2 - pos1) + 1)

                Dim dotCount As Integer = 0

                ' Counts the dots inside the brackets. Jumping i1 to the dot just found lets Next
                ' move past it, so "[AMT.12.2]" counts 2.
                For i1 As Integer = 1 To Len(varSTR)
                    If InStr(i1, varSTR, ".") <> 0 Then
                        dotCount = dotCount + 1
                        i1 = InStr(i1, varSTR, ".")
                    End If
                Next

                ' "[AMT.12.2]" gives length "12", deci "2" with the closing bracket cut, and name
                ' "AMT". "[AMT.12]" gives length "12" and name "AMT".
                If dotCount = 2 Then
                    Vari_Length = Split(varSTR, ".")(1)
                    Vari_Deci = Mid((Split(varSTR, ".")(2)), 1, Len(Split(varSTR, ".")(2)) - 1)
                    Vari_Name = Mid(varSTR, 2, InStr(1, varSTR, ".") - 2)
                ElseIf dotCount = 0 Then
                    Vari_Name = Mid(varSTR, 2, Len(varSTR) - 2)
                Else
                    Vari_Length = Mid((Split(varSTR, ".")(1)), 1, Len(Split(varSTR, ".")(1)) - 1)
                    Vari_Name = Mid(varSTR, 2, InStr(1, varSTR, ".") - 2)
                End If

                varSTR1 = String.Empty

                varSTR1 = variAble(Vari_Name)

                txtValue = Replace(txtValue, varSTR, varSTR1)
            Else
                Exit For
            End If
        Next
        Return txtValue
    End Function

#End Region


End Module

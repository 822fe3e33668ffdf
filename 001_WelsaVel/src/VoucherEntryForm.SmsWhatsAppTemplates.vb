' Builds SMS text for the current voucher from a template and sends the voucher as a WhatsApp
' message, with an optional PDF attached. Design_Template splits the template into header, item
' and footer sections separated by ";;;;" and fills their bracketed placeholders. Header and
' footer placeholders go through sms_HeaderValue, which reads form controls and the ledger row
' that Design_Template loads into smsLedDt. Item placeholders go through sms_ItemValue, once per
' grid row, reading dtVoucher. WhApp_Sending prints the document to a PDF printer when the
' WhatsApp template has a header, then passes the file and text to SendWhatsAppMessage, while two
' BackgroundWorker DoWork handlers run ledger balance and outstanding updates.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the filled message. Placeholders take the form [NAME], [NAME.len] or [NAME.len.dec].
    ''' Names the resolvers do not know resolve to an empty string, so those tokens are removed from
    ''' the output.
    ''' </summary>
    Private Function Design_Template(sms As String) As String
        Dim cmd As OleDbCommand
        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        cmd = New OleDbCommand()
        cmd.Connection = cn
        ' Loads the voucher's party ledger, keyed by pcode of the first dtVoucher row, into
        ' smsLedDt for BH_LEDBALCUR. The Finally closes the connection even if the fill fails.
        cmd.CommandText = "select * from ledgername where id=? "
        cmd.Parameters.AddWithValue("@id", dtVoucher.Rows(0).Item("pcode").ToString())
        smsLedDt = New DataTable
        Dim cda As New OleDbDataAdapter(cmd)
        Try
            cda.Fill(smsLedDt)
        Finally
            cn.Close()
        End Try

        Dim fullsms As String = String.Empty
        Dim headtext As String = String.Empty
        Dim Itemtext As String = String.Empty
        Dim foottext As String = String.Empty
        Dim tmphead As String = String.Empty
        Dim tmpitem As String = String.Empty
        Dim tmpfoot As String = String.Empty
        ' A template with fewer than three sections makes the missing index throw. The empty Catch
        ' leaves that section empty, so "Hi [BH_VCHNO]" alone yields only a header.
        Try
            headtext = Split(sms, ";;;;")(0)
        Catch exArray As Exception
        End Try
        Try
            Itemtext = Split(sms, ";;;;")(1)
        Catch exArray As Exception

        End Try
        Try
            foottext = Split(sms, ";;;;")(2)
        Catch exArray As Exception

        End Try

        tmphead = headtext
        tmpfoot = foottext
        ' Resets the shared scan state. enPOS holds the position of the last closing bracket, and
        ' each pass searches for the next "[" after it.
        fld = "" : LineLng = 0 : FndPOS = 0 : stPOS = 0 : enPOS = 0
        ' Makes up to Len+1 passes, one placeholder per pass; passes after the last placeholder
        ' find no "[" and do nothing.
        For j As Integer = 0 To Len(headtext)

            Dim dec As String = String.Empty
            Dim lng As String = String.Empty

            LineLng = Len(headtext)
            fld = Trim(headtext)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                ' When no closing bracket follows, the name runs to the end of the text.
                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng + 1)
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)

                ' Each dot found moves cVal onto it, so the next search starts past it;
                ' "BF_VOUCHERTOTAL.10.2" counts 2 dots, giving lng 10 and dec 2.
                Dim CntDot As Integer = 0
                'Counting No Of Dot
                For cVal As Integer = 1 To Len(Vari_Name)
                    If InStr(cVal, Vari_Name, ".") <> 0 Then
                        CntDot = CntDot + 1
                        cVal = InStr(cVal, Vari_Name, ".")
                    End If
                Next

                ' With more than two dots neither lng nor dec is set, and only the first part is
                ' used as the name.
                If CntDot = 1 Then
                    lng = Split(Vari_Name, ".")(1)
                ElseIf CntDot = 2 Then
                    lng = Split(Vari_Name, ".")(1)
                    dec = Split(Vari_Name, ".")(2)
                End If

                Vari_Name = Split(Vari_Name, ".")(0)
                Dim vari_Value As String = sms_HeaderValue(Vari_Name, lng, dec)
                ' Rebuilds the exact original token from its parts, so Replace swaps every
                ' occurrence of it in the header with case-sensitive matching.
                If dec.Length > 0 Then
                    tmphead = Replace(tmphead, "[" & Vari_Name & "." & lng & "." & dec & "]", vari_Value, 1, -1, vbBinaryCompare)
                ElseIf lng.Length > 0 Then
                    tmphead = Replace(tmphead, "[" & Vari_Name & "." & lng & "]", vari_Value, 1, -1, vbBinaryCompare)
                Else
                    tmphead = Replace(tmphead, "[" & Vari_Name & "]", vari_Value, 1, -1, vbBinaryCompare)
                End If
            End If
        Next

        ' Count - 2 leaves out the grid's last row. Each remaining row appends a fresh copy of the
        ' item section, and earlier copies are already filled. Row i of the grid is read as row i
        ' of dtVoucher.
        For i As Integer = 0 To DGV.Rows.Count - 2
            If tmpitem.Length > 0 Then
                tmpitem = tmpitem & Itemtext
            Else
                tmpitem = Itemtext
            End If

            ' Resetting enPOS for every row restarts the scan at the beginning of the item
            ' section.
            fld = "" : LineLng = 0 : FndPOS = 0 : stPOS = 0 : enPOS = 0
            For j As Integer = 0 To Len(Itemtext)
                Dim dec As String = String.Empty
                Dim lng As String = String.Empty
                LineLng = Len(Itemtext)
                fld = Trim(Itemtext)
                stPOS = InStr(enPOS + 1, fld, "[")
                If stPOS > 0 Then
                    enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng + 1)
                    Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)

                    Dim CntDot As Integer = 0
                    'Counting No Of Dot
                    For cVal As Integer = 1 To Len(Vari_Name)
                        If InStr(cVal, Vari_Name, ".") <> 0 Then
                            CntDot = CntDot + 1
                            cVal = InStr(cVal, Vari_Name, ".")
                        End If
                    Next

                    If CntDot = 1 Then
                        lng = Split(Vari_Name, ".")(1)
                    ElseIf CntDot = 2 Then
                        lng = Split(Vari_Name, ".")(1)
                        dec = Split(Vari_Name, ".")(2)
                    End If

                    Vari_Name = Split(Vari_Name, ".")(0)
                    Dim vari_Value As String = sms_ItemValue(Vari_Name, lng, dec, i)
                    If dec.Length > 0 Then
                        tmpitem = Replace(tmpitem, "[" & Vari_Name & "." & lng & "." & dec & "]", vari_Value, 1, -1, vbBinaryCompare)
                    ElseIf lng.Length > 0 Then
                        tmpitem = Replace(tmpitem, "[" & Vari_Name & "." & lng & "]", vari_Value, 1, -1, vbBinaryCompare)
                    Else
                        tmpitem = Replace(tmpitem, "[" & Vari_Name & "]", vari_Value, 1, -1, vbBinaryCompare)
                    End If
                End If
            Next
        Next

        fld = "" : LineLng = 0 : FndPOS = 0 : stPOS = 0 : enPOS = 0
        ' The footer uses the header resolver, so it accepts the same BH_ and BF_ names.
        For j As Integer = 0 To Len(foottext)

            Dim dec As String = String.Empty
            Dim lng As String = String.Empty

            LineLng = Len(foottext)
            fld = Trim(foottext)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), LineLng + 1)
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)

                Dim CntDot As Integer = 0
                'Counting No Of Dot
                For cVal As Integer = 1 To Len(Vari_Name)
                    If InStr(cVal, Vari_Name, ".") <> 0 Then
                        CntDot = CntDot + 1
                        cVal = InStr(cVal, Vari_Name, ".")
                    End If
                Next

                If CntDot = 1 Then
                    lng = Split(Vari_Name, ".")(1)
                ElseIf CntDot = 2 Then
                    lng = Split(Vari_Name, ".")(1)
                    dec = Split(Vari_Name, ".")(2)
                End If

                Vari_Name = Split(Vari_Name, ".")(0)
                Dim vari_Value As String = sms_HeaderValue(Vari_Name, lng, dec)

                If dec.Length > 0 Then
                    tmpfoot = Replace(tmpfoot, "[" & Vari_Name & "." & lng & "." & dec & "]", vari_Value, 1, -1, vbBinaryCompare)
                ElseIf lng.Length > 0 Then
                    tmpfoot = Replace(tmpfoot, "[" & Vari_Name & "." & lng & "]", vari_Value, 1, -1, vbBinaryCompare)
                Else
                    tmpfoot = Replace(tmpfoot, "[" & Vari_Name & "]", vari_Value, 1, -1, vbBinaryCompare)
                End If
                ' Jumps the pass counter to the closing bracket, and the Next then steps past it.
                j = enPOS
            End If
        Next

        ' Joins the sections without separators.
        sms = tmphead & tmpitem & tmpfoot
        cn.Close()
        Return sms
    End Function
    ''' <summary>
    ''' Maps a header or footer placeholder to text from the form or the loaded ledger row. lng
    ''' keeps only the first lng characters, so lng 4 turns voucher number "AB12345" into "AB12".
    ''' </summary>
    Private Function sms_HeaderValue(ByVal var As String, ByVal lng As String, ByVal dec As String) As String
        Dim value As String = String.Empty
        Select Case var
            Case "BH_VCHNO"
                If lng.Length > 0 Then
                    value = Mid(txtVchNo.Text, 1, Val(lng))
                Else
                    value = txtVchNo.Text
                End If
            Case "BH_DT"
                ' For dates, lng picks the pattern by its output length: 5 gives dd-MM, 9 gives
                ' dd-MMM-yy and 11 gives dd-MMM-yyyy. Any other length leaves the value empty, and
                ' no length gives dd-MM-yyyy.
                If lng.Length > 0 Then
                    If Val(lng) = 5 Then
                        value = Format(Convert.ToDateTime(txtDate.Text), "dd-MM")
                    ElseIf Val(lng) = 6 Then
                        value = Format(Convert.ToDateTime(txtDate.Text), "dd-MMM")
                    ElseIf Val(lng) = 8 Then
                        value = Format(Convert.ToDateTime(txtDate.Text), "dd-MM-yy")
                    ElseIf Val(lng) = 9 Then
                        value = Format(Convert.ToDateTime(txtDate.Text), "dd-MMM-yy")
                    ElseIf Val(lng) = 10 Then
                        value = Format(Convert.ToDateTime(txtDate.Text), "dd-MM-yyyy")
                    ElseIf Val(lng) = 11 Then
                        value = Format(Convert.ToDateTime(txtDate.Text), "dd-MMM-yyyy")
                    End If
                Else
                    value = Format(Convert.ToDateTime(txtDate.Text), "dd-MM-yyyy")
                End If
            Case "BH_VOUCHERTYPE"
                If lng.Length > 0 Then
                    value = Mid(txtVchType.Text, 1, Val(lng))
                Else
                    value = txtVchType.Text
                End If
            Case "BF_VOUCHERTOTAL"
                ' dec sets the number of decimal places. dec 2 builds the pattern "0.00", so a
                ' total of 1234.5 becomes "1234.50", and dec 0 rounds to a whole number. Without
                ' dec, the label text is used as shown.
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        value = Format(Val(lblTotalCr.Text), "0." + New String("0"c, Val(dec)))
                    Else
                        value = Format(Val(lblTotalCr.Text), "0")
                    End If
                Else
                    value = lblTotalCr.Text
                End If
            Case "BH_LEDBALCUR"
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        ' Reads the first row of smsLedDt, so it depends on Design_Template having
                        ' loaded that table first.
                        value = Format(Val(smsLedDt.Rows(0).Item("balance")), "0." + New String("0"c, Val(dec)))
                    Else
                        value = Format(Val(smsLedDt.Rows(0).Item("balance")), "0")
                    End If
                Else
                    value = smsLedDt.Rows(0).Item("balance")
                End If
            Case "BH_REMARK1"
                If lng.Length > 0 Then
                    value = Mid(txtRemark1.Text, 1, Val(lng))
                Else
                    value = txtRemark1.Text
                End If
            Case "BH_REMARK2"
                If lng.Length > 0 Then
                    value = Mid(txtRemark2.Text, 1, Val(lng))
                Else
                    value = txtRemark2.Text
                End If
        End Select
        Return value
    End Function
    ''' <summary>
    ''' Resolves an item placeholder from row rowId of dtVoucher. Text fields are cut to lng
    ''' characters and numeric fields are formatted to dec places, as in sms_HeaderValue.
    ''' </summary>
    Private Function sms_ItemValue(ByVal var As String, ByVal lng As String, ByVal dec As String, ByVal rowId As Integer) As String
        Dim value As String = String.Empty
        Dim dr As DataRow = dtVoucher.Rows(rowId)
        Select Case var
            Case "BI_PROD"
                If lng.Length > 0 Then
                    value = Mid(dr("billname"), 1, Val(lng))
                Else
                    value = dr("billname")
                End If
            Case "BI_SMSCODE"
                Dim icode As String = String.Empty
                ' Looks the item up in itemDt by code through a DataTable filter expression. If
                ' several rows match, the last one's smscode wins, and no match leaves the code
                ' empty.
                Dim rows() As DataRow = itemDt.Select("code=" & dr("code"))
                For Each row As DataRow In rows
                    icode = row("smscode")
                Next
                If lng.Length > 0 Then
                    value = Mid(icode, 1, Val(lng))
                Else
                    value = icode
                End If
            Case "BI_QTY"
                If dec.Length > 0 Then
                    value = Format(Val(dr("qty")), "0." + New String("0"c, Val(dec)))
                Else
                    value = dr("qty")
                End If
            Case "BI_UNIT1"
                ' Uses the same lookup by code and keeps the unit of the last matching row.
                Dim rows() As DataRow = itemDt.Select("code=" & dr("code"))
                For Each row As DataRow In rows
                    If lng.Length > 0 Then
                        value = Mid(row("unit"), 1, Val(lng))
                    Else
                        value = row("unit")
                    End If
                Next
            Case "BI_AMOUNT"
                If dec.Length > 0 Then
                    ' The amount comes from the rate_qty_dis column.
                    value = Format(Val(dr("rate_qty_dis")), "0." + New String("0"c, Val(dec)))
                Else
                    value = dr("rate_qty_dis")
                End If
        End Select
        Return value
    End Function
    ''' <summary>
    ''' DoWork handler that unpacks the ledger codes passed to the worker and hands them to
    ''' Update_Bill_Ledger with an empty SQL string. Any exception is shown in a message box instead
    ''' of ending the worker with an error.
    ''' </summary>
    Sub BgLedBalanceUpdate_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim args As ArgumentType = DirectCast(e.Argument, ArgumentType)
            Dim sql As String = ""
            Update_Bill_Ledger(sql, args._LedgerCodes)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' DoWork handler that runs Update_OutStanding and shows exceptions the same way.
    ''' </summary>
    Sub BgLedOutstandingUpdate_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Try
            Update_OutStanding()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the wait form and makes sure a PDF printer is chosen. Prints the document to PDF when
    ''' the WhatsApp template needs a header, then sends to the mobile number of the first voucher
    ''' row.
    ''' </summary>
    Private Sub WhApp_Sending(ByVal document As PrintDocument, ByVal sms As String)
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Whats App"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        Dim SERIALIZER As New JavaScriptSerializer
        ' When no PDF printer is set, the user picks one. The choice is stored in slipno.misc17
        ' (row srno 2) and in the in-memory setting, so later sends skip the prompt. A cancelled
        ' dialog leaves the setting empty.
        If setupmodule.Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" & vbCrLf & "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim pdialog As New PrintDialog()
            pdialog.AllowSomePages = False
            If pdialog.ShowDialog = DialogResult.OK Then
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                cn.Open()
                Dim cmd As New OleDbCommand With {.Connection = cn}
                cmd.CommandText = "update slipno set misc17=? where srno=2"
                cmd.Parameters.AddWithValue("@a", pdialog.PrinterSettings.PrinterName)
                cmd.ExecuteNonQuery()
                setupmodule.Setting.PrintToPDF = pdialog.PrinterSettings.PrinterName
            End If
        End If

        ' Template 26 is fetched as JSON and deserialized only to read its header kind. The raw
        ' JSON is also passed on to SendWhatsAppMessage.
        Dim WhTemplate As String = Design_WABATemplate(26)
        Dim EmailTemplate As WhatsAppModule.WabaTemplateClass = SERIALIZER.Deserialize(Of WhatsAppModule.WabaTemplateClass)(WhTemplate)

        Dim sendTo As String = String.Empty
        sendTo = dtVoucher.Rows(0)("mobile")

        Try
            ' Creation errors are ignored; CreateDirectory does nothing when the folder already
            ' exists.
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\WhatsAppDoc")
        Catch ex As Exception

        End Try

        Dim FolderName As String = "WhatsAppDoc"
        ' A PDF printer whose name contains "DO", in any case, saves into the Exports folder
        ' instead.
        If InStr(UCase(setupmodule.Setting.PrintToPDF), "DO") > 0 Then
            FolderName = "Exports"
        End If

        Dim Generator As Random = New Random()

        ' The file name is the cleaned party name, a timestamp down to the second with AM/PM, and
        ' compshort.
        Dim Filen As String = ReplaceSpecialChar(myPartyName) & "_" & Format(Now, "dd_MM_yyyy_h_mm_ss_tt_") & compshort & ".pdf"
        ' Only templates with a header get a PDF. pageWidth and pageHeight become a custom paper
        ' size when both configured page dimensions are positive.
        If EmailTemplate.TemplateHeader <> "No Header" Then
            filename = My.Application.Info.DirectoryPath & "\" & FolderName & "\" & Filen
            document.DocumentName = filename
            document.PrinterSettings.PrinterName = setupmodule.Setting.PrintToPDF
            document.PrinterSettings.PrintToFile = True
            document.PrinterSettings.PrintFileName = filename
            If Val(ftp_PageSizeWIDTH) > 0 AndAlso Val(ftp_PageSizeHEIGHT) > 0 Then
                document.DefaultPageSettings.PaperSize = New PaperSize("Custom Size", pageWidth, pageHeight)
                document.PrinterSettings.DefaultPageSettings.PaperSize = New PaperSize("Custom Size", pageWidth, pageHeight)
            End If
            Try
                document.Print()
            Catch ex As Exception
                ' A failed print shows the printer name, and sending still goes ahead with the
                ' same file name.
                MsgBox(setupmodule.Setting.PrintToPDF & vbCrLf & "")
            End Try
        Else
            ' With no header, both file names are cleared before sending.
            Filen = String.Empty
            filename = String.Empty
        End If
        document.Dispose()
        ' The SMS text goes as the message body only when WhatsAppWithMessage is "Y"; otherwise
        ' "-" is sent.
        SendWhatsAppMessage(sendTo, IIf(setupmodule.Setting.WhatsAppWithMessage = "Y", sms, "-"), filename, Filen, "", WhTemplate)
        pleasewaitform.Close()
        WaitShadow.Close()
        ' After sending returns, the wait forms are closed and this form is re-enabled and
        ' focused.
        Me.Enabled = True
        Me.Focus()
    End Sub

End Class

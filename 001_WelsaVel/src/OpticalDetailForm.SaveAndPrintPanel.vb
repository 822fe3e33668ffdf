' Saves an optical job from the entry panel and then switches the form to a print panel. From that
' panel the job card can be printed, previewed, emailed as a PDF, or sent over WhatsApp. Saving
' locks panelEntryMain and raises the print panel through shado. Leaving the print panel either
' returns to OpticalJobListForm (modify mode) or unlocks the entry panel for a new job number.
' Before building a document with format_PrintJobCard, every output action sets the shared PageNo,
' vouchernoString and challanString. Email and WhatsApp share one PDF printer setting, and each
' writes the job card to a file through that printer.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Partial Friend Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BtnWhatsApp As Button
    Public WithEvents LblSalesMan As Label
    Public WithEvents TxtSalMan As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents TxtAdvanceName As TextBox

    ''' <summary>
    ''' Sizes panelPrintShadow to the chosen panel and offsets it 15 pixels right and down to form a
    ''' drop shadow. BringToFront then keeps the panel above its shadow. For example, a panel at
    ''' Left 100, Top 50 puts the shadow at 115, 65. Only the exact, case-sensitive values "print",
    ''' "Cancel" and "Delete" match; any other value changes nothing.
    ''' </summary>
    Sub shado(ByRef frm As String)
        If frm = "print" Then
            panelPrintShadow.Width = panelPrintBut.Width
            panelPrintShadow.Height = panelPrintBut.Height
            panelPrintShadow.Left = panelPrintBut.Left + 15
            panelPrintShadow.Top = panelPrintBut.Top + 15
            panelPrintShadow.Visible = True
            panelPrintBut.Visible = True
            panelPrintBut.BringToFront()
        ElseIf frm = "Cancel" Then
            panelPrintShadow.Width = panelCancel.Width
            panelPrintShadow.Height = panelCancel.Height
            panelPrintShadow.Left = panelCancel.Left + 15
            panelPrintShadow.Top = panelCancel.Top + 15
            panelPrintShadow.Visible = True
            panelCancel.Visible = True
            panelCancel.BringToFront()
        ElseIf frm = "Delete" Then
            panelPrintShadow.Width = panelDelete.Width
            panelPrintShadow.Height = panelDelete.Height
            panelPrintShadow.Left = panelDelete.Left + 15
            panelPrintShadow.Top = panelDelete.Top + 15
            panelPrintShadow.Visible = True
            panelDelete.Visible = True
            panelDelete.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' sender is typed Object, so these colour assignments use late binding and work for any
    ''' control that has BackColor and ForeColor.
    ''' </summary>
    Private Sub btnModifyAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnModifyAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = Color.White
        sender.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' Three checks run in order before anything is saved: a customer other than the placeholder,
    ''' an item other than the placeholder, and a quantity above zero on at least one eye. Val
    ''' returns 0 for blank or non-numeric text, so R qty "0" with L qty "1" passes, but both blank
    ''' fails.
    ''' </summary>
    Public Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        If Trim(txtPartyName.Text) <> "Select Customer" Then
            If Trim(txtItemNameR.Text) <> "Select Item" Then
                If Val(txtR_qty.Text) > 0 Or Val(txtL_qty.Text) > 0 Then
                    ' The form is disabled so nothing can be edited while saving. WaitShadow is
                    ' closed and reshown so it can be realigned over pleasewaitform.
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    pleasewaitform.lblMsg1.Text = "Saving Job"
                    WaitShadow.ShadoAlign(pleasewaitform)
                    WaitShadow.Refresh()
                    pleasewaitform.Refresh()
                    ' UPDATE_DIS runs before any SMS, so the message goes out only after this step
                    ' returns.
                    UPDATE_DIS()
                    ' A SmsJobSend value of "X" skips the SMS. Any other value sends it, using the
                    ' party mobile number shown in the wait form.
                    If Setting.SmsJobSend <> "X" Then
                        pleasewaitform.lblMsg1.Text = "Sending Message To"
                        pleasewaitform.lblMsg2.Text = myPartyMobileNo
                        pleasewaitform.Refresh()
                        Call SendSmsJob()
                    Else
                        Me.Enabled = True
                    End If
                    ' After saving, the entry panel stays locked and focus moves to the print
                    ' button, so pressing Enter prints at once.
                    panelEntryMain.Enabled = False
                    shado("print")
                    btnJobPrintSingle.Focus()
                    pleasewaitform.Close()
                    WaitShadow.Close()
                Else
                    MsgBox("Please fill QTY > 0")
                End If
            Else
                MsgBox("Please Select any item")
            End If

        Else
            MsgBox("Please Select any Customer or Create New")
        End If
    End Sub
    ''' <summary>
    ''' ifIndex is the slot of the open item list form. It is closed first and then decremented, so
    ''' the next form opened reuses the right slot. In modify mode control goes back to the job
    ''' list; otherwise the main form is re-enabled.
    ''' </summary>
    Private Sub btnExitMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExitMain.Click
        If meLoadAs = "modify" Then
            OpticalJobListForm.Enabled = True
            OpticalJobListForm.DGV.Focus()
            newItemListForm(ifIndex).Close()
            ifIndex = ifIndex - 1
            Me.Close()
        Else
            newItemListForm(ifIndex).Close()
            ifIndex = ifIndex - 1
            ShadowForm.Close()
            Me.Close()
            Call loadframe()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' ChangeTextForAll sees every key first. Then Enter (13) moves to preview and Escape (27)
    ''' leaves the print panel. Ctrl+F arrives as character 6; it runs Format_Direct_Call and is
    ''' marked handled, so the character is not typed into the box.
    ''' </summary>
    Private Sub txtFormatNameJOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatNameJOB.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, sender, myFormatNameJOB)
        If KeyAscii = 13 Then
            btnJobPreviewSingle.Focus()
        ElseIf KeyAscii = 27 Then
            btnExitPrint_Click(btnExitPrint, New System.EventArgs())
        ElseIf KeyAscii = 6 Then
            Call Format_Direct_Call()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' One shared highlight handler for every button on the print panel, matching the colours of
    ''' btnModifyAll_Enter.
    ''' </summary>
    Private Sub btnPrintPanel_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Enter, btnJobPrintSingle.Enter, btnExitMain.Enter, btnJobPreviewSingle.Enter, btnExitPrint.Enter, BtnEmail.Enter, BtnWhatsApp.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White

    End Sub
    Private Sub btnPrintPanel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Leave, btnJobPrintSingle.Leave, btnExitMain.Leave, btnJobPreviewSingle.Leave, btnExitPrint.Leave, BtnEmail.Leave, BtnWhatsApp.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.DarkBlue


    End Sub

    ''' <summary>
    ''' On any print-panel button, F reveals and loads the format name box, and Escape acts like the
    ''' exit button.
    ''' </summary>
    Private Sub BtnEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BtnEmail.KeyDown, btnJobPrintSingle.KeyDown, btnJobPreviewSingle.KeyDown, btnExitPrint.KeyDown, BtnWhatsApp.KeyDown
        If e.KeyCode = Keys.F Then
            txtFormatNameJOB.Visible = True
            LoadFormatName_Job()
            txtFormatNameJOB.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            btnExitPrint_Click(btnExitPrint, New System.EventArgs())
        End If

    End Sub


    ''' <summary>
    ''' The entry number is wrapped in single quotes for challanString, so J/12 becomes 'J/12'. The
    ''' format name is passed only when AskJobFormat is "Y"; otherwise an empty name is passed.
    ''' </summary>
    Public Sub btnJobPrintSingle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJobPrintSingle.Click
        Me.Enabled = False
        PageNo = 1
        vouchernoString = MyVoucherNo & ""
        challanString = "'" & txtEntryNo.Text & "'"
        jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)
        jobPrintDocument.Print()
        ' The printed-copy update runs on a new BackgroundWorker using
        ' MainMdi.bgWorkPrintUpdate_DoWork. The voucher number travels in
        ' ArgumentPrintUpdateVoucher, and the form re-enables without waiting for the worker.
        Dim Tmp As New ArgumentPrintUpdateVoucher()
        Tmp._Voucher = MyVoucherNo
        Dim bgWorkUpdateCopies As New System.ComponentModel.BackgroundWorker
        AddHandler bgWorkUpdateCopies.DoWork, AddressOf MainMdi.bgWorkPrintUpdate_DoWork
        bgWorkUpdateCopies.RunWorkerAsync(Tmp)

        Me.Enabled = True
        btnExitPrint.Focus()
    End Sub
    ''' <summary>
    ''' Builds the same document as printing but hands it to PrintPriviewForm, along with this form
    ''' and this button as FromForm and FromFormFocus. The form stays disabled after this method
    ''' returns.
    ''' </summary>
    Private Sub btnJobPreviewSingle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJobPreviewSingle.Click
        Me.Enabled = False

        PageNo = 1
        vouchernoString = MyVoucherNo & ""
        challanString = "'" & txtEntryNo.Text & "'"
        PrintPriviewForm.totalPage = 1
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = btnJobPreviewSingle
        PrintPriviewForm.myEmailTo = myPartyEmail
        ' For preview, the patient mobile number wins when its box is visible and not blank;
        ' otherwise the party mobile number is used.
        If txtPatMobile.Visible = True AndAlso txtPatMobile.Text.Trim.Length > 0 Then
            PrintPriviewForm.myMobileNo = txtPatMobile.Text
        Else
            PrintPriviewForm.myMobileNo = myPartyMobileNo
        End If
        PrintPriviewForm.myDocNameNo = txtEntryNo.Text
        PrintPriviewForm.Show()
        PrintPriviewForm.PrintPreviewControl1.Document = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)

    End Sub
    ''' <summary>
    ''' In modify mode the job list is refilled with DGV_Fill before it regains focus, so it shows
    ''' the saved changes. Otherwise the print panel and its shadow are hidden, a new "J" number is
    ''' fetched, and Job_NameIndex and both old item codes are reset to 0 for the next entry.
    ''' </summary>
    Private Sub btnExitPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExitPrint.Click
        If meLoadAs = "modify" Then
            OpticalJobListForm.DGV_Fill()
            OpticalJobListForm.Enabled = True
            OpticalJobListForm.DGV.Focus()
            newItemListForm(ifIndex).Close()
            ifIndex = ifIndex - 1
            Me.Close()
        Else
            panelPrintBut.Visible = False
            panelPrintShadow.Visible = False
            panelEntryMain.Enabled = True
            Job_NameIndex = 0
            txtEntryNo.Text = GetNewBillNo("J", True, "no", mySeries)
            align()
            myOldItemR_Code = 0
            myOldItemL_Code = 0
            txtEntryDate.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Builds the document exactly as printing does and passes it on. The form stays disabled here;
    ''' Email_Sending re-enables it only if the printer dialog is cancelled.
    ''' </summary>
    Sub BtnEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnEmail.Click
        Me.Enabled = False
        PageNo = 1
        vouchernoString = MyVoucherNo & ""
        challanString = "'" & txtEntryNo.Text & "'"
        jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)
        Call Email_Sending(jobPrintDocument)
    End Sub
    ''' <summary>
    ''' Writes the job card to a PDF through the PDF printer, then sends an order summary to the
    ''' customer over WhatsApp.
    ''' </summary>
    Sub BtnWhatsApp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnWhatsApp.Click
        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Email"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        PageNo = 1
        vouchernoString = MyVoucherNo & ""
        challanString = "'" & txtEntryNo.Text & "'"
        jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)
        ' The PDF printer is asked for only once. The chosen name is stored in slipno.misc17 for
        ' srno=2 and cached in Setting. If the dialog is cancelled, nothing is sent.
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" + Chr(13) + Chr(10) + "If PDF printer is not installed, Please install it Before Using Email Service")

            Dim pdoc As New PrintDialog
            pdoc.AllowSomePages = False
            If pdoc.ShowDialog() = DialogResult.OK Then
                Dim con As New OleDbConnection
                con.ConnectionString = connectionString
                con.Open()
                Dim command As New OleDbCommand
                command.Connection = con
                command.CommandText = "update slipno set misc17=? where srno=2"
                command.Parameters.AddWithValue("@a", CType(pdoc.PrinterSettings.PrinterName, String))
                command.ExecuteNonQuery()
                con.Close()
                Setting.PrintToPDF = pdoc.PrinterSettings.PrinterName
            Else
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                Exit Sub
            End If
        End If
        ' Any error from creating the folder is ignored. CreateDirectory does nothing when the
        ' folder already exists.
        Try
            System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath + "\WhatsAppDoc")
        Catch ex As Exception

        End Try
        Dim FolderName As String = "WhatsAppDoc"
        ' If the PDF printer name contains "DO" (case-insensitive, through UCase), the file goes
        ' to the Exports folder instead of WhatsAppDoc.
        If InStr(UCase(Setting.PrintToPDF), "DO") > 0 Then
            FolderName = "Exports"
        End If

        Dim rand As New Random
        ' Slashes in the entry number would act as path separators, so they are replaced with
        ' dashes: J/15 becomes J-15. The timestamp down to seconds, with AM/PM, keeps repeated
        ' sends from overwriting one another.
        Module1.filename = My.Application.Info.DirectoryPath + "\" + FolderName + "\" & Replace(txtEntryNo.Text, "/", "-") & "_" & Format(Now, "dd_MM_yyyy_h_mm_ss_tt_") & compshort & ".pdf"
        jobPrintDocument.DocumentName = Module1.filename
        ' PrintToFile with PrintFileName sends the printer output to that file instead of a
        ' device, which is how the PDF is produced.
        jobPrintDocument.PrinterSettings.PrinterName = CType(Setting.PrintToPDF, String)
        jobPrintDocument.PrinterSettings.PrintToFile = True
        jobPrintDocument.PrinterSettings.PrintFileName = Module1.filename
        jobPrintDocument.Print()


        ' Asterisks mark bold text in WhatsApp. The RIGHT and LEFT eye blocks appear only for eyes
        ' with quantity above zero, and the frame line only when a frame name is entered.
        Dim msg_Part1 As String = "Dear Sir," & vbCrLf & "Your order no. is *" & txtEntryNo.Text & "* and Date *" & txtEntryDate.Text & "*" & vbCrLf
        msg_Part1 = msg_Part1 & "Order details are" & vbCrLf
        msg_Part1 = msg_Part1 & "Product: *" & txtItemNameR.Text & "*" & vbCrLf
        If Val(txtR_qty.Text) > 0 Then
            msg_Part1 = msg_Part1 & "Eye: *RIGHT*" & vbCrLf
            msg_Part1 = msg_Part1 & "Sph: *" & txtR_sph.Text & "*" & vbCrLf
            msg_Part1 = msg_Part1 & "Cyl: *" & txtR_cyl.Text & "*" & vbCrLf
            msg_Part1 = msg_Part1 & "Axis: *" & txtR_axis.Text & "*" & vbCrLf
            msg_Part1 = msg_Part1 & "Add: *" & txtR_add.Text & "*" & vbCrLf
        End If
        If Val(txtL_qty.Text) > 0 Then
            msg_Part1 = msg_Part1 & "Eye: *LEFT*" & vbCrLf
            msg_Part1 = msg_Part1 & "Sph: *" & txtL_sph.Text & "*" & vbCrLf
            msg_Part1 = msg_Part1 & "Cyl: *" & txtL_cyl.Text & "*" & vbCrLf
            msg_Part1 = msg_Part1 & "Axis: *" & txtL_axis.Text & "*" & vbCrLf
            msg_Part1 = msg_Part1 & "Add: *" & txtL_add.Text & "*" & vbCrLf
        End If
        If Trim(txtF_name.Text).Length > 0 Then
            msg_Part1 = msg_Part1 & "Frame: *" & txtF_name.Text & "*" & vbCrLf
        End If

        msg_Part1 = msg_Part1 & "Thanks" & vbCrLf & "_from_" & vbCrLf & SmsModule.GetWhatsAppCompanyInfo()
        ' When template 23 has text, Design_Template's result replaces the whole message built
        ' above.
        Dim msg As String = Get_SmsTemplate(23)
        If msg.Length > 0 Then
            msg_Part1 = Design_Template(msg)
        End If
        ' Here the party mobile number comes first and the patient mobile is only a fallback, the
        ' opposite order to preview.
        Dim SendTo As String = myPartyMobileNo
        If SendTo.Trim.Length = 0 Then SendTo = txtPatMobile.Text
        ' UrlEncode turns spaces into + and line breaks into %0D%0A before the message is passed
        ' to SendWhatsAppMessage.
        msg_Part1 = System.Web.HttpUtility.UrlEncode(msg_Part1)

        SendWhatsAppMessage(SendTo, msg_Part1, "", "", "", "")

        pleasewaitform.Close()
        WaitShadow.Close()

        Me.Enabled = True
        btnExitPrint.Focus()
    End Sub
    ''' <summary>
    ''' Prints the given document to a PDF in EXPORTs, then opens WavesMailerForm with the party
    ''' addresses and the PDF attached. On the first use it asks for the PDF printer, saves that
    ''' printer the same way as the WhatsApp path, and caches it in Setting.
    ''' </summary>
    Private Sub Email_Sending(ByVal document As PrintDocument)
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Email"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" + Chr(13) + Chr(10) + "If PDF printer is not installed, Please install it Before Using Email Service")

            Dim pdoc As New PrintDialog
            pdoc.AllowSomePages = False
            If pdoc.ShowDialog() = DialogResult.OK Then
                Dim con As New OleDbConnection
                con.ConnectionString = connectionString
                con.Open()
                Dim command As New OleDbCommand
                command.Connection = con
                command.CommandText = "update slipno set misc17=? where srno=2"
                command.Parameters.AddWithValue("@a", CType(pdoc.PrinterSettings.PrinterName, String))
                command.ExecuteNonQuery()
                con.Close()
                Setting.PrintToPDF = pdoc.PrinterSettings.PrinterName
            Else
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                Exit Sub
            End If
        End If
        Dim rand As New Random
        ' The name has no timestamp, so emailing the same entry again reuses the file name
        ' PurchaseOrder_<entry number>.pdf.
        Module1.filename = My.Application.Info.DirectoryPath + "\EXPORTs\" & "PurchaseOrder_" & txtEntryNo.Text & ".pdf"
        document.DocumentName = Module1.filename
        document.PrinterSettings.PrinterName = CType(Setting.PrintToPDF, String)
        document.PrinterSettings.PrintToFile = True
        document.PrinterSettings.PrintFileName = Module1.filename
        document.Print()
        Me.Focus()
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()

        pleasewaitform.Close()
        WaitShadow.Close()
        ' The form is disabled again while the mailer is open, and ShadowForm2 is reopened so it
        ' can be aligned behind the mailer.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()


        ' Tells the mailer which form it came from and to return focus to BtnEmail.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = BtnEmail
        WavesMailerForm.txtTo.Text = myPartyEmail
        ' A non-blank CRM email goes in CC in preference to the party's CC email. Appending ""
        ' turns Nothing into an empty string.
        If Trim(myPartyCrmEmail & "").Length > 0 Then
            WavesMailerForm.txtCC.Text = myPartyCrmEmail & ""
        Else
            WavesMailerForm.txtCC.Text = myPartyCCEmail & ""
        End If
        WavesMailerForm.txtBCC.Text = myPartyBCCEmail & ""
        WavesMailerForm.txtSubject.Text = "Purchase Order " & txtEntryNo.Text
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith Order details." & vbCrLf & vbCrLf & "Thanks"

        ' The attachment path goes into row 0 of the "note" column. That is the row just added
        ' only when the grid was empty.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows.Item(0).Cells("note").Value = Module1.filename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
        pleasewaitform.Close()

        WaitShadow.Close()
    End Sub

End Class

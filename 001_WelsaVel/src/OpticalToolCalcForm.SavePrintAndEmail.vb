' Handles the save, print, preview, email and WhatsApp steps of a job-entry form. Saving checks
' the customer, item and quantity, calls UPDATE_DIS, may call SendSmsJob, and then shows the print
' panel through shado. Each output handler resets PageNo, vouchernoString and challanString before
' asking format_PrintJobCard for a PrintDocument. The email and WhatsApp paths print that document
' to a PDF file through the printer named in Setting.PrintToPDF. If that setting is empty, they
' ask the user for a printer and store the choice in the slipno table. Most handlers disable the
' form and show the WaitShadow/pleasewaitform overlay while they work, and each restores the UI on
' its own exit paths.
Option Strict Off
Option Explicit On

Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form
#Region "Global Variables "
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#End Region
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these labels' events.
    ''' </summary>
    Public WithEvents Label14 As Label
    Public WithEvents LblRemark As Label
    Public WithEvents LblLAxisTool As Label
    Public WithEvents LblRAxisTool As Label
    Public WithEvents LblLCrossTool As Label
    Public WithEvents LblRCrossTool As Label
    Public WithEvents LblLBaseTool As Label
    Public WithEvents LblRBaseTool As Label
    Public WithEvents Label15 As Label
    Public WithEvents LblLCurvTool As Label
    Public WithEvents LblRCurvTool As Label
    ''' <summary>
    ''' Gives the panel named by frm a drop shadow. panelPrintShadow takes the panel's size and is
    ''' placed 15 pixels right and 15 down, so a panel at Left 100, Top 50 gets a shadow at 115, 65.
    ''' BringToFront keeps the panel above its shadow. A value other than "print", "Cancel" or
    ''' "Delete" changes nothing.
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
    ''' There is no Handles clause, so this runs only if attached with AddHandler. The sender is
    ''' late-bound, which compiles only because Option Strict is Off.
    ''' </summary>
    Private Sub btnModifyAll_Enter(ByVal sender As Object, ByVal e As EventArgs)
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnModifyAll_Leave(ByVal sender As Object, ByVal e As EventArgs)
        sender.BackColor = Color.White
        sender.ForeColor = Color.DarkBlue
    End Sub
    ''' <summary>
    ''' Checks run in order: customer, then item, then quantity. One eye with a quantity is enough;
    ''' Val reads blank or non-numeric text as 0. For example, R qty "2" with L qty blank gives 2
    ''' &gt; 0, so the job is saved.
    ''' </summary>
    Public Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        If Trim(txtPartyName.Text) <> "Select Customer" Then
            If Trim(txtItemNameR.Text) <> "Select Item" Then
                If Val(txtR_qty.Text) > 0 Or Val(txtL_qty.Text) > 0 Then
                    ' Disables the form so the save can't be started twice while it runs.
                    Me.Enabled = False
                    Me.Focus()
                    ' Closing and then showing the overlay gives a fresh wait display. The Refresh
                    ' calls force a repaint because the rest of this handler runs on the UI
                    ' thread.
                    WaitShadow.Close()
                    WaitShadow.Show()
                    pleasewaitform.lblMsg1.Text = "Saving Job"
                    WaitShadow.ShadoAlign(pleasewaitform)
                    WaitShadow.Refresh()
                    pleasewaitform.Refresh()
                    UPDATE_DIS()
                    ' "X" turns off the job SMS; only in that branch does this handler re-enable
                    ' the form.
                    If Setting.SmsJobSend <> "X" Then
                        pleasewaitform.lblMsg1.Text = "Sending Message To"
                        pleasewaitform.lblMsg2.Text = myPartyMobileNo
                        pleasewaitform.Refresh()
                        SendSmsJob()
                    Else
                        Me.Enabled = True
                    End If
                    ' Locks the entry area while the print panel is up; btnExitPrint_Click unlocks
                    ' it in new-entry mode.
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
                Exit Sub
            End If
        Else
            MsgBox("Please Select any Customer or Create New")
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Both branches close the form at newItemListForm(ifIndex) and then decrement ifIndex,
    ''' treating the array as a stack. "new" mode returns focus to OpticalJobListForm. Otherwise it
    ''' closes ShadowForm, calls loadframe and returns focus to mainform.
    ''' </summary>
    Private Sub btnExitMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExitMain.Click
        If meLoadAs = "new" Then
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
            loadframe()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If

    End Sub
    ''' <summary>
    ''' ChangeTextForAll sees every key first. Then Enter (13) moves to preview, Esc (27) acts like
    ''' the exit button, and Ctrl+F (6) calls Format_Direct_Call. e.Handled is set only for Ctrl+F,
    ''' so only that character is kept out of the box.
    ''' </summary>
    Private Sub txtFormatNameJOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatNameJOB.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, sender, myFormatNameJOB)
        If keyAscii = 13 Then
            btnJobPreviewSingle.Focus()
        ElseIf keyAscii = 27 Then
            btnExitPrint_Click(btnExitPrint, New System.EventArgs())

        ElseIf keyAscii = 6 Then
            Format_Direct_Call()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' One highlight handler serves every print-panel button plus save and exit: blue with white
    ''' text on focus, reversed by the Leave handler below.
    ''' </summary>
    Private Sub btnPrintPanel_Enter(sender As Object, e As EventArgs) Handles btnJobPrintSingle.Enter,
                                                                              btnJobPreviewSingle.Enter,
                                                                              btnExitPrint.Enter,
                                                                              BtnEmail.Enter,
                                                                              BtnWhatsApp.Enter,
                                                                              btnExitMain.Enter,
                                                                              btnSave.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPrintPanel_Leave(sender As Object, e As EventArgs) Handles btnJobPrintSingle.Leave,
                                                                              btnJobPreviewSingle.Leave,
                                                                              btnExitPrint.Leave,
                                                                              BtnEmail.Leave,
                                                                              BtnWhatsApp.Leave,
                                                                              btnExitMain.Leave,
                                                                              btnSave.Leave

        sender.BackColor = Color.White
        sender.ForeColor = Color.DarkBlue

    End Sub

    ''' <summary>
    ''' F reveals the format-name box and loads its choices through LoadFormatName_Job. Escape does
    ''' the same as the exit button.
    ''' </summary>
    Private Sub BtnEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles btnJobPrintSingle.KeyDown,
                                                                        btnJobPreviewSingle.KeyDown,
                                                                        btnExitPrint.KeyDown,
                                                                        BtnEmail.KeyDown,
                                                                        BtnWhatsApp.KeyDown

        If e.KeyCode = Keys.F Then
            txtFormatNameJOB.Visible = True
            LoadFormatName_Job()
            txtFormatNameJOB.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            btnExitPrint_Click(btnExitPrint, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' PageNo must be 1 before format_PrintJobCard builds the document. challanString wraps the
    ''' entry number in single quotes, so "J/12" becomes "'J/12'".
    ''' </summary>
    Public Sub btnJobPrintSingle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJobPrintSingle.Click
        Me.Enabled = False
        PageNo = 1
        vouchernoString = MyVoucherNo & String.Empty
        challanString = "'" & txtEntryNo.Text & "'"
        ' The format name is passed only when Setting.AskJobFormat is "Y"; otherwise an empty
        ' string goes in. IIf evaluates both branches either way.
        jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)
        jobPrintDocument.Print()
        Dim UpdatePrintArgument = New ArgumentPrintUpdateVoucher
        UpdatePrintArgument._Voucher = MyVoucherNo
        ' The print-status update runs on a BackgroundWorker with the voucher in its argument. The
        ' form is re-enabled straight away without waiting for it to finish.
        Dim UpdatePrintData As New System.ComponentModel.BackgroundWorker
        AddHandler UpdatePrintData.DoWork, AddressOf MainMdi.bgWorkPrintUpdate_DoWork
        UpdatePrintData.RunWorkerAsync(UpdatePrintArgument)

        Me.Enabled = True
        btnExitPrint.Focus()

    End Sub
    ''' <summary>
    ''' PrintPriviewForm gets its return form, focus control and contact details before Show, and
    ''' its document after. This handler leaves Me disabled.
    ''' </summary>
    Private Sub btnJobPreviewSingle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJobPreviewSingle.Click
        Me.Enabled = False
        PageNo = 1
        vouchernoString = MyVoucherNo & String.Empty
        challanString = "'" & txtEntryNo.Text & "'"
        PrintPriviewForm.totalPage = 1
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = btnJobPreviewSingle
        PrintPriviewForm.myEmailTo = myPartyEmail
        PrintPriviewForm.myMobileNo = myPartyMobileNo
        PrintPriviewForm.myDocNameNo = txtEntryNo.Text
        PrintPriviewForm.Show()
        PrintPriviewForm.PrintPreviewControl1.Document = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)

    End Sub
    ''' <summary>
    ''' In modify mode, refreshes the job list grid and closes this form. Otherwise it hides the
    ''' print panel and its shadow and prepares a fresh entry. It assigns the next number from
    ''' GetNewBillNo, and zeroing the old item codes clears what was remembered from the previous
    ''' job.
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
    ''' Disables the form and builds the same job document as printing, then hands it to
    ''' Email_Sending.
    ''' </summary>
    Public Sub BtnEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnEmail.Click
        Me.Enabled = False
                PageNo = 1
                vouchernoString = MyVoucherNo & String.Empty
                challanString = "'" & txtEntryNo.Text & "'"
                jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)
                Email_Sending(jobPrintDocument)

    End Sub
    ''' <summary>
    ''' Builds the job PDF, then opens a WhatsApp message with order details for the party's mobile
    ''' number.
    ''' </summary>
    Public Sub BtnWhatsApp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnWhatsApp.Click
        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Email"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        PageNo = 1
        vouchernoString = MyVoucherNo & String.Empty
        challanString = "'" & txtEntryNo.Text & "'"
        jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)


        ' An empty PDF printer setting triggers a one-time choice. The chosen name is written to
        ' misc17 of slipno row srno=2 and to Setting.PrintToPDF, so later calls skip the prompt.
        ' Cancelling restores the UI and exits.
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" & vbCrLf & "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim PrtDlg As New PrintDialog With {.AllowSomePages = False}
            If PrtDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim CnCompArr As New OleDb.OleDbConnection With {.ConnectionString = connectionString}
                CnCompArr.Open()
                Dim comParr As New OleDb.OleDbCommand With {.Connection = CnCompArr}
                comParr.CommandText = "update slipno set misc17=? where srno=2"
                comParr.Parameters.AddWithValue("@a", PrtDlg.PrinterSettings.PrinterName)
                comParr.ExecuteNonQuery()
                CnCompArr.Close()
                Setting.PrintToPDF = PrtDlg.PrinterSettings.PrinterName
            Else
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                Exit Sub
            End If
        End If
        ' CreateDirectory does nothing if the folder already exists; any exception is swallowed so
        ' printing still proceeds.
        Try
            System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\WhatsAppDoc")
        Catch ex As Exception
        End Try
        Dim myFolder As String = "WhatsAppDoc"
        ' A printer name containing "DO", matched in any case, sends the file to the Exports
        ' folder instead.
        If InStr(UCase(Setting.PrintToPDF), "DO") > 0 Then myFolder = "Exports"
        Dim Example As System.Random = New System.Random()
        ' Slashes in the entry number become dashes so they can't act as path separators. For
        ' example, "J/12" gives "J-12_" followed by the dd_MM_yyyy_h_mm_ss_tt_ timestamp,
        ' compshort and ".pdf".
        filename = My.Application.Info.DirectoryPath & "\" & myFolder & "\" & Replace(txtEntryNo.Text, "/", "-") & "_" & Format(Now, "dd_MM_yyyy_h_mm_ss_tt_") & compshort & ".pdf"
        jobPrintDocument.DocumentName = filename
        ' PrintToFile with PrintFileName sends the printer's output to filename instead of paper.
        jobPrintDocument.PrinterSettings.PrinterName = Setting.PrintToPDF
        jobPrintDocument.PrinterSettings.PrintToFile = True
        jobPrintDocument.PrinterSettings.PrintFileName = filename
        jobPrintDocument.Print()
        ' Asterisks mark bold and underscores italics in WhatsApp text.
        Dim msg = "Dear Sir," & vbCrLf + "Your order no. is *" & txtEntryNo.Text & "* and Date *" & txtEntryDate.Text & "*" & vbCrLf
        msg = msg + "Order details are" & vbCrLf
        msg = msg + "Product: *" & txtItemNameR.Text & "*" & vbCrLf
        ' Each eye's block is added only when Val of its quantity is above 0, matching the save
        ' check.
        If Val(txtR_qty.Text) > 0 Then
            msg = msg + "Eye: *RIGHT*" & vbCrLf
            msg = msg + "Sph: *" & txtR_sph.Text & "*" & vbCrLf
            msg = msg + "Cyl: *" & txtR_cyl.Text & "*" & vbCrLf
            msg = msg + "Axis: *" & txtR_axis.Text & "*" & vbCrLf
            msg = msg + "Add: *" & txtR_add.Text & "*" & vbCrLf
        End If
        If Val(txtL_qty.Text) > 0 Then
            msg = msg + "Eye: *LEFT*" & vbCrLf
            msg = msg + "Sph: *" & txtL_sph.Text & "*" & vbCrLf
            msg = msg + "Cyl: *" & txtL_cyl.Text & "*" & vbCrLf
            msg = msg + "Axis: *" & txtL_axis.Text & "*" & vbCrLf
            msg = msg + "Add: *" & txtL_add.Text & "*" & vbCrLf
        End If
        If Trim(txtF_name.Text).Length > 0 Then
            msg = msg + "Frame: *" & txtF_name.Text & "*" & vbCrLf
        End If

        msg = msg + "Thanks" & vbCrLf + "_from_" & vbCrLf + GetWhatsAppCompanyInfo()

        ' UrlEncode makes the text fit for a URL, turning spaces into "+" and line breaks into
        ' %0d%0a.
        msg = System.Web.HttpUtility.UrlEncode(msg)
        SendWhatsAppMessage(myPartyMobileNo, msg, "", "", "", "")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        btnExitPrint.Focus()
    End Sub
    ''' <summary>
    ''' Uses the same PDF-printer prompt as WhatsApp, prints the given document to a file, then
    ''' opens WavesMailerForm with that file attached.
    ''' </summary>
    Private Sub Email_Sending(ByVal document As System.Drawing.Printing.PrintDocument)
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Email"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" & vbCrLf & "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim PrtDlg As New PrintDialog With {.AllowSomePages = False}
            If PrtDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim CnCompArr As New OleDb.OleDbConnection With {.ConnectionString = connectionString}
                CnCompArr.Open()
                Dim comParr As New OleDb.OleDbCommand With {.Connection = CnCompArr}
                comParr.CommandText = "update slipno set misc17=? where srno=2"
                comParr.Parameters.AddWithValue("@a", PrtDlg.PrinterSettings.PrinterName)
                comParr.ExecuteNonQuery()
                CnCompArr.Close()
                Setting.PrintToPDF = PrtDlg.PrinterSettings.PrinterName
            Else
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                Exit Sub
            End If
        End If


        Dim Example As System.Random = New System.Random()
        ' The name depends only on the entry number, with no timestamp.
        filename = My.Application.Info.DirectoryPath & "\EXPORTs\PurchaseOrder_" & txtEntryNo.Text & ".pdf"
        document.DocumentName = filename
        document.PrinterSettings.PrinterName = Setting.PrintToPDF
        document.PrinterSettings.PrintToFile = True
        document.PrinterSettings.PrintFileName = filename
        document.Print()

        ' These progress labels are painted once and then closed along with the overlay.
        Me.Focus()
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()

        pleasewaitform.Close()
        WaitShadow.Close()
        ' The form stays disabled while the mailer is open. meLoadFrom and meFocusTo tell
        ' WavesMailerForm which form and control it came from.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = BtnEmail
        WavesMailerForm.txtTo.Text = myPartyEmail
        ' The CRM email takes priority as CC when it is not blank; otherwise the party's CC email
        ' is used.
        If Trim(myPartyCrmEmail + String.Empty).Length > 0 Then
            WavesMailerForm.txtCC.Text = myPartyCrmEmail + String.Empty
        Else
            WavesMailerForm.txtCC.Text = myPartyCCEmail + String.Empty
        End If

        WavesMailerForm.txtBCC.Text = myPartyBCCEmail + String.Empty
        WavesMailerForm.txtSubject.Text = "Purchase Order " & txtEntryNo.Text
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith Order details." & vbCrLf & vbCrLf & "Thanks"
        ' Adds a row and writes the PDF path into the "note" cell of row 0.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = filename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' Get_email_id runs after the recipient, subject and message fields are filled.
        WavesMailerForm.Get_email_id()
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class

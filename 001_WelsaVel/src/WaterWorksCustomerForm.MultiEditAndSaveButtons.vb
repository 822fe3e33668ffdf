' Handles the save, print and preview steps of the customer form, plus one routine that rewrites a
' customer's ledger row. The Yes button on the save panel checks for a name, then branches on
' meLoadAs to Add_Customer or Update_Customer and afterwards to an optional SMS and the next form.
' Shadow places panelShadow behind whichever popup panel is open, and the cancel, Escape and print
' handlers hide that pair again and re-enable panelMain. Preview and print each build a new
' PrintDocument whose pages come from BlankForm_Print.
Imports System.Data.OleDb

Partial Public Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the ledgername row for myLedgerCode by deleting it and inserting a new one. Only
    ''' the code, name, two address lines and city come from the form; every other column gets a
    ''' fixed default. Sets anychangeindata and meAddNew to "yes", and btnSaveYes_Click reads
    ''' meAddNew to decide whether to reload the customer list.
    ''' </summary>
    Public Sub Update_Customer_MultiEditing()
        Try
            ' Nothing becomes an empty string, so the id parameters below always hold a string
            ' value.
            If myLedgerCode Is Nothing Then myLedgerCode = String.Empty
            If myMrCode Is Nothing Then myMrCode = String.Empty

            Dim con As OleDbConnection = New OleDbConnection()
            con.ConnectionString = connectionString
            con.Open()

            Dim updt As OleDbCommand = New OleDbCommand()

            updt.Connection = con
            ' OleDb binds ? placeholders by position, so the "@id" name is only a label.
            updt.CommandText = "delete from ledgername where id=? "
            updt.Parameters.AddWithValue("@id", myLedgerCode)
            updt.ExecuteNonQuery()


            Dim cmd As OleDbCommand = New OleDbCommand()
            cmd.Connection = con
            ' The 66 columns here pair by position with the 66 AddWithValue calls that follow. A
            ' column added or removed here needs a parameter added or removed at the same position
            ' below.
            cmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city, paradd2, paradd, paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd.Parameters.AddWithValue("@ordno", "C6")
            cmd.Parameters.AddWithValue("@ID", myLedgerCode)
            ' ordnoid is the "C6" prefix joined to the code, e.g. code "15" gives "C615".
            cmd.Parameters.AddWithValue("@ordnoid", "C6" & myLedgerCode)
            cmd.Parameters.AddWithValue("@scode", txtCode.Text)
            cmd.Parameters.AddWithValue("@lname", txtCname.Text)
            cmd.Parameters.AddWithValue("@ref", "O")
            cmd.Parameters.AddWithValue("@add", txtFname.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@city", txtPost.Text)
            cmd.Parameters.AddWithValue("@paradd2", "")
            cmd.Parameters.AddWithValue("@paradd", "")
            cmd.Parameters.AddWithValue("@paradd1", "")
            cmd.Parameters.AddWithValue("@office", "")
            cmd.Parameters.AddWithValue("@office1", "")
            cmd.Parameters.AddWithValue("@mobile", "")
            cmd.Parameters.AddWithValue("@phone", "")
            cmd.Parameters.AddWithValue("@Email", "")
            cmd.Parameters.AddWithValue("@Web", "")
            cmd.Parameters.AddWithValue("@confir", "")
            cmd.Parameters.AddWithValue("@desi", "")
            ' The tax, CST and DL headings get label text while their number columns stay empty.
            cmd.Parameters.AddWithValue("@sthed", "TIN No.")
            cmd.Parameters.AddWithValue("@stno", "")
            cmd.Parameters.AddWithValue("@csthed", "CST No.")
            cmd.Parameters.AddWithValue("@cstno", "")
            cmd.Parameters.AddWithValue("@dlhed", "DL No.")
            cmd.Parameters.AddWithValue("@dlno", "")
            cmd.Parameters.AddWithValue("@optype", "Dr")
            ' Amounts go in as text "0.00" with opening and balance type "Dr", so the new row
            ' starts with a zero debit balance.
            cmd.Parameters.AddWithValue("@opening", "0.00")
            cmd.Parameters.AddWithValue("@debit", "0.00")
            cmd.Parameters.AddWithValue("@credit", "0.00")
            cmd.Parameters.AddWithValue("@balance", "0.00")
            cmd.Parameters.AddWithValue("@baltype", "Dr")
            cmd.Parameters.AddWithValue("@group", "")
            cmd.Parameters.AddWithValue("@image", "")
            cmd.Parameters.AddWithValue("@trans", "")
            cmd.Parameters.AddWithValue("@type", "Retailer")
            cmd.Parameters.AddWithValue("@price", "Default")
            cmd.Parameters.AddWithValue("@duedays", "0")
            cmd.Parameters.AddWithValue("@tax", "0")
            cmd.Parameters.AddWithValue("@limit", 0)
            cmd.Parameters.AddWithValue("@no1", 0)
            cmd.Parameters.AddWithValue("@no2", 0)
            cmd.Parameters.AddWithValue("@con", "Only Indicate")
            cmd.Parameters.AddWithValue("@status", "Both")
            cmd.Parameters.AddWithValue("@rate", "")
            cmd.Parameters.AddWithValue("@form", "")
            cmd.Parameters.AddWithValue("@addis", 0)
            cmd.Parameters.AddWithValue("@bddis", 0)
            cmd.Parameters.AddWithValue("@disc1", 0)
            cmd.Parameters.AddWithValue("@disc2", 0)
            cmd.Parameters.AddWithValue("@mr", "")
            cmd.Parameters.AddWithValue("@area", "")
            cmd.Parameters.AddWithValue("@rout", "")
            cmd.Parameters.AddWithValue("@reasion", "")
            cmd.Parameters.AddWithValue("@mob2", "")
            cmd.Parameters.AddWithValue("@mob3", "")
            cmd.Parameters.AddWithValue("@mob4", "")
            cmd.Parameters.AddWithValue("@email2", "")
            cmd.Parameters.AddWithValue("@email3", "")
            cmd.Parameters.AddWithValue("@email4", "")
            ' Creator name and timestamp text are passed through EncryptData. The modified-by and
            ' modified-date fields get EncryptData of an empty string.
            cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
            ' edt holds only today's date at midnight, while cedt keeps the time inside its
            ' encrypted text.
            cmd.Parameters.AddWithValue("@edt", Now.Date)
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.ExecuteNonQuery()
            con.Close()
            ' These flags are set only after the insert succeeds, so an exception leaves them
            ' unchanged.
            anychangeindata = "yes"
            meAddNew = "yes"
        Catch ex As Exception
            ' Any failure from the open, the delete or the insert appears here as the full
            ' exception text.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the named panel and puts panelShadow 15 pixels right and below it at the same size,
    ''' giving a drop shadow. Values other than "print", "save" and "msg" change nothing.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "print" Then
            panelPrint.Visible = True
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Visible = True
        ElseIf pnl = "save" Then
            panelSave.Visible = True
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Visible = True
        ElseIf pnl = "msg" Then
            panelMessage.Visible = True
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' sender is typed Object, so ForeColor and BackColor are resolved at run time. The focused
    ''' button shows white on blue, and Leave restores blue on white.
    ''' </summary>
    Private Sub btnSaveYes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Enter, btnPrint.Enter, btnSaveYes.Enter, btnSaveNo.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnSaveYes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Leave, btnPrint.Leave, btnSaveYes.Leave, btnSaveNo.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' A non-blank customer name is required. After that, meLoadAs "new" adds and "modify" updates,
    ''' and any other value leaves the save panel open and does nothing.
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveYes.Click

        If txtCname.Text.Trim.Length > 0 Then


            If meLoadAs = "new" Then
                ' The save prompt is swapped for the message panel while Add_Customer runs, then
                ' everything is hidden. Refresh repaints before any SMS prompt.
                panelShadow.Visible = False
                panelSave.Visible = False
                lblMsg.Text = "Saving Customer"
                Shadow("msg")
                Add_Customer()
                panelShadow.Visible = False
                panelMessage.Visible = False
                panelMain.Enabled = True
                txtStatus.Focus()
                Refresh()
                ' SmsCrmEntry "S" sends the welcome SMS at once and "A" asks first. Any other
                ' value sends nothing.
                If Setting.SmsCrmEntry = "S" Then
                    SmsSend(Setting.SmsSenderid, txtMobile.Text, "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & Setting.SmsSignature, False, "")
                ElseIf Setting.SmsCrmEntry = "A" Then
                    reply = MsgBox("Send SMS", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        SmsSend(Setting.SmsSenderid, txtMobile.Text, "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & Setting.SmsSignature, False, "")
                    End If
                End If

                ' InStr uses a case-sensitive compare here, so comptype must contain "OPTICAL" in
                ' upper case. WaitShadow is closed before Show, then the optical power form opens
                ' in "new" mode for cid.
                If InStr(comptype, "OPTICAL") > 0 Then
                    WaitShadow.Close()
                    WaitShadow.Show()
                    OpticalPowerDetailForm.myCusCode = cid
                    OpticalPowerDetailForm.meLoadAs = "new"
                    OpticalPowerDetailForm.meLoadFrom = Me.Name
                    WaitShadow.ShadoAlign(OpticalPowerDetailForm)
                    OpticalPowerDetailForm.txtR_sph.Focus()
                Else
                    AlignMe()
                End If

            ElseIf meLoadAs = "modify" Then
                panelShadow.Visible = False
                panelSave.Visible = False
                lblMsg.Text = "Updating Customer"
                Shadow("msg")
                ' After Update_Customer this form closes and the list form is re-enabled. The list
                ' is reloaded only when meAddNew is "yes", a flag that
                ' Update_Customer_MultiEditing sets.
                Update_Customer()
                Me.Close()
                WaterWorksCustomerListForm.Enabled = True
                If meAddNew = "yes" Then WaterWorksCustomerListForm.Load_Members()
                WaterWorksCustomerListForm.DGV.Focus()
            End If
        Else
            MsgBox("Members are not Created without Name in English")
            ' Closes the save prompt and returns focus to the name box so it can be filled in.
            panelShadow.Visible = False
            panelSave.Visible = False
            panelMain.Enabled = True
            txtCname.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Cancelling the save hides the prompt and its shadow and returns focus to the status box.
    ''' </summary>
    Private Sub btnSaveNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()
    End Sub

    ''' <summary>
    ''' Escape on either save button acts as No.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnSaveNo_Click(btnSaveNo, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Only the exact text "UN-MARRIED" disables the anniversary date and clears it. Any other text
    ''' enables it again.
    ''' </summary>
    Private Sub txtMarried_TextChanged(sender As Object, e As EventArgs) Handles txtMarried.TextChanged
        If txtMarried.Text = "UN-MARRIED" Then
            txtAnnDate.Enabled = False
            txtAnnDate.Text = String.Empty
        Else
            txtAnnDate.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' This form stays disabled while the preview is open. FromForm and FromFormFocus tell the
    ''' preview form where to return, and the document is attached after Show.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim doc As New Printing.PrintDocument()

        AddHandler doc.PrintPage, AddressOf BlankForm_Print
        Me.Enabled = False
        PrintPriviewForm.totalPage = totalPage
        PrintPriviewForm.Show()
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = btnView
        PrintPriviewForm.PrintPreviewControl1.Document = doc
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Each print starts from a new document with the same page handler used by the preview.
        Dim Doc As New Printing.PrintDocument
        AddHandler Doc.PrintPage, AddressOf BlankForm_Print

        Doc.DocumentName = "WAVES-CustomerInfoForm"
        Dim PrintDiag As New PrintDialog
        PrintDiag.Document = Doc
        ' The user may pick a page range. The chosen printer settings, including copies, are
        ' copied onto the document before printing.
        PrintDiag.AllowSomePages = True
        If PrintDiag.ShowDialog = Windows.Forms.DialogResult.OK Then
            Doc.PrinterSettings = PrintDiag.PrinterSettings
            Doc.PrinterSettings.Copies = PrintDiag.PrinterSettings.Copies
            Doc.Print()
        End If

        ' The print panel closes whether the dialog was confirmed or cancelled.
        panelPrint.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()

    End Sub
    ''' <summary>
    ''' Escape on either print-panel button closes the panel without printing.
    ''' </summary>
    Private Sub btnView_KeyDown(sender As Object, e As KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelPrint.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            txtStatus.Focus()
        End If
    End Sub

End Class

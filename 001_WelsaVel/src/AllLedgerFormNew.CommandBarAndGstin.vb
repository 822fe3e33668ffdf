' Extends the ledger list form with several groups of behaviour. GetOpening_Multi rolls a party's
' opening balance forward through its earlier vouchers. The GSTIN panel handlers write the entered
' head and number both to the current grid row and to the ledgername table. Command-bar labels
' replay function-key presses, and the phone, WhatsApp and picture clicks send call requests or a
' closing-balance message. A filter panel built at runtime opens the city, area, route or salesman
' pickers in multiselect mode, or clears every filter. These parts share the main grid's current
' row, panelShadow and the filter code lists.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports WelsaVel.AI
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts from the form's myOpening/myOpType values, not from a parameter, and walks the
    ''' party's vouchers dated before myFromDate. Each row adds to the balance on its current side
    ''' and subtracts the other side, and a negative result flips the side. Example: 100 Dr, then a
    ''' row with credit 150, gives 100-150 = -50, so the side becomes Cr. The next row, credit 20,
    ''' gives 50+20 = 70 Cr. The return value is the magnitude, and the side is left in Old_Opntype.
    ''' </summary>
    Public Function GetOpening_Multi(ByVal myPartyCode As String, ByVal myFromDate As Date) As Double
        Dim conn As OleDbConnection
        Dim comm As OleDbCommand
        Dim myBalance As Double

        conn = New OleDbConnection
        conn.ConnectionString = CompanyModule.connectionString
        conn.Open()

        comm = New OleDbCommand
        comm.Connection = conn
        ' Post-dated ('Y') rows, rows with no amount and rows with a nonzero no5 are left out.
        ' Ordering by date parts and then remark fixes the order in which sides can flip.
        comm.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cedt,v.cmby,v.cmbdt from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) AND (v.pdc is null or v.pdc<>'Y') "
        comm.CommandText = comm.CommandText & " and v.no5=0 "
        comm.CommandText = comm.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark "

        ' OleDb binds ? markers by position, so these must be added in the same order as pcode and
        ' e_date appear in the query.
        comm.Parameters.AddWithValue("@pcode", myPartyCode)
        comm.Parameters.AddWithValue("@fd", myFromDate)

        Dim da As OleDbDataAdapter = New OleDbDataAdapter(comm)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "vouchers_table")
        conn.Close()
        Dim dr As DataRow
        ' i = 1 marks the first row, which starts from the stored opening rather than from the
        ' running balance.
        i = 1
        myBalance = 0

        ' When no rows match, the loop never runs and the result is simply the absolute value of
        ' the stored opening.
        Old_Opening = myOpening
        Old_Opntype = myOpType
        myBalance = Val(Old_Opening)

        For Each dr In ds.Tables("vouchers_table").Rows
            If Old_Opntype = "Dr" And i = 1 Then
                myBalance = Val(Old_Opening) + Val(dr("debit").ToString) - Val(dr("credit").ToString)
                If myBalance < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            ElseIf Old_Opntype = "Cr" And i = 1 Then
                myBalance = Val(Old_Opening) + Val(dr("credit").ToString) - Val(dr("debit").ToString)
                If myBalance < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            Else
                If Old_Opntype = "Dr" Then
                    ' Math.Abs is needed because a side flip leaves myBalance negative, while the
                    ' magnitude is what carries forward onto the new side.
                    myBalance = Math.Abs(myBalance) + Val(dr("debit").ToString) - Val(dr("credit").ToString)
                    If myBalance < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else
                    myBalance = Math.Abs(myBalance) + Val(dr("credit").ToString) - Val(dr("debit").ToString)
                    If myBalance < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If
            End If
            i = i + 1
        Next
        Return Math.Abs(myBalance)
    End Function
    ''' <summary>
    ''' A single handler serves both GST text boxes. sender is late-bound, so the colour properties
    ''' are set on whichever box gained focus.
    ''' </summary>
    Private Sub txtGstinHead_Enter(sender As Object, e As EventArgs) Handles txtGstinHead.Enter, txtGstin.Enter
        sender.forecolor = Color.White
        sender.backcolor = Color.Blue
    End Sub
    Private Sub txtGstinHead_Leave(sender As Object, e As EventArgs) Handles txtGstinHead.Leave, txtGstin.Leave
        sender.forecolor = Color.Blue
        sender.backcolor = Color.Azure
    End Sub
    ''' <summary>
    ''' Escape abandons the GST panel without saving and gives control back to the main grid, which
    ''' stays disabled while the panel is open.
    ''' </summary>
    Private Sub txtGstinHead_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGstinHead.KeyDown, txtGstin.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelGst.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            ' Shift+Tab moves focus back to the previous field, so Up works as reverse navigation.
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtGstinHead_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGstinHead.KeyPress
        ' Character 13 is Enter, which moves on from the head box to the number box.
        If Asc(e.KeyChar) = 13 Then
            txtGstin.Focus()
        End If
    End Sub
    Private Sub txtGstin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGstin.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' The grid cells are updated before the database write, so the visible row already
            ' shows the new values when the panel closes.
            DGV.Item("gsthead", DGV.CurrentRow.Index).Value = txtGstinHead.Text
            DGV.Item("gstno", DGV.CurrentRow.Index).Value = txtGstin.Text
            Dim conn As OleDbConnection = New OleDbConnection
            conn.ConnectionString = CompanyModule.connectionString
            conn.Open()
            Dim comm As OleDbCommand = New OleDbCommand With {.Connection = conn,
                .CommandText = "update ledgername set gsthead=?,gstno=? where id=? "}
            comm.Parameters.AddWithValue("@gsthead", txtGstinHead.Text)
            comm.Parameters.AddWithValue("@gstno", txtGstin.Text)
            ' Appending String.Empty turns a null id cell into an empty string instead of passing
            ' Nothing as the parameter.
            comm.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value & String.Empty)
            comm.ExecuteNonQuery()
            conn.Close()
            ' Only the number box is cleared, so the head text stays for the next entry.
            txtGstin.Text = ""
            panelShadow.Visible = False
            panelGst.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Each command label replays its keyboard shortcut through SendKeys, so a click follows the
    ''' same path as pressing the key.
    ''' </summary>
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblNewCmd.Click
        SendKeys.Send("{F2}")
    End Sub
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{F3}")
    End Sub
    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblLedgerCmd.Click
        SendKeys.Send("{F4}")
    End Sub
    Private Sub LblRefreshCmd_Click(sender As Object, e As EventArgs) Handles LblRefreshCmd.Click
        SendKeys.Send("{F5}")
    End Sub
    Private Sub lblPhone_Click(sender As Object, e As EventArgs) Handles lblPhone.Click, PbCallPhone.Click
        ' Nothing is sent when the user has no mobile number on record. The request is also
        ' silently dropped if the notification worker is already busy.
        If Trim(UserPower.UserMobileNo & String.Empty).Length > 0 Then
            Dim Args As New ArgumentNotification
            Args._msg = lblPhone.Text
            Args._toMobile = UserPower.UserMobileNo
            Args._totype = "O"
            Args._notify_type = "Call"
            Args._voucherno = 0
            Args._entry_type_for_title = "Call"
            If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(Args)
        End If
    End Sub
    Private Sub lblWhatsApp_Click(sender As Object, e As EventArgs) Handles lblWhatsApp.Click, PbCallWhatsApp.Click
        If Trim(UserPower.UserMobileNo & String.Empty).Length > 0 Then
            Dim Args As New ArgumentNotification
            Args._msg = lblWhatsApp.Text
            ' Unlike the phone handler, this one trims the mobile number before passing it on.
            Args._toMobile = Trim(UserPower.UserMobileNo & String.Empty)
            Args._totype = "O"
            Args._notify_type = "Call"
            Args._voucherno = 0
            Args._entry_type_for_title = "Call"
            If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(Args)
        End If
    End Sub
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' The form is disabled and a wait screen is shown for the duration of the WhatsApp send.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Please Relaxe"
        pleasewaitform.lblMsg2.Text = "Sending"
        ' The default message quotes the current row's balance and Dr/Cr type between asterisks,
        ' which WhatsApp shows as bold.
        Dim message As String = "Dear Sir," & vbNewLine & "Your closing balance is *" & DGV.Item("balance", DGV.CurrentRow.Index).Value & " " & DGV.Item("baltype", DGV.CurrentRow.Index).Value & "*" & vbNewLine & "Thanks" & vbNewLine & "_from_" & vbNewLine & GetWhatsAppCompanyInfo()
        Dim template As String = SmsModule.Get_SmsTemplate(30)
        ' A non-empty template number 30 replaces the default text. Each placeholder is wrapped in
        ' asterisks before Design_Template fills it, so "[Balance]" becomes "*[Balance]*" and the
        ' filled value appears bold.
        If template.Length > 0 Then
            template = Replace(template, "[", "*[")
            template = Replace(template, "]", "]*")
            message = Design_Template(template)
        End If
        Dim phone As String = DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty
        ' Falls back to the mobile column when the phone column is blank.
        If phone.Trim.Length = 0 Then
            phone = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
        End If
        ' The message is URL-encoded, so line breaks and asterisks survive being passed on as part
        ' of a request string.
        message = System.Web.HttpUtility.UrlEncode(message)

        WhatsAppModule.SendWhatsAppMessage(phone, message, "", "", "", "")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub

    Private Sub LblOutstandingCmd_Click(sender As Object, e As EventArgs) Handles LblOutstandingCmd.Click
        SendKeys.Send("{F6}")
    End Sub
    Private Sub LblShowALlCmd_Click(sender As Object, e As EventArgs) Handles LblShowAllCmd.Click
        SendKeys.Send("{F7}")
    End Sub
    Private Sub LblGroupCmd_Click(sender As Object, e As EventArgs) Handles LblGroupCmd.Click
        SendKeys.Send("{F9}")
    End Sub
    Private Sub LblBalOnlyCmd_Click(sender As Object, e As EventArgs) Handles LblBalOnlyCmd.Click
        SendKeys.Send("{F10}")
    End Sub
    Private Sub LblFindCmd_Click(sender As Object, e As EventArgs) Handles LblFindCmd.Click
        SendKeys.Send("^(F)")
    End Sub
    Private Sub LblCityCmd_Click(sender As Object, e As EventArgs) Handles LblCityCmd.Click
        SendKeys.Send("{F8}")
    End Sub
    Private Sub LblHistoryCmd_Click(sender As Object, e As EventArgs) Handles LblHistoryCmd.Click
        SendKeys.Send("{F11}")
    End Sub
    Private Sub LblPrintCmd_Click(sender As Object, e As EventArgs) Handles LblPrintCmd.Click
        SendKeys.Send("^(P)")
    End Sub
    ''' <summary>
    ''' Builds the filter menu from scratch on every call. Disposing the old panel also disposes its
    ''' child grid, so repeated calls do not pile up controls.
    ''' </summary>
    Public Sub design_EwayPanel()
        'add panel control
        If ePanel IsNot Nothing Then ePanel.Dispose()
        ePanel = New Panel
        ePanel.Parent = Me
        ePanel.Width = 350
        ePanel.Height = 250
        ' Centres the 350x250 panel on the form. Dividing by 2 gives a Double, which VB converts
        ' to an Integer here.
        ePanel.Left = (Me.Width - ePanel.Width) / 2
        ePanel.Top = (Me.Height - ePanel.Height) / 2
        ePanel.BorderStyle = BorderStyle.FixedSingle
        ePanel.BackColor = Color.White

        eDGV = New DataGridView
        eDGV.Parent = ePanel
        eDGV.Width = ePanel.Width - 20
        eDGV.Height = ePanel.Height - 20
        eDGV.Left = 10
        eDGV.Top = 10
        eDGV.RowTemplate.Height = 40
        FormatDataGridView(eDGV, StyleGrid.Regular, ePanel.BackColor, "Calibri", Color.Black, Color.Black, Color.White, 8)
        eDGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(ePanel.BackColor.R - 10, ePanel.BackColor.G + 10, ePanel.BackColor.B - 10))
        eDGV.Columns.Add("cmd", "")
        eDGV.Columns("cmd").Width = 50
        eDGV.Columns("cmd").Visible = True
        eDGV.Columns.Add("desc", "")
        eDGV.Columns("desc").Width = eDGV.Width - 50
        eDGV.Columns("desc").Visible = True

        Dim dgvr As DataGridViewRow
        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "A."
        dgvr.Cells("desc").Value = "City"

        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "B."
        dgvr.Cells("desc").Value = "Area"

        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "C."
        dgvr.Cells("desc").Value = "Rout"

        ' Row D appears only when salesman entry is enabled. The letters can therefore skip D, and
        ' the key handler matches on the letter rather than on the row position.
        If Setting.AskSalesman = "Y" Then
            eDGV.Rows.Add()
            dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
            dgvr.Cells("cmd").Value = "D."
            dgvr.Cells("desc").Value = Setting.SalManHeading
        End If

        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "E."
        dgvr.Cells("desc").Value = "Clear All Filter"
        dgvr.Cells("desc").Style.ForeColor = Color.Red

        ' The shadow panel sits 15 pixels right of and below the menu to give a drop-shadow
        ' effect.
        panelShadow.Visible = True
        panelShadow.Width = ePanel.Width
        panelShadow.Height = ePanel.Height
        panelShadow.Left = ePanel.Left + 15
        panelShadow.Top = ePanel.Top + 15
        ePanel.BringToFront()
        ePanel.Visible = True
        eDGV.Visible = True
        AddHandler eDGV.KeyDown, AddressOf eDGV_KeyDown

        ' The main grid stays disabled until Escape or option E re-enables it.
        DGV.Enabled = False
    End Sub
    Private Sub eDGV_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            ePanel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Dispatches on the first character of the cmd cell, such as "A." becoming "A".
            If Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "A" Then
                ' Remembers the current ledger row and its id before the picker opens, so this
                ' form can return to the same ledger afterwards.
                lindex = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                ShadowForm3.Close()
                ShadowForm3.Show()
                ' "multiselect" mode and meLoadFrom tell the picker which form opened it and how
                ' to return its selection. This form stays disabled in the meantime.
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            ElseIf Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "B" Then
                lindex = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            ElseIf Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "C" Then
                lindex = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            ElseIf Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "D" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadFrom = Me.Name
                SalesManForm.meLoadAs = "multiselect"
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.lblSearch.Text = String.Empty
                SalesManForm.DirectSerch()
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            ElseIf Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "E" Then
                ' Clearing all four code lists and calling updateAlllist removes every city, area,
                ' route and salesman filter in one step.
                myCityCodeList = String.Empty
                myAreaCodeList = String.Empty
                myRoutCodeList = String.Empty
                mySalManList = String.Empty
                updateAlllist()
                ePanel.Visible = False
                panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()
            End If
            ' Marking the key handled keeps Enter from also moving the menu grid to its next row.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Stretches the backdrop over the whole form and brings it in front of the existing controls.
    ''' </summary>
    Public Sub BackDrop_Add()
        backdrop.Dock = DockStyle.Fill
        backdrop.Transparancy = 100
        Me.Controls.Add(backdrop)
        backdrop.Visible = True
        backdrop.BringToFront()
        backdrop.Show()
    End Sub
    Private Sub BackDrop_Remove()
        backdrop.Hide()
        Me.Controls.Remove(backdrop)
    End Sub
    ''' <summary>
    ''' The signature matches FormClosed, so this can be attached to another form's close event to
    ''' remove the backdrop when that form shuts.
    ''' </summary>
    Public Sub BackDrop_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        BackDrop_Remove()
    End Sub
    Private Class Images
        Public myImageLocal As String
        Public myImageServer As String
        ''' <summary>
        ''' Both paths start as empty strings rather than Nothing, so callers can test their Length
        ''' without a null check.
        ''' </summary>
        Public Sub New()
            myImageLocal = String.Empty
            myImageServer = String.Empty
        End Sub
    End Class
End Class

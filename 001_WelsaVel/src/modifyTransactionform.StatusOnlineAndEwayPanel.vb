' Backs the transaction grid (DGV) of a modification form with voucher deletion checks, row
' highlighting, pushing status and amounts to a remote order table, and an E-Way Bill / E-Invoice
' action menu. Rows ticked in the grid drive most actions: their voucher, challan and address
' cells feed SQL parameters, validation messages or other forms. The menu is built at runtime by
' design_EwayPanel, which also wires eDGV_KeyDown. The keys in eDGV_KeyDown rely on the same
' letter order that design_EwayPanel produced, so both must change together. Update_StatusOnline
' writes through two connections in a fixed order for each row.
Imports System.Data.OleDb
Imports System.IO
Imports WelsaVel.SharedFunctions

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when any voucher ticked in the "check" column has a matching mdis row with type
    ''' 'S', account 'Y' and transfer not 'A' (or null), which marks it as not deletable. It opens
    ''' its own connection and closes it in Finally.
    ''' </summary>
    Public Function _xDelete() As Boolean
        Dim DR1 As OleDbDataReader, DA1 As OleDbDataAdapter
        Dim id_CanNotDelete As Boolean = False
        Dim ieConn As New OleDbConnection
        ieConn.ConnectionString = connectionString
        ieConn.Open()
        Try
        ' The list starts with a literal 0 and gains one "?" per ticked row. Two ticked rows give
        ' "0,?,?" with two parameters, and no ticked rows give "in(0)" with no parameters.
        Dim voc As String = "0"
        Dim vocValues As New List(Of Object)
        For Each ro As DataGridViewRow In DGV.Rows
            If ro.Cells("check").Value = True Then
                voc = voc & ",?"
                vocValues.Add(ro.Cells("voucher").Value)
            End If
        Next
        Dim Cmd1 As New OleDbCommand
        Cmd1 = New OleDbCommand
        Cmd1.Connection = ieConn
        Cmd1.CommandText = "select transfer from mdis where (transfer<>'A' or transfer is null) and voucher in(" & voc & ") AND [type]='S' and account='Y'"
        ' OleDb binds "?" markers by position, not by name, so parameters must be added in the
        ' same order the placeholders were appended.
        For Each vocValue As Object In vocValues
            Cmd1.Parameters.AddWithValue("?", vocValue)
        Next
        DA1 = New OleDbDataAdapter(Cmd1)
        Dim DT1 As New DataTable
        DA1.Fill(DT1)
        ' Only the row count matters; the fetched transfer values are not read.
        If DT1.Rows.Count > 0 Then id_CanNotDelete = True
        Finally
            ieConn.Close()
        End Try
        Return id_CanNotDelete
    End Function
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Mirrors the picker into the text box as day-month-four-digit-year with two-digit day and
        ' month.
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")
    End Sub
    Private Sub txtFormatReport_TextChanged(sender As Object, e As EventArgs) Handles txtFormatReport.TextChanged
        ' "Dispatch Summary" switches the order field to COMPANY and relabels the button to Items
        ' (Alt+I). Every other format orders by Date with the button reading Export (Alt+E).
        If txtFormatReport.Text = "Dispatch Summary" Then
            txtOrderReport.Text = "COMPANY"
            btnExportReport.Text = "&Items"
        Else
            txtOrderReport.Text = "Date"
            btnExportReport.Text = "&Export"
        End If
    End Sub
    ''' <summary>
    ''' Runs after each row is painted and restyles it for the next paint. Any exception while
    ''' reading cells is caught and ignored, so painting is never interrupted.
    ''' </summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        Try
            ' Cancelled rows ("canc" = "Y") turn red, get a 14pt Courier New strike-out on the
            ' listed text cells, and show status2 as white on red.
            If DGV("canc", e.RowIndex).Value = "Y" Then
                DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                DGV.Rows(e.RowIndex).Cells("vcn").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("date").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("challan").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("chdate").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("lname").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("lcity").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("mrname").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                DGV.Rows(e.RowIndex).Cells("status2").Style.BackColor = Color.Red
                DGV.Rows(e.RowIndex).Cells("status2").Style.ForeColor = Color.White
                DGV.Rows(e.RowIndex).Cells("Namount").Style.Font = New Font("Courier New", 14, FontStyle.Strikeout)
            ElseIf Setting.WISUploadImport = "Y" AndAlso modMDIStype(mTFind) = "L" Then
                If DGV("notUploaded", e.RowIndex).Value = True Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Red
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImpoExpo_DataConnection()
    End Sub
    ''' <summary>
    ''' Sets the given status on every row ticked in "colCheck" (a different column from the "check"
    ''' used elsewhere), both remotely and locally. A wait overlay is shown and the form disabled
    ''' for the duration.
    ''' </summary>
    Private Sub Update_StatusOnline(ByVal sts As String)
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Updating Status"
        pleasewaitform.lblMsg2.Text = "Online"
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Forces the wait messages to paint now, because the update loop below runs on the UI
        ' thread and would otherwise block repainting.
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ImpoExpo_DataConnection()

        Try
            ' ieConn here is the form-level connection, not the local one in _xDelete. Nothing is
            ' updated unless it is already open.
            If ieConn.State = ConnectionState.Open Then
                Dim Cmd As New OleDbCommand
                Dim ConnB As New OleDbConnection
                ConnB.ConnectionString = connectionString
                ConnB.Open()
                For Each ro As DataGridViewRow In DGV.Rows
                    If ro.Cells("colCheck").Value = True Then
                        pleasewaitform.lblMsg2.Text = "Online - " & ro.Cells("challan").Value
                        pleasewaitform.Refresh()
                        Cmd.Connection = ieConn
                        ' The remote table name is built from licence number and company id, e.g.
                        ' licNo 12 and compid 3 give "l12_3_ordermdis". Amounts and the status are
                        ' written against the row's challan.
                        Cmd.CommandText = "update l" & CuInfo.licNo & "_" & compid & "_ordermdis set amountt=?,amounte=?,amountp=?,uncheck=? where challan=? "
                        Cmd.Parameters.AddWithValue("@t", ro.Cells("amountt").Value)
                        Cmd.Parameters.AddWithValue("@e", ro.Cells("amounte").Value)
                        Cmd.Parameters.AddWithValue("@p", ro.Cells("amountp").Value)
                        Cmd.Parameters.AddWithValue("@u", sts)
                        ' The five values are bound positionally to amountt, amounte, amountp,
                        ' uncheck and challan, so their order must match the SQL.
                        Cmd.Parameters.AddWithValue("@V ", ro.Cells("challan").Value)
                        Cmd.ExecuteNonQuery()
                        ' A fresh command is created so the first statement's five parameters do
                        ' not carry into the local update. After Clear, that same command object
                        ' is reused with ieConn for the next row.
                        Cmd = New OleDbCommand
                        Cmd.Connection = ConnB
                        ' The local mdis row is matched by voucher rather than challan. The grid's
                        ' uncheck cell is then updated so the screen matches both databases.
                        Cmd.CommandText = "UPDATE mdis set uncheck=? where voucher=?"
                        Cmd.Parameters.AddWithValue("@u", sts)
                        Cmd.Parameters.AddWithValue("@v", ro.Cells("voucher").Value)
                        Cmd.ExecuteNonQuery()
                        Cmd.Parameters.Clear()
                        ro.Cells("uncheck").Value = sts
                    End If
                Next
                ConnB.Close()
            End If
        Catch ex As Exception
        End Try
        ' Reached whether or not an exception occurred, so the overlay always closes and the form
        ' is always re-enabled.
        ieConn.Close()
        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Builds the action menu as a new 650x250 panel centred on the form, e.g. a form 1000 wide
    ''' gives Left = (1000 - 650) / 2 = 175. A two-column grid is inset 10px inside it.
    ''' </summary>
    Public Sub design_EwayPanel()
        ePanel = New Panel
        eDGV = New DataGridView
        ePanel.Parent = Me
        ePanel.Width = 650
        ePanel.Height = 250
        ePanel.Left = ((Me.Width - ePanel.Width) / 2)
        ePanel.Top = ((Me.Height - ePanel.Height) / 2)
        ePanel.BorderStyle = BorderStyle.FixedSingle
        ePanel.BackColor = Color.White

        eDGV.Parent = ePanel
        eDGV.Width = ePanel.Width - 20
        eDGV.Height = ePanel.Height - 20
        eDGV.Left = 10
        eDGV.Top = 10
        eDGV.RowTemplate.Height = 30
        FormatDataGridView(eDGV, StyleGrid.Regular, ePanel.BackColor, "Calibri", Color.Black, Color.Black, Color.White, 4)
        eDGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(ePanel.BackColor.R - 10, ePanel.BackColor.G + 10, ePanel.BackColor.B - 10))
        eDGV.Columns.Add("cmd", "")
        eDGV.Columns("cmd").Width = 30
        eDGV.Columns("cmd").Visible = True
        eDGV.Columns.Add("desc", "")
        eDGV.Columns("desc").Width = eDGV.Width - 30
        eDGV.Columns("desc").Visible = True
        ' Option A is always present. Its two-line description needs WrapMode and a 60px row
        ' height to show both lines.
        eDGV.Rows.Add()
        With eDGV.Rows.Item(eDGV.Rows.Count - 1)
            .Cells("cmd").Value = "A."
            .Cells("desc").Value = "Direct E-Way Bill Generation (Free 3 EW/EI per Day)" & vbNewLine & "(Free not available if services are stopped)"
            .DefaultCellStyle.ForeColor = Color.DarkGreen
            .DefaultCellStyle.SelectionBackColor = Color.DarkGreen
            .DefaultCellStyle.SelectionForeColor = Color.White
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Height = 60
        End With
        ' With E-Invoice enabled, B is the E-Invoice entry and JSON, consolidated and Excel import
        ' become C, D, E. Without it they are B, C, D. eDGV_KeyDown decodes the letters with the
        ' same two mappings.
        If Setting.EInvoiceRequired = "Y" Then
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "B."
                .Cells("desc").Value = "Create E-Invoice IRN and QR Code (Free 3 EW/EI per Day)" & vbNewLine & "(Free not available if services are stopped)"
                .DefaultCellStyle.ForeColor = Color.DarkGreen
                .DefaultCellStyle.SelectionBackColor = Color.DarkGreen
                .DefaultCellStyle.SelectionForeColor = Color.White
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .Height = 60
            End With
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "C."
                .Cells("desc").Value = "E-Way Bill Json"
            End With
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "D."
                .Cells("desc").Value = "Consolidated E-Way Bill Generation"
            End With
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "E."
                .Cells("desc").Value = "Update E-Way Bill No. from Excel"
            End With
        Else
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "B."
                .Cells("desc").Value = "E-Way Bill Json"
            End With
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "C."
                .Cells("desc").Value = "Consolidated E-Way Bill Generation"
            End With
            eDGV.Rows.Add()
            With eDGV.Rows.Item(eDGV.Rows.Count - 1)
                .Cells("cmd").Value = "D."
                .Cells("desc").Value = "Update E-Way Bill No. from Excel"
            End With
        End If
        ' The shadow panel has the menu's size, offset 15px right and down, and sits behind the
        ' menu once the menu is brought to front.
        panelShadow.Visible = True
        panelShadow.Width = ePanel.Width
        panelShadow.Height = ePanel.Height
        panelShadow.Left = ePanel.Left + 15
        panelShadow.Top = ePanel.Top + 15

        ePanel.BringToFront()
        ePanel.Visible = True
        eDGV.Visible = True
        ' The handler is attached to the newly created grid. The main grid is disabled until
        ' Escape or an action closes the menu.
        AddHandler eDGV.KeyDown, AddressOf eDGV_KeyDown
        DGV.Enabled = False
    End Sub
    ''' <summary>
    ''' Escape closes the menu and returns focus to the main grid. Enter acts on the first character
    ''' of the current row's "cmd" cell.
    ''' </summary>
    Private Sub eDGV_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            ePanel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            If Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "A" Then
                Dim mymsg As String = String.Empty
                Dim cancel As Boolean = False
                ' Every ticked row is validated before deciding, with one message box per failing
                ' row. Any single failure cancels the action.
                For Each row As DataGridViewRow In DGV.Rows
                    If row.Cells("check").Value = True Then
                        mymsg = String.Empty

                        If Trim(row.Cells("add1").Value & String.Empty).Length < 3 Then mymsg = mymsg & vbNewLine & "Party Address First Line is not prorper, Please Check!"
                        If Trim(row.Cells("add2").Value & String.Empty).Length < 3 Then mymsg = mymsg & vbNewLine & "Party Address Second Line is not prorper, Please Check!"
                        If Trim(row.Cells("lcity").Value & String.Empty).Length < 1 Then mymsg = mymsg & vbNewLine & "Party City is not entered, Please Check!"
                        If Trim(row.Cells("paradd2").Value & String.Empty).Length < 6 Then mymsg = mymsg & vbNewLine & "Party City Pincode is not prorper, Please Check!"
                        If Trim(row.Cells("paradd").Value & String.Empty).Length < 4 Then mymsg = mymsg & vbNewLine & "Party State is not prorper, Please Check!"
                        If Trim(row.Cells("gsttype").Value & String.Empty) = "REGISTERED" Then If Trim(row.Cells("gstno").Value & String.Empty).Length < 15 Then mymsg = mymsg & vbNewLine & "Party GSTIN is not prorper, Please Check!"

                        If mymsg.Length > 0 Then
                            Play_ErrorSound()
                            MsgBox(Trim(row.Cells("lname").Value & String.Empty) & vbNewLine & mymsg, , "E-Invoice")
                            cancel = True
                        End If
                    End If
                Next
                ' meAsEway tells Design_EwayTextBoxes which flow to build: "deway" here, "eway"
                ' for JSON and "ceway" for consolidated.
                If cancel = False Then
                    meAsEway = "deway"
                    ePanel.Visible = False
                    panelShadow.Visible = False
                    Design_EwayTextBoxes()
                Else
                    ' Marking the key handled stops Enter from also moving the menu's current row
                    ' after a failed validation.
                    e.Handled = True

                End If

            ElseIf Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "B" And Setting.EInvoiceRequired = "Y" Then
                Try
                    Dim vno As String = "0"
                    Dim mymsg As String = String.Empty
                    Dim cancel As Boolean = False
                    For Each row As DataGridViewRow In DGV.Rows
                        If row.Cells("check").Value = True Then
                            mymsg = String.Empty
                            ' Vouchers are collected as a comma list with a leading 0, e.g. ticked
                            ' vouchers 101 and 105 give "0,101,105". The list is handed to
                            ' EInvoiceForm unchanged.
                            vno = vno & "," & row.Cells("voucher").Value
                            If Trim(row.Cells("add1").Value & String.Empty).Length < 3 Then mymsg = mymsg & vbNewLine & "Party Address First Line is not prorper, Please Check!"
                            If Trim(row.Cells("add2").Value & String.Empty).Length < 3 Then mymsg = mymsg & vbNewLine & "Party Address Second Line is not prorper, Please Check!"
                            If Trim(row.Cells("lcity").Value & String.Empty).Length < 1 Then mymsg = mymsg & vbNewLine & "Party City is not entered, Please Check!"
                            If Trim(row.Cells("paradd2").Value & String.Empty).Length < 6 Then mymsg = mymsg & vbNewLine & "Party City Pincode is not prorper, Please Check!"
                            If Trim(row.Cells("paradd").Value & String.Empty).Length < 4 Then mymsg = mymsg & vbNewLine & "Party State is not prorper, Please Check!"
                            If Trim(row.Cells("gsttype").Value & String.Empty) = "REGISTERED" Then If Trim(row.Cells("gstno").Value & String.Empty).Length < 15 Then mymsg = mymsg & vbNewLine & "Party GSTIN is not prorper, Please Check!"

                            If mymsg.Length > 0 Then
                                Play_ErrorSound()
                                MsgBox(Trim(row.Cells("lname").Value & String.Empty) & vbNewLine & mymsg, , "E-Invoice")
                                cancel = True
                            End If
                        End If
                    Next
                    If cancel = False Then
                        ePanel.Visible = False
                        panelShadow.Visible = False
                        EInvoiceForm.meLoadFrom = Me.Name
                        EInvoiceForm.meAsChallan = meChallan
                        EInvoiceForm.VoucherNumberS = vno
                        EInvoiceForm.VoucherType = modMDIStype(mTFind)
                        ' EInvoiceForm is shown modeless while this form stays disabled, so
                        ' re-enabling this form is left to code outside this handler.
                        EInvoiceForm.Show()
                        Me.Enabled = False

                    Else
                        e.Handled = True
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            ElseIf (Setting.EInvoiceRequired = "Y" AndAlso Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "C") Or
                (Setting.EInvoiceRequired = "N" AndAlso Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "B") Then
                meAsEway = "eway"
                ePanel.Visible = False
                panelShadow.Visible = False
                Design_EwayTextBoxes()
            ElseIf (Setting.EInvoiceRequired = "Y" AndAlso Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "D") Or
                (Setting.EInvoiceRequired = "N" AndAlso Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "C") Then
                meAsEway = "ceway"
                ePanel.Visible = False
                panelShadow.Visible = False
                Design_EwayTextBoxes()
            ElseIf (Setting.EInvoiceRequired = "Y" AndAlso Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "E") Or
                (Setting.EInvoiceRequired = "N" AndAlso Mid(eDGV("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "D") Then
                ' The form is disabled during the dialog and the import. Errors are shown, and
                ' the form is enabled again afterwards.
                Me.Enabled = False
                Try
                    Dim dlg As New OpenFileDialog()
                    dlg.Title = "Select file to import"
                    ' Only .xls files are offered. Cancelling the dialog leaves FileName empty, so
                    ' no import runs.
                    dlg.Filter = "XLS File|*.xls"
                    dlg.ShowDialog()
                    Dim fileN As String = dlg.FileName()
                    Dim myRno As New Random()
                    If fileN.ToString.Length > 0 Then
                        ImportInvoiceEWAYbillNo(fileN)
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Me.Enabled = True
            End If
        End If
    End Sub

End Class

' Part of a Windows form. It checks the vouchers marked in DGV against the mdis table, styles rows
' in the main grid, and builds two pop-up panels in code for e-way bill work. design_EwayPanel
' shows a three-item menu grid and disables DGV. eDGV_KeyDown reads the first letter of the chosen
' row: it either stores a mode in meAsEway and calls Design_EwayTextBoxes, or imports bill numbers
' from an .xls file. Design_EwayTextBoxes reuses the ePanel field for six transport fields whose
' layout depends on meAsEway, so meAsEway must be set first. Escape in a field returns to the
' menu, and Escape in the menu hands focus back to DGV.
Imports WelsaVel.AI
Imports System.IO
Imports MimeKit
Imports MimeKit.Text
Imports WavesWhatsApp
Imports System.Media
Imports MaterialSkin
Imports Newtonsoft.Json
Imports WavesControlsLib
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Data.OleDb
Imports OfficeOpenXml
Imports System.Web.UI
Imports zxing
Imports CaldaTro
Imports bsInvoice.System.Utility
Imports TaxProEInvoice.API.eInvoice
Imports TaxProEWB.API

Partial Public Class MetreReadingModifyForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when at least one voucher checked in DGV has an mdis row with type S, account Y
    ''' and transfer other than A or null. Otherwise it returns False. The IN list always starts
    ''' with the literal 0 and gains one ? per checked row, so with nothing checked the query reads
    ''' voucher in(0) and still runs.
    ''' </summary>
    Public Function _xDelete() As Boolean
        Dim _IsF8, lret As Boolean : lret = False
        _IsF8 = False
        Dim monthValue As Integer
        Dim cmdstr As String
        Dim cnSelect1 As OleDb.OleDbConnection
        Dim cmdSelect1 As New OleDb.OleDbCommand
        Dim daSelect1 As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        cnSelect1 = New OleDb.OleDbConnection
        cnSelect1.ConnectionString = connectionString
        cnSelect1.Open()
        Dim Mdistype As String
        Dim selVoucher As String = "0"
        Dim voucherValues As New List(Of Object)
        ' Each checked row adds ",?" to the list and its voucher value to voucherValues, in the
        ' same order. OleDb binds ? parameters by position, not by name, so the two must stay
        ' aligned. For two checked rows the list becomes 0,?,?.
        For Each row As DataGridViewRow In DGV.Rows
            If row.Cells("check").Value = True Then
                selVoucher = selVoucher & ",?"
                voucherValues.Add(row.Cells("voucher").Value)
            End If
        Next

        cmdSelect1 = New OleDb.OleDbCommand
        cmdSelect1.Connection = cnSelect1
        cmdSelect1.CommandText = "select transfer from mdis where (transfer<>'A' or transfer is null) and voucher in(" & selVoucher & ") AND [type]='S' and account='Y'"
        For Each voucherValue As Object In voucherValues
            ' A null voucher cell is sent as DBNull.Value, because an OleDb parameter needs DBNull
            ' rather than Nothing to carry a database null.
            cmdSelect1.Parameters.AddWithValue("?", If(voucherValue, DBNull.Value))
        Next
        daSelect1 = New OleDb.OleDbDataAdapter(cmdSelect1)
        dt = New DataTable
        ' The Finally closes the connection even if Fill throws, and the exception then leaves the
        ' function unhandled.
        Try
            daSelect1.Fill(dt)
        Finally
            cnSelect1.Close()
        End Try
        If dt.Rows.Count > 0 Then
            _IsF8 = True
        End If
        cnSelect1.Close()
        Return _IsF8
    End Function

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Mirrors the picked date into txtDateFrom as a two-digit day, two-digit month and
        ' four-digit year separated by dashes.
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")

    End Sub

    Private Sub txtFormatReport_TextChanged(sender As Object, e As EventArgs) Handles txtFormatReport.TextChanged
        ' Only the exact text Dispatch Summary switches to COMPANY ordering and the Items caption.
        ' Any other text, including empty, restores Date ordering and Export. The ampersand makes
        ' the following letter the button's Alt access key.
        If txtFormatReport.Text = "Dispatch Summary" Then
            txtOrderReport.Text = "COMPANY"
            btnExportReport.Text = "&Items"
        Else
            txtOrderReport.Text = "Date"
            btnExportReport.Text = "&Export"
        End If
    End Sub

    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' Runs after each row is painted. Rows whose billname cell is Y turn red, with the listed
        ' text cells struck through and status2 shown white on red. These styles stay on the row,
        ' and rows with any other billname value are not touched here.
        If DGV.Item("billname", e.RowIndex).Value = "Y" Then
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
        End If
    End Sub

    Sub design_EwayPanel()

        ' Each call creates a new panel and grid and stores them in the shared ePanel and eDGV
        ' fields, which eDGV_KeyDown and Design_EwayTextBoxes use later.
        ePanel = New Panel
        eDGV = New DataGridView

        ePanel.Parent = Me
        ePanel.Width = 550
        ePanel.Height = 140
        ' Centres the panel on the form. For a form 1000 pixels wide, Left is (1000 - 550) / 2 =
        ' 225.
        ePanel.Left = (Me.Width - ePanel.Width) / 2
        ePanel.Top = (Me.Height - ePanel.Height) / 2
        ePanel.BorderStyle = BorderStyle.FixedSingle
        ePanel.BackColor = Color.LightPink

        eDGV.Parent = ePanel
        eDGV.Width = ePanel.Width - 20
        eDGV.Left = 10
        eDGV.Top = 20
        eDGV.RowTemplate.Height = 30
        SharedFunctions.FormatDataGridView(eDGV, SharedFunctions.StyleGrid.Regular, ePanel.BackColor, "Verdana", _
       Color.Black, Color.Black, Color.White, 4)
        ' Alternate rows use a shifted shade of the panel colour, so LightPink (255, 182, 193)
        ' becomes (245, 192, 183). RGB packs the channels into an OLE colour, and FromOle turns
        ' that back into a Color.
        eDGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle _
       (RGB(ePanel.BackColor.R - 10, ePanel.BackColor.G + 10, ePanel.BackColor.B - 10))

        ' The single column spans the grid width. Each menu text starts with the letter that
        ' eDGV_KeyDown tests to pick an action.
        eDGV.Columns.Add("cmd", "")
        eDGV.Columns("cmd").Width = eDGV.Width
        eDGV.Columns("cmd").Visible = True

        eDGV.Rows.Add()
        eDGV.Rows(eDGV.Rows.Count - 1).Cells("cmd").Value = "A.  E-Way Bill Generation"
        eDGV.Rows.Add()
        eDGV.Rows(eDGV.Rows.Count - 1).Cells("cmd").Value = "B.  Consolidated E-Way Bill Generation"
        eDGV.Rows.Add()
        eDGV.Rows(eDGV.Rows.Count - 1).Cells("cmd").Value = "C.  Update E-Way Bill No. from Excel"

        ' panelShadow matches the panel's size and sits 15 pixels right of it and 15 pixels below.
        ' BringToFront then keeps the menu above the shadow.
        panelShadow.Visible = True
        panelShadow.Width = ePanel.Width
        panelShadow.Height = ePanel.Height
        panelShadow.Left = ePanel.Left + 15
        panelShadow.Top = ePanel.Top + 15

        ePanel.BringToFront()

        ePanel.Visible = True
        eDGV.Visible = True

        ' The handler is attached to the new grid only. DGV is disabled so that keys go to the
        ' menu until Escape re-enables it.
        AddHandler eDGV.KeyDown, AddressOf eDGV_KeyDown

        DGV.Enabled = False
    End Sub

    Private Sub eDGV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then

            ePanel.Visible = False
            ' Disposal is posted with BeginInvoke so the panel and its grid are not destroyed
            ' while this KeyDown handler, raised by that same grid, is still running.
            Me.BeginInvoke(New MethodInvoker(AddressOf ePanel.Dispose))
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Only the first character of the selected row's text is compared. Choices A and B
            ' differ only in the meAsEway value, eway or ceway, which Design_EwayTextBoxes reads
            ' to decide whether the distance field appears.
            If Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "A" Then
                meAsEway = "eway"
                ePanel.Visible = False
                Me.BeginInvoke(New MethodInvoker(AddressOf ePanel.Dispose))
                panelShadow.Visible = False
                Design_EwayTextBoxes()
            ElseIf Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "B" Then
                meAsEway = "ceway"
                ePanel.Visible = False
                Me.BeginInvoke(New MethodInvoker(AddressOf ePanel.Dispose))
                panelShadow.Visible = False
                Design_EwayTextBoxes()
            ElseIf Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1) = "C" Then
                ' The whole form is disabled while the file dialog and import run. Any exception
                ' is reported, and the form is always re-enabled afterwards.
                Me.Enabled = False
                Try
                    Dim openFileDialog1 As New OpenFileDialog()
                    openFileDialog1.Title = "Select file to import"
                    openFileDialog1.Filter = "XLS File|*.xls"
                    ' The dialog result is not read. If the user cancels, FileName stays empty and
                    ' the length test below skips the import, and only .xls files are listed.
                    openFileDialog1.ShowDialog()
                    Dim FileToLoad As String = openFileDialog1.FileName
                    Dim rnd As New Random()
                    If FileToLoad.ToString.Length > 0 Then
                        ImportInvoiceEWAYbillNo(FileToLoad)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                ' The menu panel stays open after an import, and DGV stays disabled until Escape
                ' closes the menu.
                Me.Enabled = True
            End If
        End If
    End Sub

    Sub Design_EwayTextBoxes()

        ' The menu panel was hidden and is disposed once its key event completes. The ePanel
        ' reference moves to the new panel.
        ePanel = New Panel

        ' Uses the same centring as the menu, with a taller panel of 300 pixels.
        ePanel.Parent = Me
        ePanel.Width = 550
        ePanel.Height = 300
        ePanel.Left = (Me.Width - ePanel.Width) / 2
        ePanel.Top = (Me.Height - ePanel.Height) / 2
        ePanel.BorderStyle = BorderStyle.FixedSingle
        ePanel.BackColor = Color.FloralWhite

        Dim Label_EwayTitle As New myLabel
        Label_EwayTitle.Parent = ePanel
        Label_EwayTitle.Top = 0
        Label_EwayTitle.Left = 0
        Label_EwayTitle.Height = 25
        Label_EwayTitle.Width = ePanel.Width
        Label_EwayTitle.BackColor = Color.DarkMagenta
        Label_EwayTitle.ForeColor = Color.Yellow
        Label_EwayTitle.Text = "CONTROLS"
        Label_EwayTitle.Font = New Font("Verdana", 12, FontStyle.Bold)
        Label_EwayTitle.TextAlign = ContentAlignment.MiddleLeft

        Dim txtWidth As Integer = 260

        ' Six field labels are stacked from Top 50, each placed 5 pixels below the bottom edge of
        ' the label above it.
        Dim Label_EwayTransMode As New myLabel
        Label_EwayTransMode.Parent = ePanel
        Dim Label_EwayDistLab As New myLabel
        Label_EwayDistLab.Parent = ePanel
        Dim Label_EwayVehicleNo As New myLabel
        Label_EwayVehicleNo.Parent = ePanel
        Dim Label_EwayTrid As New myLabel
        Label_EwayTrid.Parent = ePanel
        Dim Label_EwayTridoc_no As New myLabel
        Label_EwayTridoc_no.Parent = ePanel
        Dim Label_EwayDocDate As New myLabel
        Label_EwayDocDate.Parent = ePanel

        Label_EwayTransMode.Text = "Transport Mode       :"
        Label_EwayDistLab.Text = "Distance Lavel       :"
        Label_EwayVehicleNo.Text = "Vehicle No.          :"
        Label_EwayTrid.Text = "Transporter ID/GSTIN :"
        Label_EwayTridoc_no.Text = "Transporter Doc. No. :"
        Label_EwayDocDate.Text = "Transporter Doc. Date:"
        ' For consolidated bills the distance label keeps its slot but gets height 0. The vehicle
        ' label then starts just 5 pixels under it, every later row moves up, and txtDistance is
        ' hidden further down.
        If meAsEway = "ceway" Then
            Label_EwayDistLab.Text = ""
            Label_EwayDistLab.Height = 0
        End If

        Label_EwayTransMode.Width = txtWidth
        Label_EwayTransMode.Visible = True
        Label_EwayTransMode.Left = 10
        Label_EwayTransMode.Top = 50

        Label_EwayDistLab.Width = txtWidth
        Label_EwayDistLab.Left = 10
        Label_EwayDistLab.Top = Label_EwayTransMode.Top + Label_EwayTransMode.Height + 5
        Label_EwayVehicleNo.Width = txtWidth
        Label_EwayVehicleNo.Left = 10
        Label_EwayVehicleNo.Top = Label_EwayDistLab.Top + Label_EwayDistLab.Height + 5

        Label_EwayTrid.Width = txtWidth
        Label_EwayTrid.Left = 10
        Label_EwayTrid.Top = Label_EwayVehicleNo.Top + Label_EwayVehicleNo.Height + 5

        Label_EwayTridoc_no.Width = txtWidth
        Label_EwayTridoc_no.Left = 10
        Label_EwayTridoc_no.Top = Label_EwayTrid.Top + Label_EwayTrid.Height + 5

        Label_EwayDocDate.Width = txtWidth
        Label_EwayDocDate.Left = 10
        Label_EwayDocDate.Top = Label_EwayTridoc_no.Top + Label_EwayTridoc_no.Height + 5

        txtMode = New myTextBox(Color.SkyBlue)
        txtDistance = New myTextBox(Color.SkyBlue)
        txtVehicle = New myTextBox(Color.SkyBlue)
        txtTranID = New myTextBox(Color.SkyBlue)
        txtTranDocNo = New myTextBox(Color.SkyBlue)
        txtTranDocDate = New myTextBox(Color.SkyBlue)

        txtMode.Parent = ePanel
        ' Each text box starts at 10 + 260 = 270 pixels and shares the Top of its label.
        txtMode.Left = Label_EwayTransMode.Left + Label_EwayTransMode.Width
        txtMode.Top = Label_EwayTransMode.Top
        txtMode.Text = "Road"
        txtMode.Visible = True
        ' The mode field is read-only, so nothing can be typed into it and it starts as Road. Its
        ' KeyPress handler passes the key code and the allowed values Road, Air and Rail to
        ' ChangeTextForAll.
        txtMode.ReadOnly = True
        AddHandler txtMode.KeyPress, AddressOf txtMode_KeyPress

        txtDistance.Parent = ePanel
        txtDistance.Left = txtMode.Left
        txtDistance.Top = Label_EwayDistLab.Top
        ' Distance starts at 0 and is right-aligned as a number.
        txtDistance.Text = "0"
        txtDistance.TextAlign = HorizontalAlignment.Right
        txtDistance.Visible = True
        If meAsEway = "ceway" Then
            txtDistance.Visible = False
        End If
        txtVehicle.Parent = ePanel
        txtVehicle.Left = txtMode.Left
        txtVehicle.Top = Label_EwayVehicleNo.Top
        txtVehicle.Text = ""
        txtVehicle.Visible = True
        txtVehicle.Width = 230

        txtTranID.Parent = ePanel
        txtTranID.Left = txtMode.Left
        txtTranID.Top = Label_EwayTrid.Top
        txtTranID.Text = ""
        txtTranID.Visible = True
        txtTranID.Width = 230

        txtTranDocNo.Parent = ePanel
        txtTranDocNo.Left = txtMode.Left
        txtTranDocNo.Top = Label_EwayTridoc_no.Top
        txtTranDocNo.Text = ""
        txtTranDocNo.Visible = True
        txtTranDocNo.Width = 230

        txtTranDocDate.Parent = ePanel
        txtTranDocDate.Left = txtMode.Left
        txtTranDocDate.Top = Label_EwayDocDate.Top
        ' Defaults to today's date. In a .NET format string, / stands for the culture's date
        ' separator, so a culture that uses dashes would produce dd-MM-yyyy. The Replace forces
        ' slashes in either case.
        txtTranDocDate.Text = Replace(Format(Today, "dd/MM/yyyy"), "-", "/")
        txtTranDocDate.Visible = True
        txtTranDocDate.Width = 120

        ' All six boxes share the same Enter, Leave and KeyDown handlers, which act on whichever
        ' box raised the event.
        AddHandler txtMode.Enter, AddressOf txteWAYS_Enter
        AddHandler txtDistance.Enter, AddressOf txteWAYS_Enter
        AddHandler txtVehicle.Enter, AddressOf txteWAYS_Enter
        AddHandler txtTranID.Enter, AddressOf txteWAYS_Enter
        AddHandler txtTranDocNo.Enter, AddressOf txteWAYS_Enter
        AddHandler txtTranDocDate.Enter, AddressOf txteWAYS_Enter

        AddHandler txtMode.Leave, AddressOf txteWays_Leave
        AddHandler txtDistance.Leave, AddressOf txteWays_Leave
        AddHandler txtVehicle.Leave, AddressOf txteWays_Leave
        AddHandler txtTranID.Leave, AddressOf txteWays_Leave
        AddHandler txtTranDocNo.Leave, AddressOf txteWays_Leave
        AddHandler txtTranDocDate.Leave, AddressOf txteWays_Leave

        AddHandler txtMode.KeyDown, AddressOf txteWays_KeyDown
        AddHandler txtDistance.KeyDown, AddressOf txteWays_KeyDown
        AddHandler txtVehicle.KeyDown, AddressOf txteWays_KeyDown
        AddHandler txtTranID.KeyDown, AddressOf txteWays_KeyDown
        AddHandler txtTranDocNo.KeyDown, AddressOf txteWays_KeyDown
        AddHandler txtTranDocDate.KeyDown, AddressOf txteWays_KeyDown

        Dim btnEwayOk As New Button
        btnEwayOk.Parent = ePanel
        btnEwayOk.Text = "Generate JSON"
        btnEwayOk.Font = New Font("Verdana", 10, FontStyle.Bold)
        btnEwayOk.Width = 150
        btnEwayOk.Height = 50
        ' The two 150-pixel buttons and their 20-pixel gap take 320 pixels, so starting at (550 -
        ' 320) / 2 = 115 centres the pair. Generate JSON then spans 115 to 265 and Cancel spans
        ' 285 to 435, leaving 115 pixels on each side.
        btnEwayOk.Top = Label_EwayDocDate.Top + Label_EwayDocDate.Height + 20
        btnEwayOk.Left = (ePanel.Width - 320) / 2
        AddHandler btnEwayOk.Click, AddressOf btnEwayOk_Click
        AddHandler btnEwayOk.KeyPress, AddressOf btnEway_KeyPress

        Dim btnEwayCancel As New Button
        btnEwayCancel.Parent = ePanel
        btnEwayCancel.Text = "Cancel"
        btnEwayCancel.Font = New Font("Verdana", 10, FontStyle.Bold)
        btnEwayCancel.Width = 150
        btnEwayCancel.Height = 50
        btnEwayCancel.Top = Label_EwayDocDate.Top + Label_EwayDocDate.Height + 20
        btnEwayCancel.Left = btnEwayOk.Left + btnEwayOk.Width + 20
        AddHandler btnEwayCancel.Click, AddressOf btnEwayCancel_Click
        AddHandler btnEwayCancel.KeyPress, AddressOf btnEway_KeyPress

        ' The shadow is resized for the taller panel before the panel is brought to the front.
        panelShadow.Visible = True
        panelShadow.Width = ePanel.Width
        panelShadow.Height = ePanel.Height
        panelShadow.Left = ePanel.Left + 15
        panelShadow.Top = ePanel.Top + 15

        ePanel.BringToFront()

        ePanel.Visible = True
        ' Focus starts on the mode field so that keyboard entry begins at the top row.
        txtMode.Focus()
    End Sub

    Private Sub txteWAYS_Enter(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is typed Object, so these property sets are late-bound and work on any control
        ' with BackColor and ForeColor. Enter highlights the focused box, and Leave sets the
        ' normal colours again.
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
    End Sub

    Private Sub txteWays_Leave(ByVal sender As Object, ByVal e As EventArgs)
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtMode_KeyPress(sender As Object, e As KeyPressEventArgs)

        ' Asc gives the character code of the pressed key.
        Dim ss As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, ss, sender, "Road,Air,Rail")
    End Sub

    Private Sub txteWays_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim asciicode As Integer
        asciicode = e.KeyCode
        ' Up and Enter move focus by sending Shift+Tab or Tab. The order therefore follows the tab
        ' order of the panel's controls, which by default is the order in which they were added.
        If asciicode = Keys.Up Then
            SendKeys.Send("+{Tab}")

        ElseIf asciicode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf asciicode = Keys.Escape Then
            ' Escape drops the field panel and rebuilds the menu with design_EwayPanel. That call
            ' disables DGV again and points ePanel and eDGV at new controls. meAsEway keeps its
            ' last value until a menu choice sets it again.
            ePanel.Visible = False
            ePanel.Dispose()
            panelShadow.Visible = False
            design_EwayPanel()
            eDGV.Focus()
        End If


    End Sub

End Class

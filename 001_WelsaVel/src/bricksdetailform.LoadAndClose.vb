' Prepares the bricks detail form when it opens and tears it down when it closes. Load pushes a
' new itemform onto the shared newItemListForm array at ifIndex, then align resets the entry
' state, fills three ledger combo boxes from the database and lays out the panels according to the
' Setting flags. FormClosed undoes that push, so each Load must be matched by one close for the
' shared index to stay in step.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb

Partial Friend Class bricksdetailform
    Inherits System.Windows.Forms.Form

    Public WithEvents Label16 As Label
    Public WithEvents lblTitle As Label
    Public WithEvents lblTotOut As Label
    Public WithEvents lblPageNo As Label
    Public WithEvents txtRemarkIn As TextBox
    Public WithEvents Label25 As Label
    Public WithEvents txtRemarkOut As TextBox
    Public WithEvents Label26 As Label

    ''' <summary>
    ''' Calls loadframe, then closes the itemform at the current ifIndex and decrements it,
    ''' returning the index to its value from before this form loaded.
    ''' </summary>
    Private Sub bricksdetailform_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call loadframe()
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
    End Sub

    Private Sub bricksdetailform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The index is raised before the assignment so the new itemform lands in the next free
        ' slot that FormClosed will later close.
        ifIndex = ifIndex + 1
        newItemListForm(ifIndex) = New itemform
        align()
    End Sub

    Private Sub align()
        myVoucherNo = GetVoucherNo()
        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight
        Me.Width = mainwidth
        editmode = False
        bsno = 0
        nsno = 0
        panelInputDetail.Visible = False
        panelOutputDetail.Visible = False
        txtBricksFilling.ReadOnly = True
        ' Clamps today's date into the financial year: a date after financialyearto shows
        ' financialyearto, one before financialyearfrom shows financialyearfrom, and any other
        ' date shows today.
        txtDate.Text = Format(IIf(Today >= financialyearto, financialyearto, IIf(Today <= financialyearfrom, financialyearfrom, Today)), "dd-MM-yyyy")
        br_detail("E")
        ' Pads the entry number to five digits, so 7 is shown as 00007.
        txtEntryNo.Text = Format(br_entryno, "00000")

        If Setting.BricksPageNo = "Y" Then
            lblPageNo.Visible = True
            txtPageNo.Visible = True
        Else
            lblPageNo.Visible = False
            txtPageNo.Visible = False
        End If


        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim SqlString As String = String.Empty
        ' Ledgers whose ordno starts with D32, joined to their group name, fill both transporter
        ' combo boxes.
        SqlString = "select ledgername.*,acgroup.parnam from ledgername,acgroup where LEFT(ledgername.ordno,3) = 'D32' AND acgroup.ordno=ledgername.ordno order by lname "
        Dim cmd As New OleDb.OleDbDataAdapter(SqlString, conn)
        Dim dt As New DataTable
        cmd.Fill(dt)
        For Each row As DataRow In dt.Rows
            ' Each item is a fixed-width row: the name is cut or padded to 40 characters, the
            ' group name to 30, then ordno and ID are each right-aligned in 20. For example, ordno
            ' D3201 gets 15 leading spaces, and ID always ends the row.
            cmbFillTransName.Items.Add(Strings.Left(row("Lname"), 40) & Space(40 - Len(Strings.Left(row("Lname"), 40))) & Strings.Left(row("parnam"), 30) & Space(30 - Len(Strings.Left(row("parnam"), 30))) & Space(20 - Len(CStr(row("ordno")))) & row("ordno") & Space(20 - Len(CStr(row("ID")))) & row("ID"))
            cmbOutTransName.Items.Add(Strings.Left(row("Lname"), 40) & Space(40 - Len(Strings.Left(row("Lname"), 40))) & Strings.Left(row("parnam"), 30) & Space(30 - Len(Strings.Left(row("parnam"), 30))) & Space(20 - Len(CStr(row("ordno")))) & row("ordno") & Space(20 - Len(CStr(row("ID")))) & row("ID"))
        Next row

        ' A second query on the same open connection loads the D34 ledgers for the manufacturer
        ' combo, and the connection is closed only after both fills.
        SqlString = "select ledgername.*,acgroup.parnam from ledgername,acgroup where LEFT(ledgername.ordno,3) = 'D34' AND acgroup.ordno=ledgername.ordno order by lname "
        Dim cmd1 As New OleDb.OleDbDataAdapter(SqlString, conn)
        Dim dt1 As New DataTable
        cmd1.Fill(dt1)
        conn.Close()

        For Each row As DataRow In dt1.Rows
            cmbFillManufName.Items.Add(Strings.Left(row("Lname"), 40) & Space(40 - Len(Strings.Left(row("Lname"), 40))) & Strings.Left(row("parnam"), 30) & Space(30 - Len(Strings.Left(row("parnam"), 30))) & Space(20 - Len(CStr(row("ordno")))) & row("ordno") & Space(20 - Len(CStr(row("ID")))) & row("ID"))
        Next row
        txtItemName.ReadOnly = True
        CreateTable_DgvColumn()
        panelAllDetail.Width = Me.Width
        panelAllDetail.BackColor = Me.BackColor
        panelOutputDetail.Left = Me.Width - panelOutputDetail.Width
        panelInputDetail.Left = Me.Width - panelInputDetail.Width
        txtItemName.Text = ""

        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height
        panelHeader.Width = Me.Width

        panelAllDetail.Left = 0
        panelAllDetail.Top = panelHeader.Top + panelHeader.Height
        panelAllDetail.Width = Me.Width
        panelAllDetail.Height = Me.Height - panelAllDetail.Top

        ' Only controls whose exact type is TextBox and that sit directly in panelAllDetail are
        ' cleared. Controls inside nested containers are not visited.
        For Each ctrl As Control In panelAllDetail.Controls
            If ctrl.GetType Is GetType(TextBox) Then
                ctrl.Text = ""
            End If
        Next
        If Setting.BricksOutputDetail = "N" Then
            Label4.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            Label16.Visible = False
            txtOutput.Visible = False
            txtOutLineX.Visible = False
            txtOutLineY.Visible = False
            txtOutPcs.Visible = False
            btnOut.Visible = False
        End If
        ' With transport turned off, the manufacturer panel, grid and total move up into the
        ' transporter's place. The input panel then shrinks to end 40 pixels below DGV2.
        If Setting.BricksTransport = "N" Then
            cmbFillTransName.Visible = False
            Panel2.Top = Panel1.Top
            DGV2.Top = DGV1.Top
            Panel1.Visible = False
            DGV1.Visible = False
            lblTotManu.Top = lblTotTpt.Top
            lblTotTpt.Visible = False
            panelInputDetail.Height = DGV2.Top + DGV2.Height + 40
        End If
        panelInputDetail.Left = txtBricksFilling.Left + txtBricksFilling.Width + 5
        ' The input panel lines up with txtBricksFilling if it fits below that point; otherwise it
        ' is raised so its bottom sits 20 pixels above the bottom of panelAllDetail.
        If panelAllDetail.Height - (panelAllDetail.Top + txtBricksFilling.Top) > panelInputDetail.Height Then
            panelInputDetail.Top = panelAllDetail.Top + txtBricksFilling.Top
        Else
            panelInputDetail.Top = panelAllDetail.Height - panelInputDetail.Height - 20
        End If
        panelInputDetail.Visible = False
        ' Centres the output panel: a 1000-pixel-wide form with a 600-pixel panel gives Left =
        ' 200.
        panelOutputDetail.Left = CInt((Me.Width - panelOutputDetail.Width) / 2)
        panelOutputDetail.Top = CInt((Me.Height - panelOutputDetail.Height) / 2)
        panelOutputDetail.Visible = False
        panelShadow.Visible = False
        Label27.Text = "Transporter Name    X1 *   X2 *  X3 - Bit = Qty Total   Rate     Amount"
        Label28.Text = "Manufacturer Name         X1 *  X2 *   X3 = Qty Total   Rate     Amount"
        Label32.Text = "Transporter      X1 *   X2 *  X3 =  Gross Qty - Bit = Qty Total    Rate       Amount"
    End Sub


End Class

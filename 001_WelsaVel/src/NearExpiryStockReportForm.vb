' Lists batches that still have stock and whose expiry falls inside a date range, in a grid sorted
' by expiry and then item name, with each batch's stock value and a grand total. When the form
' loads it fills in default dates, and Enter then moves focus through the date, group and supplier
' fields. The group code list is filled from outside this form. PageDown or the preview button
' runs the query and grows the form to show the grid. Escape first hides the grid, then closes the
' form and returns to the main window.
Imports System.Data.OleDb

''' <summary>
''' Near expiry stock (Daily Analysis > Inventory Reports): the batches in stock whose expiry falls
''' between the two dates, for the groups picked in the group list (ALL for every group) and the
''' supplier typed (ALL for every supplier), soonest expiry first.
''' </summary>
Public Class NearExpiryStockReportForm
    Public myReportType As String
    ''' <summary>
    ''' This text goes into the query as it stands, so it must already be a comma-separated list
    ''' that fits inside in (...). If it is empty, no group filter is applied, even when Group is
    ''' not ALL.
    ''' </summary>
    Public myGroupCodeList As String = ""

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub NearExpiryStockReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 530
        Me.Height = 215
        ' Centres the form across mainwidth. For example, a mainwidth of 1030 gives a Left of
        ' (1030 - 530) / 2 = 250.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50
        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        ' The default range runs from today to the same day three months ahead, for example 15-01
        ' to 15-04.
        txtDateTo.Text = Format(DateAdd(DateInterval.Month, 3, Today), "dd-MM-yyyy")
    End Sub

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter, txtGroup.Enter, txtSupplier.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave, txtGroup.Leave, txtSupplier.Leave
        sender.BackColor = Color.SeaShell
        sender.ForeColor = Color.Navy
    End Sub

    ''' <summary>
    ''' Enter moves on (a bad date stays), Enter on Group opens the group list (it sets
    ''' myGroupCodeList, or Group back to ALL, and moves on to Supplier), PageDown shows the report,
    ''' Escape closes the form (from the grid: back to the fields).
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If DGV.Visible Then
                DGV.Visible = False
                Me.Height = 215
                txtDateFrom.Focus()
            Else
                Me.Close()
                ReportShadowForm.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf e.KeyCode = Keys.PageDown Then
            btnPreviewReport.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            If ActiveControl Is txtDateFrom Or ActiveControl Is txtDateTo Then
                If Not IsDate(ActiveControl.Text) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                ElseIf ActiveControl Is txtDateFrom Then
                    txtDateTo.Focus()
                Else
                    txtGroup.Focus()
                End If
            ElseIf ActiveControl Is txtGroup Then
                ' This form stays disabled while the group list is open, and nothing in this form
                ' enables it again.
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
            ElseIf ActiveControl Is txtSupplier Then
                If Trim(txtSupplier.Text).Length = 0 Then txtSupplier.Text = "ALL"
                btnPreviewReport.Focus()
            Else
                ' Returns before e.Handled is set, so Enter keeps its normal effect on any other
                ' control.
                Exit Sub
            End If
            ' Marks Enter as handled so the text box does not process the key a second time.
            e.Handled = True
        End If
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        If Not IsDate(txtDateFrom.Text) Or Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
            Exit Sub
        End If
        Try
            ' Both expiry bounds are inclusive, and batches with zero or negative balance are left
            ' out. The ? markers bind by position: from date, to date, and then the supplier
            ' pattern when it is used.
            Dim sql As String = "select i.billname,i.packing,p.batchno,p.exp,p.balance,p.mrp,p.prate from probat p,items i where i.code=p.code and p.balance>0 and p.exp>=? and p.exp<=? "
            If txtGroup.Text <> "ALL" AndAlso myGroupCodeList.Length > 0 Then sql &= " and i.gcode in (" & myGroupCodeList & ") "
            ' The supplier is matched by name prefix: "ABC" becomes "ABC%", so every ledger whose
            ' name starts with ABC counts.
            If txtSupplier.Text <> "ALL" Then sql &= " and p.supcode in (select id from ledgername where lname like ?) "
            sql &= " order by p.exp,i.billname"
            Dim dt As New DataTable
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim cmd As New OleDbCommand(sql, cn)
                cmd.Parameters.AddWithValue("@df", Convert.ToDateTime(txtDateFrom.Text))
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateTo.Text))
                If txtSupplier.Text <> "ALL" Then cmd.Parameters.AddWithValue("@sup", Trim(txtSupplier.Text) & "%")
                Dim da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
            ' The stock column uses Setting.DeciStock decimal places. For example, a value of 3
            ' gives the format "0.000".
            Dim fmt As String = "0." & New String("0"c, Setting.DeciStock)
            DGV.Rows.Clear()
            ' Columns are built only on the first run. Later runs clear just the rows, so the grid
            ' keeps its layout.
            If DGV.Columns.Count = 0 Then
                For Each c As String() In {New String() {"sno", "S.No."}, New String() {"billname", "Item"}, New String() {"packing", "Packing"}, New String() {"batchno", "Batch"},
                                           New String() {"exp", "Expiry"}, New String() {"balance", "Stock"}, New String() {"mrp", "M.R.P."}, New String() {"value", "Value"}}
                    DGV.Columns.Add(c(0), c(1))
                Next
            End If
            Dim sno As Integer = 0, total As Double = 0
            For Each r As DataRow In dt.Rows
                sno += 1
                ' Value is stock times purchase rate, not M.R.P. A null field becomes 0 through &
                ' "" and Val. For example, a balance of 12 at a rate of 4.5 gives 54.00.
                Dim value As Double = Val(r("balance") & "") * Val(r("prate") & "")
                total += value
                DGV.Rows.Add(sno, r("billname") & "", r("packing") & "", r("batchno") & "", Format(r("exp"), "dd-MM-yyyy"),
                             Format(Val(r("balance") & ""), fmt), Format(Val(r("mrp") & ""), "0.00"), Format(value, "0.00"))
            Next
            ' The total row is added even when no batch matches, and then it shows 0.00.
            DGV.Rows.Add("", "TOTAL", "", "", "", "", "", Format(total, "0.00"))
            ' The form grows to 515 to make room for the grid. Escape brings it back to 215.
            Me.Height = 515
            DGV.Width = Me.Width
            DGV.Visible = True
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class

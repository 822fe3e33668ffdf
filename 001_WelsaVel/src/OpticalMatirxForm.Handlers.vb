Imports System.Data.OleDb

''' <summary>
''' The power matrix's events that the designer wires and no code handled, as the shoe stock
''' matrix (ShoeDistributorStockMatrixForm) has them with the same controls: its Load (layout, the
''' panels hidden; the callers build the matrix), the grid's keys and cell checks, the power range
''' panel (Range: Sph, Cyl, Axis, Add, Eye; Yes lays the matrix out again), the rate box and the
''' import of quantities from a workbook's sheet.
''' </summary>
Partial Public Class OpticalMatirxForm

    Private Sub OpticalMatirxForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = mainwidth
        Me.Height = mainheight
        Me.Left = 0
        Me.Top = 0
        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height
        lblHoriHead.Left = Me.Width - lblHoriHead.Width
        DGV.Top = lblTitle.Height + 20
        DGV.Left = 20
        DGV.Width = Me.Width - 40
        DGV.Height = panelFooter.Top - DGV.Top
        lblTitle.Text = myReportStyle
        If Not String.IsNullOrEmpty(myStoreName) Then lblStore.Text = "Store : " & myStoreName
        For Each p As Panel In {panelRates, panelImport, panelPowerRange}
            p.Left = (Me.Width - p.Width) / 2
            p.Top = (Me.Height - p.Height) / 2
            p.Visible = False
        Next
        panelShadow.Visible = False
        BtnRange.Visible = False
        lblCompbination.Left = Me.Width - lblCompbination.Width
        lblCompbination.Top = panelFooter.Top - lblCompbination.Height - 10
    End Sub

    ''' <summary>Puts the shadow panel behind the named panel and shows both.</summary>
    Private Sub Shadow(ByVal tp As String)
        Dim p As Panel = If(tp = "rate", panelRates, If(tp = "import", panelImport, If(tp = "range", panelPowerRange, Nothing)))
        If p Is Nothing Then Exit Sub
        panelShadow.Width = p.Width
        panelShadow.Height = p.Height
        panelShadow.Left = p.Left + 15
        panelShadow.Top = p.Top + 15
        panelShadow.Visible = True
        p.Visible = True
        p.BringToFront()
    End Sub

    Private Sub Panel_Close()
        panelRates.Visible = False
        panelImport.Visible = False
        panelPowerRange.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

#Region "Grid"
    ''' <summary>
    ''' Escape leaves (btnOrderQuit); F2 opens the rate box for the selected cells; Delete empties
    ''' them; PageDown keeps the rates typed (the item's batches, or the party's rates) and leaves.
    ''' The totals follow every change.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnOrderQuit_Click(btnOrderQuit, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.F2 Then
            DGV.Enabled = False
            Shadow("rate")
            txtRate.Focus()
        ElseIf e.KeyCode = Keys.Delete Then
            For Each c As DataGridViewCell In DGV.SelectedCells
                If Not c.ReadOnly Then c.Value = Nothing
            Next
            CalculateQty()
        ElseIf e.KeyCode = Keys.PageDown AndAlso (meLoadAs = "rateChange" Or meLoadAs = "rateChangePartyWise") Then
            CreateList()
            If meLoadAs = "rateChange" Then Update_PriceList() Else Create_PartyWisePriceList()
            btnOrderQuit_Click(btnOrderQuit, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>Enter keeps the totals in step with the cell just typed.</summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If Asc(e.KeyChar) = 13 Then
            CalculateQty()
            e.Handled = True
        End If
    End Sub

    ''' <summary>A quantity or rate must be a number (a power cell is read-only).</summary>
    Private Sub DGV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGV.CellValidating
        If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly OrElse Not DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then Exit Sub
        Dim t As String = e.FormattedValue & String.Empty
        If t.Trim.Length > 0 AndAlso Not IsNumeric(t) Then e.Cancel = True
    End Sub

    Private Sub DGV_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV.EditingControlShowing
        If Not DGV.CurrentCell.ReadOnly AndAlso TypeOf e.Control Is TextBox Then
            RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf Editor_KeyPress
            AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf Editor_KeyPress
        End If
    End Sub

    ''' <summary>The cell editor takes digits, Backspace and one point.</summary>
    Private Sub Editor_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim tb As TextBox = sender
        If InStr("1234567890.", e.KeyChar) = 0 And Not Asc(e.KeyChar) = 8 Or (e.KeyChar = "." And InStr(tb.Text, ".") > 0) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>The power heading row and the lead columns stay grey; a negative stock shows red.</summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If e.RowIndex = 0 Then Exit Sub
        For Each c As DataGridViewCell In DGV.Rows(e.RowIndex).Cells
            If Val(c.Value & String.Empty) < 0 Then c.Style.ForeColor = Color.Red
        Next
    End Sub

    ''' <summary>Enter puts the rate into the selected cells; Escape leaves them.</summary>
    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        If e.KeyCode = Keys.Escape Then
            Panel_Close()
        ElseIf e.KeyCode = Keys.Return Then
            Panel_Close()
            For Each c As DataGridViewCell In DGV.SelectedCells
                If Not c.ReadOnly Then c.Value = Val(txtRate.Text)
            Next
            txtRate.Text = "0.00"
            CalculateQty()
        End If
    End Sub
#End Region

#Region "Power range"
    Private Sub BtnRange_Click(sender As Object, e As EventArgs) Handles BtnRange.Click
        txtSphFrom.Text = PowerText(vertS) : txtSphTo.Text = PowerText(vertE)
        txtCylFrom.Text = PowerText(horizS) : txtCylTo.Text = PowerText(horizE)
        txtAddFrom.Text = PowerText(addS) : txtAddTo.Text = PowerText(addE)
        txtAxisFrom.Text = axis
        DGV.Enabled = False
        Shadow("range")
        txtSphFrom.Focus()
    End Sub

    Private Sub txtRange_Enter(sender As Object, e As EventArgs) Handles txtSphFrom.Enter, txtSphTo.Enter, txtCylFrom.Enter, txtCylTo.Enter, txtAddFrom.Enter, txtAddTo.Enter, txtAxisFrom.Enter, txtAxisTo.Enter, TxtEyeBoth.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtRange_Leave(sender As Object, e As EventArgs) Handles txtSphFrom.Leave, txtSphTo.Leave, txtCylFrom.Leave, txtCylTo.Leave, txtAddFrom.Leave, txtAddTo.Leave, txtAxisFrom.Leave, txtAxisTo.Leave, TxtEyeBoth.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>Enter moves to the next box, Up back, PageDown to Yes, Escape closes the panel.</summary>
    Private Sub txtRange_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSphFrom.KeyDown, txtSphTo.KeyDown, txtCylFrom.KeyDown, txtCylTo.KeyDown, txtAddFrom.KeyDown, txtAddTo.KeyDown, txtAxisFrom.KeyDown, txtAxisTo.KeyDown, TxtEyeBoth.KeyDown
        If e.KeyCode = Keys.Escape Then
            Panel_Close()
        ElseIf e.KeyCode = Keys.Enter Then
            panelPowerRange.SelectNextControl(sender, True, True, False, True)
        ElseIf e.KeyCode = Keys.Up Then
            panelPowerRange.SelectNextControl(sender, False, True, False, True)
        ElseIf e.KeyCode = Keys.PageDown Then
            btnPowerSaveYes.Focus()
        End If
    End Sub

    Private Sub TxtEyeBoth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEyeBoth.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtEyeBoth, "BOTH,RIGHT/LEFT,RIGHT ONLY,LEFT ONLY")
        e.Handled = True
    End Sub

    ''' <summary>The matrix is laid out again on the ranges and eyes chosen (with the item's rates where it shows rates).</summary>
    Private Sub btnPowerSaveYes_Click(sender As Object, e As EventArgs) Handles btnPowerSaveYes.Click
        vertS = Val(txtSphFrom.Text) : vertE = Val(txtSphTo.Text)
        horizS = Val(txtCylFrom.Text) : horizE = Val(txtCylTo.Text)
        myEye = IIf(TxtEyeBoth.Text = "RIGHT ONLY", "R", IIf(TxtEyeBoth.Text = "LEFT ONLY", "L", "BOTH"))
        If myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS" Then
            Matrix_SingleVision()
        Else
            axis = Val(txtAxisFrom.Text)
            addS = Val(txtAddFrom.Text) : addE = Val(txtAddTo.Text)
            Matrix_BiFocal()
        End If
        FillRates()
        CalculateQty()
        Panel_Close()
    End Sub

    Private Sub btnPowerSaveNo_Click(sender As Object, e As EventArgs) Handles btnPowerSaveNo.Click
        Panel_Close()
    End Sub
#End Region

#Region "Import"
    ''' <summary>A workbook picked from the reports folder; its sheets are offered in the sheet box.</summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Dim o As New OpenFileDialog With {.Title = "Select Excel Format File to import", .InitialDirectory = My.Application.Info.DirectoryPath & "\reports", .Filter = "Excel Format File|*.xls"}
        o.ShowDialog()
        If o.FileName.Length = 0 Then
            DGV.Enabled = True
            DGV.Focus()
            Return
        End If
        exCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & o.FileName & ";Extended Properties=Excel 5.0;")
        exCon.Open()
        sheets = String.Empty
        For Each dr As DataRow In exCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows
            sheets = sheets & dr("TABLE_NAME") & ","
            txtSheet.Text = dr("TABLE_NAME")
        Next
        If sheets.Length > 0 Then sheets = Mid(sheets, 1, Len(sheets) - 1)
        DGV.Enabled = False
        Shadow("import")
        btnImpSheet.Focus()
    End Sub

    Private Sub txtSheet_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSheet.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtSheet, sheets)
    End Sub

    ''' <summary>
    ''' The sheet is laid out as the matrix (its lead columns sph, cyl where shown and eye, then the
    ''' powers across): its quantities go into the cells whose row matches its lead columns and whose
    ''' power matches its heading (a point in a heading comes back from Jet as "#").
    ''' </summary>
    Private Sub btnImpSheet_Click(sender As Object, e As EventArgs) Handles btnImpSheet.Click
        If txtSheet.Text.Trim.Length = 0 Then Exit Sub
        Try
            Dim dt As New DataTable
            Dim adp As New OleDbDataAdapter("SELECT * FROM [" & txtSheet.Text & "] ", exCon)
            adp.Fill(dt)
            Dim lead As Integer = IIf(DGV.Columns.Contains("cyl"), 3, 2)
            For Each r As DataRow In dt.Rows
                If IsDBNull(r(0)) Then Continue For
                For j As Integer = lead To dt.Columns.Count - 1
                    For k As Integer = lead To DGV.Columns.Count - 2
                        For k1 As Integer = 1 To DGV.Rows.Count - 2
                            Dim row As DataGridViewRow = DGV.Rows(k1)
                            If Replace(dt.Columns(j).ColumnName, "#", ".") = DGV.Rows(0).Cells(k).Value & String.Empty _
                               AndAlso Enumerable.Range(0, lead).All(Function(c) r(c) & String.Empty = row.Cells(c).Value & String.Empty) Then
                                DGV.Rows(k1).Cells(k).Value = r(j)
                            End If
                        Next
                    Next
                Next
            Next
            exCon.Close()
        Catch ex As Exception
        End Try
        CalculateQty()
        Panel_Close()
    End Sub

    Private Sub btnImpQuit_Click(sender As Object, e As EventArgs) Handles btnImpQuit.Click
        Panel_Close()
    End Sub
#End Region

End Class

' Gives the item grid a type-ahead search and builds the grid's columns. Item_DirectSearch
' compares the text in lblSearch with the start of each row's fldName cell. It selects and scrolls
' to the first matching row and recolours every matching row. If nothing matches, it warns and
' removes the last typed character. Create_DGV_Column adds every column hidden, then shows a short
' list of them in display order, each sized to its header label.
Partial Public Class ItemOpeningBalanceForm
    Inherits System.Windows.Forms.Form

    Public WithEvents btnBatchDetail As Button
    Public WithEvents btnRegister As Button
    Public WithEvents panelSelectPeriod As Panel
    Public WithEvents btnCancel As Button
    Public WithEvents btnAccept As Button
    Public WithEvents lbldatefrom As Label
    Public WithEvents lblDateto As Label
    Public WithEvents lblSelectPeriodHead As Label
    Public WithEvents panelShadow As Panel
    Public WithEvents txtStock As TextBox
    Public WithEvents PanelBarcode As Panel
    Public WithEvents TxtBarcode As TextBox
    Public WithEvents Label8 As Label

    Sub Item_DirectSearch()
        Dim f As Integer
        Dim MyKeyLen, I As Integer
        MyKeyLen = Len(Trim(lblSearch.Text))
        Dim lengthText As Integer
        For I = 0 To DGV.Rows.Count - 1
            ' f stays 0 until the first match, so only that row becomes selected and current. With
            ' an empty search, MyKeyLen is 0 and both sides compare as empty, so row 0 is
            ' selected.
            If Microsoft.VisualBasic.Left(DGV.Item(fldName, I).Value, MyKeyLen) = Trim(lblSearch.Text) And f = 0 Then
                DGV.Rows(I).Selected = True
                DGV.CurrentCell = DGV.Rows(I).Cells(fldName)
                ' Keeps up to three rows above the match in view. For example, a match at row 10
                ' makes row 7 the first displayed row, and a match at row 2 scrolls to row 0.
                DGV.FirstDisplayedScrollingRowIndex = IIf(I > 3, I - 3, 0)
                If MyKeyLen > 0 Then DGV.Rows(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                f = 1
            End If
            ' Recolours every matching row, not only the first. The MyKeyLen check stops an empty
            ' search from recolouring the whole grid.
            If Microsoft.VisualBasic.Left(DGV.Item(fldName, I).Value, MyKeyLen) = Trim(lblSearch.Text) And MyKeyLen > 0 Then
                DGV.Rows(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next I
        ' With a non-empty search and no match, the user is warned and the last character is
        ' removed from the label. For example, "ABX" becomes "AB" so typing can continue from the
        ' last matching prefix. The removal uses the untrimmed length.
        If f <> 1 And MyKeyLen > 0 Then
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            lengthText = Len(lblSearch.Text)
            If lengthText > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lengthText - 1)
            End If
            Return
        End If

    End Sub
    Private Sub Create_DGV_Column()
        Dim H As Integer


        'Creating Column
        With DGV
            .Columns.Add("code", "") 'break code
            .Columns.Add("name", "") ' lower level
            .Columns.Add("billname", "") 'item name
            .Columns.Add("packing", "") 'packing
            .Columns.Add("balance", "") 'Balance stock
            .Columns.Add("avbalance", "") 'balance stock
            .Columns.Add("unit", "")
            .Columns.Add("rate", "") 'rate 
            .Columns.Add("mrp", "")
            .Columns.Add("rateb", "")
            .Columns.Add("taxl", "") 'taxlist code
            .Columns.Add("saltax", "") 'salestaxname
            .Columns.Add("salinex", "") 'salestaxinclusive
            .Columns.Add("pack", "") 'PACK 
            .Columns.Add("prate", "") 'prate
            .Columns.Add("lprate", "") 'last prate
            .Columns.Add("taxc", "") 'taxcode
            .Columns.Add("purtax", "") 'purchasetaxname
            .Columns.Add("purinex", "") 'purchasetaxinclusive

            .Columns.Add("grpName", "")
            .Columns.Add("catName", "")
            .Columns.Add("barcode", "")
            .Columns.Add("images", "")
            ' Every column starts hidden, so only the ones configured below appear. The others,
            ' such as rate, tax, barcode and image data, stay in the rows without being shown.
            For H = 0 To .Columns.Count - 1
                .Columns(H).Visible = False
            Next
            ' H starts at -1 so the first increment gives DisplayIndex 0. Each shown column then
            ' takes the next index. When Itmcode is "N", billname is 0, packing 1, balance 2 and
            ' unit 3.
            H = -1

            ' Any setting other than "N" puts the name column first and pushes billname to the
            ' second position.
            If Setting.Itmcode <> "N" Then
                'name
                H = H + 1
                .Columns("name").DisplayIndex = H
                .Columns("name").Width = lblCodeHed.Width
                .Columns("name").Visible = True
                .Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                'billname
                H = H + 1
                .Columns("billname").DisplayIndex = H
                .Columns("billname").Width = lblNameHed.Width
                .Columns("billname").Visible = True
                .Columns("billname").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
                .Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Else
                .Columns("name").Visible = False
                'billname
                H = H + 1
                .Columns("billname").DisplayIndex = H
                .Columns("billname").Width = lblNameHed.Width
                .Columns("billname").Visible = True
                .Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
            ' Packing, balance and unit follow in both branches, after however many columns the
            ' branch above placed.
            H = H + 1
            .Columns("packing").DisplayIndex = H
            .Columns("packing").Width = lblPackingHed.Width
            .Columns("packing").Visible = True
            .Columns("packing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            H = H + 1
            .Columns("balance").DisplayIndex = H
            .Columns("balance").Width = lblStockHed.Width
            .Columns("balance").Visible = True
            .Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("balance").DefaultCellStyle.Format = Format("0." & New String("0", Setting.DeciStock), "")
            H = H + 1
            .Columns("unit").DisplayIndex = H
            .Columns("unit").Width = lblUnitHed.Width
            .Columns("unit").Visible = True
            .Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

    End Sub
End Class

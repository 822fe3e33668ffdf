' Builds the column layout of the DGV grid in one of two shapes, chosen by the form field
' meLoadAs. When meLoadAs is anything other than "rate", the grid gets seven groups of five
' Q/P/N/M/Can columns (op, Rp, Tp, C, S, RT, A) and a single total amount column. When it is
' "rate", only the C, S and RT groups are built, and each is sized from lblAmountTotalH. Column
' widths are read from header labels already placed on the form, so those labels must be laid out
' before DGV_Columns runs. After the columns, a frozen row repeats the captions as cell values,
' and five hidden columns carry per-row key values.
Partial Public Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every step after the first looks columns up by name, so each name has to be added exactly
    ''' once in this method for those lookups to hit the intended column.
    ''' </summary>
    Sub DGV_Columns()
        ' Clearing first lets the method run again, for example in the other mode, without
        ' stacking a second set of columns onto the first.
        DGV.Columns.Clear()
        DGV.RowHeadersVisible = False
        DGV.ColumnHeadersHeight = 100

        DGV.Columns.Add("sno", "S.No.")
        DGV.Columns("sno").Width = 40
        DGV.Columns("sno").ReadOnly = True

        DGV.Columns.Add("lname", "Product")
        ' The 40-pixel S.No. column plus this width adds up to lblOpening.Left. For example, a
        ' Left of 300 gives a Product width of 260, so the first numeric group starts where the
        ' opening label starts.
        DGV.Columns("lname").Width = lblOpening.Left - 40
        DGV.Columns("lname").ReadOnly = True

        ' These three are the widths for the RT, C and S groups respectively: lblRateH feeds RT,
        ' lblClosing feeds C and lblSale feeds S. Each column gets a quarter of its label's width,
        ' so a 200-wide lblSale gives 50 per S column and 250 across the five. Rate mode
        ' overwrites all three below.
        Dim wRateHq As Double = lblRateH.Width / 4
        Dim wRateHp As Double = lblClosing.Width / 4
        Dim wRateHn As Double = lblSale.Width / 4

        ' The opening, receipt and total groups exist only outside rate mode. Every later
        ' reference to them sits behind the same test, because looking up a column or cell by a
        ' name that was never added would fail.
        If meLoadAs <> "rate" Then
            DGV.Columns.Add("opq", "Q")
            DGV.Columns.Add("opp", "P")
            DGV.Columns.Add("opn", "N")
            DGV.Columns.Add("opm", "M")
            DGV.Columns.Add("opc", "Can")
            ' Same quarter-of-label rule as the widths above, here taken from lblOpening.
            Dim wOpq As Double = lblOpening.Width / 4
            DGV.Columns("opq").Width = wOpq
            DGV.Columns("opp").Width = wOpq
            DGV.Columns("opn").Width = wOpq
            DGV.Columns("opm").Width = wOpq
            DGV.Columns("opc").Width = wOpq
            DGV.Columns("opq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("opp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("opn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("opm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("opc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Pink marks this group's body, and its caption cells get the deeper HotPink further
            ' down. Across the grid the pink groups alternate with plain ones: op pink, Rp plain,
            ' Tp pink, C plain, S pink, RT plain, A pink.
            DGV.Columns("opq").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("opp").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("opn").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("opm").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("opc").DefaultCellStyle.BackColor = Color.Pink

            ' Locked against keyboard editing, so the opening values can only be written by code.
            DGV.Columns("opq").ReadOnly = True
            DGV.Columns("opp").ReadOnly = True
            DGV.Columns("opn").ReadOnly = True
            DGV.Columns("opm").ReadOnly = True
            DGV.Columns("opc").ReadOnly = True

            ' The receipt group gets the same width rule, alignment and lock as the opening group,
            ' but no colour.
            DGV.Columns.Add("Rpq", "Q")
            DGV.Columns.Add("Rpp", "P")
            DGV.Columns.Add("Rpn", "N")
            DGV.Columns.Add("Rpm", "M")
            DGV.Columns.Add("Rpc", "Can")
            Dim wRpq As Double = lblReceipt.Width / 4
            DGV.Columns("Rpq").Width = wRpq
            DGV.Columns("Rpp").Width = wRpq
            DGV.Columns("Rpn").Width = wRpq
            DGV.Columns("Rpm").Width = wRpq
            DGV.Columns("Rpc").Width = wRpq
            DGV.Columns("Rpq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Rpp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Rpn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Rpm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Rpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns("Rpq").ReadOnly = True
            DGV.Columns("Rpp").ReadOnly = True
            DGV.Columns("Rpn").ReadOnly = True
            DGV.Columns("Rpm").ReadOnly = True
            DGV.Columns("Rpc").ReadOnly = True

            ' The total group repeats the opening group's treatment, with widths taken from
            ' lblTotal.
            DGV.Columns.Add("Tpq", "Q")
            DGV.Columns.Add("Tpp", "P")
            DGV.Columns.Add("Tpn", "N")
            DGV.Columns.Add("Tpm", "M")
            DGV.Columns.Add("Tpc", "Can")
            Dim wTPq As Double = lblTotal.Width / 4
            DGV.Columns("Tpq").Width = wTPq
            DGV.Columns("Tpp").Width = wTPq
            DGV.Columns("Tpn").Width = wTPq
            DGV.Columns("Tpm").Width = wTPq
            DGV.Columns("Tpc").Width = wTPq
            DGV.Columns("Tpq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Tpp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Tpn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Tpm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Tpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns("Tpq").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Tpp").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Tpn").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Tpm").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Tpc").DefaultCellStyle.BackColor = Color.Pink

            DGV.Columns("Tpq").ReadOnly = True
            DGV.Columns("Tpp").ReadOnly = True
            DGV.Columns("Tpn").ReadOnly = True
            DGV.Columns("Tpm").ReadOnly = True
            DGV.Columns("Tpc").ReadOnly = True
        Else
            ' In rate mode, the three remaining groups all size from lblAmountTotalH at a fifth
            ' per column. A 250-wide label gives 50 per column, so each five-column group spans
            ' the label exactly.
            wRateHq = lblAmountTotalH.Width / 5
            wRateHp = lblAmountTotalH.Width / 5
            wRateHn = lblAmountTotalH.Width / 5
        End If

        ' The C group is added in both modes, sized by wRateHp (lblClosing outside rate mode). It
        ' is never marked read-only in this method.
        DGV.Columns.Add("Cpq", "Q")
        DGV.Columns.Add("Cpp", "P")
        DGV.Columns.Add("Cpn", "N")
        DGV.Columns.Add("Cpm", "M")
        DGV.Columns.Add("Cpc", "Can")
        DGV.Columns("Cpq").Width = wRateHp
        DGV.Columns("Cpp").Width = wRateHp
        DGV.Columns("Cpn").Width = wRateHp
        DGV.Columns("Cpm").Width = wRateHp
        DGV.Columns("Cpc").Width = wRateHp
        DGV.Columns("Cpq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The S group is sized by wRateHn (lblSale outside rate mode) and is pink in both modes.
        DGV.Columns.Add("Spq", "Q")
        DGV.Columns.Add("Spp", "P")
        DGV.Columns.Add("Spn", "N")
        DGV.Columns.Add("Spm", "M")
        DGV.Columns.Add("Spc", "Can")
        DGV.Columns("Spq").Width = wRateHn
        DGV.Columns("Spp").Width = wRateHn
        DGV.Columns("Spn").Width = wRateHn
        DGV.Columns("Spm").Width = wRateHn
        DGV.Columns("Spc").Width = wRateHn
        DGV.Columns("Spq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Spp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Spn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Spm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Spc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("Spq").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("Spp").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("Spn").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("Spm").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("Spc").DefaultCellStyle.BackColor = Color.Pink

        ' S is locked only outside rate mode. In rate mode these columns stay open, and the
        ' EditOnKeystrokeOrF2 setting below starts an edit when the user types into one.
        If meLoadAs <> "rate" Then
            DGV.Columns("Spq").ReadOnly = True
            DGV.Columns("Spp").ReadOnly = True
            DGV.Columns("Spn").ReadOnly = True
            DGV.Columns("Spm").ReadOnly = True
            DGV.Columns("Spc").ReadOnly = True
        End If

        ' The RT group is sized by wRateHq (lblRateH outside rate mode). Like C, it is left
        ' editable here in both modes.
        DGV.Columns.Add("RTpq", "Q")
        DGV.Columns.Add("RTpp", "P")
        DGV.Columns.Add("RTpn", "N")
        DGV.Columns.Add("RTpm", "M")
        DGV.Columns.Add("RTpc", "Can")
        DGV.Columns("RTpq").Width = wRateHq
        DGV.Columns("RTpp").Width = wRateHq
        DGV.Columns("RTpn").Width = wRateHq
        DGV.Columns("RTpm").Width = wRateHq
        DGV.Columns("RTpc").Width = wRateHq
        DGV.Columns("RTpq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The amount group and the total column exist only outside rate mode, so the guard below
        ' must match this one.
        If meLoadAs <> "rate" Then
            DGV.Columns.Add("Apq", "Q")
            DGV.Columns.Add("App", "P")
            DGV.Columns.Add("Apn", "N")
            DGV.Columns.Add("Apm", "M")
            DGV.Columns.Add("Apc", "Can")
            ' Quarter of lblAmountH per column, the same rule as the other non-rate groups.
            Dim wApq As Double = lblAmountH.Width / 4
            DGV.Columns("Apq").Width = wApq
            DGV.Columns("App").Width = wApq
            DGV.Columns("Apn").Width = wApq
            DGV.Columns("Apm").Width = wApq
            DGV.Columns("Apc").Width = wApq
            DGV.Columns("Apq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("App").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Apn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Apm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Apc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns("Apq").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("App").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Apn").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Apm").DefaultCellStyle.BackColor = Color.Pink
            DGV.Columns("Apc").DefaultCellStyle.BackColor = Color.Pink

            DGV.Columns("Apq").ReadOnly = True
            DGV.Columns("App").ReadOnly = True
            DGV.Columns("Apn").ReadOnly = True
            DGV.Columns("Apm").ReadOnly = True
            DGV.Columns("Apc").ReadOnly = True

            ' One column as wide as lblAmountTotalH itself, unlike the groups that split a label's
            ' width.
            DGV.Columns.Add("amount", "TOTAL AMOUNT")
            DGV.Columns("amount").Width = lblAmountTotalH.Width
            DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("amount").ReadOnly = True
        End If

        ' These columns hold per-row values reached by name (srno, code, voucher, gcode, gname).
        ' Being invisible, they take no part in the width arithmetic above, but their cells can
        ' still be read and written.
        DGV.Columns.Add("srno", "srno")
        DGV.Columns("srno").Visible = False
        DGV.Columns.Add("code", "code")
        DGV.Columns("code").Visible = False
        DGV.Columns.Add("voucher", "voucher")
        DGV.Columns("voucher").Visible = False
        DGV.Columns.Add("gcode", "gcode")
        DGV.Columns("gcode").Visible = False
        DGV.Columns.Add("gname", "gname")
        DGV.Columns("gname").Visible = False

        ' Runs after every column, hidden ones included, has been added, and passes the form's own
        ' BackColor in.
        FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Arial", Color.Black, Color.Black, Color.White, -2)

        ' Alternating rows are a shade darker than the form: each colour component drops by 10, so
        ' (240,240,240) becomes (230,230,230). RGB packs the three values into an OLE colour
        ' integer, which FromOle turns back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))

        ' Typing in a cell or pressing F2 opens it for editing, but only in columns not marked
        ' read-only. CellSelect selects single cells rather than whole rows.
        DGV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        DGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.Single

        ' The caption row is an ordinary data row in DGV.Rows, so code that walks the rows meets
        ' text captions in its cells rather than numbers.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            ' 12-point Arial applies to this row only, not to the product rows.
            .DefaultCellStyle.Font = New Font("Arial", 12)

            .Cells("sno").Value = "S.No."
            .Cells("lname").Value = "Product"

            ' Guarded for the same reason as the column setup: these cells do not exist in rate
            ' mode.
            If meLoadAs <> "rate" Then
                .Cells("opq").Value = "Q"
                .Cells("opp").Value = "P"
                .Cells("opn").Value = "N"
                .Cells("opm").Value = "M"
                .Cells("opc").Value = "Can"

                ' HotPink is deeper than the Pink column body, so the caption cells stand out from
                ' the pink data cells beneath them.
                .Cells("opq").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("opp").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("opn").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("opm").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("opc").Style.BackColor = System.Drawing.Color.HotPink

                ' Only the opening captions get an explicit black fore colour in this method.
                .Cells("opq").Style.ForeColor = System.Drawing.Color.Black
                .Cells("opp").Style.ForeColor = System.Drawing.Color.Black
                .Cells("opn").Style.ForeColor = System.Drawing.Color.Black
                .Cells("opm").Style.ForeColor = System.Drawing.Color.Black
                .Cells("opc").Style.ForeColor = System.Drawing.Color.Black

                ' The receipt captions take no tint, matching the group's uncoloured columns.
                .Cells("Rpq").Value = "Q"
                .Cells("Rpp").Value = "P"
                .Cells("Rpn").Value = "N"
                .Cells("Rpm").Value = "M"
                .Cells("Rpc").Value = "Can"

                .Cells("Tpq").Value = "Q"
                .Cells("Tpp").Value = "P"
                .Cells("Tpn").Value = "N"
                .Cells("Tpm").Value = "M"
                .Cells("Tpc").Value = "Can"

                ' The total captions are tinted like the opening ones, since both groups have pink
                ' bodies.
                .Cells("Tpq").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Tpp").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Tpn").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Tpm").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Tpc").Style.BackColor = System.Drawing.Color.HotPink
            End If

            ' The C, S and RT captions are filled in both modes, because those columns exist in
            ' both.
            .Cells("Cpq").Value = "Q"
            .Cells("Cpp").Value = "P"
            .Cells("Cpn").Value = "N"
            .Cells("Cpm").Value = "M"
            .Cells("Cpc").Value = "Can"

            .Cells("Spq").Value = "Q"
            .Cells("Spp").Value = "P"
            .Cells("Spn").Value = "N"
            .Cells("Spm").Value = "M"
            .Cells("Spc").Value = "Can"
            ' S captions are tinted in both modes, even though only non-rate mode locks the
            ' columns.
            .Cells("Spq").Style.BackColor = System.Drawing.Color.HotPink
            .Cells("Spp").Style.BackColor = System.Drawing.Color.HotPink
            .Cells("Spn").Style.BackColor = System.Drawing.Color.HotPink
            .Cells("Spm").Style.BackColor = System.Drawing.Color.HotPink
            .Cells("Spc").Style.BackColor = System.Drawing.Color.HotPink

            .Cells("RTpq").Value = "Q"
            .Cells("RTpp").Value = "P"
            .Cells("RTpn").Value = "N"
            .Cells("RTpm").Value = "M"
            .Cells("RTpc").Value = "Can"

            ' Same guard as the amount columns, which exist only outside rate mode.
            If meLoadAs <> "rate" Then
                .Cells("Apq").Value = "Q"
                .Cells("App").Value = "P"
                .Cells("Apn").Value = "N"
                .Cells("Apm").Value = "M"
                .Cells("Apc").Value = "Can"
                .Cells("Apq").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("App").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Apn").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Apm").Style.BackColor = System.Drawing.Color.HotPink
                .Cells("Apc").Style.BackColor = System.Drawing.Color.HotPink

                ' The single amount column carries one "Total" caption, with wrapping on so it can
                ' take more than one line.
                .Cells("amount").Value = "Total"
                .Cells("amount").Style.WrapMode = DataGridViewTriState.True
            End If
            ' Freezing keeps this row, and any rows above it, in place while the rest scroll
            ' vertically. A height of 30 fits the 12-point font set above.
            .Frozen = True
            .Height = 30
        End With
    End Sub
End Class

' Builds two report grids and recalculates their column layout from the sizes of labels and of the
' form on each call. DGV_Columns first lays out DGV: a serial column, a product column, seven
' groups of five narrow numeric columns, a total amount column and five hidden columns. It then
' adds a frozen first row that repeats the header text, which gives the grid a second header line.
' DGVA is set up the same way with two side-by-side Description/Debit/Credit sets and its own
' header-text row. The group widths are read from labels such as lblOpening, so those labels must
' already be placed and sized before this runs.
Imports System.Data.SqlClient
Imports WelsaVel.ClsMain.Temp

Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both grids from scratch, so it can be called again after a resize to refit the
    ''' columns to the labels. Rows loaded earlier do not survive the rebuild, so data has to be
    ''' filled in after this call.
    ''' </summary>
    Public Sub DGV_Columns()
        ' Removing every column also removes the existing rows, and the header-text row below is
        ' then added once more, so calling this twice never leaves two header rows.
        DGV.Columns.Clear()
        DGV.RowHeadersVisible = False
        DGV.ColumnHeadersHeight = 100

        ' Columns are looked up by these names for the rest of the method, so each name used in
        ' Cells(...) must match one added here exactly.
        DGV.Columns.Add("sno", "S.No.")
        DGV.Columns("sno").Width = 40
        DGV.Columns("sno").ReadOnly = True

        DGV.Columns.Add("lname", "Product")
        ' Fills the space between the 40-wide S.No. column and the left edge of the Opening label.
        ' For example, lblOpening.Left = 300 gives a Product width of 260; on a screen too narrow for the
        ' groups it is the column's minimum (Mono throws below it).
        DGV.Columns("lname").Width = Math.Max(lblOpening.Left - 40, DGV.Columns("lname").MinimumWidth)
        DGV.Columns("lname").ReadOnly = True

        ' First of seven groups with the same five headers; only the name prefix tells the groups
        ' apart, so any code that reads a group's values has to use the prefixed names.
        DGV.Columns.Add("opq", "Q")
        DGV.Columns.Add("opp", "P")
        DGV.Columns.Add("opn", "N")
        DGV.Columns.Add("opm", "M")
        DGV.Columns.Add("opc", "Can")
        ' Each group's five columns together span exactly its label. Four columns get w and the
        ' last gets w + 10, so the total is 5 × (L/5 − 2) + 10 = L. For example, lblOpening.Width
        ' = 250 gives 48 for four columns and 58 for the last, which adds up to 250.
        Dim w1 As Double = (lblOpening.Width / 5) - 2
        ' Width is an Integer, so the Double is rounded on assignment; a label 253 wide gives
        ' 48.6, which is rounded to 49.
        DGV.Columns("opq").Width = w1
        DGV.Columns("opp").Width = w1
        DGV.Columns("opn").Width = w1
        DGV.Columns("opm").Width = w1
        DGV.Columns("opc").Width = w1 + 10
        ' Right alignment keeps the digits of the numbers lined up down each column.
        DGV.Columns("opq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("opp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("opn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("opm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("opc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The pink groups alternate with the unshaded ones, so the eye can tell adjacent groups
        ' apart across the wide grid.
        DGV.Columns("opq").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("opp").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("opn").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("opm").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("opc").DefaultCellStyle.BackColor = Color.Pink
        DGV.Columns("opq").ReadOnly = True
        DGV.Columns("opp").ReadOnly = True
        DGV.Columns("opn").ReadOnly = True
        DGV.Columns("opm").ReadOnly = True
        DGV.Columns("opc").ReadOnly = True

        ' Same five-column pattern, sized from lblReceipt and left without the pink shading so
        ' that it stands apart from the groups on either side.
        DGV.Columns.Add("Rpq", "Q")
        DGV.Columns.Add("Rpp", "P")
        DGV.Columns.Add("Rpn", "N")
        DGV.Columns.Add("Rpm", "M")
        DGV.Columns.Add("Rpc", "Can")
        Dim w2 As Double = (lblReceipt.Width / 5) - 2
        DGV.Columns("Rpq").Width = w2
        DGV.Columns("Rpp").Width = w2
        DGV.Columns("Rpn").Width = w2
        DGV.Columns("Rpm").Width = w2
        DGV.Columns("Rpc").Width = w2 + 10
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

        ' Same pattern sized from lblTotal and shaded pink again.
        DGV.Columns.Add("Tpq", "Q")
        DGV.Columns.Add("Tpp", "P")
        DGV.Columns.Add("Tpn", "N")
        DGV.Columns.Add("Tpm", "M")
        DGV.Columns.Add("Tpc", "Can")
        Dim w3 As Double = (lblTotal.Width / 5) - 2
        DGV.Columns("Tpq").Width = w3
        DGV.Columns("Tpp").Width = w3
        DGV.Columns("Tpn").Width = w3
        DGV.Columns("Tpm").Width = w3
        DGV.Columns("Tpc").Width = w3 + 10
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


        ' Same pattern sized from lblClosing, with alignment set but no shading or ReadOnly flag
        ' of its own.
        DGV.Columns.Add("Cpq", "Q")
        DGV.Columns.Add("Cpp", "P")
        DGV.Columns.Add("Cpn", "N")
        DGV.Columns.Add("Cpm", "M")
        DGV.Columns.Add("Cpc", "Can")
        Dim w4 As Double = (lblClosing.Width / 5) - 2
        DGV.Columns("Cpq").Width = w4
        DGV.Columns("Cpp").Width = w4
        DGV.Columns("Cpn").Width = w4
        DGV.Columns("Cpm").Width = w4
        DGV.Columns("Cpc").Width = w4 + 10
        DGV.Columns("Cpq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("Cpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Same pattern sized from lblSale and shaded pink.
        DGV.Columns.Add("Spq", "Q")
        DGV.Columns.Add("Spp", "P")
        DGV.Columns.Add("Spn", "N")
        DGV.Columns.Add("Spm", "M")
        DGV.Columns.Add("Spc", "Can")
        Dim w5 As Double = (lblSale.Width / 5) - 2
        DGV.Columns("Spq").Width = w5
        DGV.Columns("Spp").Width = w5
        DGV.Columns("Spn").Width = w5
        DGV.Columns("Spm").Width = w5
        DGV.Columns("Spc").Width = w5 + 10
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
        DGV.Columns("Spq").ReadOnly = True
        DGV.Columns("Spp").ReadOnly = True
        DGV.Columns("Spn").ReadOnly = True
        DGV.Columns("Spm").ReadOnly = True
        DGV.Columns("Spc").ReadOnly = True

        DGV.Columns.Add("RTpq", "Q")
        DGV.Columns.Add("RTpp", "P")
        DGV.Columns.Add("RTpn", "N")
        DGV.Columns.Add("RTpm", "M")
        DGV.Columns.Add("RTpc", "Can")
        ' This group and the next drop the −2/+10 adjustment and give all five columns L/5. A
        ' label 300 wide gives 60 each, which still adds up to the label's width.
        Dim w6 As Double = (lblRateH.Width / 5)
        DGV.Columns("RTpq").Width = w6
        DGV.Columns("RTpp").Width = w6
        DGV.Columns("RTpn").Width = w6
        DGV.Columns("RTpm").Width = w6
        DGV.Columns("RTpc").Width = w6
        DGV.Columns("RTpq").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("RTpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Same even split sized from lblAmountH, with pink shading and read-only cells.
        DGV.Columns.Add("Apq", "Q")
        DGV.Columns.Add("App", "P")
        DGV.Columns.Add("Apn", "N")
        DGV.Columns.Add("Apm", "M")
        DGV.Columns.Add("Apc", "Can")
        Dim w7 As Double = (lblAmountH.Width / 5)
        DGV.Columns("Apq").Width = w7
        DGV.Columns("App").Width = w7
        DGV.Columns("Apn").Width = w7
        DGV.Columns("Apm").Width = w7
        DGV.Columns("Apc").Width = w7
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

        ' A single column closes the visible layout, and it matches Label8's width so that it
        ' lines up under that label.
        DGV.Columns.Add("amount", "TOTAL AMOUNT")
        DGV.Columns("amount").Width = Label8.Width
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("amount").ReadOnly = True

        ' These columns are hidden but remain in the row, so each product row can carry its keys
        ' and names without showing them; values are read and written by the names used here.
        DGV.Columns.Add("srno", "srno") : DGV.Columns("srno").Visible = False
        DGV.Columns.Add("code", "code") : DGV.Columns("code").Visible = False
        DGV.Columns.Add("voucher", "voucher") : DGV.Columns("voucher").Visible = False
        DGV.Columns.Add("gcode", "gcode") : DGV.Columns("gcode").Visible = False
        DGV.Columns.Add("gname", "gname") : DGV.Columns("gname").Visible = False


        ' Formatting is applied after all the columns exist, so that it reaches every column added
        ' above.
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Arial", Color.Black, Color.Black, Color.White, -2)
        ' Alternate rows are drawn 10 units darker in each channel than the form's BackColor; a
        ' BackColor of (240, 240, 240) gives (230, 230, 230). It is set after FormatDataGridView,
        ' so it takes precedence over any alternating colour that call sets.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        ' Cells never enter edit mode from a click or a keystroke, only when code starts the edit,
        ' so the grid acts as a display.
        DGV.EditMode = DataGridViewEditMode.EditProgrammatically
        DGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.Single


        ' The first row of the grid holds header text rather than data. Code that walks the rows
        ' to total or parse quantities must therefore skip index 0, because its cells contain
        ' strings such as "Q".
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            ' A larger font than the body rows makes this row read as a second header line below
            ' the 100-pixel column header band.
            .DefaultCellStyle.Font = New Font("Arial", 12)

            .Cells("sno").Value = "S.No."
            .Cells("lname").Value = "Product"

            .Cells("opq").Value = "Q"
            .Cells("opp").Value = "P"
            .Cells("opn").Value = "N"
            .Cells("opm").Value = "M"
            .Cells("opc").Value = "Can"

            ' Cell-level styles override the column's pink default, so this row shows a stronger
            ' shade over the shaded groups only.
            .Cells("opq").Style.BackColor = Color.HotPink
            .Cells("opp").Style.BackColor = Color.HotPink
            .Cells("opn").Style.BackColor = Color.HotPink
            .Cells("opm").Style.BackColor = Color.HotPink
            .Cells("opc").Style.BackColor = Color.HotPink

            ' The fore colour is set explicitly on the first group only; the other cells in this
            ' row take theirs from the row and column styles.
            .Cells("opq").Style.ForeColor = Color.Black
            .Cells("opp").Style.ForeColor = Color.Black
            .Cells("opn").Style.ForeColor = Color.Black
            .Cells("opm").Style.ForeColor = Color.Black
            .Cells("opc").Style.ForeColor = Color.Black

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


            .Cells("Tpq").Style.BackColor = Color.HotPink
            .Cells("Tpp").Style.BackColor = Color.HotPink
            .Cells("Tpn").Style.BackColor = Color.HotPink
            .Cells("Tpm").Style.BackColor = Color.HotPink
            .Cells("Tpc").Style.BackColor = Color.HotPink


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

            .Cells("Spq").Style.BackColor = Color.HotPink
            .Cells("Spp").Style.BackColor = Color.HotPink
            .Cells("Spn").Style.BackColor = Color.HotPink
            .Cells("Spm").Style.BackColor = Color.HotPink
            .Cells("Spc").Style.BackColor = Color.HotPink

            .Cells("RTpq").Value = "Q"
            .Cells("RTpp").Value = "P"
            .Cells("RTpn").Value = "N"
            .Cells("RTpm").Value = "M"
            .Cells("RTpc").Value = "Can"


            .Cells("Apq").Value = "Q"
            .Cells("App").Value = "P"
            .Cells("Apn").Value = "N"
            .Cells("Apm").Value = "M"
            .Cells("Apc").Value = "Can"


            .Cells("Apq").Style.BackColor = Color.HotPink
            .Cells("App").Style.BackColor = Color.HotPink
            .Cells("Apn").Style.BackColor = Color.HotPink
            .Cells("Apm").Style.BackColor = Color.HotPink
            .Cells("Apc").Style.BackColor = Color.HotPink

            ' Wrapping is turned on so that the label can break onto a second line if the column
            ' turns out narrower than the text.
            .Cells("amount").Value = "Total"
            .Cells("amount").Style.WrapMode = DataGridViewTriState.True

            ' Freezing this row, the first one, keeps it visible at the top while the data rows
            ' scroll beneath it. The fixed height of 30 keeps it compact next to the tall column
            ' header.
            .Frozen = True
            .Height = 30
        End With

        ' The second grid is rebuilt in the same way, so it is just as safe to run again and loses
        ' its rows each time this method is called.
        DGVA.Columns.Clear()
        DGVA.RowHeadersVisible = False
        DGVA.ColumnHeadersHeight = 100

        ' Here formatting is applied before any column is added, the reverse of the order used for
        ' DGV.
        SharedFunctions.FormatDataGridView(DGVA, SharedFunctions.StyleGrid.Bold, BackColor, "Arial", Color.Black, Color.Black, Color.White, 2)
        DGVA.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGVA.EditMode = DataGridViewEditMode.EditProgrammatically
        DGVA.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGVA.CellBorderStyle = DataGridViewCellBorderStyle.Single


        ' The two Description columns share what remains of the form's width after the four
        ' 120-pixel Debit/Credit columns. A form 1280 wide gives (1280 − 480) / 2 = 400 each, so
        ' all six columns together span the form.
        DGVA.Columns.Add("lname", "Description")
        DGVA.Columns("lname").Width = ((Width - 480) / 2)
        DGVA.Columns("lname").ReadOnly = True
        DGVA.Columns.Add("debit", "Debit")
        DGVA.Columns("debit").Width = 120
        DGVA.Columns("debit").ReadOnly = True
        DGVA.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVA.Columns.Add("credit", "Credit")
        DGVA.Columns("credit").Width = 120
        DGVA.Columns("credit").ReadOnly = True
        DGVA.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The second set repeats the first under new names, so that two entries can sit side by
        ' side in one row.
        DGVA.Columns.Add("lname2", "Description")
        DGVA.Columns("lname2").Width = ((Width - 480) / 2)
        DGVA.Columns("lname2").ReadOnly = True
        DGVA.Columns.Add("debit2", "Debit")
        DGVA.Columns("debit2").Width = 120
        DGVA.Columns("debit2").ReadOnly = True
        DGVA.Columns("debit2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVA.Columns.Add("credit2", "Credit")
        DGVA.Columns("credit2").Width = 120
        DGVA.Columns("credit2").ReadOnly = True
        DGVA.Columns("credit2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Like DGV, this grid's first row holds header text, so code reading amounts must start
        ' after it. Unlike DGV, this row is not frozen, so it scrolls away with the data.
        DGVA.Rows.Add()
        With DGVA.Rows(DGVA.Rows.Count - 1)
            .DefaultCellStyle.Font = New Font("Arial", 12)
            .Cells("lname").Value = "Description"
            .Cells("debit").Value = "Debit"
            .Cells("credit").Value = "Credit"
            .Cells("lname2").Value = "Description"
            .Cells("debit2").Value = "Debit"
            .Cells("credit2").Value = "Credit"
            .Height = 30
        End With

    End Sub

End Class

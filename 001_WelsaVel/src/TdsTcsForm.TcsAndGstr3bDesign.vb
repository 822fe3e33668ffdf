' Lays out the form's header grid, data grid and overlay panels for one of two report views: a TCS
' summary by name and PAN, or a GST table by section with taxable value and IGST, CGST, SGST and
' cess. Each method first rebuilds HeadDGV as one tall row whose cells hold the captions. It then
' rebuilds DGV with the same column names and fixed widths, so the data columns sit under the
' captions. Last, it places the panels from the form's right edge. Every size comes from the
' form's current Width and Height, and the method called last sets the columns.
Imports CaldaTro
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the TCS summary view. HeadDGV gets nine columns but only the first five get widths
    ''' and captions. DGV gets just those five.
    ''' </summary>
    Public Sub TcsSummary_Design()
        HeadDGV.Columns.Clear()
        ' The column header texts are plain numbers. The readable captions go into the single row
        ' added below.
        HeadDGV.Columns.Add("sno", "1")
        HeadDGV.Columns.Add("lname", "2")
        HeadDGV.Columns.Add("pan", "3")
        HeadDGV.Columns.Add("amount", "4")
        HeadDGV.Columns.Add("tds", "5")
        HeadDGV.Columns.Add("edate", "6")
        HeadDGV.Columns.Add("ddate", "7")
        HeadDGV.Columns.Add("bank", "8")
        HeadDGV.Columns.Add("bsr", "8")
        HeadDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("sno").Width = 50

        HeadDGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        HeadDGV.Columns("pan").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("pan").Width = 90

        HeadDGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("amount").Width = 180

        HeadDGV.Columns("tds").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("tds").Width = 180


        ' A Left of -1 and a width two pixels wider than the form push the header grid's outer
        ' border one pixel past each side of the form.
        HeadDGV.Left = -1
        HeadDGV.Width = Me.Width + 2
        HeadDGV.Height = 80
        HeadDGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        ' The template height is set before Rows.Add so the new row is created 80 pixels tall,
        ' matching the grid's Height of 80.
        HeadDGV.RowTemplate.Height = 80
        HeadDGV.Rows.Add()
        ' Takes the last row of the grid as the row that Rows.Add has just created, and writes the
        ' captions into its cells.
        Dim row As DataGridViewRow = HeadDGV.Rows(HeadDGV.Rows.Count - 1)
        row.Cells("sno").Value = "S.No."
        row.Cells("lname").Value = "Name"
        row.Cells("pan").Value = "PAN"
        row.Cells("amount").Value = "Total Amount"
        row.Cells("tds").Value = "TCS"
        row.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Regular)
        row.DefaultCellStyle.ForeColor = Color.Black
        row.DefaultCellStyle.WrapMode = DataGridViewTriState.True


        ' DGV reuses the header's column names and widths, apart from "tds", which is 140 here
        ' against 180 in the header. The name column fills the space the fixed columns leave, in
        ' both grids.
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("lname", "2")
        DGV.Columns.Add("pan", "3")
        DGV.Columns.Add("amount", "4")
        DGV.Columns.Add("tds", "5")
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").Width = 50
        DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("pan").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("pan").Width = 90
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("amount").Width = 180
        DGV.Columns("tds").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("tds").Width = 140
        DGV.Left = 0
        DGV.Top = HeadDGV.Top + HeadDGV.Height
        DGV.Width = Me.Width
        ' Fits a whole number of 35-pixel rows into the space below the header, leaving about 10
        ' pixels. Example: Height 700 and DGV.Top 80 give 610 / 35 = 17.43, which becomes 17 rows
        ' and a Height of 595. CInt rounds to the nearest whole number, so the count can also
        ' round up.
        Dim Rows As Integer = CInt((Me.Height - DGV.Top - 10) / 35)
        DGV.Height = Rows * 35
        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' The shared formatter runs before the alternating colour is set, so the line after it
        ' decides the alternate row background. That colour is White minus 20 on each channel,
        ' which is RGB(235, 235, 235).
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Calibri", Color.Black, ColorTranslator.FromOle(RGB(254, 197, 48)), Color.Black, 4)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 20, Color.White.G - 20, Color.White.B - 20))
        ' Rows are 35 pixels high, the same unit used above to size the grid.
        DGV.RowTemplate.Height = 35

        ' Each panel starts at the header's top and runs to the bottom of the form. Every height
        ' below is measured from PanelTaxable.Top, which was just set equal to HeadDGV.Top.
        PanelTaxable.Top = HeadDGV.Top
        PanelSgst.Top = HeadDGV.Top
        PanelCgst.Top = HeadDGV.Top
        PanelIgst.Top = HeadDGV.Top
        PanelCess.Top = HeadDGV.Top
        PanelNumber.Top = HeadDGV.Top
        PanelSerial.Top = HeadDGV.Top
        PanelTaxable.Height = Me.Height - PanelTaxable.Top
        PanelSgst.Height = Me.Height - PanelTaxable.Top
        PanelCgst.Height = Me.Height - PanelTaxable.Top
        PanelIgst.Height = Me.Height - PanelTaxable.Top
        PanelCess.Height = Me.Height - PanelTaxable.Top
        PanelNumber.Height = Me.Height - PanelTaxable.Top
        PanelSerial.Height = Me.Height - PanelTaxable.Top

        ' Each offset is measured back from the form's right edge. The cess, IGST, CGST and SGST
        ' panels are 140 apart, the same as the 140-wide tax columns, and the taxable panel is 180
        ' further on. Example: Width 1200 puts PanelCess at 1059. PanelSerial at 49 lines up with
        ' the right edge of the 50-wide "sno" column.
        PanelTaxable.Left = Me.Width - 740 - 1
        PanelSgst.Left = Me.Width - 560 - 1
        PanelCgst.Left = Me.Width - 420 - 1
        PanelIgst.Left = Me.Width - 280 - 1
        PanelCess.Left = Me.Width - 140 - 1
        PanelNumber.Left = Me.Width - 830 - 1
        PanelSerial.Left = 49
    End Sub


    ''' <summary>
    ''' Builds the GST section view in the same order as the TCS view: header grid, then data grid,
    ''' then panels. It uses seven caption columns plus a hidden "nos" column.
    ''' </summary>
    Public Sub GstR3B_Design()
        HeadDGV.Columns.Clear()
        HeadDGV.Columns.Add("sno", "1")
        HeadDGV.Columns.Add("descp", "2")
        HeadDGV.Columns.Add("taxable", "3")
        HeadDGV.Columns.Add("igst", "4")
        HeadDGV.Columns.Add("cgst", "5")
        HeadDGV.Columns.Add("sgst", "6")
        HeadDGV.Columns.Add("cess", "7")
        HeadDGV.Columns.Add("nos", "8")
        HeadDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("sno").Width = 50
        HeadDGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        HeadDGV.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("taxable").Width = 180
        HeadDGV.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("igst").Width = 140
        HeadDGV.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("cgst").Width = 140
        HeadDGV.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("sgst").Width = 140
        HeadDGV.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("cess").Width = 140
        ' "nos" is given a caption later but stays hidden. A hidden column takes no width, so the
        ' header stays lined up with DGV.
        HeadDGV.Columns("nos").Visible = False
        HeadDGV.Left = -1
        HeadDGV.Width = Me.Width + 2
        HeadDGV.Height = 80
        HeadDGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        HeadDGV.RowTemplate.Height = 80
        HeadDGV.Rows.Add()
        Dim row As DataGridViewRow = HeadDGV.Rows(HeadDGV.Rows.Count - 1)
        row.Cells("sno").Value = "S.No."
        row.Cells("descp").Value = "Section Name"
        row.Cells("nos").Value = "Number of Invoices"
        row.Cells("taxable").Value = "Taxable Value"
        ' vbCrLf splits each tax caption over two lines. This works because the row's WrapMode is
        ' True and the row is 80 pixels tall.
        row.Cells("igst").Value = "Integrated Tax" & vbCrLf & "(I-GST)"
        row.Cells("cgst").Value = "Central Tax" & vbCrLf & "(C-GST)"
        row.Cells("sgst").Value = "State/UT Tax" & vbCrLf & "(S-GST)"
        row.Cells("cess").Value = "Cess"
        row.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Regular)
        row.DefaultCellStyle.ForeColor = Color.Black
        row.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("descp", "2")
        DGV.Columns.Add("taxable", "3")
        DGV.Columns.Add("igst", "4")
        DGV.Columns.Add("cgst", "5")
        DGV.Columns.Add("sgst", "6")
        DGV.Columns.Add("cess", "7")
        ' DGV adds "typ" and "nos" columns and hides both, so they can hold values per row without
        ' shifting the visible columns. HeadDGV has no "typ" column.
        DGV.Columns.Add("typ", "8")
        DGV.Columns.Add("nos", "9")
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").Width = 50
        DGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("taxable").Width = 180
        DGV.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("igst").Width = 140
        DGV.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cgst").Width = 140
        DGV.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("sgst").Width = 140
        DGV.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cess").Width = 140
        DGV.Columns("typ").Visible = False
        DGV.Columns("nos").Visible = False
        DGV.Left = 0
        DGV.Top = HeadDGV.Top + HeadDGV.Height
        DGV.Width = Me.Width
        ' Uses the same row-count sizing as the TCS view: the space under the header is divided
        ' into whole 35-pixel rows.
        Dim Rows As Integer = CInt((Me.Height - DGV.Top - 10) / 35)
        DGV.Height = Rows * 35
        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' Applies the same grid style as the TCS view, and the alternate row colour is again set
        ' after the shared formatter runs.
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Calibri", Color.Black, ColorTranslator.FromOle(RGB(254, 197, 48)), Color.Black, 4)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 20, Color.White.G - 20, Color.White.B - 20))
        DGV.RowTemplate.Height = 35
        PanelTaxable.Top = HeadDGV.Top
        PanelSgst.Top = HeadDGV.Top
        PanelCgst.Top = HeadDGV.Top
        PanelIgst.Top = HeadDGV.Top
        PanelCess.Top = HeadDGV.Top
        ' PanelNumber is hidden in this view instead of being moved to the header's top. Its
        ' height and left edge are still set below.
        PanelNumber.Visible = False
        PanelSerial.Top = HeadDGV.Top
        PanelTaxable.Height = Me.Height - PanelTaxable.Top
        PanelSgst.Height = Me.Height - PanelTaxable.Top
        PanelCgst.Height = Me.Height - PanelTaxable.Top
        PanelIgst.Height = Me.Height - PanelTaxable.Top
        PanelCess.Height = Me.Height - PanelTaxable.Top
        PanelNumber.Height = Me.Height - PanelTaxable.Top
        PanelSerial.Height = Me.Height - PanelTaxable.Top

        ' Uses the same right-edge offsets as the TCS view. The panels therefore sit over the
        ' taxable (180 wide) and four tax (140 wide) columns at the right of the grid.
        PanelTaxable.Left = Me.Width - 740 - 1
        PanelSgst.Left = Me.Width - 560 - 1
        PanelCgst.Left = Me.Width - 420 - 1
        PanelIgst.Left = Me.Width - 280 - 1
        PanelCess.Left = Me.Width - 140 - 1
        PanelNumber.Left = Me.Width - 830 - 1
        PanelSerial.Left = 49
    End Sub
End Class

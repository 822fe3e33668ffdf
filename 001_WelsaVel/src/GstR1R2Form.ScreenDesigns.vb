' Builds the on-screen table layouts for three GST return views, GSTR-1, GSTR-2 and GSTR-3B, on
' shared form controls. Each routine follows the same order. First it rebuilds HeadDGV as one
' 80-px row of wrapped captions. Then it rebuilds DGV directly beneath it, with matching column
' names and widths plus hidden columns. Last, it places the divider panels at fixed distances from
' the form's right edge so they fall on the column boundaries. Every size and position comes from
' the form's Width and Height, so a routine must run once those are final.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml.Serialization
Imports WelsaVel.AI
Imports WavesWhatsApp
Imports WavesWhatsApp.WhatsApp_Api_Client
Imports WavesWhatsApp.WhatsApp_Api_Client.WhatsAppApi

Imports System.Net.Mail

Imports Ionic.Zip
Imports System.IO.Compression

Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only descp is set to Fill, so it takes whatever width the fixed columns leave. That keeps
    ''' every fixed column a known distance from the right edge, which the panel offsets at the end
    ''' of this method rely on.
    ''' </summary>
    Public Sub GstR1_Design()
        ' Clearing first lets this run again, for example after another layout routine, without
        ' the new columns being added beside the old ones.
        HeadDGV.Columns.Clear()
        ' The header texts "1" to "8" are placeholders; the captions shown on screen are written
        ' as cell values in the row added further down.
        HeadDGV.Columns.Add("sno", "1")
        HeadDGV.Columns.Add("descp", "2")
        HeadDGV.Columns.Add("nos", "3")
        HeadDGV.Columns.Add("taxable", "4")
        HeadDGV.Columns.Add("igst", "5")
        HeadDGV.Columns.Add("cgst", "6")
        HeadDGV.Columns.Add("sgst", "7")
        HeadDGV.Columns.Add("cess", "8")

        ' These widths must match DGV's column for column (sno 50, nos 90, taxable 180, each tax
        ' 140), or the captions drift away from the figures beneath them.
        HeadDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("sno").Width = 50
        HeadDGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        HeadDGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("nos").Width = 90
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

        ' Starting one pixel left and running two pixels wider carries the grid's outer edges just
        ' past the form on both sides, and with no cell borders the header reads as a plain band.
        HeadDGV.Left = -1
        HeadDGV.Width = Me.Width + 2
        HeadDGV.Height = 80
        HeadDGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        ' The template height is set before Rows.Add, so the single caption row is created 80 px
        ' tall and fills the 80-px grid exactly.
        HeadDGV.RowTemplate.Height = 80

        ' Rows.Count - 1 picks the row Rows.Add just appended, and the captions go into it as
        ' ordinary cell values.
        HeadDGV.Rows.Add()
        With HeadDGV.Rows(HeadDGV.Rows.Count - 1)
            .Cells("sno").Value = "S.No."
            .Cells("descp").Value = "Section Name"
            .Cells("nos").Value = "Number of Invoices"
            .Cells("taxable").Value = "Taxable Value"
            ' vbNewLine splits each tax caption over two lines; WrapMode True and the 80-px row
            ' leave room for both.
            .Cells("igst").Value = "Integrated Tax" & vbNewLine & "(I-GST)"
            .Cells("cgst").Value = "Central Tax" & vbNewLine & "(C-GST)"
            .Cells("sgst").Value = "State/UT Tax" & vbNewLine & "(S-GST)"
            .Cells("cess").Value = "Cess"

            .DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Regular)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With

        ' DGV gets the same column names as HeadDGV, so cells can be reached by the same keys and
        ' the widths line up under the captions.
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("descp", "2")
        DGV.Columns.Add("nos", "3")
        DGV.Columns.Add("taxable", "4")
        DGV.Columns.Add("igst", "5")
        DGV.Columns.Add("cgst", "6")
        DGV.Columns.Add("sgst", "7")
        DGV.Columns.Add("cess", "8")
        ' typ is hidden at its own Visible line, so it can carry a value per row without taking
        ' width, and the visible tax columns still end at the right edge.
        DGV.Columns.Add("typ", "8")

        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").Width = 50
        DGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("nos").Width = 90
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

        DGV.Left = 0
        ' Placing DGV at the header's bottom edge makes the caption band and the data rows read as
        ' one table.
        DGV.Top = (HeadDGV.Top + HeadDGV.Height)
        DGV.Width = Me.Width

        ' "\" divides whole numbers and drops the remainder, so the rows always fit above the
        ' 10-px margin. If DGV.Top is 80 on a 600-px form, 510 \ 35 gives 14 rows, or 490 px.
        ' The height stays a whole number of 35-px rows, the same height RowTemplate gets below.
        Dim RowCount As Integer = (Me.Height - DGV.Top - 10) \ 35
        DGV.Height = RowCount * 35

        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The alternating row colour is set on the next line, after this call, so that value is
        ' the one on the grid when this method returns.
        FormatDataGridView(DGV, StyleGrid.Regular, Color.White, "Calibri", Color.Black, ColorTranslator.FromOle(RGB(254, 197, 48)), Color.Black)
        ' White is 255 in each channel, so subtracting 20 gives 235, 235, 235, a light grey; RGB
        ' packs it and FromOle turns it back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 20, Color.White.G - 20, Color.White.B - 20))

        ' This changes only rows added from here on; it is set after the grid is sized and its
        ' columns are rebuilt.
        DGV.RowTemplate.Height = 35

        ' Every panel starts at the header's top, and with the heights below it runs to the form's
        ' bottom, crossing both grids.
        PanelTaxable.Top = HeadDGV.Top
        PanelSgst.Top = HeadDGV.Top
        PanelCgst.Top = HeadDGV.Top
        PanelIgst.Top = HeadDGV.Top
        PanelCess.Top = HeadDGV.Top
        PanelNumber.Top = HeadDGV.Top
        PanelSerial.Top = HeadDGV.Top

        ' Each height uses PanelTaxable.Top, which equals every panel's own Top because all of
        ' them were just set to HeadDGV.Top.
        PanelTaxable.Height = Me.Height - PanelTaxable.Top
        PanelSgst.Height = Me.Height - PanelTaxable.Top
        PanelCgst.Height = Me.Height - PanelTaxable.Top
        PanelIgst.Height = Me.Height - PanelTaxable.Top
        PanelCess.Height = Me.Height - PanelTaxable.Top
        PanelNumber.Height = Me.Height - PanelTaxable.Top
        PanelSerial.Height = Me.Height - PanelTaxable.Top

        ' The offsets add up the fixed column widths from the right: 140 is cess, 280 adds sgst,
        ' 420 cgst and 560 igst, 740 adds taxable's 180, and 830 adds nos's 90. The extra 1 shifts
        ' each panel one pixel left of that sum, and changing any width above means changing these
        ' numbers.
        PanelTaxable.Left = Me.Width - 740 - 1 'Line 1
        PanelSgst.Left = Me.Width - 560 - 1 'Line 1
        PanelCgst.Left = Me.Width - 420 - 1 'Line 1
        PanelIgst.Left = Me.Width - 280 - 1 'Line 1
        PanelCess.Left = Me.Width - 140 - 1 'Line 1
        PanelNumber.Left = Me.Width - 830 - 1 'Line 1
        ' The left-hand panel is measured from 0 instead: sno is 50 wide, so 49 sits at its right
        ' edge.
        PanelSerial.Left = 49
    End Sub

    ''' <summary>
    ''' Repeats GstR1_Design step for step with the same columns, widths, captions and panel
    ''' offsets; the two share no code, so an edit to one is not carried to the other.
    ''' </summary>
    Public Sub GstR2_Design()

        ' Clearing first keeps a second call from adding these columns next to an earlier
        ' layout's.
        HeadDGV.Columns.Clear()
        HeadDGV.Columns.Add("sno", "1")
        HeadDGV.Columns.Add("descp", "2")
        HeadDGV.Columns.Add("nos", "3")
        HeadDGV.Columns.Add("taxable", "4")
        HeadDGV.Columns.Add("igst", "5")
        HeadDGV.Columns.Add("cgst", "6")
        HeadDGV.Columns.Add("sgst", "7")
        HeadDGV.Columns.Add("cess", "8")

        HeadDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("sno").Width = 50
        HeadDGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        HeadDGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("nos").Width = 90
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

        ' Same overhang as in GstR1: one pixel past the form on each side, with no cell borders.
        HeadDGV.Left = -1
        HeadDGV.Width = Me.Width + 2
        HeadDGV.Height = 80
        HeadDGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        HeadDGV.RowTemplate.Height = 80

        ' The caption row is the grid's last row at this point, and it gets the 80-px template
        ' height set just above.
        HeadDGV.Rows.Add()
        With HeadDGV.Rows(HeadDGV.Rows.Count - 1)
            .Cells("sno").Value = "S.No."
            .Cells("descp").Value = "Section Name"
            .Cells("nos").Value = "Number of Invoices"
            .Cells("taxable").Value = "Taxable Value"
            .Cells("igst").Value = "Integrated Tax" & vbNewLine & "(I-GST)"
            .Cells("cgst").Value = "Central Tax" & vbNewLine & "(C-GST)"
            .Cells("sgst").Value = "State/UT Tax" & vbNewLine & "(S-GST)"
            .Cells("cess").Value = "Cess"

            .DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Regular)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With

        ' Names must match HeadDGV's so both grids share keys and widths; typ again comes last and
        ' is hidden below.
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("descp", "2")
        DGV.Columns.Add("nos", "3")
        DGV.Columns.Add("taxable", "4")
        DGV.Columns.Add("igst", "5")
        DGV.Columns.Add("cgst", "6")
        DGV.Columns.Add("sgst", "7")
        DGV.Columns.Add("cess", "8")
        DGV.Columns.Add("typ", "8")

        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").Width = 50
        DGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("nos").Width = 90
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

        DGV.Left = 0
        DGV.Top = (HeadDGV.Top + HeadDGV.Height)
        DGV.Width = Me.Width

        ' Example with a 700-px form and DGV.Top of 80: 610 \ 35 gives 17 rows, so DGV is 595 px
        ' tall.
        Dim RowCount As Integer = (Me.Height - DGV.Top - 10) \ 35
        DGV.Height = RowCount * 35

        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        FormatDataGridView(DGV, StyleGrid.Regular, Color.White, "Calibri", Color.Black, ColorTranslator.FromOle(RGB(254, 197, 48)), Color.Black)
        ' 255 - 20 per channel gives the same 235 grey used by the other layouts.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 20, Color.White.G - 20, Color.White.B - 20))

        DGV.RowTemplate.Height = 35

        PanelTaxable.Top = HeadDGV.Top
        PanelSgst.Top = HeadDGV.Top
        PanelCgst.Top = HeadDGV.Top
        PanelIgst.Top = HeadDGV.Top
        PanelCess.Top = HeadDGV.Top
        PanelNumber.Top = HeadDGV.Top
        PanelSerial.Top = HeadDGV.Top

        ' All panels share HeadDGV.Top, so one Top serves every height.
        PanelTaxable.Height = Me.Height - PanelTaxable.Top
        PanelSgst.Height = Me.Height - PanelTaxable.Top
        PanelCgst.Height = Me.Height - PanelTaxable.Top
        PanelIgst.Height = Me.Height - PanelTaxable.Top
        PanelCess.Height = Me.Height - PanelTaxable.Top
        PanelNumber.Height = Me.Height - PanelTaxable.Top
        PanelSerial.Height = Me.Height - PanelTaxable.Top

        ' Same right-edge sums as GstR1 (140 up to 830), valid only while the widths above stay as
        ' they are.
        PanelTaxable.Left = Me.Width - 740 - 1 'Line 1
        PanelSgst.Left = Me.Width - 560 - 1 'Line 1
        PanelCgst.Left = Me.Width - 420 - 1 'Line 1
        PanelIgst.Left = Me.Width - 280 - 1 'Line 1
        PanelCess.Left = Me.Width - 140 - 1 'Line 1
        PanelNumber.Left = Me.Width - 830 - 1 'Line 1
        PanelSerial.Left = 49
    End Sub
    ''' <summary>
    ''' Differs from the other two in one way: nos moves to the end of both grids and is hidden, so
    ''' no invoice count shows. The visible columns right of descp are then taxable and the four tax
    ''' columns, keeping the same right-edge sums.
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
        ' nos is added last here and hidden a few lines down, so it sits after cess in the grid's
        ' column collection.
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
        ' A hidden column takes no width, so descp's Fill absorbs the space nos used to take.
        HeadDGV.Columns("nos").Visible = False

        HeadDGV.Left = -1
        HeadDGV.Width = Me.Width + 2
        HeadDGV.Height = 80
        HeadDGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        HeadDGV.RowTemplate.Height = 80

        HeadDGV.Rows.Add()
        With HeadDGV.Rows(HeadDGV.Rows.Count - 1)
            .Cells("sno").Value = "S.No."
            .Cells("descp").Value = "Section Name"
            ' The nos caption is still written, though its column does not show.
            .Cells("nos").Value = "Number of Invoices"
            .Cells("taxable").Value = "Taxable Value"
            .Cells("igst").Value = "Integrated Tax" & vbNewLine & "(I-GST)"
            .Cells("cgst").Value = "Central Tax" & vbNewLine & "(C-GST)"
            .Cells("sgst").Value = "State/UT Tax" & vbNewLine & "(S-GST)"
            .Cells("cess").Value = "Cess"

            .DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Regular)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With

        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("descp", "2")
        DGV.Columns.Add("taxable", "3")
        DGV.Columns.Add("igst", "4")
        DGV.Columns.Add("cgst", "5")
        DGV.Columns.Add("sgst", "6")
        DGV.Columns.Add("cess", "7")
        DGV.Columns.Add("typ", "8")
        ' typ and nos both come after cess and are hidden, so neither shifts the visible columns
        ' away from the right edge.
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
        ' With both trailing columns hidden, cess is again the rightmost visible column, as in the
        ' other two layouts.
        DGV.Columns("nos").Visible = False

        DGV.Left = 0
        DGV.Top = (HeadDGV.Top + HeadDGV.Height)
        DGV.Width = Me.Width

        ' Same whole-row sizing as the other layouts, in 35-px units.
        Dim RowCount As Integer = (Me.Height - DGV.Top - 10) \ 35
        DGV.Height = RowCount * 35

        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        FormatDataGridView(DGV, StyleGrid.Regular, Color.White, "Calibri", Color.Black, ColorTranslator.FromOle(RGB(254, 197, 48)), Color.Black)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 20, Color.White.G - 20, Color.White.B - 20))

        DGV.RowTemplate.Height = 35

        PanelTaxable.Top = HeadDGV.Top
        PanelSgst.Top = HeadDGV.Top
        PanelCgst.Top = HeadDGV.Top
        PanelIgst.Top = HeadDGV.Top
        PanelCess.Top = HeadDGV.Top
        ' PanelNumber is hidden because its 830 offset counts nos's 90 px, which this layout does
        ' not show. Its Top is not set here, though its Height and Left still are below.
        PanelNumber.Visible = False
        PanelSerial.Top = HeadDGV.Top

        PanelTaxable.Height = Me.Height - PanelTaxable.Top
        PanelSgst.Height = Me.Height - PanelTaxable.Top
        PanelCgst.Height = Me.Height - PanelTaxable.Top
        PanelIgst.Height = Me.Height - PanelTaxable.Top
        PanelCess.Height = Me.Height - PanelTaxable.Top
        PanelNumber.Height = Me.Height - PanelTaxable.Top
        PanelSerial.Height = Me.Height - PanelTaxable.Top

        ' The right-hand widths are unchanged from GstR1, so 140 through 740 still fall on the
        ' taxable and tax column boundaries.
        PanelTaxable.Left = Me.Width - 740 - 1 'Line 1
        PanelSgst.Left = Me.Width - 560 - 1 'Line 1
        PanelCgst.Left = Me.Width - 420 - 1 'Line 1
        PanelIgst.Left = Me.Width - 280 - 1 'Line 1
        PanelCess.Left = Me.Width - 140 - 1 'Line 1
        PanelNumber.Left = Me.Width - 830 - 1 'Line 1
        PanelSerial.Left = 49
    End Sub

End Class

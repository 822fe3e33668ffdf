''' <summary>
''' A GST return summary screen that opens as an MDI child sized to the shared main area and shows
''' company GSTIN, name and financial-year labels on load. GstRET1_Design builds two grids that
''' share column names and widths. HeadDGV holds one caption row. DGV sits just below it and holds
''' eighteen fixed supply-type rows, all seeded with zero text. Both the Back label and Escape in
''' DGV run the same handler, which closes the form and hands control back to VatAndSTListForm.
''' </summary>
Public Class GstAnxWiseForms
    Public meLoadAs, meLoadFrom As String
    Public meLoadUpTo As Date
    Public myFormName As String
    Public myMonth, myYear As Integer
    Public myDateFrom, myDateTo As Date

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist. The form is then attached to
    ''' MainMdi, so it opens inside that MDI container rather than as a free window.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        ' Creating this form also shows mainform, even before this form itself is shown.
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Places the form at the top-left of the MDI client area and sizes it to the shared mainwidth
    ''' and mainheight. GstRET1_Design later copies Me.Width and Me.Height into the grids, so the
    ''' grids only span this size if it runs after Load.
    ''' </summary>
    Private Sub GstAnxWiseForms_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight
        LblGstin.Text = CompGSTno
        ' The period label is set to a dash placeholder, and nothing in this class overwrites it.
        LblPeriod.Text = "-"
        ' Only the calendar years of the financial-year bounds are shown. A year that starts in
        ' one calendar year and ends in the next displays as "N - N+1".
        LblYear.Text = Year(financialyearfrom) & " - " & Year(financialyearto)
        LblCompname.Text = CompanyModule.compname
    End Sub

    ''' <summary>
    ''' Re-enabling VatAndSTListForm after closing this form lets the user work in it again.
    ''' Focusing its DGV puts keyboard input straight back on that list.
    ''' </summary>
    Private Sub LblBack_Click(sender As Object, e As EventArgs) Handles LblBack.Click
        Me.Close()
        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub
    ''' <summary>
    ''' Escape is routed through the Back handler so both ways out share one path. All other keys go
    ''' to the grid's normal handling.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            LblBack_Click(LblBack, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both grids from scratch. Columns are cleared first, so a repeat call replaces the
    ''' layout instead of adding duplicate columns. Row values are written as text ("0", "0.00", or
    ''' "" for cells that do not apply), so any code that later fills or totals them must parse or
    ''' overwrite strings.
    ''' </summary>
    Sub GstRET1_Design()
        HeadDGV.Columns.Clear()
        ' Column header texts are just the numbers 1 to 8. The descriptive captions go into a data
        ' row added further down, so HeadDGV works as a caption strip above DGV.
        HeadDGV.Columns.Add("sno", "1")
        HeadDGV.Columns.Add("descp", "2")
        HeadDGV.Columns.Add("nos", "3")
        HeadDGV.Columns.Add("taxable", "4")
        HeadDGV.Columns.Add("igst", "5")
        HeadDGV.Columns.Add("cgst", "6")
        HeadDGV.Columns.Add("sgst", "7")
        HeadDGV.Columns.Add("cess", "8")

        ' Fixed widths are 50 for sno, 90 for nos, 180 for taxable and 140 for each of the four
        ' tax columns, 880 pixels in all. The Fill-mode descp column takes whatever width is left,
        ' less any row header and borders. DGV repeats these exact widths so its cells line up
        ' under the captions.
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

        ' HeadDGV's Top is not set here, so it keeps its designer position, and DGV is placed
        ' relative to it.
        HeadDGV.Left = 0
        HeadDGV.Width = Me.Width
        HeadDGV.Height = 52

        HeadDGV.Rows.Add()
        With HeadDGV.Rows(HeadDGV.Rows.Count - 1)
            .Cells("sno").Value = "S.No."
            .Cells("descp").Value = "Outward / Inward Supply Type"
            .Cells("nos").Value = "Number of Records"
            .Cells("taxable").Value = "Taxable Value (₹)"
            .Cells("igst").Value = "Integrated Tax"
            .Cells("cgst").Value = "Central Tax"
            .Cells("sgst").Value = "State/UT Tax"
            .Cells("cess").Value = "Cess"

            ' Wrapping lets long captions such as "Number of Records" break inside the 90-pixel
            ' column instead of being cut off.
            .DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With

        ' DGV gets the same eight columns in the same order as HeadDGV, plus the hidden typ
        ' column.
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("descp", "2")
        DGV.Columns.Add("nos", "3")
        DGV.Columns.Add("taxable", "4")
        DGV.Columns.Add("igst", "5")
        DGV.Columns.Add("cgst", "6")
        DGV.Columns.Add("sgst", "7")
        DGV.Columns.Add("cess", "8")
        ' typ is hidden, so it takes no visible width and the visible columns still match HeadDGV.
        ' This method never gives it a value, so its cells stay empty.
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
        ' DGV starts 5 pixels above HeadDGV's bottom edge, overlapping the two grids so they read
        ' as one table. For example, with HeadDGV.Top at 40, DGV.Top becomes 40 + 52 - 5 = 87. The
        ' height then runs down to Me.Height.
        DGV.Top = HeadDGV.Top + HeadDGV.Height - 5
        DGV.Width = Me.Width
        DGV.Height = Me.Height - DGV.Top

        ' This grid-wide style applies 12-point regular Arial to every row. The three total rows
        ' override it with their own row-level style.
        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' Rows are added in a fixed order, and each sno text matches its position. The total rows'
        ' captions refer to rows by these numbers: 6 covers 1 to 5, 12 covers 6+7+8, and 18 covers
        ' 12+14+15+16+17. Inserting or reordering rows would therefore break those captions.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "1"
            .Cells("descp").Value = "3A- Supplies to unregistered persons/consumers (B2C)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "2"
            .Cells("descp").Value = "3B- Supplies to registered persons (B2B)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "3"
            .Cells("descp").Value = "3C & 3D- Exports with/without payment of tax (EXP)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            ' Export rows carry only integrated tax and cess. Central and state cells are left
            ' blank and shaded LightGray as not applicable. Rows 4, 8, 9, 10 and 16 use the same
            ' blank-and-grey pattern.
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "0.00"

            .Cells("cgst").Style.BackColor = Color.LightGray
            .Cells("sgst").Style.BackColor = Color.LightGray
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "4"
            .Cells("descp").Value = "3E & 3F- Supplies to SEZ with/without payment of tax (SEZ)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "0.00"

            .Cells("cgst").Style.BackColor = Color.LightGray
            .Cells("sgst").Style.BackColor = Color.LightGray
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "5"
            .Cells("descp").Value = "3G- Deemed exports (DE)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        ' Row 6 is a subtotal row. Its zeros are placeholders only, since this method computes no
        ' sums.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "6"
            .Cells("descp").Value = "Total Outward supplies (1 to 5)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"

            ' 11-point bold italic with a centred description sets total rows apart from the
            ' 12-point regular detail rows. Rows 12 and 18 repeat this exact styling.
            .DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "7"
            .Cells("descp").Value = "3H- Inward supplies attracting reverse charge (RCM)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "8"
            .Cells("descp").Value = "3I- Import of services (IMPS)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "0.00"

            .Cells("cgst").Style.BackColor = Color.LightGray
            .Cells("sgst").Style.BackColor = Color.LightGray
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "9"
            .Cells("descp").Value = "3J- Import of goods (IMPG)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "0.00"

            .Cells("cgst").Style.BackColor = Color.LightGray
            .Cells("sgst").Style.BackColor = Color.LightGray
        End With
        ' Rows 8 to 10 cover imports, and all three leave central and state tax greyed out.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "10"
            .Cells("descp").Value = "3K- Import of goods from SEZ units/developers (IMPG SEZ)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "0.00"

            .Cells("cgst").Style.BackColor = Color.LightGray
            .Cells("sgst").Style.BackColor = Color.LightGray
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "11"
            .Cells("descp").Value = "3L - Missing documents(provisional credit availed)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        ' Row 12 sums the row numbers named in its caption. It is styled like row 6 so it reads as
        ' a total.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "12"
            .Cells("descp").Value = "Total Liability excluding amendments, if any (6+7+8)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"

            .DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "13"
            .Cells("descp").Value = "4 - Supplies made through e - commerce operators"
            .Cells("nos").Value = "0"
            ' For the e-commerce row the taxable value is the blank, greyed cell. Its tax columns
            ' stay zero-filled.
            .Cells("taxable").Value = ""
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"

            .Cells("taxable").Style.BackColor = Color.LightGray
        End With
        ' Rows 14 to 17 are amendment rows. They sit between total 12 and total 18, which adds
        ' them onto row 12.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "14"
            .Cells("descp").Value = "3BA - Amendment regular- registered persons (B2BA)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "15"
            .Cells("descp").Value = "3BAO - Amendment (others)- registered persons (B2BAO)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "16"
            .Cells("descp").Value = "3EA & 3FA - Amendment- Supplies to SEZ with/without payment of tax (SEZA)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "0.00"

            .Cells("cgst").Style.BackColor = Color.LightGray
            .Cells("sgst").Style.BackColor = Color.LightGray
        End With
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "17"
            .Cells("descp").Value = "3GA - Amendment- Deemed exports (DEA)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"
        End With
        ' Row 18 is the last row. It carries the same bold italic total styling as rows 6 and 12.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "18"
            .Cells("descp").Value = "Total Liability including amendments, if any (12+14+15+16+17)"
            .Cells("nos").Value = "0"
            .Cells("taxable").Value = "0.00"
            .Cells("igst").Value = "0.00"
            .Cells("cgst").Value = "0.00"
            .Cells("sgst").Value = "0.00"
            .Cells("cess").Value = "0.00"

            .DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    Sub GstRET1_fill()
    End Sub
End Class

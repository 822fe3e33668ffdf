' Lays out the balance sheet form and builds the columns of its grids. The Load handler runs
' alignform first, which sizes and colours the form and fills myColor. It then hides the three
' view panels, fills the group and ledger tables, loads the sheet, writes the heading and stores
' the chosen view style in meHV. DGV_VERT_Design builds one grid with debit and credit amount
' columns side by side, and DGV_HORI_Design splits the screen into two grids, DGV_GP and DGV_GL.
' All three grids end with the same run of hidden columns, from eno to ObalType, and every size is
' taken from Me.Width and Me.Height as set by alignform.
Imports WelsaVel.ColorMenuModule
Imports WelsaVel.SharedFunctions
Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the vertical view: one full-width panel under the title, with the amount headings
    ''' right-aligned and a single grid whose visible columns line up under those headings.
    ''' </summary>
    Sub DGV_VERT_Design()

        Me.PanelVerticcle.BackColor = Me.BackColor
        Me.PanelVerticcle.Left = 0
        Me.PanelVerticcle.Top = lblTitle.Height
        Me.PanelVerticcle.Width = Me.Width
        Me.PanelVerticcle.Height = Me.Height - PanelVerticcle.Top


        '***********************************
        ' FORMATTING THE HEADINGS
        ' ---------------------------------------------------------------------
        Me.lblAssetHead.Width = 300
        Me.lblLiabilityHead.Width = 300
        Me.lblAssetTotal.Width = 300
        Me.lblLiabilityTotal.Width = 300

        ' The asset heading sits 7 px from the right edge, and the liability heading sits 5 px to
        ' its left; with a 1000 px form that gives 693 and 388.
        Me.lblAssetHead.Left = Me.Width - Me.lblAssetHead.Width - 7
        Me.lblLiabilityHead.Left = Me.lblAssetHead.Left - Me.lblLiabilityHead.Width - 5

        ' The credit and debit panels take the Left of their headings and the full panel height,
        ' so they run as column bands down the grid.
        Me.panelCredit.Left = Me.lblLiabilityHead.Left
        Me.panelDebit.Left = Me.lblAssetHead.Left

        Me.PanelVerticleHeader.Left = 0
        Me.PanelVerticleHeader.Width = Me.Width
        Me.panelCredit.Height = Me.PanelVerticcle.Height
        Me.panelDebit.Height = Me.PanelVerticcle.Height

        Me.lblAssetTotal.Left = Me.lblAssetHead.Left
        Me.lblLiabilityTotal.Left = Me.lblLiabilityHead.Left

        ' Rounds the usable height down to whole 20 px rows; with the footer at 520 and a 60 px
        ' header, (520-60-20)/20 = 22 rows, so the grid is 440 px tall and never shows a partial
        ' row.
        Dim rowno As Integer = Int((panelFooterTotals.Top - PanelVerticleHeader.Height - 20) / 20)
        rowno = rowno * 20

        With DGV_VERT
            .Width = Me.Width - 20
            .Left = 10
            .Top = Me.PanelVerticleHeader.Height + 10
            .Height = rowno
            ' Must stay equal to the 20 used in rowno, or the grid height stops matching a whole
            ' number of rows.
            .RowTemplate.Height = 20
        End With

        Me.panelFooterTotals.Visible = True


        ' This grid gets the selected back and fore colours from myColor, so alignform must have
        ' filled myColor before this runs.
        FormatDataGridView(DGV_VERT, SharedFunctions.StyleGrid.Regular, myColor.colorMybaseBack, "Calibri", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 0)
        ' Darkens each channel of the base back colour by 10 for the alternate rows; FromOle
        ' converts the integer that RGB returns into a Color.
        DGV_VERT.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))


        '******************************************************
        ' ADDING COLUMNS TO DATAGRID
        ' ---------------------------------------------------------------------
        DGV_VERT.Columns.Add("glname", "glname")
        ' The name column takes what the two 300 px headings leave, less 20: 1000-300-300-20 = 380
        ' on a 1000 px form.
        DGV_VERT.Columns("glname").Width = Me.Width - Me.lblAssetHead.Width - Me.lblLiabilityHead.Width - 20
        DGV_VERT.Columns("glname").Visible = True
        DGV_VERT.Columns("glname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_VERT.Columns.Add("ldebit", "lDebit")
        ' Each amount pair splits its 300 px heading in half, so ldebit and debit are 150 px each
        ' and together sit under the asset heading.
        DGV_VERT.Columns("ldebit").Width = Me.lblAssetHead.Width / 2
        DGV_VERT.Columns("ldebit").Visible = True
        DGV_VERT.Columns("ldebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_VERT.Columns.Add("debit", "Debit")
        DGV_VERT.Columns("debit").Width = Me.lblAssetHead.Width / 2
        DGV_VERT.Columns("debit").Visible = True
        DGV_VERT.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_VERT.Columns.Add("dsign", "dsign")
        DGV_VERT.Columns("dsign").Visible = False

        DGV_VERT.Columns.Add("lcredit", "lcredit")
        DGV_VERT.Columns("lcredit").Width = Me.lblLiabilityHead.Width / 2
        DGV_VERT.Columns("lcredit").Visible = True
        DGV_VERT.Columns("lcredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_VERT.Columns.Add("credit", "credit")
        DGV_VERT.Columns("credit").Width = Me.lblLiabilityHead.Width / 2
        DGV_VERT.Columns("credit").Visible = True
        DGV_VERT.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        DGV_VERT.Columns.Add("csign", "csign")
        DGV_VERT.Columns("csign").Visible = False

        DGV_VERT.Columns.Add("typ", "typ")
        DGV_VERT.Columns("typ").Visible = False

        DGV_VERT.Columns.Add("ordno", "ordno")
        DGV_VERT.Columns("ordno").Visible = False

        DGV_VERT.Columns.Add("grordno", "grordno")
        DGV_VERT.Columns("grordno").Visible = False

        ' These hidden columns carry row data without showing it; the same names are added in the
        ' same order to DGV_GP and DGV_GL.
        DGV_VERT.Columns.Add("eno", "")
        DGV_VERT.Columns("eno").Visible = False

        DGV_VERT.Columns.Add("expanded", "")
        DGV_VERT.Columns("expanded").Visible = False

        DGV_VERT.Columns.Add("canExpanded", "")
        DGV_VERT.Columns("canExpanded").Visible = False

        DGV_VERT.Columns.Add("seno", "")
        DGV_VERT.Columns("seno").Visible = False

        DGV_VERT.Columns.Add("oind", "")
        DGV_VERT.Columns("oind").Visible = False

        ' original number value
        DGV_VERT.Columns.Add("Oope", "")
        DGV_VERT.Columns("Oope").Visible = False

        DGV_VERT.Columns.Add("OopType", "")
        DGV_VERT.Columns("OopType").Visible = False

        DGV_VERT.Columns.Add("Odebit", "")
        DGV_VERT.Columns("Odebit").Visible = False

        DGV_VERT.Columns.Add("Ocredit", "")
        DGV_VERT.Columns("Ocredit").Visible = False

        DGV_VERT.Columns.Add("Obal", "")
        DGV_VERT.Columns("Obal").Visible = False

        DGV_VERT.Columns.Add("ObalType", "")
        DGV_VERT.Columns("ObalType").Visible = False

    End Sub

    ''' <summary>
    ''' Lays out the horizontal view: the panel is split at mid-width by panelSpliter, with DGV_GP
    ''' on the left and DGV_GL on the right, each framed by its own amount and total labels.
    ''' </summary>
    Sub DGV_HORI_Design()

        PanelHorizontal.BackColor = Me.BackColor

        PanelHorizontal.Left = 0
        PanelHorizontal.Top = Me.lblTitle.Height
        PanelHorizontal.Width = Me.Width
        PanelHorizontal.Height = Me.Height - PanelHorizontal.Top

        PanelHorizontalHeader.Width = Me.Width
        PanelHorizontalHeader.Left = 0
        PanelHorizontalHeader.Top = 0


        ' Assigning Width/2 to an Integer property rounds the result, so an odd width such as 1001
        ' gives 500.
        panelSpliter.Left = Me.Width / 2
        panelSpliter.Top = PanelHorizontalHeader.Top

        lblGPpert.Left = 10
        ' Right-aligns the left-hand amount label 10 px short of the splitter; with a splitter at
        ' 500 and a 150 px label, Left is 340.
        lblGPdr.Left = panelSpliter.Left - lblGPdr.Width - 10

        lblGLpert.Left = panelSpliter.Left + 10
        lblGLcr.Left = Me.Width - lblGLcr.Width - 10

        ' The amount label's Top is computed from the footer's own height, placing it 5 px above
        ' that height; the heading label is then placed just to its left at the same Top.
        lblNPamt.Top = Me.PanelHorizontalFooter.Height - lblNPamt.Height - 5
        lblNPamt.Left = panelSpliter.Left - lblNPamt.Width - 10

        lblNPhed.Top = lblNPamt.Top
        lblNPhed.Left = lblNPamt.Left - lblNPhed.Width

        lblNLamt.Left = Me.Width - lblNLamt.Width - 10
        lblNLamt.Top = lblNPamt.Top

        lblNLhed.Left = lblNLamt.Left - lblNLhed.Width
        lblNLhed.Top = lblNPamt.Top

        panelSpliter.Height = Me.Height

        ' Clearing first lets this method run again without adding every column a second time.
        Me.DGV_GP.Columns.Clear()
        Me.DGV_GL.Columns.Clear()


        ' Two equal grid widths after 20 px of margin on each side: (1000-40)/2 = 480.
        Dim gp_gl_width As Integer = (Me.Width - 20 - 20) / 2
        ' Same whole-row rounding as the vertical grid, measured against PanelHorizontalFooter.
        Dim rowno As Integer = Int((PanelHorizontalFooter.Top - PanelHorizontalHeader.Height - 20) / 20)
        rowno = rowno * 20


        With DGV_GP
            .Width = gp_gl_width
            .Left = 10
            .Top = PanelHorizontalHeader.Height + 10
            .Height = rowno
            .RowTemplate.Height = 20
        End With

        With DGV_GL
            .Width = gp_gl_width
            .Left = panelSpliter.Left + 10
            .Top = PanelHorizontalHeader.Height + 10
            .Height = rowno
            .RowTemplate.Height = 20
        End With

        '******************************************************
        ' ADDING COLUMNS TO DATAGRID
        ' ---------------------------------------------------------------------
        DGV_GP.Columns.Add("name", "name")
        DGV_GP.Columns.Add("lamt", "lamt")
        DGV_GP.Columns.Add("amt", "amt")


        DGV_GP.Columns.Add("dsign", "dsign")
        DGV_GP.Columns.Add("ordno", "ordno")
        DGV_GP.Columns.Add("ind", "ind")
        DGV_GP.Columns.Add("typ", "typ")

        ' The two amount columns each take the label's width, so the name column gets the rest:
        ' 480 - 2*150 = 180.
        DGV_GP.Columns("name").Width = DGV_GP.Width - lblGPdr.Width * 2
        DGV_GP.Columns("name").Visible = True
        DGV_GP.Columns("name").DisplayIndex = 0
        DGV_GP.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_GP.Columns("lamt").Width = lblGPdr.Width
        DGV_GP.Columns("lamt").Visible = True
        DGV_GP.Columns("lamt").DisplayIndex = 1

        DGV_GP.Columns("lamt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Builds the display pattern from Setting.Deci, so a value of 2 gives "0.00".
        DGV_GP.Columns("lamt").DefaultCellStyle.Format = "0." + New String("0", Setting.Deci)

        DGV_GP.Columns("amt").Width = lblGPdr.Width
        DGV_GP.Columns("amt").Visible = True
        DGV_GP.Columns("amt").DisplayIndex = 2
        DGV_GP.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_GP.Columns("amt").DefaultCellStyle.Format = "0." + New String("0", Setting.Deci)

        DGV_GP.Columns("dsign").Visible = False
        DGV_GP.Columns("ordno").Visible = False
        DGV_GP.Columns("ind").Visible = False
        DGV_GP.Columns("typ").Visible = False


        ' Passes the base back and text colours where DGV_VERT gets the selected colours, so both
        ' horizontal grids take their selection colours from the base ones.
        FormatDataGridView(DGV_GP, SharedFunctions.StyleGrid.Regular, myColor.colorMybaseBack, "Calibri", myColor.colorMybaseTextFore, myColor.colorMybaseBack, myColor.colorMybaseTextFore, 0)
        DGV_GP.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV_GP.Columns.Add("eno", "")
        DGV_GP.Columns("eno").Visible = False

        DGV_GP.Columns.Add("expanded", "")
        DGV_GP.Columns("expanded").Visible = False

        DGV_GP.Columns.Add("canExpanded", "")
        DGV_GP.Columns("canExpanded").Visible = False

        DGV_GP.Columns.Add("seno", "")
        DGV_GP.Columns("seno").Visible = False

        DGV_GP.Columns.Add("oind", "")
        DGV_GP.Columns("oind").Visible = False

        ' original number value
        DGV_GP.Columns.Add("Oope", "")
        DGV_GP.Columns("Oope").Visible = False

        DGV_GP.Columns.Add("OopType", "")
        DGV_GP.Columns("OopType").Visible = False

        DGV_GP.Columns.Add("Odebit", "")
        DGV_GP.Columns("Odebit").Visible = False

        DGV_GP.Columns.Add("Ocredit", "")
        DGV_GP.Columns("Ocredit").Visible = False

        DGV_GP.Columns.Add("Obal", "")
        DGV_GP.Columns("Obal").Visible = False

        DGV_GP.Columns.Add("ObalType", "")
        DGV_GP.Columns("ObalType").Visible = False

        '********************************************************


        DGV_GL.Columns.Add("name", "name")
        ' Columns are looked up by key, so this one is "Lamt" even though its header text is
        ' "amt".
        DGV_GL.Columns.Add("Lamt", "amt")
        DGV_GL.Columns.Add("amt", "amt")
        DGV_GL.Columns.Add("csign", "csign")
        DGV_GL.Columns.Add("ordno", "ordno")
        DGV_GL.Columns.Add("ind", "ind")
        DGV_GL.Columns.Add("typ", "typ")


        ' Uses DGV_GP.Width, which equals DGV_GL.Width because both were set from gp_gl_width.
        DGV_GL.Columns("name").Width = DGV_GP.Width - lblGLcr.Width * 2
        DGV_GL.Columns("name").Visible = True
        DGV_GL.Columns("name").DisplayIndex = 0
        DGV_GL.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_GL.Columns("Lamt").Width = lblGLcr.Width
        DGV_GL.Columns("Lamt").Visible = True
        DGV_GL.Columns("Lamt").DisplayIndex = 1

        DGV_GL.Columns("Lamt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_GL.Columns("Lamt").DefaultCellStyle.Format = "0." + New String("0", Setting.Deci)

        DGV_GL.Columns("amt").Width = lblGLcr.Width
        DGV_GL.Columns("amt").Visible = True
        DGV_GL.Columns("amt").DisplayIndex = 2
        DGV_GL.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_GL.Columns("amt").DefaultCellStyle.Format = "0." + New String("0", Setting.Deci)


        DGV_GL.Columns("csign").Visible = False
        DGV_GL.Columns("ordno").Visible = False
        DGV_GL.Columns("ind").Visible = False
        DGV_GL.Columns("typ").Visible = False

        FormatDataGridView(DGV_GL, SharedFunctions.StyleGrid.Regular, myColor.colorMybaseBack, "Calibri", myColor.colorMybaseTextFore, myColor.colorMybaseBack, myColor.colorMybaseTextFore, 0)
        DGV_GL.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV_GL.Columns.Add("eno", "")
        DGV_GL.Columns("eno").Visible = False


        DGV_GL.Columns.Add("expanded", "")
        DGV_GL.Columns("expanded").Visible = False

        DGV_GL.Columns.Add("canExpanded", "")
        DGV_GL.Columns("canExpanded").Visible = False

        DGV_GL.Columns.Add("seno", "")
        DGV_GL.Columns("seno").Visible = False

        DGV_GL.Columns.Add("oind", "")
        DGV_GL.Columns("oind").Visible = False

        ' original number value
        DGV_GL.Columns.Add("Oope", "")
        DGV_GL.Columns("Oope").Visible = False

        DGV_GL.Columns.Add("OopType", "")
        DGV_GL.Columns("OopType").Visible = False

        DGV_GL.Columns.Add("Odebit", "")
        DGV_GL.Columns("Odebit").Visible = False

        DGV_GL.Columns.Add("Ocredit", "")
        DGV_GL.Columns("Ocredit").Visible = False

        DGV_GL.Columns.Add("Obal", "")
        DGV_GL.Columns("Obal").Visible = False

        DGV_GL.Columns.Add("ObalType", "")
        DGV_GL.Columns("ObalType").Visible = False

    End Sub

    ''' <summary>
    ''' The order matters: alignform must size the form and fill myColor before anything that reads
    ''' them, and the data tables are filled before Load_BalanceSheet runs.
    ''' </summary>
    Private Sub BalanceSheetForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        alignform()

        ' Resets the position to slot 0 and puts the "balancesheet" tag in that first slot.
        arrnoBS = 0 ' global variable is FinalBooksModule.vb
        ordnoArrayBS(arrnoBS) = "balancesheet"
        ' All three view panels are hidden here, and nothing in this handler makes them visible
        ' again.
        PanelVerticcle.Visible = False
        PanelHorizontal.Visible = False
        PanelGroupsLedger.Visible = False


        dataTable_AcGroup()
        dataTable_Ledgers()

        Load_BalanceSheet()
        designHeadingFrame()
        getDiffInOpening()

        ' A blank or all-space user setting falls back to the style from UserPowerModule; the
        ' value has to be a string, since Trim is called on it.
        If uset_BalanceSheetStyle.Trim.Length = 0 Then
            ' VERTCLE - HORIZONTAL 
            meHV = UserPowerModule.UserPower.BalSheetViewStyel
        Else
            meHV = uset_BalanceSheetStyle
        End If


    End Sub

    ''' <summary>
    ''' Fills the company line and the title; the title period runs from the financial year start to
    ''' the last accounts transaction date, not to the year end.
    ''' </summary>
    Sub designHeadingFrame()

        ' A Label treats & as an access-key marker, so doubling it shows a literal ampersand: "X &
        ' Y" with short name "XY" shows as "X & Y (XY)". The bracketed short name is added only
        ' when it is not empty.
        Me.lblCompanyName.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")

        Me.lblTitle.Text = "BALANCE SHEET"
        lblTitle.Text += "    [ From " & Format(Module1.financialyearfrom, "dd-MMM-yyyy") & "   To " & Format(transactionmodule.myLastTransactionDateAccounts, "dd-MMM-yyyy") & " ]"

    End Sub
    ''' <summary>
    ''' Sizes the form from Module1 and loads its colours; both design methods depend on the values
    ''' set here.
    ''' </summary>
    Sub alignform()

        ' Loads the colour set for this form, then copies it into myColor, which the grid design
        ' methods read.
        Dim cid = ColorMenuModule.ColorMenu.BalanceSheet
        Call Load_Color_From_ColorMenu(cid)

        myColor.colorMybaseBack = ColorMenuModule.ColorFormBack
        myColor.colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        myColor.colorMybaseTextFore = ColorMenuModule.ColorTextFore
        myColor.colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        ' The form fills the area given by Module1.mainwidth and mainheight2, and every later
        ' position on this form is derived from it.
        Me.Height = Module1.mainheight2
        Me.Width = Module1.mainwidth
        Me.BackColor = myColor.colorMybaseBack

        Me.lblTitle.Width = Me.Width
        ' Overlaps the title by one pixel; DGV_VERT_Design later resets this Top to
        ' lblTitle.Height.
        Me.PanelVerticcle.Top = lblTitle.Top + lblTitle.Height - 1
        Me.PanelVerticcle.Height = Me.Height - PanelVerticcle.Top

        Me.PanelVerticcle.Left = 0
        Me.PanelVerticcle.Width = Me.Width

        ' Centres the period panel: (1000-400)/2 = 300 for a 400 px panel on a 1000 px form.
        panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
        panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
        panelShadow.Width = panelSelectPeriod.Width
        panelShadow.Height = panelSelectPeriod.Height
        ' The shadow is the same size as the period panel, shifted 10 px right and down, and both
        ' start hidden.
        panelShadow.Left = panelSelectPeriod.Left + 10
        panelShadow.Top = panelSelectPeriod.Top + 10


        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False

        panelFilter.Left = (Me.Width - panelFilter.Width) / 2
        panelFilter.Top = (Me.Height - panelFilter.Height) / 2
        panelFilter.Visible = False

        panelSelectPeriod.Visible = False
        panelShadow.Visible = False

        PanelGroupsLedger.Left = 0
        PanelGroupsLedger.Top = Me.lblTitle.Height
        PanelGroupsLedger.Height = Me.Height - PanelGroupsLedger.Top
        PanelGroupsLedger.Width = Me.Width

        PanelHorizontal.Left = 0
        PanelHorizontal.Top = Me.lblTitle.Height
        PanelHorizontal.Width = Me.Width
        PanelHorizontal.Height = Me.Height - PanelHorizontal.Top

        ' The period and filter inputs default to the whole financial year, while the title's
        ' period stops at the last transaction date.
        txtDateFrom.Text = Format(Module1.financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(Module1.financialyearto, "dd-MM-yyyy")

        DateTimePicker1.Value = Module1.financialyearfrom
        ' With a single argument, Format returns the pattern text itself, so CustomFormat becomes
        ' "dd-MM-yyyy".
        DateTimePicker1.CustomFormat = Format("dd-MM-yyyy")
        DateTimePicker2.Value = Module1.financialyearto
        DateTimePicker2.CustomFormat = Format("dd-MM-yyyy")

        txtFiltFrom.Text = Format(Module1.financialyearfrom, "dd-MM-yyyy")
        txtFiltTo.Text = Format(Module1.financialyearto, "dd-MM-yyyy")

        DateTimePicker4.Value = Module1.financialyearfrom
        DateTimePicker4.CustomFormat = Format("dd-MM-yyyy")
        DateTimePicker3.Value = Module1.financialyearto
        DateTimePicker3.CustomFormat = Format("dd-MM-yyyy")

        DGV.Visible = False

    End Sub

End Class

' Sizes and places the controls of a group summary screen and builds the columns of its two grids:
' one for the group view with left and right footers, one for a trial-style view with a totals
' footer and net profit or loss labels. On load, alignform applies the balance sheet colour scheme
' and sizes the form, the opening state is reset, and the company heading is filled in last.
' DGV_Design and DGV_Trial_Design both read the colours that alignform stores in myColor. Both fit
' their grid to a whole number of 28-pixel rows. Each also adds six columns to its grid, so each
' is meant to run once per grid.
Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents lblDiffVert As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblDebitTotal As System.Windows.Forms.Label
    Public WithEvents lblCreditTotal As System.Windows.Forms.Label
    Public WithEvents btnMonthly As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnLedger As System.Windows.Forms.Button
    Public WithEvents panelSelectPeriod As System.Windows.Forms.Panel
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents lblUpto As System.Windows.Forms.Label


    Public Sub DGV_Design()
        ' The side footers show here and the totals footer and net profit or loss labels are
        ' hidden, which is the reverse of DGV_Trial_Design.
        panelFooterLeft.Visible = True
        panelFooterRight.Visible = True
        panelFooterTotals.Visible = False
        lblNetProfitLossAmt.Visible = False
        lblNetProfitLossHed.Visible = False

        ' The right footer sits against the form's right edge with its bottom 1 pixel over
        ' panelSearch. The left footer starts 1 pixel off-screen and reaches 1 pixel past the
        ' right footer's left edge, so no gap shows between them.
        panelFooterRight.Left = Me.Width - panelFooterRight.Width
        panelFooterRight.Top = panelSearch.Top - panelFooterRight.Height + 1
        panelFooterLeft.Left = -1
        panelFooterLeft.Width = panelFooterRight.Left + 1
        panelFooterLeft.Top = panelFooterRight.Top
        panelMain.Height = panelFooterLeft.Top - panelMain.Top
        MainMdi.ssCommand.Text = ""

        ' The grid height is cut down to whole rows. For example, with panelMain 600 high and the
        ' header line at 40: (600 - 40 - 20) / 28 = 19.28, Int gives 19, and p = 532.
        Dim p As Integer = Int((panelMain.Height - panelHeaderLine.Top - 20) / 28)
        p = p * 28

        With DGV
            .Width = Me.Width - (2 * 10)
            .Left = 10
            ' The leftover space is split above and below the grid to centre it under the header
            ' line. With the numbers above: (600 - 40 - 532) / 2 + 40 = 54.
            .Top = (panelMain.Height - panelHeaderLine.Top - p) / 2 + panelHeaderLine.Top
            .Height = p
            ' The row height must stay equal to the 28 used for p, or the last row will be cut
            ' off.
            .RowTemplate.Height = 28
        End With

        panelHeaderLine.Left = 0
        panelHeaderLine.Width = Me.Width

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, _
                 Color.Blue, Color.White, 4)

        ' Alternate rows are 10 units darker on each colour channel than the form background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        DGV.Columns.Add("glname", "glname")
        ' The name column takes whatever width the two amount columns and a 20-pixel margin leave.
        DGV.Columns("glname").Width = Me.Width - lblCredit.Width - lblDebit.Width - 20
        DGV.Columns("glname").Visible = True
        DGV.Columns("glname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV.Columns.Add("debit", "Debit")
        DGV.Columns("debit").Width = lblCredit.Width
        DGV.Columns("debit").Visible = True
        DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns.Add("credit", "credit")
        DGV.Columns("credit").Width = lblDebit.Width
        DGV.Columns("credit").Visible = True
        DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These three hidden columns carry type and order values with each row without showing
        ' them.
        DGV.Columns.Add("typ", "typ")
        DGV.Columns("typ").Visible = False

        DGV.Columns.Add("ordno", "ordno")
        DGV.Columns("ordno").Visible = False

        DGV.Columns.Add("grordno", "grordno")
        DGV.Columns("grordno").Visible = False

        ' lblTop and lblBott are centred across the part of the screen left of panelCredit.
        ' lblBott's top is half its height above panelMain's bottom, so it sits across that edge.
        lblTop.Left = (panelCredit.Left - lblTop.Width) / 2
        lblBott.Left = (panelCredit.Left - lblBott.Width) / 2
        lblBott.Top = panelMain.Height - lblBott.Height / 2

    End Sub

    Public Sub DGV_Trial_Design()
        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True

        ' panelMain overhangs the form by 1 pixel on the left and top and spreads past its right
        ' edge. In this view it replaces the side-footer layout.
        panelMain.Width = Me.Width + 20
        panelMain.Left = -1
        panelMain.Top = -1

        ' The Credit heading is placed 7 pixels from the right edge and the Debit heading 5 pixels
        ' to its left. Each heading's panel is then lined up with it, and the total labels below
        ' follow the same positions.
        lblCredit.Left = Me.Width - lblCredit.Width - 7
        panelDebit.Left = lblCredit.Left
        lblDebit.Left = lblCredit.Left - lblDebit.Width - 5
        panelCredit.Left = lblDebit.Left

        panelHeaderLine.Left = 0
        panelHeaderLine.Width = Me.Width
        panelSearch.Left = -1
        panelSearch.Width = Me.Width + 2
        ' Vertical stacking runs from the bottom up: panelSearch sits at the bottom of panelBack,
        ' the totals footer sits on top of it, and panelMain stops at the footer. Each pair
        ' overlaps by 1 pixel.
        panelSearch.Top = panelBack.Height - panelSearch.Height + 1

        panelFooterTotals.Width = Me.Width + 20
        panelFooterTotals.Left = -1
        panelFooterTotals.Top = panelSearch.Top - panelFooterTotals.Height + 1
        panelMain.Height = panelFooterTotals.Top - panelMain.Top + 1

        lblNetProfitLossHed.Top = panelMain.Height - lblNetProfitLossHed.Height - 5
        lblNetProfitLossAmt.Top = lblNetProfitLossHed.Top

        lblCreditTotal.Left = lblCredit.Left
        lblDebitTotal.Left = lblDebit.Left

        ' This is the same whole-row fit as in DGV_Design, except that the net profit or loss
        ' label's height is also reserved below the grid.
        Dim p As Integer = Int((panelMain.Height - lblNetProfitLossAmt.Height - panelHeaderLine.Top - 20) / 28)
        p = p * 28

        With DGV_Trial
            .Width = Me.Width - (2 * 10)
            .Left = 10
            ' Unlike DGV_Design, this grid is not centred; it starts a fixed 10 pixels below the
            ' header line, leaving the spare space at the bottom for the net labels.
            .Top = panelHeaderLine.Top + 10
            .Height = p
            .RowTemplate.Height = 28
        End With


        panelHeaderLine.Left = 0
        panelHeaderLine.Width = Me.Width

        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True
        lblNetProfitLossAmt.Visible = True
        lblNetProfitLossHed.Visible = True

        SharedFunctions.FormatDataGridView(DGV_Trial, SharedFunctions.StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, _
                 Color.Blue, Color.White, 4)

        DGV_Trial.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        DGV_Trial.Columns.Add("glname", "glname")
        DGV_Trial.Columns("glname").Width = Me.Width - lblCredit.Width - lblDebit.Width - 20
        DGV_Trial.Columns("glname").Visible = True
        DGV_Trial.Columns("glname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_Trial.Columns.Add("debit", "Debit")
        DGV_Trial.Columns("debit").Width = lblCredit.Width
        DGV_Trial.Columns("debit").Visible = True
        DGV_Trial.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        DGV_Trial.Columns.Add("credit", "credit")
        DGV_Trial.Columns("credit").Width = lblDebit.Width
        DGV_Trial.Columns("credit").Visible = True
        DGV_Trial.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_Trial.Columns.Add("typ", "typ")
        DGV_Trial.Columns("typ").Visible = False

        DGV_Trial.Columns.Add("ordno", "ordno")
        DGV_Trial.Columns("ordno").Visible = False

        DGV_Trial.Columns.Add("grordno", "grordno")
        DGV_Trial.Columns("grordno").Visible = False

        lblTop.Left = (panelCredit.Left - lblTop.Width) / 2
        lblBott.Left = (panelCredit.Left - lblBott.Width) / 2
        lblBott.Top = panelMain.Height - lblBott.Height / 2
    End Sub

    Private Sub GroupSummeryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblNetProfitLossAmt.Text = ""
        ' alignform must run first, because it loads the colours and form size that the later
        ' layout code reads.
        ALTkey = 0
        alignform()
        ' The array index is reset to 0, and slot 0 gets the fixed value "groupsummery" each time
        ' the form loads.
        arrnoGS = 0
        ordnoArrayGS(arrnoGS) = "groupsummery"
        getDiffInOpening()
        Load_GroupSummery()
        designHeadingFrame()
    End Sub
    Sub designHeadingFrame()
        ' The company name, address and period labels are stacked under the title at full form
        ' width, each placed by the bottom of the label above it.
        lblCompanyName.Left = 0
        lblCompanyName.Width = Me.Width
        lblCompanyName.Top = lblTitle.Height + 3

        lblCompanyAdd.Left = 0
        lblCompanyAdd.Width = Me.Width
        lblCompanyAdd.Top = lblCompanyName.Top + lblCompanyName.Height + 3

        lblCompPhone.Left = 0
        lblCompPhone.Width = Me.Width
        lblCompPhone.Top = lblCompanyAdd.Top + lblCompanyAdd.Height
        ' Ampersands are doubled so the labels show them as text instead of treating them as
        ' mnemonic markers.
        lblCompanyName.Text = Replace(compname, "&", "&&")
        lblCompanyAdd.Text = Replace(Trim(companyadd & " " & companyAdd1 & " " & companyAdd2), "&", "&&")
        ' lblCompPhone shows the period from the financial year start to the last accounts
        ' transaction date, not a phone number.
        lblCompPhone.Text = "From :" & " " & Format(financialyearfrom, "dd-MMM-yyyy") & "   " & "To :" & " " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")

    End Sub
    Sub alignform()
        ' This loads the balance sheet colour set and copies it into myColor, which both grid
        ' design methods use for their styling.
        Dim colorMode As ColorMenuModule.ColorMenu = ColorMenuModule.ColorMenu.BalanceSheet
        ColorMenuModule.Load_Color_From_ColorMenu(colorMode)

        myColor.colorMybaseBack = ColorMenuModule.ColorFormBack
        myColor.colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        myColor.colorMybaseTextFore = ColorMenuModule.ColorTextFore
        myColor.colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2
        Me.Width = mainwidth
        Me.BackColor = myColor.colorMybaseBack

        lblTitle.Text = "GROUP SUMMERY"
        lblTitle.Width = Me.Width
        lblUpto.Left = Me.Width - lblUpto.Width
        lblUpto.Top = 0

        ' panelBack is placed from lblCompPhone's position at this moment. On load that is before
        ' designHeadingFrame moves the label, so the designer position is used.
        panelBack.Top = lblCompPhone.Top + lblCompPhone.Height + 5
        panelBack.Height = Me.Height - panelBack.Top
        panelBack.Left = -1
        panelBack.Width = Me.Width + 2

        ' Each footer starts at half the form width, docked to the bottom and hidden; DGV_Design
        ' later re-places them and shows them.
        panelFooterLeft.Left = 5
        panelFooterLeft.Width = Me.Width / 2
        panelFooterLeft.Top = Me.Height - panelFooterLeft.Height
        panelFooterLeft.Visible = False
        panelFooterRight.Width = Me.Width / 2
        panelFooterRight.Left = Me.Width - panelFooterRight.Width - 5
        panelFooterRight.Top = Me.Height - panelFooterRight.Height
        panelFooterRight.Visible = False


        ' The net amount lines up under panelDebit with its heading just to the left. Their tops
        ' use panelMain's height as it is now, and DGV_Trial_Design sets them again.
        lblNetProfitLossAmt.Left = panelDebit.Left
        lblNetProfitLossAmt.Top = panelMain.Height - lblNetProfitLossAmt.Height - 5
        lblNetProfitLossHed.Left = panelDebit.Left - lblNetProfitLossHed.Width
        lblNetProfitLossHed.Top = panelMain.Height - lblNetProfitLossHed.Height - 5

        ' The period selection and print panels are centred on the form and stay hidden until
        ' opened.
        panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
        panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
        panelSelectPeriod.Visible = False

        panelShadow.Visible = False

        ' The date boxes and pickers both start at the financial year bounds in day-month-year
        ' form.
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

        DateTimePicker1.Value = financialyearfrom
        DateTimePicker1.CustomFormat = Format("dd-MM-yyyy")
        DateTimePicker2.Value = financialyearto
        DateTimePicker2.CustomFormat = Format("dd-MM-yyyy")

        ' The grid stays hidden until the layout and data have been loaded.
        DGV.Visible = False
        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False

        lblTop.Text = ""
        lblBott.Text = ""

    End Sub

End Class

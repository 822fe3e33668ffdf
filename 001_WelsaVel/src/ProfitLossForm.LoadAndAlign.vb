' Lays out and fills the profit and loss screen. On load it builds a title running from the
' financial year start to the last accounts transaction date, then calls align_PL. It then calls
' the grid column setup, resets arrnoPL and checkloadgroup_profit, and only then calls
' myProfitLoss and load_accountGroupList. align_PL splits the form at half its width: DGV_GP and
' DGV_EX go on the left and DGV_GL and DGV_IN on the right, and the group-detail panels are
' hidden. align_Group swaps to the group-detail view and places it from lblGLcr.Left and
' panelMainHed.Top, so align_PL must have run before it.
Partial Friend Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents panelPrintControl As System.Windows.Forms.Panel
    Public WithEvents txtExp As System.Windows.Forms.TextBox
    Public WithEvents txtPurchase As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtSales As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents TxtPrintBalanceOnly As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label


    Private Sub ProfitLossForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ' The title uses month abbreviations (dd-MMM-yyyy), while align_PL fills the date boxes
        ' with numeric months (dd-MM-yyyy).
        lblTitle.Text = "PROFIT AND LOSS  (From : " & Format(financialyearfrom, "dd-MMM-yyyy") & "   To : " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy") & ")"
        align_PL()
        DGV_profit_Column_Create()
        ' The counter and the "profit" mode string are set after layout and column setup, and
        ' before myProfitLoss runs.
        arrnoPL = 0
        checkloadgroup_profit = "profit"
        myProfitLoss()
        load_accountGroupList()
    End Sub
    Private Sub align_PL()

        ' Loads the ProfitLoss colour set into shared colour variables. These are copied into the
        ' colorMybase fields, which the BackColor assignments below read.
        Call Load_Color_From_ColorMenu(ColorMenu.ProfitLoss)

        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        panelMainDetail.Visible = True
        panelSpliter.Visible = True
        panelMainFooter.Visible = True

        lblGLpert.Visible = True
        lblGLcr.Text = "Cr Amount"
        lblGPdr.Visible = True

        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth
        Me.BackColor = colorMybaseBack

        ' With a zero-height title panel, panelTitle.Top + panelTitle.Height is just
        ' lblTitle.Height. For example, a 30 px title puts panelSpliter and panelMainHed at Top
        ' 29.
        panelTitle.Height = 0

        panelTitle.Top = lblTitle.Height
        panelTitle.Left = -1
        ' A left of -1 and an extra 10 px of width push the panel border past both form edges.
        panelTitle.Width = Me.Width + 10

        ' Doubling "&" keeps the label from treating it as a mnemonic marker. The short name is
        ' added in parentheses only when it is non-empty.
        lblCompName.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        ' Me.Width / 2 is floating-point division, and it is rounded when stored in the integer
        ' Width. For example, a width of 1365 gives 682.5, which is stored as 682.
        lblCompName.Width = Me.Width / 2
        lblCompName.Left = Me.Width - lblCompName.Width - 10
        lblCompAdd2.Left = 0
        lblCompAdd2.Width = Me.Width

        panelSpliter.Top = panelTitle.Top + panelTitle.Height - 1
        ' The splitter sits at half the form width. Left-side controls end 10 px before it, and
        ' right-side controls start 10 or 11 px after it.
        panelSpliter.Left = Me.Width / 2

        panelMainHed.Top = panelTitle.Top + panelTitle.Height - 1
        panelMainHed.Left = -1
        panelMainHed.Width = Me.Width + 10

        lblGPpert.Left = 10
        lblGPdr.Left = panelSpliter.Left - lblGPdr.Width - 10

        lblGLpert.Left = panelSpliter.Left + 11
        lblGLcr.Left = Me.Width - lblGLcr.Width - 10

        panelMainDetail.Top = panelMainHed.Top + panelMainHed.Height - 1
        panelMainDetail.Left = -1
        panelMainDetail.Width = Me.Width + 10

        DGV_GP.Top = 10
        DGV_GP.Left = 10
        ' Each half's grid is half the form width less 20, which leaves a 10 px margin on each
        ' side.
        DGV_GP.Width = (Me.Width / 2) - 20
        DGV_GP.BackgroundColor = colorMybaseBack
        ' The totals line is drawn 25 px below the grid. The heading and amount labels sit
        ' directly above it, and the total sits 3 px below its top.
        panelGPLine.Top = DGV_GP.Top + DGV_GP.Height + 25
        panelGPLine.Left = panelSpliter.Left - panelGPLine.Width - 10
        lblGPtotal.Top = panelGPLine.Top + 3
        lblGPtotal.Left = panelSpliter.Left - lblGPtotal.Width - 10
        lblGPhed.Left = 10
        lblGPhed.Top = panelGPLine.Top - lblGPhed.Height
        lblGPamt.Left = panelSpliter.Left - lblGPamt.Width - 10
        lblGPamt.Top = panelGPLine.Top - lblGPamt.Height

        DGV_GL.Top = 10
        DGV_GL.Left = panelSpliter.Left + 11
        DGV_GL.Width = (Me.Width / 2) - 20
        DGV_GL.BackgroundColor = colorMybaseBack
        panelGLline.Top = DGV_GL.Top + DGV_GL.Height + 25
        panelGLline.Left = Me.Width - panelGLline.Width - 10
        lblGLtotal.Top = panelGLline.Top + 3
        lblGLtotal.Left = Me.Width - lblGLtotal.Width - 10
        lblGLhed.Left = panelSpliter.Left + 10
        lblGLhed.Top = panelGLline.Top - lblGLhed.Height
        lblGLamt.Left = Me.Width - lblGLamt.Width - 10
        lblGLamt.Top = panelGLline.Top - lblGLamt.Height

        ' The second pair of grids starts 55 px below each side's totals line.
        DGV_EX.Top = panelGPLine.Top + 55
        DGV_EX.Left = 10
        DGV_EX.Width = (Me.Width / 2) - 20
        DGV_EX.BackgroundColor = colorMybaseBack

        DGV_IN.Top = panelGLline.Top + 55
        DGV_IN.Left = panelSpliter.Left + 11
        DGV_IN.Width = (Me.Width / 2) - 20
        DGV_IN.BackgroundColor = colorMybaseBack

        panelMainFooter.Left = -1
        panelMainFooter.Width = Me.Width + 10
        ' The footer is anchored to the bottom of the form with a 1 px overlap. The detail panel
        ' and splitter heights below depend on it, so it has to be placed first.
        panelMainFooter.Top = Me.Height - panelMainFooter.Height + 1

        lblDrHed.Left = 10
        lblDrTotal.Left = panelSpliter.Left - lblDrTotal.Width - 10
        lblCrHed.Left = panelSpliter.Left + 11
        lblCrTotal.Left = Me.Width - lblCrTotal.Width - 10

        panelMainDetail.Height = panelMainFooter.Top - panelMainDetail.Top + 1
        panelSpliter.Height = panelMainFooter.Top - panelSpliter.Top + 1

        lblNPhed.Left = 10
        ' The net labels are placed from panelMainDetail.Height, which means they depend on the
        ' height set just above.
        lblNPhed.Top = panelMainDetail.Height - lblNPhed.Height
        lblNPamt.Left = panelSpliter.Left - lblNPamt.Width - 10
        lblNPamt.Top = panelMainDetail.Height - lblNPamt.Height
        lblNLhed.Left = panelSpliter.Left + 10
        lblNLhed.Top = panelMainDetail.Height - lblNLhed.Height
        lblNLamt.Left = Me.Width - lblNLamt.Width - 10
        lblNLamt.Top = panelMainDetail.Height - lblNLamt.Height

        txtDateFrom.BackColor = colorMybaseBack
        txtDateTo.BackColor = colorMybaseBack

        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")

        ' The value panel is centred on the form but stays hidden until something shows it.
        panelValue.Left = (Me.Width - panelValue.Width) / 2
        panelValue.Top = (Me.Height - panelValue.Height) / 2
        panelValue.Visible = False
        panelShadow.Visible = False

        panelGroupDetail.Visible = False
        panelDebit.Visible = False
        panelCredit.Visible = False
        panelDetailFooter.Visible = False

        panelPrintControl.Visible = False
        txtClosingStock.Visible = False

        ' DGV_EX is sized last because its height runs down to lblNPhed.Top, and that value exists
        ' only after the detail panel height is known.
        DGV_EX.Height = lblNPhed.Top - DGV_EX.Top

    End Sub
    Public Sub align_Group()
        panelMainDetail.Visible = False
        panelSpliter.Visible = False
        panelMainFooter.Visible = False

        lblGLpert.Visible = False
        lblGLcr.Text = "Cr Amount"
        lblGPdr.Visible = True


        panelGroupDetail.Visible = True
        panelDebit.Visible = True
        panelCredit.Visible = True
        panelDetailFooter.Visible = True

        ' The debit header is placed immediately left of the credit header, and the debit and
        ' credit panels line up under those two headers.
        lblGPdr.Left = lblGLcr.Left - lblGPdr.Width - 10
        panelDebit.Top = panelMainHed.Top
        panelDebit.Left = lblGPdr.Left

        panelCredit.Top = panelMainHed.Top
        panelCredit.Left = lblGLcr.Left

        panelDetailFooter.Top = Me.Height - panelDetailFooter.Height + 1
        panelDetailFooter.Left = -1
        panelDetailFooter.Width = Me.Width + 2

        panelGroupDetail.Left = -1
        panelGroupDetail.Top = panelMainHed.Top + panelMainHed.Height - 1
        panelGroupDetail.Width = Me.Width + 10
        panelGroupDetail.Height = panelDetailFooter.Top - panelGroupDetail.Top + 1

        panelDebit.Height = panelDetailFooter.Top - panelDebit.Top
        panelCredit.Height = panelDetailFooter.Top - panelCredit.Top

        DGV_Detail.Top = 10
        DGV_Detail.Left = 10
        ' The grid height is rounded down to a multiple of 28 px. For example, a panel height of
        ' 600 gives (600 - 20) / 28 = 20.7, which Int cuts to 20, so the height is 560.
        DGV_Detail.Height = Int((panelGroupDetail.Height - 20) / 28) * 28

    End Sub

End Class

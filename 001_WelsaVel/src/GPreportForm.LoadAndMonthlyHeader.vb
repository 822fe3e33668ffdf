' Sets up the gross profit analysis form when it loads: it applies the register colour scheme,
' lays out the panels and dialogs, and fills the grid with monthly figures when opened in month
' mode. The Load handler copies the colours into form fields before AlignMe runs, because AlignMe
' reads those fields. AlignHeader_Monthly builds five right-anchored header columns and lines up
' the column panels and total labels under them.
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    Private Sub GPreportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The colours are copied into the form's own fields right after loading, so the
        ' Me.BackColor and DGV.BackgroundColor assignments in AlignMe pick up the register scheme.
        Load_Color_From_ColorMenu(ColorMenu.Register)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        AlignMe()
        ' Only the "month" mode fills the grid at load time.
        If meLoadAs = "month" Then FillDGV_Monthly()
    End Sub

    Sub AlignMe()
        Try
            Me.Left = 0
            Me.Top = 0
            Me.Width = mainwidth
            ' Any exception shows a message box and skips the rest of the layout, leaving the
            ' remaining panels where the designer put them.
            Me.Height = mainheight2 - 1
            Me.BackColor = colorMybaseBack
            DGV.BackgroundColor = colorMybaseBack
            DGV.BorderStyle = BorderStyle.None

            panelTop.Top = lblTitle.Height
            panelTop.Left = 0
            panelTop.Width = Me.Width

            ' panelMain starts one pixel above panelTop's bottom edge and takes the rest of the
            ' form's height.
            panelMain.Top = panelTop.Top + panelTop.Height - 1
            panelMain.Left = 0
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top

            lblTitle.Text = "GROSS PROFIT ANALYSIS"

            tabReg.BackColor = colorMybaseBack
            tabGraph.BackColor = colorMybaseBack

            lblComp.Text = compname
            ' With "/" the result is a Double that is rounded when stored in the Integer width, so
            ' a width of 1001 gives 500.5, which becomes 500.
            lblComp.Width = Me.Width / 2
            lblComp.Left = Me.Width - lblComp.Width - 5
            lblComp.Top = 0
            lblLedger.Text = Format(financialyearfrom, "dd-MMM-yyyy") & "  To  " & Format(financialyearto, "dd-MMM-yyyy")
            lblLedger.ForeColor = ColorTextFore
            LastTran_Date = myLastTransactionDateAccounts

            cmbGraphStyle.Text = "2D"

            panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
            panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
            panelShadow.Left = panelSelectPeriod.Left + 15
            panelShadow.Top = panelSelectPeriod.Top + 15
            panelSelectPeriod.Visible = False

            panelPrint.Left = (Me.Width - panelPrint.Width) / 2
            panelPrint.Top = (Me.Height - panelPrint.Height) / 2
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelPrint.Visible = False

            panelWait.Left = (Me.Width - panelWait.Width) / 2
            panelWait.Top = (Me.Height - panelWait.Height) / 2
            panelWait.Visible = False

            panelShadow.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Sub AlignHeader_Monthly()
        lblDate.Text = "MONTH"
        lblDate.Visible = True
        lblNumber.Visible = True
        lblName.Visible = True
        lblAmount.Visible = True
        lblCost.Visible = True
        lblGP.Visible = True
        lblPercent.Visible = True

        ' Number and name columns are hidden again, so only date, amount, cost, GP and percent
        ' stay visible.
        lblNumber.Visible = False
        lblName.Visible = False
        panelName.Visible = False
        panelNumber.Visible = False


        lblDate.Width = Me.Width / 5
        lblAmount.Width = Me.Width / 5
        lblCost.Width = Me.Width / 5
        lblGP.Width = Me.Width / 5
        lblPercent.Width = Me.Width / 5

        lblDate.Left = 5
        ' The columns are packed from the right edge. With a width of 1000, each column is 200
        ' wide, and Percent, GP, Cost and Amount start at 795, 595, 395 and 195. Date then widens
        ' to fill the gap: 195 - 5 = 190.
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        lblDate.Width = lblAmount.Left - lblDate.Left

        panelPercent.Left = lblPercent.Left
        panelGP.Left = lblGP.Left
        panelCost.Left = lblCost.Left
        panelAmount.Left = lblAmount.Left
        panelName.Left = lblName.Left
        panelNumber.Left = lblNumber.Left

        ' Every column panel is measured from panelPercent.Top, so all of them reach down to
        ' panelTotal's top.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top


        ' The total labels copy the header geometry so the totals sit under their columns.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left
        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left
        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left
        Me.Refresh()
    End Sub

End Class

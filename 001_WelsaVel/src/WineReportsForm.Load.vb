' Sizes and places the form's controls at load to fill the area given by mainwidth and mainheight,
' stacking the title, the optional group box, the header panel, the grids and the footer from top
' to bottom. Header labels are placed right to left from the form's edge. DGV_Columns runs only
' after both grids are sized, and the print panel is centred, shadowed and hidden.
Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

    Private Sub WineReportsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = CInt(mainwidth)
        Me.Height = CInt(mainheight)
        Me.BackColor = Color.White
        panelFooter.Left = 0
        panelFooter.Width = CInt(mainwidth)
        panelFooter.Top = CInt(mainheight - panelFooter.Height)
        ' Outside "parcha" mode the group box is collapsed to zero height, so the header panel
        ' moves up to sit directly under the title.
        If meLoadAs <> "parcha" Then
            GroupBox1.Height = 0
            GroupBox1.Visible = False
        End If
        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height + GroupBox1.Height
        panelHeader.Width = Me.Width
        lblOpening.Width = 160
        lblReceipt.Width = 160
        lblTotal.Width = 160
        lblClosing.Width = 160
        lblSale.Width = 160
        lblRateH.Width = 200
        lblAmountH.Width = 250
        Label8.Width = 80
        lblOpening.BackColor = Color.HotPink
        lblTotal.BackColor = Color.HotPink
        lblSale.BackColor = Color.HotPink
        lblAmountH.BackColor = Color.HotPink
        ' Each label's Left is the previous label's Left minus its own width, so on a form 1000
        ' wide Label8 sits at 918 and lblAmountH at 668.
        Label8.Left = Me.Width - Label8.Width - 2
        lblAmountH.Left = Label8.Left - lblAmountH.Width
        lblRateH.Left = lblAmountH.Left - lblRateH.Width
        lblSale.Left = lblRateH.Left - lblSale.Width
        lblClosing.Left = lblSale.Left - lblClosing.Width
        lblTotal.Left = lblClosing.Left - lblTotal.Width
        lblReceipt.Left = lblTotal.Left - lblReceipt.Width
        lblOpening.Left = lblReceipt.Left - lblOpening.Width
        DGV.Left = 0
        DGV.Top = panelHeader.Top + panelHeader.Height - 1
        DGV.Width = Me.Width
        DGV.Height = panelFooter.Top - DGV.Top + 2
        DGVA.Left = 0
        ' Unlike DGV, DGVA starts at the header panel's top, so it also covers the header row.
        DGVA.Top = panelHeader.Top - 1
        DGVA.Width = Me.Width
        DGVA.Height = panelFooter.Top - DGVA.Top + 2
        DGV_Columns()
        panelPrint.Left = CInt((Me.Width - panelPrint.Width) / 2)
        panelPrint.Top = CInt((Me.Height - panelPrint.Height) / 2)
        panelShadow.Height = panelPrint.Height
        panelShadow.Width = panelPrint.Width
        panelShadow.Left = panelPrint.Left + 10
        panelShadow.Top = panelPrint.Top + 10
        panelPrint.Visible = False
        panelShadow.Visible = False

    End Sub

End Class

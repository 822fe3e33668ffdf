Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The register's colours from the register scheme (the grids and the chart read the copies),
    ''' and the form over the main window's area, as the other register forms load.
    ''' </summary>
    Private Sub SalePurchaseRegisterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Color_From_ColorMenu(ColorMenu.Register)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.Left = 0 : Me.Top = 0
        Me.Width = mainwidth : Me.Height = mainheight2 - 1
        Me.BackColor = colorMybaseBack
        lblComp.Text = compname
    End Sub
End Class

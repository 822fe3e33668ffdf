Public Class TransactionWithDetailForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub TransactionWithDetailForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Takes the width the open transaction form leaves free.
        Me.Width = mainwidth - newTranForm(TFindex).Width
        Me.Height = mainheight
        Me.Top = 0
        Me.Left = 0
        ' Grids split the height below the ledger's top; 500 high, top 135 gives ledger 182.
        DGVLedger.Height = (Me.Height - DGVLedger.Top) / 2
        DGVitem.Top = DGVLedger.Top + DGVLedger.Height + 5
        DGVitem.Height = Me.Height - DGVitem.Top
    End Sub
End Class

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the grid for the B2CS views: the B2CL columns under a B2CS title, plus the hidden
    ''' egstin column that the b2cs exports read.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR2_b2cs()
        Align_DGV_NewFormat_GSTR1_b2cl()
        lblTitle.Text = "GSTR-2   (B 2 C S)"
        DGVN.Columns.Add("egstin", "egstin") : DGVN.Columns("egstin").Visible = False
    End Sub

End Class

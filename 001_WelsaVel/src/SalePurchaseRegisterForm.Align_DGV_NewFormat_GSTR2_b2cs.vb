Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the grid for the B2CS views: the B2CL columns (with the hidden egstin column that the
    ''' exports read) under a B2CS title.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR2_b2cs()
        Align_DGV_NewFormat_GSTR1_b2cl()
        lblTitle.Text = "GSTR-2   (B 2 C S)"
    End Sub

End Class

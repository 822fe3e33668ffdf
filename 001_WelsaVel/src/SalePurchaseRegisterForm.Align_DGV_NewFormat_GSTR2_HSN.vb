Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the GSTR-2 HSN summary: the same headers and grid columns as the GSTR-1 HSN view
    ''' (the gstr2HSN export reads the same cells), under a GSTR-2 title.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR2_HSN()
        Align_DGV_NewFormat_GSTR1_HSN()
        lblTitle.Text = "GSTR-2   (HSN/SAC)"
    End Sub

End Class

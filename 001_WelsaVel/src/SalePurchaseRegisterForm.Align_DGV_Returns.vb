Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The GSTR-1 sales return summary grid: the sales summary's columns and headings, with the
    ''' hidden doctype (Cn or Dn) that the fill writes for each note.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR1SalesReturn_Summary()
        Align_DGV_NewFormat_GSTR1Sales_Summary()
        lblTitle.Text = "GST- SALES RETURN REGISTER"
        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").Visible = False
    End Sub

    ''' <summary>
    ''' The GSTR-2 purchase return summary grid: the purchase register's columns and headings, with
    ''' the hidden doctype (Dn) that the fill writes for each note.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR2_PurchaseReturn()
        Align_DGV_NewFormat_GSTR2()
        lblTitle.Text = "GST-PURCHASE RETURN REGISTER"
        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").Visible = False
    End Sub
End Class

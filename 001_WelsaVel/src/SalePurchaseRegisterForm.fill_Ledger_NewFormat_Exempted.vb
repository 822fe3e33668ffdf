' Builds the GSTR-1 and GSTR-2 exempted summaries in DGVN as four fixed rows: inter-state and
' intra-state supplies, each to registered and to unregistered parties. Each entry point first
' lays out the grid, then sets meAs and the button text, then calls FillGstExempted with a
' purchase flag. That flag picks the voucher types, the account books and the flag or book that
' adds to a total. FillGstExempted reads two result sets over one connection and sorts each row
' into a bucket with ExemptedBucket. It then writes the four totals into the named columns, so the
' align method must run first to create them.
Imports System.Data.OleDb

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the GSTR-1 exempted view: description, nil rated, exempted and non-GST columns.
    ''' The exempted export writes these four header labels as its CSV header.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1_Exempted()
        ' The b2cl layout runs first, and the label texts assigned after it replace whatever it
        ' set for those labels.
        Align_DGV_NewFormat_GSTR1_b2cl()
        lblTitle.Text = "GSTR-1   (EXEMPTED)"
        lblMonth.Text = "Description"
        lblRTaxVal.Text = "Nil Rated Supplies"
        lblNVal.Text = "Exempted (other than nil rated/non GST supply )"
        lblNTaxVal.Text = "Non-GST supplies"
        ' Clearing removes the previous report's columns, and FillGstExempted writes cells by
        ' these exact column names.
        DGVN.Columns.Clear()
        Dim i As Integer = 0
        DGVN.Columns.Add("NAME", "NAME") : DGVN.Columns("NAME").DisplayIndex = i : DGVN.Columns("NAME").Width = lblParticularsHed.Width : DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i += 1
        DGVN.Columns.Add("nilrate", "nilrate") : DGVN.Columns("nilrate").DisplayIndex = i : DGVN.Columns("nilrate").Width = lblRTaxVal.Width : DGVN.Columns("nilrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        DGVN.Columns.Add("exempted", "exempted") : DGVN.Columns("exempted").DisplayIndex = i : DGVN.Columns("exempted").Width = lblNVal.Width : DGVN.Columns("exempted").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        DGVN.Columns.Add("nongst", "nongst") : DGVN.Columns("nongst").DisplayIndex = i : DGVN.Columns("nongst").Width = lblNTaxVal.Width + 2 : DGVN.Columns("nongst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The hidden columns come after the four visible ones and get no DisplayIndex; the fill
        ' stores the from date in mth and the to date in yr.
        DGVN.Columns.Add("ORDNO", "ORDNO") : DGVN.Columns("ORDNO").Visible = False
        DGVN.Columns.Add("typ", "typ") : DGVN.Columns("typ").Visible = False
        DGVN.Columns.Add("mth", "mth") : DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr") : DGVN.Columns("yr").Visible = False
    End Sub

    ''' <summary>
    ''' Builds the GSTR-1 exempted summary: exempt sales lines (tax code "E") and account entries
    ''' without IGST/SGST, split into inter/intra-state supplies to registered and unregistered
    ''' parties. Sales flag "9" and account books "O"/"DS" add; everything else subtracts.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR1_Exempted()
        Align_DGV_NewFormat_GSTR1_Exempted()
        meAs = "gstr1exmp"
        btnExpotOnly.Text = "Exempted Only"
        FillGstExempted(False)
    End Sub

    ''' <summary>
    ''' Builds the GSTR-2 exempted summary the same way from purchases (types P, B) and account
    ''' entries in books I, CP and DP. Purchase flag "5" and books I/CP add; everything else
    ''' subtracts.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR2_Exempted()
        Align_DGV_NewFormat_GSTR1_Exempted()
        ' Assigned after the shared layout call, which sets the GSTR-1 title.
        lblTitle.Text = "GSTR-2   (EXEMPTED)"
        meAs = "gstr2exmp"
        btnExpotOnly.Text = "Exempted Only"
        FillGstExempted(True)
    End Sub

    Private Sub FillGstExempted(ByVal purchase As Boolean)

        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' The form is re-enabled and the wait forms closed only at the end of FillGstExempted.
        Me.Enabled = False
        ' Cleared so a rerun does not stack on the previous four rows.
        DGVN.Rows.Clear()

        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = connection
        ' The purchase flag inserts types P and B, or S, R and W. The two texts differ only in how
        ' the type column is bracketed, so keep them in step when editing.
        If DataFrom = "server" Then
            cmd.CommandText = "select sum(d.ammmount) as taxable,m.[type],m.salun,d.flag,D.tax,l.gstno from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND " & If(purchase, "(m.[type]='P' or m.[type]='B')", "(m.[type]='S' or m.[type]='R' or m.[type]='W')") & " and m.account='Y' and m.canc<>'Y' group by m.[type],m.salun,d.flag,d.tax,l.gstno"
        Else
            cmd.CommandText = "select sum(d.ammmount) as taxable,m.type,m.salun,d.flag,D.tax,l.gstno from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND " & If(purchase, "([m.type]='P' or [m.type]='B')", "([m.type]='S' or [m.type]='R' or [m.type]='W')") & " and m.account='Y' and m.canc<>'Y' group by m.type,m.salun,d.flag,d.tax,l.gstno"
        End If
        ' The values bind to the two "?" marks in order, from date first, and both ends of the
        ' range are inclusive.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dtSales As New DataTable
        Dim da As New OleDbDataAdapter(cmd)
        da.Fill(dtSales)

        cmd = New OleDbCommand
        cmd.Connection = connection
        ' Only account entries with zero IGST and zero SGST amounts are read. Books DP and CS pass
        ' this filter but are not among the adding books below, so they subtract.
        cmd.CommandText = "select sum(d.taxable) as taxable,d.[etype],d.[mybook],l.gstno from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and " & If(purchase, "(d.mybook='I' or d.mybook='CP' or d.mybook='DP')", "(d.mybook='O' or d.mybook='DS' or d.mybook='CS')") & " group by d.[Etype],d.mybook,l.gstno"
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dtAcc As New DataTable
        da = New OleDbDataAdapter(cmd)
        da.Fill(dtAcc)
        ' Closed before the loops, because both DataTables already hold their rows.
        connection.Close()

        ' Index 0 inter-state registered, 1 intra-state registered, 2 inter-state unregistered,
        ' 3 intra-state unregistered: the order of the rows in the exemp template.
        Dim totals(3) As Double
        For Each r As DataRow In dtSales.Select("substring(tax,1,1)='E'")
            ' Appending String.Empty turns a DBNull into an empty string, so a party with a null
            ' GSTIN counts as unregistered.
            Dim k As Integer = ExemptedBucket(r("salun") & String.Empty, r("gstno") & String.Empty)
            ' A row whose supply kind is neither LOCAL nor CENTRAL adds to no total.
            If k < 0 Then Continue For
            ' Example: a LOCAL sale to a registered party of 1000 under flag 9 and 300 under
            ' another flag leaves totals(1) at 700.
            If r("flag") & String.Empty = If(purchase, "5", "9") Then
                totals(k) += Val(r("taxable") & String.Empty)
            Else
                totals(k) -= Val(r("taxable") & String.Empty)
            End If
        Next
        For Each r As DataRow In dtAcc.Rows
            Dim k As Integer = ExemptedBucket(r("etype") & String.Empty, r("gstno") & String.Empty)
            If k < 0 Then Continue For
            ' Example on the sales side: O entries of 500 and CS entries of 100 in the same bucket
            ' net to 400.
            If r("mybook") & String.Empty = If(purchase, "I", "O") Or r("mybook") & String.Empty = If(purchase, "CP", "DS") Then
                totals(k) += Val(r("taxable") & String.Empty)
            Else
                totals(k) -= Val(r("taxable") & String.Empty)
            End If
        Next

        ' The order of these names must match the bucket indices returned by ExemptedBucket.
        Dim names() As String = {"Inter-State supplies to registered persons", "Intra-State supplies to registered persons", "Inter-State supplies to unregistered persons", "Intra-State supplies to unregistered persons"}
        For k As Integer = 0 To 3
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = names(k)
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                ' Nil-rated and non-GST columns are always written as zero; only the exempted
                ' column carries a total.
                .Cells("nilrate").Value = Format(0, currencyFormat)
                .Cells("exempted").Value = Format(totals(k), currencyFormat)
                .Cells("nongst").Value = Format(0, currencyFormat)
                .Cells("typ").Value = "exempted"
                ' Rows 1 and 3, the intra-state rows, are drawn in purple.
                If k Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple
            End With
        Next

        Me.Enabled = True
        pleasewaitform.Close() : WaitShadow.Close()
        DGVN.Focus()
    End Sub

    ''' <summary>
    ''' Row index for a LOCAL/CENTRAL supply with or without a GSTIN; -1 for any other kind,
    ''' which is counted nowhere.
    ''' </summary>
    Private Function ExemptedBucket(ByVal kind As String, ByVal gstno As String) As Integer
        ' A GSTIN of only spaces trims to empty, so that party counts as unregistered.
        Dim registered As Boolean = Trim(gstno).Length > 0
        Select Case Trim(kind)
            ' Example: kind "CENTRAL " with a blank GSTIN trims to CENTRAL and returns 2.
            Case "CENTRAL" : Return If(registered, 0, 2)
            Case "LOCAL" : Return If(registered, 1, 3)
        End Select
        Return -1
    End Function
End Class

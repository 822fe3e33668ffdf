Imports System.Data.OleDb

Partial Friend Class transactionform

    ''' <summary>
    ''' Fills cmbFormat with the print formats of this bill's type and selects the default one,
    ''' as modifyTransactionform.loadFormatName_Transaction does for txtFormatName. The DEFAULT
    ''' mdoc row of the type (sno as in Format_Direct_Call: odd for bills, even for challans)
    ''' names in misc2 the frmtype whose formats apply, and in frmname the default format.
    ''' </summary>
    Private Sub getFormatName_Combo()
        Dim sno As Integer = 0
        Dim billSno As New Dictionary(Of String, Integer) From {{"S", 1}, {"P", 3}, {"R", 5}, {"B", 7}, {"W", 9}, {"Q", 11}, {"O", 13}, {"C", 15}, {"DS", 44}, {"CS", 45}, {"CP", 46}, {"DP", 47}}
        Dim challanSno As New Dictionary(Of String, Integer) From {{"S", 2}, {"P", 4}, {"R", 6}, {"B", 8}, {"W", 10}, {"Q", 12}, {"O", 14}, {"C", 16}, {"L", 17}, {"D", 18}, {"V", 20}, {"X", 21}}
        Dim map As Dictionary(Of String, Integer) = If(MeAsChallan, challanSno, billSno)
        If map.ContainsKey(mdistype(TFindex)) Then sno = map(mdistype(TFindex))

        cmbFormat.Items.Clear()
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim da As New OleDbDataAdapter("select frmname from mdoc WHERE frmtype=(SELECT misc2 from mdoc where frmtype='DEFAULT' and sno=?) group by frmname order by frmname", cn)
            da.SelectCommand.Parameters.AddWithValue("@sno", sno)
            Dim dt As New DataTable
            da.Fill(dt)
            For Each r As DataRow In dt.Rows
                cmbFormat.Items.Add(r("frmname").ToString)
            Next
            Dim da1 As New OleDbDataAdapter("SELECT FRMNAME from mdoc where frmtype='DEFAULT' and sno=?", cn)
            da1.SelectCommand.Parameters.AddWithValue("@sno", sno)
            Dim dt1 As New DataTable
            da1.Fill(dt1)
            If dt1.Rows.Count > 0 Then cmbFormat.Text = dt1.Rows(0).Item("frmname").ToString
        End Using
    End Sub
End Class

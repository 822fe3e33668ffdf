Partial Class newadmissionform
    ''' <summary>
    ''' Fills the student's name, father's name, address, city and mobile from the CRM customer
    ''' picked in CrmCustomerListForm (as addledgerform does for a ledger). A missing field ends
    ''' the fill, leaving the fields set before it.
    ''' </summary>
    Public Sub FillDetail_FromCRM(ByVal code As String)
        Try
            Dim dt As New DataTable
            Using conn As New OleDb.OleDbConnection(connectionString)
                conn.Open()
                Dim cmd As New OleDb.OleDbCommand("select * from customer where code=? order by cname", conn)
                cmd.Parameters.AddWithValue("@code", code)
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    txtSName.Text = .Item("cname") & ""
                    txtFname.Text = .Item("fname") & ""
                    txtPadd1.Text = .Item("add1") & ""
                    txtPadd2.Text = .Item("add2") & ""
                    txtCity.Text = .Item("city") & ""
                    txtMobile.Text = .Item("mobile") & ""
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

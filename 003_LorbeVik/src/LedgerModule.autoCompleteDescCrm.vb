Imports System.Data.OleDb

Partial Module LedgerModule

    ''' <summary>
    ''' The suggestions of the customer's query/description box (customer.dsc) in WelsaVel's
    ''' customer, directory, complaint and water-works forms: every description saved so far.
    ''' </summary>
    Public ReadOnly Property autoCompleteDescCrm As System.Windows.Forms.AutoCompleteStringCollection
        Get
            Dim list As New System.Windows.Forms.AutoCompleteStringCollection
            Try
                Using cn As New OleDbConnection(connectionString)
                    cn.Open()
                    Dim dt As New DataTable
                    Dim da As New OleDbDataAdapter("select distinct dsc from customer where dsc<>''", cn)
                    da.Fill(dt)
                    For Each dr As DataRow In dt.Rows
                        list.Add(dr("dsc") & String.Empty)
                    Next
                End Using
            Catch ex As Exception
            End Try
            Return list
        End Get
    End Property

End Module

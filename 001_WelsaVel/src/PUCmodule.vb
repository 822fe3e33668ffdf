''' <summary>
''' Loads the distinct values of five columns of the puc table (customer name, vehicle number, make,
''' model and categary) into public AutoCompleteStringCollection fields that forms can use as
''' suggestion lists. get_PucData opens one OleDb connection with the shared connectionString and
''' runs one grouped select per column in turn. It rebuilds each collection from that query's rows.
''' A field is replaced only when its query returns rows, so an empty result leaves the previous
''' collection in place, or Nothing if it was never filled.
''' </summary>
Module PUCmodule
    Public autoCompleteVehiclePUC As System.Windows.Forms.AutoCompleteStringCollection
    Public autoCompleteMakePUC As System.Windows.Forms.AutoCompleteStringCollection
    Public autoCompleteModelPUC As System.Windows.Forms.AutoCompleteStringCollection
    Public autoCompleteCategaryPUC As System.Windows.Forms.AutoCompleteStringCollection
    Public autoCompleteCustomerPUC As System.Windows.Forms.AutoCompleteStringCollection
    Public autoCompleteMobilePUC As System.Windows.Forms.AutoCompleteStringCollection

    ''' <summary>
    ''' The connection is opened before the Try, so a failed open goes straight to the caller. Once
    ''' it is open, an error in any query silently skips the queries after it, and collections
    ''' filled before the error keep their new contents.
    ''' </summary>
    Public Sub get_PucData()
        Dim myConn As New OleDb.OleDbConnection
        myConn.ConnectionString = connectionString
        myConn.Open()

        Try
            Dim selcmd As OleDb.OleDbCommand

            selcmd = New OleDb.OleDbCommand
            selcmd.Connection = myConn
            ' GROUP BY gives one row per distinct value, so no collection gets duplicates. The
            ' customer, make, model and categary lists are sorted descending, and the vehicle list
            ' ascending.
            selcmd.CommandText = "select cname from puc group by cname order by cname desc"
            Dim selDt6 As New DataTable
            Dim selAdp6 As New OleDb.OleDbDataAdapter(selcmd)
            selAdp6.Fill(selDt6)
            If selDt6.Rows.Count > 0 Then
                ' A new instance is created rather than the old one cleared. A control still
                ' holding the previous instance keeps the old values until it is given the new
                ' field value.
                autoCompleteCustomerPUC = New System.Windows.Forms.AutoCompleteStringCollection()

                For Each row As System.Data.DataRow In selDt6.Rows
                    ' Only one column is selected, so row(0) is that column's value.
                    autoCompleteCustomerPUC.Add(row(0))
                Next
            End If

            selcmd = New OleDb.OleDbCommand
            selcmd.Connection = myConn
            selcmd.CommandText = "select vehicleno from puc group by vehicleno order by vehicleno"
            selDt6 = New DataTable
            selAdp6 = New OleDb.OleDbDataAdapter(selcmd)
            selAdp6.Fill(selDt6)
            If selDt6.Rows.Count > 0 Then
                autoCompleteVehiclePUC = New System.Windows.Forms.AutoCompleteStringCollection()

                For Each row As System.Data.DataRow In selDt6.Rows
                    autoCompleteVehiclePUC.Add(row(0))
                Next
            End If

            selcmd = New OleDb.OleDbCommand
            selcmd.Connection = myConn
            selcmd.CommandText = "select make from puc group by make order by make desc"
            selDt6 = New DataTable
            selAdp6 = New OleDb.OleDbDataAdapter(selcmd)
            selAdp6.Fill(selDt6)
            If selDt6.Rows.Count > 0 Then
                autoCompleteMakePUC = New System.Windows.Forms.AutoCompleteStringCollection()

                For Each row As System.Data.DataRow In selDt6.Rows
                    autoCompleteMakePUC.Add(row(0))
                Next
            End If

            selcmd = New OleDb.OleDbCommand
            selcmd.Connection = myConn
            selcmd.CommandText = "select model from puc group by model order by model desc"
            selDt6 = New DataTable
            selAdp6 = New OleDb.OleDbDataAdapter(selcmd)
            selAdp6.Fill(selDt6)
            If selDt6.Rows.Count > 0 Then
                autoCompleteModelPUC = New System.Windows.Forms.AutoCompleteStringCollection()

                For Each row As System.Data.DataRow In selDt6.Rows
                    autoCompleteModelPUC.Add(row(0))
                Next
            End If

            selcmd = New OleDb.OleDbCommand
            selcmd.Connection = myConn
            selcmd.CommandText = "select categary from puc group by categary order by categary desc"
            selDt6 = New DataTable
            selAdp6 = New OleDb.OleDbDataAdapter(selcmd)
            selAdp6.Fill(selDt6)
            If selDt6.Rows.Count > 0 Then
                autoCompleteCategaryPUC = New System.Windows.Forms.AutoCompleteStringCollection()

                For Each row As System.Data.DataRow In selDt6.Rows
                    autoCompleteCategaryPUC.Add(row(0))
                Next
            End If
        Catch ex As Exception

        Finally
            myConn.Close()
        End Try

    End Sub
End Module

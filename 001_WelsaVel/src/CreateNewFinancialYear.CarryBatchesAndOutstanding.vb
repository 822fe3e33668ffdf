' Carries data from one financial year's database into the next year's and works out the profit
' figure for the year being closed. Carry_CreateItemsBatch copies one batch row into the new
' year's probat table over a connection the caller has already opened. The two outstanding
' routines open the old-year and new-year databases themselves, either on SQL Server or as a Jet
' .MDB file depending on DataFrom. They clear the opening ('O') pendings in the new year before
' refilling them. Get_Profit reads ledger and group tables from fromConnString and sums group
' balances into a gross-profit figure.
Partial Class CreateNewFinancialYear
    Inherits Form

#Region "Carry Forward"
    ''' <summary>
    ''' Builds the column list and the positional ? placeholders from the table schema, leaving out
    ''' TEMPID (matched case-insensitively). OleDb binds parameters by position, not by name, so the
    ''' second loop must add values in the same column order with the same filter. The connection is
    ''' used as given and is not opened or closed here.
    ''' </summary>
    Public Sub Carry_CreateItemsBatch(ByVal dr As DataRow, ByVal dt As DataTable, ByVal cn As OleDb.OleDbConnection)
        Dim strCols As String = String.Empty
        Dim strColsv As String = String.Empty
        For Each clmn As DataColumn In dt.Columns

            If UCase(clmn.ColumnName) <> "TEMPID" Then
                strCols += "[" + clmn.ColumnName + "]" + ","
                strColsv += "?,"
            End If
        Next
        Dim cm As OleDb.OleDbCommand
        cm = New OleDb.OleDbCommand
        cm.Connection = cn
        ' Mid with Len - 1 drops the trailing comma from each list, so columns ord,ddate become
        ' "[ord],[ddate]" and "?,?".
        cm.CommandText = "insert into probat(" + Mid(strCols, 1, Len(strCols) - 1) + ") values(" + Mid(strColsv, 1, Len(strColsv) - 1) + ") "
        For Each clmn As DataColumn In dt.Columns
            If UCase(clmn.ColumnName) <> "TEMPID" Then
                cm.Parameters.AddWithValue("@" + clmn.ColumnName, dr.Item(clmn.ColumnName))
            End If
        Next
        cm.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Runs only when the outstanding option shows "Yes". It always returns True, whether or not
    ''' any rows were copied.
    ''' </summary>
    Public Function Carry_Outstanding() As Boolean
        Dim v As String = String.Empty
        Dim cm As New OleDb.OleDbCommand

        If txtOutstanding.Text = "Yes" Then
            Dim cn1 As New OleDb.OleDbConnection
            ' cn1 points at the carryFrom year and cn2 at the carryTo year. Both use the same
            ' server or file naming pattern, with only the year suffix differing.
            If DataFrom = "server" Then
                cn1.ConnectionString = "Provider=SQLOLEDB;Data Source=" + ServerPath +
                 ";Initial Catalog=" + ServerDataBase + "_hms_" + carryFrom + ";uid=" + ServerUserId + ";password=" + ServerUserPass
            Else
                cn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath +
                                  "\data\hms-" + carryFrom + ".MDB;Jet OLEDB:Database Password=" + dbPass + ";"
            End If
            Dim cn2 As New OleDb.OleDbConnection
            If DataFrom = "server" Then
                cn2.ConnectionString = "Provider=SQLOLEDB;Data Source=" + ServerPath +
                 ";Initial Catalog=" + ServerDataBase + "_hms_" + carryTo + ";uid=" + ServerUserId + ";password=" + ServerUserPass
            Else
                cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath +
                                 "\data\hms-" + carryTo + ".MDB;Jet OLEDB:Database Password=" + dbPass + ";"
            End If
            cn1.Open()
            Try
            cn2.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = cn2
            ' Removes any opening pendings already in the target year, so running the carry again
            ' replaces them rather than duplicating them.
            cmd.CommandText = "delete from pendings where invtype='O' "
            cmd.ExecuteNonQuery()

            ' Receives both open connections; they are closed in the Finally block after it
            ' returns.
            GetOutstanding(cn1, cn2)

            Finally
                cn1.Close()
                cn2.Close()
            End Try
        End If

        Return True
    End Function
    ''' <summary>
    ''' Refills the target year's pendings row by row from the source year's unsettled entries,
    ''' after clearing that year's existing opening ('O') entries.
    ''' </summary>
    Public Sub Carry_Outstanding_Temp()
        Dim v As String = String.Empty
        Dim cm As New OleDb.OleDbCommand

        If txtOutstanding.Text = "Yes" Then

            Dim cn1 As New OleDb.OleDbConnection
            If DataFrom = "server" Then
                cn1.ConnectionString = "Provider=SQLOLEDB;Data Source=" + ServerPath +
                 ";Initial Catalog=" + ServerDataBase + "_hms_" + carryFrom + ";uid=" + ServerUserId + ";password=" + ServerUserPass
            Else
                cn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath +
                                  "\data\hms-" + carryFrom + ".MDB;Jet OLEDB:Database Password=" + dbPass + ";"
            End If
            Dim cn2 As New OleDb.OleDbConnection
            If DataFrom = "server" Then
                cn2.ConnectionString = "Provider=SQLOLEDB;Data Source=" + ServerPath +
                 ";Initial Catalog=" + ServerDataBase + "_hms_" + carryTo + ";uid=" + ServerUserId + ";password=" + ServerUserPass
            Else
                cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath +
                                 "\data\hms-" + carryTo + ".MDB;Jet OLEDB:Database Password=" + dbPass + ";"
            End If

            cn1.Open()
            Try
            cn2.Open()
            cm = New OleDb.OleDbCommand
            cm.Connection = cn2
            cm.CommandText = "delete from pendings where invtype='O' "
            cm.ExecuteNonQuery()

            cm = New OleDb.OleDbCommand
            cm.Connection = cn1
            ' Only entries with a nonzero balance are fetched, and the loop re-checks this through
            ' Val. Every copied row is re-tagged with invtype 'O' so the delete above can find it
            ' on a later run.
            cm.CommandText = "select * from pendings where balance<>0 "
            Dim da As New OleDb.OleDbDataAdapter(cm)
            Dim dt As New DataTable
            da.Fill(dt)

            Dim s As String = String.Empty
            For Each dr As DataRow In dt.Rows
                If Val(dr.Item("balance")) <> 0 Then
                    cm = New OleDb.OleDbCommand
                    cm.Connection = cn2
                    cm.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher," +
                            "duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,readydate,remark,itemope) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    cm.Parameters.AddWithValue("@ord", dr.Item("ord"))
                    cm.Parameters.AddWithValue("@ddate", dr.Item("ddate"))
                    cm.Parameters.AddWithValue("@vcn", dr.Item("vcn"))
                    cm.Parameters.AddWithValue("@invtype", "O")
                    cm.Parameters.AddWithValue("@final", dr.Item("final"))
                    cm.Parameters.AddWithValue("@balance", dr.Item("balance"))
                    cm.Parameters.AddWithValue("@acgroup", dr.Item("acgroup"))
                    cm.Parameters.AddWithValue("@voucher", dr.Item("voucher"))
                    cm.Parameters.AddWithValue("@duedays", dr.Item("duedays"))
                    cm.Parameters.AddWithValue("@duedate", dr.Item("duedate"))
                    ' pdless and itemiss start at zero in the new year, and readydate is taken
                    ' from the old duedate.
                    cm.Parameters.AddWithValue("@pdless", 0)
                    cm.Parameters.AddWithValue("@svoucher", dr.Item("svoucher"))
                    cm.Parameters.AddWithValue("@mr", dr.Item("mr"))
                    cm.Parameters.AddWithValue("@rout", dr.Item("rout"))
                    cm.Parameters.AddWithValue("@area", dr.Item("area"))
                    cm.Parameters.AddWithValue("@itemiss", 0)
                    cm.Parameters.AddWithValue("@readydate", dr.Item("duedate"))
                    cm.Parameters.AddWithValue("@remark", dr.Item("remark"))
                    ' itemope records the amount already settled, ignoring sign. For example,
                    ' final -1000 and balance -400 give 1000 - 400 = 600.
                    cm.Parameters.AddWithValue("@itemope", Math.Abs(Val(dr.Item("final"))) - Math.Abs(Val(dr.Item("balance"))))
                    cm.ExecuteNonQuery()
                End If
            Next
            Finally
                cn1.Close()
                cn2.Close()
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Loads ledgername and acgroup into tables and passes both to BalanceSheet_StockInHand before
    ''' summing. The result is GpTo minus GpFrom, with each balance rounded to Setting.Deci places.
    ''' </summary>
    Function Get_Profit() As Double
        Dim GpFrom As Double = 0
        Dim GpTo As Double = 0
        Dim cn1 As New OleDb.OleDbConnection
        cn1.ConnectionString = fromConnString
        cn1.Open()
        Dim dt As New DataTable
        Dim dt3 As New DataTable
        Try
        Dim cm As New OleDb.OleDbCommand
        cm.Connection = cn1
        cm.CommandText = "select * from ledgername"
        Dim da As New OleDb.OleDbDataAdapter(cm)
        da.Fill(dt)

        cm = New OleDb.OleDbCommand
        cm.Connection = cn1
        cm.CommandText = "select * from acgroup"
        da = New OleDb.OleDbDataAdapter(cm)
        da.Fill(dt3)
        Finally
            cn1.Close()
        End Try

        BalanceSheet_StockInHand(dt, dt3, fromConnString)

        ' Each group is classified by its trimmed ordno. Groups whose code is not in either list
        ' do not affect the result.
        For Each dr3 As DataRow In dt3.Rows
            If Trim(dr3.Item("ordno")) = "A" Or Trim(dr3.Item("ordno")) = "B" Or Trim(dr3.Item("ordno")) = "D" Or Trim(dr3.Item("ordno")) = "G" Then
                ' For groups A, B, D and G, a positive Dr balance adds to GpTo and any other
                ' balance adds to GpFrom.
                If dr3.Item("baltype") = "Dr" And Val(dr3.Item("balance")) > 0 Then
                    GpTo += Math.Round(dr3.Item("balance"), Setting.Deci)
                Else
                    GpFrom += Math.Round(dr3.Item("balance"), Setting.Deci)
                End If
            ElseIf Trim(dr3.Item("ordno")) = "C" Or Trim(dr3.Item("ordno")) = "E" Or Trim(dr3.Item("ordno")) = "F" Or Trim(dr3.Item("ordno")) = "H" Or Trim(dr3.Item("ordno")) = "K" Then
                ' For groups C, E, F, H and K the direction is reversed. A positive Cr balance
                ' adds to GpFrom and anything else adds to GpTo. For example, A Dr 500 and C Cr
                ' 800 give 500 - 800 = -300.
                If dr3.Item("baltype") = "Cr" And Val(dr3.Item("balance")) > 0 Then
                    GpFrom += Math.Round(dr3.Item("balance"), Setting.Deci)
                Else
                    GpTo += Math.Round(dr3.Item("balance"), Setting.Deci)
                End If
            End If
        Next
        Return GpTo - GpFrom
    End Function

#End Region
End Class

' Works out the transaction type of a voucher entry, fills the per-index type arrays and the
' window title from it, and, when the entry's account flag is "C", looks up the number and date of
' the matching dis record. getTransTypeDetailCopy either reads TYPE and account from the first
' matching mdis row or takes them from its caller, and both paths then use the same code-to-value
' mappings. All results go into class-level state indexed by TFindex, so TFindex and MeAsChallan
' must be set before the call.
Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vch is joined straight into the SQL text, while entryno fills the single ? placeholder. An
    ''' empty types triggers the mdis lookup. A non-empty types is used together with account, and
    ''' the first query is skipped.
    ''' </summary>
    Public Sub getTransTypeDetailCopy(ByVal vch As Double, ByVal entryno As String, ByVal types As String, ByVal account As String)
        Dim str As String = String.Empty
        Dim type As String
        If types.Length = 0 Then
            ' MeAsChallan decides whether entryno is matched against the challan column or the vcn
            ' column.
            If MeAsChallan = True Then
                str = "select TYPE,vcn,account from mdis where voucher=" & vch & " and challan=?"
            Else
                str = "select TYPE,vcn,account from mdis where voucher=" & vch & " and vcn=?"
            End If
            Dim acconn As New OleDbConnection
            acconn.ConnectionString = connectionString
            acconn.Open()
            Dim cmdhead As New OleDbCommand
            cmdhead = New OleDbCommand
            cmdhead.Connection = acconn
            cmdhead.CommandText = str
            ' OleDb binds parameters by position, so the name "@entryno" matches nothing. The
            ' value simply fills the one ? in the query.
            cmdhead.Parameters.AddWithValue("@entryno", entryno)
            Dim daacc As New OleDbDataAdapter(cmdhead)
            Dim dsacc As New DataSet
            ' Finally closes the connection whether Fill succeeds or throws. Open runs before the
            ' Try, so a failed Open leaves nothing to close.
            Try
                daacc.Fill(dsacc, "mdis_table")
            Finally
                acconn.Close()
            End Try
            ' If no row matches, the arrays, MyTransTitle and meChallanConverted stay as an
            ' earlier call left them. The "C" check below then uses that earlier
            ' meChallanConverted.
            If dsacc.Tables("mdis_table").Rows.Count > 0 Then
                type = Trim(dsacc.Tables("mdis_table").Rows(0).Item("Type").ToString)
                ' The account column is kept as a flag; the value "C" triggers the dis lookup at
                ' the end of the method.
                meChallanConverted = Trim(dsacc.Tables("mdis_table").Rows(0).Item("account").ToString)
                mdistype(TFindex) = type
                ' Each code maps to itself except S, which maps to G, and lowercase v, which maps
                ' to V. Any other code gives "". IIf evaluates every branch, so every Trim runs on
                ' each call.
                disType1(TFindex) = IIf(type = "S", "G", IIf(Trim(type) = "P", "P", IIf(Trim(type) = "R", "R", IIf(Trim(type) = "B", "B", IIf(Trim(type) = "W", "W", IIf(Trim(type) = "Q", "Q", IIf(Trim(type) = "O", "O", IIf(Trim(type) = "C", "C", IIf(Trim(type) = "L", "L", IIf(Trim(type) = "D", "D", IIf(Trim(type) = "v", "V", IIf(Trim(type) = "V", "V", IIf(Trim(type) = "X", "X", "")))))))))))))
                ' Codes fall into "9" (S, B, Q, O, L) or "5" (P, R, W, C, D, v, V, X). For
                ' example, type "B" gives disType1 "B" and disType2 "9".
                disType2(TFindex) = IIf(Trim(type) = "S", "9", IIf(Trim(type) = "P", "5", IIf(Trim(type) = "R", "5", IIf(Trim(type) = "B", "9", IIf(Trim(type) = "W", "5", IIf(Trim(type) = "Q", "9", IIf(Trim(type) = "O", "9", IIf(Trim(type) = "C", "5", IIf(Trim(type) = "L", "9", IIf(Trim(type) = "D", "5", IIf(Trim(type) = "v", "5", IIf(Trim(type) = "V", "5", IIf(Trim(type) = "X", "5", "")))))))))))))
                If MeAsChallan = True Then
                    ' Challan titles. "v" and "V" differ only by case yet give different titles:
                    ' quotation versus sale order. For example, "S" gives "SALE CHALLAN ENTRY".
                    transactionType(TFindex) = IIf(Trim(type) = "S", "SALE CHALLAN ENTRY", IIf(Trim(type) = "P", "PURCHASE CHALLAN ENTRY", IIf(Trim(type) = "R", "SALE RETURN CHALLAN ENTRY", IIf(Trim(type) = "B", "PURCHASE RETURN CHALLAN ENTRY", IIf(Trim(type) = "W", "SALE RETURN CHALLAN(WASTE) ENTRY", IIf(Trim(type) = "Q", "PURCHASE RETURN CHALLAN(WASTE) ENTRY", IIf(Trim(type) = "O", " MODIFY REPL.ISSUE CHALLAN", IIf(Trim(type) = "C", "REPL.RECEIVE CHALLAN ENTRY", IIf(Trim(type) = "L", "STOCK ISSUE ENTRY", IIf(Trim(type) = "D", "STOCK RECEIVE ENTRY", IIf(Trim(type) = "v", "QUATATION ENTRY", IIf(Trim(type) = "V", "SALE ORDER ENTRY", IIf(Trim(type) = "X", "PURHCASE ORDER ENTRY", "")))))))))))))
                    MyTransTitle = transactionType(TFindex)
                Else
                    ' Invoice titles. L, D, v, V and X give the same titles as in the challan
                    ' branch; for example, "P" gives "PURCHASE INVOICE ENTRY".
                    transactionType(TFindex) = IIf(Trim(type) = "S", "SALE INVOICE ENTRY", IIf(Trim(type) = "P", "PURCHASE INVOICE ENTRY", IIf(Trim(type) = "R", "SALE RETURN(CREDIT NOTE) ENTRY", IIf(Trim(type) = "B", "PURCHASE RETURN(DEBIT NOTE) ENTRY", IIf(Trim(type) = "W", "SALE RETURN(CREDIT NOTE)(WASTE) ENTRY", IIf(Trim(type) = "Q", "PURCHASE RETURN(DEBIT NOTE)(WASTE) ENTRY", IIf(Trim(type) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)", IIf(Trim(type) = "C", "REPL.RECEIVE(CREDIT NOTE) ENTRY", IIf(Trim(type) = "L", "STOCK ISSUE ENTRY", IIf(Trim(type) = "D", "STOCK RECEIVE ENTRY", IIf(Trim(type) = "v", "QUATATION ENTRY", IIf(Trim(type) = "V", "SALE ORDER ENTRY", IIf(Trim(type) = "X", "PURHCASE ORDER ENTRY", "")))))))))))))
                    MyTransTitle = transactionType(TFindex)
                End If
            End If
        Else
            ' Caller-supplied values go through the same mappings as the database path, so a new
            ' type code has to be added to both branches.
            type = types
            meChallanConverted = account
            mdistype(TFindex) = type
            disType1(TFindex) = IIf(type = "S", "G", IIf(Trim(type) = "P", "P", IIf(Trim(type) = "R", "R", IIf(Trim(type) = "B", "B", IIf(Trim(type) = "W", "W", IIf(Trim(type) = "Q", "Q", IIf(Trim(type) = "O", "O", IIf(Trim(type) = "C", "C", IIf(Trim(type) = "L", "L", IIf(Trim(type) = "D", "D", IIf(Trim(type) = "v", "V", IIf(Trim(type) = "V", "V", IIf(Trim(type) = "X", "X", "")))))))))))))
            disType2(TFindex) = IIf(Trim(type) = "S", "9", IIf(Trim(type) = "P", "5", IIf(Trim(type) = "R", "5", IIf(Trim(type) = "B", "9", IIf(Trim(type) = "W", "5", IIf(Trim(type) = "Q", "9", IIf(Trim(type) = "O", "9", IIf(Trim(type) = "C", "5", IIf(Trim(type) = "L", "9", IIf(Trim(type) = "D", "5", IIf(Trim(type) = "v", "5", IIf(Trim(type) = "V", "5", IIf(Trim(type) = "X", "5", "")))))))))))))
            If MeAsChallan = True Then
                transactionType(TFindex) = IIf(Trim(type) = "S", "SALE CHALLAN ENTRY", IIf(Trim(type) = "P", "PURCHASE CHALLAN ENTRY", IIf(Trim(type) = "R", "SALE RETURN CHALLAN ENTRY", IIf(Trim(type) = "B", "PURCHASE RETURN CHALLAN ENTRY", IIf(Trim(type) = "W", "SALE RETURN CHALLAN(WASTE) ENTRY", IIf(Trim(type) = "Q", "PURCHASE RETURN CHALLAN(WASTE) ENTRY", IIf(Trim(type) = "O", " MODIFY REPL.ISSUE CHALLAN", IIf(Trim(type) = "C", "REPL.RECEIVE CHALLAN ENTRY", IIf(Trim(type) = "L", "STOCK ISSUE ENTRY", IIf(Trim(type) = "D", "STOCK RECEIVE ENTRY", IIf(Trim(type) = "v", "QUATATION ENTRY", IIf(Trim(type) = "V", "SALE ORDER ENTRY", IIf(Trim(type) = "X", "PURHCASE ORDER ENTRY", "")))))))))))))
                MyTransTitle = transactionType(TFindex)
            Else
                transactionType(TFindex) = IIf(Trim(type) = "S", "SALE INVOICE ENTRY", IIf(Trim(type) = "P", "PURCHASE INVOICE ENTRY", IIf(Trim(type) = "R", "SALE RETURN(CREDIT NOTE) ENTRY", IIf(Trim(type) = "B", "PURCHASE RETURN(DEBIT NOTE) ENTRY", IIf(Trim(type) = "W", "SALE RETURN(CREDIT NOTE)(WASTE) ENTRY", IIf(Trim(type) = "Q", "PURCHASE RETURN(DEBIT NOTE)(WASTE) ENTRY", IIf(Trim(type) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)", IIf(Trim(type) = "C", "REPL.RECEIVE(CREDIT NOTE) ENTRY", IIf(Trim(type) = "L", "STOCK ISSUE ENTRY", IIf(Trim(type) = "D", "STOCK RECEIVE ENTRY", IIf(Trim(type) = "v", "QUATATION ENTRY", IIf(Trim(type) = "V", "SALE ORDER ENTRY", IIf(Trim(type) = "X", "PURHCASE ORDER ENTRY", "")))))))))))))
                MyTransTitle = transactionType(TFindex)
            End If
        End If

        ' Only the flag value "C" leads to the second lookup. Any other value leaves
        ' meChallanConvertedInToNO and meChallanConvertedInToDT untouched.
        If meChallanConverted = "C" Then
            Dim acconn As New OleDbConnection
            acconn.ConnectionString = connectionString
            acconn.Open()
            ' This query always matches entryno against challan, whatever MeAsChallan is.
            str = "select vcn,date from dis where voucher=" & vch & " and challan=?"
            Dim cmdhead As New OleDbCommand
            cmdhead = New OleDbCommand
            cmdhead.Connection = acconn
            cmdhead.CommandText = str
            cmdhead.Parameters.AddWithValue("@entryno", entryno)
            Dim daacc As New OleDbDataAdapter(cmdhead)
            Dim dsacc As New DataSet
            Try
                daacc.Fill(dsacc, "dis")
            Finally
                acconn.Close()
            End Try
            ' With no matching dis row, the number and date keep their earlier values. A null date
            ' becomes "" through ToString, and CDate throws on it.
            If dsacc.Tables("dis").Rows.Count > 0 Then
                meChallanConvertedInToNO = dsacc.Tables("dis").Rows(0).Item("vcn").ToString
                meChallanConvertedInToDT = CDate(dsacc.Tables("dis").Rows(0).Item("date").ToString)
            End If
        End If
    End Sub

End Class

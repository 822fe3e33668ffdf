' Helpers for vouchers, rates and stock in the OleDb database named by the shared
' connectionString. Most methods open their own connection, run one or more queries and close it
' before returning, so calls can come in any order. Shared state is read from Setting,
' CompanyModule.comptype and the current transaction form newTranForm(TFindex). Results are built
' from query rows into labels, DataTables, flags or a stock number, and some methods write derived
' dates and rates back into the vouchers, mdis, dis and items tables.
Imports System.Data.OleDb
Imports WelsaVel.setupmodule
Imports WelsaVel.DatabaseModule
Imports WelsaVel.CompanyModule
Imports TaxProEInvoice.API


Partial Module transactionmodule

    ''' <summary>
    ''' Joins dis to mdis on voucher to find the voucher holding the challan, and uses only the
    ''' first row found. The prefix is "Challan No." when its account column is "N" and "Bill No."
    ''' otherwise, followed by a space and vcn. For example, account "N" and vcn 45 give "Challan
    ''' No. 45". No match gives an empty string.
    ''' </summary>
    Public Function Get_BillNo_of_ChallanNo(ByVal challan As String) As String
        Dim cn3 As New OleDb.OleDbConnection
        Dim cmd3 As OleDbCommand
        Dim da3 As OleDbDataAdapter
        Dim ds3 As DataSet
        cn3.ConnectionString = connectionString
        cn3.Open()
        Get_BillNo_of_ChallanNo = String.Empty
        cmd3 = New OleDbCommand("select d.vcn,m.account,m.type from dis as d,mdis as m where m.voucher=d.voucher and d.challan=?", cn3)
        ' Concatenating String.Empty turns a Nothing argument into "", so the parameter always has
        ' a string value.
        cmd3.Parameters.AddWithValue("@challan", challan & String.Empty)
        da3 = New OleDbDataAdapter(cmd3)
        ds3 = New DataSet
        Try
            da3.Fill(ds3, "challan")
        Finally
            ' The connection is closed in Finally, so it is released even when Fill throws.
            cn3.Close()
        End Try
        If ds3.Tables("challan").Rows.Count > 0 Then
            If ds3.Tables("challan").Rows(0)("account").ToString & String.Empty = "N" Then
                Get_BillNo_of_ChallanNo = "Challan No."
            Else
                Get_BillNo_of_ChallanNo = "Bill No."
            End If
            Get_BillNo_of_ChallanNo = Get_BillNo_of_ChallanNo & " " & ds3.Tables("challan").Rows(0)("vcn").ToString
        End If
    End Function

    ''' <summary>
    ''' Writes the same date, as dd-MM-yyyy text, into vouchers.e_date, mdis.date and dis.date for
    ''' voucher vch, using three separate statements on one connection. For example, the 7th of
    ''' March becomes '07-03-' followed by the four-digit year.
    ''' </summary>
    Public Sub changeDateofVoucherno(ByVal vch As Double, ByVal dt As Date)
        Dim cn As New OleDbConnection, scmd As String
        cn.ConnectionString = connectionString
        cn.Open()
        scmd = "update vouchers set e_date='" & Format(dt, "dd-MM-yyyy") & "' where voucher = " & vch
        Dim cmd As New OleDbCommand(scmd, cn)
        cmd.ExecuteNonQuery()
        scmd = "update mdis set date='" & Format(dt, "dd-MM-yyyy") & "' where voucher = " & vch
        cmd = New OleDbCommand(scmd, cn)
        cmd.ExecuteNonQuery()
        scmd = "update dis set date='" & Format(dt, "dd-MM-yyyy") & "' where voucher = " & vch
        cmd = New OleDbCommand(scmd, cn)
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Releases the runtime wrapper of a COM object and sets the caller's variable to Nothing
    ''' through ByRef, whether or not the release throws. Any release error is swallowed, and a full
    ''' garbage collection is forced every time.
    ''' </summary>
    Public Sub releaseObject(ByRef obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the current transaction form's dtDis from the source rows whose fldN column equals
    ''' fldV. Filtering is done only for the "batch" and "sname" columns, so any other fldN leaves
    ''' the form's table empty. The target table must have every source column, because values are
    ''' copied by column name.
    ''' </summary>
    Public Sub Auto_Generate_DifferentBills(ByVal dtDis As DataTable, ByVal fldN As String, ByVal fldV As String)
        Dim dt As DataRow

        newTranForm(TFindex).dtDis.Rows.Clear()
        If fldN = "batch" Or fldN = "sname" Then
            ' Single quotes are doubled so the value stays valid inside the DataTable.Select
            ' filter, e.g. O'Neil becomes 'O''Neil'.
            For Each dt In dtDis.Select(fldN & "='" & fldV.Replace("'", "''") & "'")
                newTranForm(TFindex).dtDis.Rows.Add()
                For Each tr As DataColumn In dtDis.Columns
                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(tr.ColumnName) = dt(tr.ColumnName)
                    If tr.ColumnName = "voucher" Then
                        ' The copied voucher number is replaced so each new line belongs to the
                        ' voucher being built on the form.
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(tr.ColumnName) = newTranForm(TFindex).MyVoucherNo
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs only when Setting.Askbatch is "Y". Reads every probat row and writes one batch's rates
    ''' into items for each code.
    ''' </summary>
    Public Sub _ReUpdateRateFromBatch()
        If Setting.Askbatch = "Y" Then
            Dim cnT As New OleDbConnection, cmd As OleDbCommand, da As OleDbDataAdapter, dt As DataTable
            cnT.ConnectionString = connectionString
            cnT.Open()
            cmd = New OleDbCommand
            cmd.Connection = cnT
            ' Rows come grouped by code, newest supply date first within each code, so the first
            ' row seen for a code carries its latest rates.
            cmd.CommandText = "select * from probat order by code,supdat desc"
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim _tCode As String = String.Empty, _cCode As Double = 0
                For Each r As DataRow In dt.Rows
                    ' _cCode holds the previous row's code, so only the first row of each code,
                    ' which is its newest batch, updates items. Later rows of the same code are
                    ' skipped.
                    If _cCode <> r("code") Then
                        cmd = New OleDbCommand
                        cmd.Connection = cnT
                        cmd.CommandText = "update items set ratea=?,prate=?,lprate=?,mrp=?,rateb=?,ratec=? where code=? "
                        cmd.Parameters.AddWithValue("@ratea", r("ratea"))
                        cmd.Parameters.AddWithValue("@prate", r("prate"))
                        cmd.Parameters.AddWithValue("@lprate", r("lprate"))
                        cmd.Parameters.AddWithValue("@mrp", r("mrp"))
                        cmd.Parameters.AddWithValue("@rateb", r("rateb"))
                        cmd.Parameters.AddWithValue("@ratec", r("ratec"))
                        cmd.Parameters.AddWithValue("@code", r("code"))
                        cmd.ExecuteNonQuery()
                    End If
                    _cCode = r("code")
                Next
            End If
            cnT.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies last purchase rates into dis lines. When Setting.RatesFrom is "B", each probat code
    ''' and batch pair updates the matching dis rows by code and batch. Otherwise each items code
    ''' updates all dis rows with that code.
    ''' </summary>
    Public Sub _CostRePostforGP()
        Dim cn As New OleDbConnection, cmd As OleDbCommand, da As OleDbDataAdapter, dt As DataTable
        cn.ConnectionString = connectionString
        cn.Open()
        cmd = New OleDbCommand
        cmd.Connection = cn
        If setting.RatesFrom = "B" Then
            cmd.CommandText = "select code,batchno,lprate from probat order by code,batchno"
        Else
            cmd.CommandText = "select code,lprate from items order by code"
        End If
        da = New OleDbDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            For Each r As DataRow In dt.Rows
                ' Val turns a blank or non-numeric rate into 0, so such rows still pass the check
                ' and write 0. Only negative rates are skipped.
                If Val(r("lprate") & String.Empty) >= 0 Then
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    cmd.CommandText = "update dis set lprate=? where code=? "
                    ' The batch condition and its parameter are added under the same test, because
                    ' OleDb matches ? placeholders by position, not by name.
                    If setting.RatesFrom = "B" Then
                        cmd.CommandText = cmd.CommandText & " and batch=? "
                    End If
                    cmd.Parameters.AddWithValue("@lprate", Val(r("lprate") & String.Empty))
                    cmd.Parameters.AddWithValue("@code", r("code"))
                    If setting.RatesFrom = "B" Then
                        cmd.Parameters.AddWithValue("@batch", r("batchno"))
                    End If
                    cmd.ExecuteNonQuery()
                End If
            Next
        End If
        cn.Close()
    End Sub

    ''' <summary>
    ''' Looks for other vouchers (voucher &lt;&gt; myVch) of the same party that carry the same
    ''' cheque number. RECEIPT searches book R only, PAYMENT and CONTRA search books P or C, and any
    ''' other type searches all books. Returns "e_date vchno" of a match, or an empty string when
    ''' there is none.
    ''' </summary>
    Public Function _CheckVoucher_ChequeNo(ByVal chqNo As String, ByVal myVch As Double, ByVal myVchtype As String, ByVal pCode As String) As String
        Dim cnChk As New OleDbConnection, cmd As OleDbCommand, da As OleDbDataAdapter, dt As DataTable
        cnChk.ConnectionString = connectionString
        cnChk.Open()
        _CheckVoucher_ChequeNo = String.Empty
        cmd = New OleDbCommand
        cmd.Connection = cnChk
        cmd.CommandText = "select e_date,vchno from vouchers where chqno=? and pcode=? and voucher<>? "
        cmd.Parameters.AddWithValue("@chqno", chqNo)
        cmd.Parameters.AddWithValue("@pcode", pCode)
        ' Excluding the caller's own voucher keeps a re-saved voucher from matching itself.
        cmd.Parameters.AddWithValue("@voucher", myVch)
        If myVchtype = "RECEIPT" Then
            cmd.CommandText = cmd.CommandText & " and book=? "
            cmd.Parameters.AddWithValue("@book", "R")
        ElseIf myVchtype = "PAYMENT" Or myVchtype = "CONTRA" Then
            cmd.CommandText = cmd.CommandText & " and (book=? OR book=?)"
            cmd.Parameters.AddWithValue("@book", "P")
            cmd.Parameters.AddWithValue("@book", "C")
        End If

        da = New OleDbDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)
        cnChk.Close()
        ' Each row overwrites the result, so the last row returned wins. The query has no ORDER
        ' BY, so which row that is depends on the database.
        For Each r As DataRow In dt.Rows
            _CheckVoucher_ChequeNo = Trim(r("e_date") & " " & r("vchno"))
        Next
    End Function

    ''' <summary>
    ''' Maps a book letter to its series flag in Setting, and the first true branch wins. Unknown
    ''' letters return False. For "J", the later branches run when an earlier one fails, so the
    ''' result is True when any of the journal, TDS or interest flags is "Y".
    ''' </summary>
    Public Function _Check_Account_Series_Allowed(ByVal myBook As String, ByVal myType As String) As Boolean
        _Check_Account_Series_Allowed = False
        If myBook = "R" And Setting.AccSereis_Rec = "Y" Then 'Receipt
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "P" And Setting.AccSereis_Pay = "Y" Then 'Payment
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "J" And Setting.AccSereis_Jour = "Y" Then 'Journal
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "C" And Setting.AccSereis_Cont = "Y" Then 'Contra
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "D" And Setting.AccSereis_Debt = "Y" Then 'Debit
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "E" And Setting.AccSereis_Cred = "Y" Then 'Credit
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "S" And Setting.AccSereis_Sale = "Y" Then 'Sales
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "A" And Setting.AccSereis_Purc = "Y" Then 'Purchase
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "J" And Setting.AccSereis_Tds = "Y" Then 'TDS
            _Check_Account_Series_Allowed = True
        ElseIf myBook = "J" And Setting.AccSereis_Int = "Y" Then 'Interest
            _Check_Account_Series_Allowed = True
        End If
    End Function

    ''' <summary>
    ''' Returns a new table with no rows and a fixed schema for outstanding-bill adjustment. Dates
    ''' are typed Date, while amounts, day counts and voucher numbers are typed Double.
    ''' </summary>
    Public Function Outstanding_Adjust_TableStructure() As DataTable
        Outstanding_Adjust_TableStructure = New DataTable
        With Outstanding_Adjust_TableStructure.Columns
            .Add("ord", GetType(String))
            .Add("ddate", GetType(Date))
            .Add("vcn", GetType(String))
            .Add("final", GetType(String))
            .Add("rough", GetType(Double))
            .Add("voucher", GetType(Double))
            .Add("duedays", GetType(Double))
            .Add("duedate", GetType(Date))
            .Add("select", GetType(String))
            .Add("adjvoucher", GetType(Double))
            .Add("type", GetType(String))
            .Add("oType", GetType(String))
            .Add("svoucher", GetType(Double))
            .Add("remark", GetType(String))
            .Add("mr", GetType(String))
            .Add("asm", GetType(String))
            .Add("rsm", GetType(String))
            .Add("dsm", GetType(String))
            .Add("area", GetType(String))
            .Add("rout", GetType(String))
            .Add("advance", GetType(String))
            .Add("balance", GetType(Double))
            .Add("pdless", GetType(Double))
            .Add("acgroup", GetType(String))
            .Add("entVch", GetType(Double))
            .Add("cd", GetType(String))
            .Add("confir", GetType(String))
            .Add("mobile", GetType(String))
        End With
    End Function
    ''' <summary>
    ''' Returns the vouchers row of party Codep with the latest e_date. ord starting with "C6"
    ''' selects receipts (book R) and anything else selects payments (book P). Mid on a shorter ord
    ''' returns fewer characters, so it falls to P.
    ''' </summary>
    Public Function LastReceipt_Get(ByVal Codep As String, ByVal ord As String) As DataTable
        Dim cn_Lastpurchasedata As New OleDb.OleDbConnection
        Dim cmd_Lastpurchasedata As OleDbCommand
        Dim da_Lastpurchasedata As OleDbDataAdapter
        cn_Lastpurchasedata.ConnectionString = connectionString
        cn_Lastpurchasedata.Open()
        LastReceipt_Get = New DataTable
        cmd_Lastpurchasedata = New OleDbCommand
        cmd_Lastpurchasedata.Connection = cn_Lastpurchasedata
        cmd_Lastpurchasedata.CommandText = "select top 1 * from VOUCHERS WHERE pcode=? "
        If Mid(ord, 1, 2) = "C6" Then
            cmd_Lastpurchasedata.CommandText = cmd_Lastpurchasedata.CommandText & " and book='R' "
        Else
            cmd_Lastpurchasedata.CommandText = cmd_Lastpurchasedata.CommandText & " and book='P' "
        End If

        cmd_Lastpurchasedata.CommandText = cmd_Lastpurchasedata.CommandText & " order by e_date desc"
        cmd_Lastpurchasedata.Parameters.AddWithValue("@code", Codep)
        da_Lastpurchasedata = New OleDbDataAdapter(cmd_Lastpurchasedata)
        da_Lastpurchasedata.Fill(LastReceipt_Get)
        cn_Lastpurchasedata.Close()
    End Function

    ''' <summary>
    ''' Returns a stock quantity computed as base + b_d − o_d for the item, from probat in batch
    ''' mode or from items otherwise. For example, a base of 10, b_d of 3 and o_d of 5 give 8. It
    ''' returns 0 when no row matches.
    ''' </summary>
    Public Function StockCurrent_AutoCorrect(ByVal itemCode As String, ByVal batch As String, ByVal store As String) As Double
        StockCurrent_AutoCorrect = 0
        Dim strReportField As String = String.Empty
        If store = String.Empty Then
            strReportField = "balance"
        Else
            strReportField = "STQ_" & store
        End If
        Dim tStockTable As String = IIf(Setting.Askbatch = "Y", "probat", "items")
        Dim sqlCmd As String = String.Empty
        ' The per-store column STQ_<store> is used only when a store is given and Setting.Store is
        ' not "01". Otherwise the plain balance column is read.
        If store <> "" And Setting.Store <> "01" Then
            sqlCmd = sqlCmd & "select (" & strReportField & "+b_d-o_d) AS balance1 from " & tStockTable & " where code=?"
        Else
            sqlCmd = sqlCmd & "select (balance+b_d-o_d) AS balance1 from " & tStockTable & " where code=?"
        End If

        ' For optical companies, batch carries the lens power as "sph;cyl;axis;addd", with a fifth
        ' part for batchno when the power matrix is on. Each part becomes one filter. A string
        ' with fewer parts makes Split(...)(n) throw.
        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
            sqlCmd = sqlCmd & " AND sph=? and cyl=? and axis=? and addd=? "
            If Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                sqlCmd = sqlCmd & " AND batchno=? "
            End If
        Else
            If Setting.Askbatch = "Y" Then
                sqlCmd = sqlCmd & " and batchno=? "
            End If
        End If

        Dim cn_StockOutTill As New OleDb.OleDbConnection
        Dim cmd_StockOutTill As OleDbCommand
        Dim da_StockOutTill As OleDbDataAdapter
        Dim dt_StockOutTill As DataTable
        cn_StockOutTill.ConnectionString = connectionString
        cn_StockOutTill.Open()
        cmd_StockOutTill = New OleDbCommand
        cmd_StockOutTill.Connection = cn_StockOutTill
        cmd_StockOutTill.CommandText = sqlCmd
        ' Parameters are added in the same order and under the same conditions as the ?
        ' placeholders above, because OleDb binds by position.
        cmd_StockOutTill.Parameters.AddWithValue("@code", itemCode & String.Empty)
        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
            cmd_StockOutTill.Parameters.AddWithValue("@sph", Split(batch, ";")(0))
            cmd_StockOutTill.Parameters.AddWithValue("@cyl", Split(batch, ";")(1))
            cmd_StockOutTill.Parameters.AddWithValue("@axis", Split(batch, ";")(2))
            cmd_StockOutTill.Parameters.AddWithValue("@addd", Split(batch, ";")(3))
            If Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                cmd_StockOutTill.Parameters.AddWithValue("@batch", Split(batch, ";")(4))
            End If
        Else
            If Setting.Askbatch = "Y" Then
                cmd_StockOutTill.Parameters.AddWithValue("@batch", batch)
            End If
        End If

        da_StockOutTill = New OleDbDataAdapter(cmd_StockOutTill)
        dt_StockOutTill = New DataTable
        da_StockOutTill.Fill(dt_StockOutTill)
        cn_StockOutTill.Close()
        If dt_StockOutTill.Rows.Count > 0 Then
            ' Only the first matching row is used.
            StockCurrent_AutoCorrect = dt_StockOutTill.Rows(0)("balance1")
        End If
    End Function

End Module

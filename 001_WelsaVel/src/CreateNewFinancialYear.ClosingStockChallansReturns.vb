' Starts a new financial year by moving outstanding bills, item stock balances and open challans
' from the old-year database into the new-year database. GetOutstanding reads bills and their
' adjustments over the old connection, nets them in memory, and inserts every row with a nonzero
' balance into the new pendings table inside one transaction. ItemClosingBal and the challan and
' return methods each act on their own Yes text box, using the form's oldCon, NewConStr, comptype
' and NewFromYear. GetOutstanding returns False after any exception; the other methods return True
' and let exceptions propagate.
Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every pendings row and every type 'A' pend adjustment into DataTables, settles
    ''' adjustments against bills in memory, and only then writes to NewConnection. NewConnection
    ''' must already be open, because BeginTransaction needs an open connection.
    ''' </summary>
    Private Function GetOutstanding(ByVal OldConnection As OleDb.OleDbConnection, ByVal NewConnection As OleDb.OleDbConnection) As Boolean
        GetOutstanding = False
        Dim Dt As New DataTable
        Dim tr As OleDb.OleDbTransaction = Nothing
        Try
            Dim cmd As OleDb.OleDbCommand
            cmd = New OleDb.OleDbCommand
            cmd.Connection = OldConnection
            ' Adjustment rows come from pend joined to their voucher lines with e_no 1 or 2. The
            ' vouchers columns come back null when no voucher matches.
            Dim PendQuery As String = "select 'NO' as xxxTemp,P.*,(v.debit+v.credit) as vamount,v.e_date,v.vchno,v.book,v.[type] AS vtype,v.unid as vunid " & _
            "from pend as p LEFT join vouchers as v on(v.voucher=p.voucher and v.pcode=p.ord and (v.e_no=1 or v.e_no=2)) where p.[type]='A' "

            Dim strQuery As String = String.Empty
            ' Bill rows carry ledger details only when the ledger ref is 'B' or 'F'; otherwise the
            ' LEFT JOIN leaves those columns null. OverDays starts at 0 and is filled in the loop
            ' below.
            strQuery = "select 'NO' as xxxTemp,'OTHERS' AS areaName,'OTHERS' AS routName,0 as OverDays,P.*,v.unid as vunid," & _
                "L.lname,L.[add],L.add1,L.city,L.confir,L.phone1,L.phone,L.mobile,L.office,L.stno,L.email,l.rate,l.ordno,l.id,L.area as larea,l.rout as lrout " & _
                "from (pendings as P left join vouchers as v on(v.voucher=p.voucher and v.pcode=p.ord)) " & _
                "LEFT JOIN ledgername as L ON(L.id=P.ord and (l.ref='B' or l.ref='F')) WHERE 1=1 "

            cmd.CommandText = strQuery
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            Dt = New DataTable
            da.Fill(Dt)

            ' For FINANCE company types, book 'R' vouchers are kept only when they carry a credit.
            If InStr(comptype, "FINANCE") > 0 Then
                PendQuery = PendQuery + " AND (v.book<>'R' or (v.book='R' and v.credit>0)) "
            End If

            PendQuery = PendQuery + " order by v.e_date,v.vchno "

            cmd = New OleDb.OleDbCommand
            cmd.Connection = OldConnection
            cmd.CommandText = PendQuery
            Dim pda As New OleDb.OleDbDataAdapter(cmd)
            Dim pDt As New DataTable
            pda.Fill(pDt)
            Dim kCount As Double = 0
            ' OverDays counts days from the due date to today, so a bill due 10 days ago gets 10
            ' and one due in 5 days gets -5. A null duedate makes CDate throw, which ends in the
            ' Catch with a False result.
            For Each Dr As DataRow In Dt.Rows
                Dr("overdays") = DateDiff(DateInterval.Day, CDate(Dr("duedate")), Today.Date)
                Dim rPaid As Double = 0
                ' Adjustments match a bill by party code and adjvoucher, plus svoucher for FINANCE
                ' types. Setting syncs to 'T' consumes each adjustment, so it counts against one
                ' bill only and is kept out of the append loop below.
                Dim PdrQry As String = "ord='" & Dr("ord") & "' and syncs<>'T' and adjvoucher=" & Dr("voucher")
                If InStr(comptype, "FINANCE") > 0 Then PdrQry = PdrQry + (" and svoucher=" & Dr("svoucher"))
                For Each PDr As DataRow In pDt.Select(PdrQry)
                    rPaid = rPaid + PDr("final")
                    PDr("syncs") = "T"
                Next
                ' A negative bill adds itemope and rPaid. A positive bill subtracts itemope,
                ' subtracts a positive rPaid and adds a negative one. Example: final 1000, itemope
                ' 200, rPaid 300 gives 1000-200-300 = 500; final 1000, itemope 0, rPaid -150 gives
                ' 850; final -500, itemope 0, rPaid 100 gives -400.
                If Dr("final") < 0 Then
                    If rPaid < 0 Then
                        Dr("balance") = Math.Round(Dr("final") + Dr("itemope") + rPaid, 2)
                    Else
                        Dr("balance") = Math.Round(Dr("final") + Dr("itemope") + rPaid, 2)
                    End If
                Else
                    If rPaid < 0 Then
                        Dr("balance") = Math.Round(Dr("final") - Dr("itemope") + rPaid, 2)
                    Else
                        Dr("balance") = Math.Round(Dr("final") - Dr("itemope") - rPaid, 2)
                    End If
                End If
                kCount = kCount + 1
            Next

            ' Adjustments that matched no bill become their own rows with invtype 'I' and the full
            ' amount as balance. This keeps them in the carried-forward set.
            For Each pDr As DataRow In pDt.Select("syncs<>'T'", "")
                ' Rows.Add with no values appends a row holding column defaults. The last row is
                ' that new row, which is then filled field by field.
                Dt.Rows.Add()
                Dim KDr As DataRow = Dt.Rows(Dt.Rows.Count - 1)
                KDr("ord") = pDr("ord")
                KDr("ddate") = pDr("ddate")
                KDr("vcn") = pDr("vcn")
                KDr("invtype") = "I"
                KDr("final") = pDr("final")
                KDr("balance") = pDr("final")
                KDr("acgroup") = ""
                KDr("voucher") = pDr("voucher")
                KDr("svoucher") = pDr("svoucher")
                KDr("duedays") = pDr("duedays")
                ' The due date is the document date plus duedays, so a ddate with 30 duedays falls
                ' due 30 days later. readydate gets the same value.
                KDr("duedate") = DateAdd(DateInterval.Day, CDbl(pDr("duedays")), CDate(pDr("ddate")))
                KDr("pdless") = 0
                KDr("mr") = pDr("mr")
                KDr("rout") = pDr("rout")
                KDr("area") = pDr("area")
                KDr("itemiss") = 0
                KDr("itemope") = 0
                KDr("readydate") = DateAdd(DateInterval.Day, CDbl(pDr("duedays")), CDate(pDr("ddate")))
                ' Concatenating String.Empty turns a DBNull remark into an empty string.
                KDr("remark") = pDr("remark") & String.Empty
                KDr("syncs") = "N"
                KDr("pdc") = pDr("pdc")
                KDr("unid") = pDr("unid")
                ' Ledger details are copied from the first row found for the same party. If the
                ' party has no bill row with ledger data, these columns stay null.
                For Each LDr As DataRow In Dt.Select("ord='" & pDr("ord") & "'")
                    KDr("lname") = LDr("lname")
                    KDr("add") = LDr("add")
                    KDr("add1") = LDr("add1")
                    KDr("city") = LDr("city")
                    KDr("confir") = LDr("confir")
                    KDr("phone1") = LDr("phone1")
                    KDr("phone") = LDr("phone")
                    KDr("mobile") = LDr("mobile")
                    KDr("office") = LDr("office")
                    KDr("stno") = LDr("stno")
                    KDr("email") = LDr("email")
                    KDr("rate") = LDr("rate")
                    KDr("ordno") = LDr("ordno")
                    KDr("id") = LDr("id")
                    KDr("larea") = LDr("larea")
                    KDr("lrout") = LDr("lrout")
                    Exit For
                Next
            Next

            ' Only rows with a real party code and a nonzero balance are carried forward, ordered
            ' by document date and then voucher number.
            Dim Qry As String = "ord<>'0' and balance<>0 "
            Dim Srt As String = " ddate,VCN"

            ' The transaction starts only after all in-memory work, so a failure while reading or
            ' netting leaves nothing written.
            tr = NewConnection.BeginTransaction
            kCount = 0
            For Each Dr As DataRow In Dt.Select(Qry, Srt)
                If Val(Dr("balance")) <> 0 Then
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = NewConnection
                    cmd.Transaction = tr
                    ' OleDb binds ? placeholders by position and ignores the parameter names. Each
                    ' AddWithValue below must stay in the same order as the column list.
                    cmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,readydate,remark,itemope,rough) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    cmd.Parameters.AddWithValue("@ord", Dr("ord"))
                    cmd.Parameters.AddWithValue("@ddate", Dr("ddate"))
                    cmd.Parameters.AddWithValue("@vcn", Dr("vcn"))
                    ' Every carried row is stored as invtype 'O', including the 'I' rows built
                    ' from unmatched adjustments.
                    cmd.Parameters.AddWithValue("@invtype", "O")
                    cmd.Parameters.AddWithValue("@final", Dr("final"))
                    cmd.Parameters.AddWithValue("@balance", Dr("balance"))
                    cmd.Parameters.AddWithValue("@acgroup", Dr("acgroup"))
                    cmd.Parameters.AddWithValue("@voucher", Dr("voucher"))
                    cmd.Parameters.AddWithValue("@duedays", Dr("duedays"))
                    cmd.Parameters.AddWithValue("@duedate", Dr("duedate"))
                    cmd.Parameters.AddWithValue("@pdless", 0)
                    cmd.Parameters.AddWithValue("@svoucher", Dr("svoucher"))
                    cmd.Parameters.AddWithValue("@mr", Dr("mr"))
                    cmd.Parameters.AddWithValue("@rout", Dr("rout"))
                    cmd.Parameters.AddWithValue("@area", Dr("area"))
                    cmd.Parameters.AddWithValue("@itemiss", 0)
                    cmd.Parameters.AddWithValue("@readydate", Dr("duedate"))
                    cmd.Parameters.AddWithValue("@remark", Dr("remark"))
                    ' The already-settled part becomes the new opening adjustment: |final| -
                    ' |balance|. Final 1000 with balance 500 stores 500; final -500 with balance
                    ' -400 stores 100.
                    cmd.Parameters.AddWithValue("@itemope", Math.Abs(Val(Dr("final"))) - Math.Abs(Val(Dr("balance"))))
                    ' Appended rows never set rough, so the null becomes an empty string and Val
                    ' gives 0.
                    cmd.Parameters.AddWithValue("@rough", Val(Dr("rough") & String.Empty))
                    cmd.ExecuteNonQuery()
                    kCount = kCount + 1
                End If
            Next
            ' GetOutstanding becomes True only after the commit succeeds.
            tr.Commit()
            GetOutstanding = True
        Catch ex As Exception
            If tr IsNot Nothing Then
                Try
                    tr.Rollback()
                Catch
                End Try
                tr.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' The godown list comes from supportall on oldCon. Each scode names a family of columns (STO_,
    ''' STQ_, STOF_, STF_) on Items and PROBAT in the new database, so every listed code must have
    ''' those columns there. None of these statements share a transaction.
    ''' </summary>
    Function ItemClosingBal() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        mStr = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
        cmd = New OleDb.OleDbCommand(mStr, oldCon)
        Dim Dt As DataTable = New DataTable
        ' Create new OleDbDataAdapter 
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
        ' fill dataset 
        da.Fill(Dt)
        ' The comparison is exact and case-sensitive. Any text other than "Yes" takes the zeroing
        ' branch.
        If txtItemClosingBal.Text = "Yes" Then
            mStr = "UPDATE Items SET opening=balance,FREEOPE=FREEBAL,"
            For Each rowGodw As DataRow In Dt.Rows
                ' Each godown adds a clause that copies closing quantities into openings, e.g.
                ' scode 1 adds " STO_1=STQ_1, STOF_1=STF_1,". The trailing comma is absorbed by
                ' the OlnQty clause appended next.
                mStr = mStr & " STO_" & rowGodw.Item("scode") & "=STQ_" & rowGodw.Item("scode") & ", STOF_" & rowGodw.Item("scode") & "=STF_" & rowGodw.Item("scode") & ","
            Next

            mStr = mStr & " OlnQty=BlnQty,OpcsQty=BpcsQty "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()

            ' After the openings are copied, the period counters and quantity totals are reset to
            ' zero.
            mStr = "UPDATE Items SET O_y=0,B_y=0,O_A=0,O_B=0,O_C=0,O_D=0,B_A=0,B_B=0,B_C=0,B_D=0,FO_A=0,FO_B=0,FO_C=0,FO_D=0,FB_A=0,FB_B=0,FB_C=0,FB_D=0,QTY=0,TQTY=0"
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()

            'PROBAT
            mStr = "UPDATE PROBAT SET opening=balance,FREEOPE=FREEBAL,"
            For Each rowGodw As DataRow In Dt.Rows
                mStr = mStr & " STO_" & rowGodw.Item("scode") & "=STQ_" & rowGodw.Item("scode") & ", STOF_" & rowGodw.Item("scode") & "=STF_" & rowGodw.Item("scode") & ","
            Next

            mStr = mStr & " OlnQty=BlnQty,OpcsQty=BpcsQty "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()

            mStr = "UPDATE probat SET O_y=0,B_y=0,O_A=0,O_B=0,O_C=0,O_D=0,B_A=0,B_B=0,B_C=0,B_D=0,FO_A=0,FO_B=0,FO_C=0,FO_D=0,FB_A=0,FB_B=0,FB_C=0,FB_D=0,QTY=0,TQTY=0"
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()

        Else
            ' Without a carry-forward, all openings, balances and counters are zeroed. The
            ' trailing ", " still leaves valid SQL when no godown rows exist, because the OlnQty
            ' clause follows directly.
            mStr = "UPDATE Items SET opening=0,BALANCE=0,FREEOPE=0,FREEBAL=0,O_y=0,B_y=0,O_A=0,O_B=0,O_C=0,O_D=0,B_A=0,B_B=0,B_C=0,B_D=0,FO_A=0,FO_B=0,FO_C=0,FO_D=0,FB_A=0,FB_B=0,FB_C=0,FB_D=0,QTY=0,TQTY=0,  "

            For Each rowGodw As DataRow In Dt.Rows
                ' Each godown zeroes all four of its opening and closing columns, for example
                ' STO_1, STOF_1, STQ_1 and STF_1.
                mStr = mStr & " STO_" & rowGodw.Item("scode") & "=0,STOF_" & rowGodw.Item("scode") & "=0,STQ_" & rowGodw.Item("scode") & "=0,STF_" & rowGodw.Item("scode") & "=0,"
            Next
            mStr = mStr & " OlnQty=0,OpcsQty=0,RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()

            'PROBAT
            mStr = "UPDATE PROBAT SET opening=0,BALANCE=0,FREEOPE=0,FREEBAL=0,O_y=0,B_y=0,O_A=0,O_B=0,O_C=0,O_D=0,B_A=0,B_B=0,B_C=0,B_D=0,FO_A=0,FO_B=0,FO_C=0,FO_D=0,FB_A=0,FB_B=0,FB_C=0,FB_D=0,QTY=0,TQTY=0,  "
            For Each rowGodw As DataRow In Dt.Rows
                mStr = mStr & " STO_" & rowGodw.Item("scode") & "=0,STOF_" & rowGodw.Item("scode") & "=0,STQ_" & rowGodw.Item("scode") & "=0,STF_" & rowGodw.Item("scode") & "=0,"
            Next

            mStr = mStr & "  OlnQty=0,OpcsQty=0,RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.ExecuteNonQuery()
        End If

        Return True
    End Function
    Function ScrapeWaste() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtScrapeWaste.Text = "Yes" Then
        End If
        Return True
    End Function
    Function PNotInTransaction() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtPNotInTransaction.Text = "Yes" Then
        End If
        Return True
    End Function
    Function ItemnotinTransact() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtItemnotinTransaction.Text = "Yes" Then
        End If
        Return True
    End Function
    ''' <summary>
    ''' Uncancelled, unaccounted type 'S' and then type 'J' MDIS rows are flagged as transferred in
    ''' both databases. Only the new-year rows get NewFromYear as their chdate.
    ''' </summary>
    Function SaleChallan() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtSaleChallan.Text = "Yes" Then
            ' The new-year update runs before the old-year one. Each is a separate statement with
            ' no shared transaction, so an exception between them leaves only the new database
            ' changed.
            mStr = "update MDIS set transfer='Y',chdate=? where type='S' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            ' The single ? placeholder receives NewFromYear by position.
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='S' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y',chdate=? where type='J' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='J' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies the same two-database transfer flagging as SaleChallan to type 'R' rows.
    ''' </summary>
    Function Salereturn() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtSalereturn.Text = "Yes" Then
            mStr = "update MDIS set transfer='Y',chdate=? where type='R' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='R' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies the same transfer flagging to type 'W' rows.
    ''' </summary>
    Function SaleScrapewaste() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtSaleScrapewaste.Text = "Yes" Then
            mStr = "update MDIS set transfer='Y',chdate=? where type='W' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='W' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies the same transfer flagging to type 'O' rows.
    ''' </summary>
    Function ReplaceIssue() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtIssue.Text = "Yes" Then
            mStr = "update MDIS set transfer='Y',chdate=? where type='O' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='O' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies the same transfer flagging to type 'P' rows.
    ''' </summary>
    Function PurChallan() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtPurChallan.Text = "Yes" Then
            mStr = "update MDIS set transfer='Y',chdate=? where type='P' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='P' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies the same transfer flagging to type 'B' rows.
    ''' </summary>
    Function PurReturn() As Boolean
        Dim mStr As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        If txtPurReturn.Text = "Yes" Then
            mStr = "update MDIS set transfer='Y',chdate=? where type='B' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, NewConStr)
            cmd.Parameters.AddWithValue("@chdate", NewFromYear)
            cmd.ExecuteNonQuery()

            mStr = "update MDIS set transfer='Y' where type='B' and account='N' AND canc='N' "
            cmd = New OleDb.OleDbCommand(mStr, oldCon)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
End Class

' Turns one saved bill into double-entry voucher lines and, where needed, creates the sales and
' tax ledgers those lines post to. BillUpdate_Accounts_Sales_old reads the bill's dis lines
' through CmpConnection. It copies their per-rate totals into a scratch tempdis table on the
' separate actCon connection and regroups them there. Each group is matched to a J62 entry in the
' cached dtSupportAll, and a group with no entry gets new supportall and ledgername rows before
' any voucher line is written. Voucher lines are then inserted in a fixed order and numbered by a
' running eno, and a final update fills the contra code of lines that were left without one.
' Several values the method reads and writes are not declared in it, among them salescode,
' stsearch, salesname, dtSupportAll, actCon and the Setting values.
Partial Module transactionmodule
    ''' <summary>
    ''' Posts the bill in the first row of mdisDt, using the dis lines stored under voucherno and
    ''' entryno; a null entryno is queried as "". Only types S, R, W and C post; any other type
    ''' writes nothing. Steps run in this order: side choice, temp regrouping, ledger creation,
    ''' party and cash lines, store line, item lines, round-off, other charges, pcode1 fill.
    ''' </summary>
    Public Sub BillUpdate_Accounts_Sales_old(mdisDt As DataTable, ByRef voucherno As Double, entryno As String)
        ' These hold the amount, tax and excise totals (from rate_qty_dis, sstaamo and excise) of
        ' one group or of the store total.
        Dim stamamo As Double, stapamo As Double, stepamo As Double
        ' Only failures outside the inner Try blocks reach this handler, such as the dis and
        ' tempdis queries, the J62 lookup, the store line and the final pcode1 update. Each inner
        ' Try catches and reports its own step.
        Try
            ' bookname and bookcode are set once from the bill type below and written unchanged
            ' into the book and type columns of every voucher line of the bill.
            Dim bookname As String = ""
            Dim bookcode As String = ""
            Dim sgrp As String = String.Empty
            Dim eno As Double = 0
            Dim misc1 As String = String.Empty
            Dim misc2 As String = String.Empty
            ' salesledger and taxname are set only by the supportall insert for a new group, from
            ' the same text as sname and tname. They then supply the Lname of the two ledger rows
            ' inserted right after it.
            Dim salesledger As String = String.Empty
            ' taxcode and taxname are declared here, so their values last only for this call.
            ' salescode is not declared in this method.
            Dim taxcode As String = String.Empty
            Dim taxname As String = String.Empty
            ' stsearch is not declared in this method. It serves as the found flag of the J62
            ' lookup and is cleared again before each group's search.
            stsearch = False
            ' These are the starting codes when no J5 or J6 entry exists yet. salescode and
            ' taxcode are shared at module level. They are reset on every call and later replaced
            ' by salun/taxun, new codes or the lookup.
            Dim saleslastcode As String = 200
            ' salescode is set here, then possibly replaced from salun, from a newly built entry
            ' or from the lookup in the item loop. Each sales line posts to whatever it holds at
            ' that moment.
            salescode = 300
            taxcode = 400
            ' cmd is declared once and reassigned to a new OleDbCommand before each supportall and
            ' voucher insert, so no positional parameters carry over from the previous insert.
            Dim cmd As OleDb.OleDbCommand
            ' DSarls is replaced by a new DataSet before each fill, so its supportall table holds
            ' only the latest query's rows.
            Dim DSarls As New DataSet
            ' daSetTemp keeps the regrouped totals for the rest of the method. The ledger
            ' creation, the store line and the item loop all read its dis table.
            Dim daSetTemp As New DataSet
            ' acccode holds SQL text for the id existence checks, not an account code.
            Dim acccode As String
            ' drvoucher decides the side of the party and cash lines and the sign test of the
            ' other charges. crvoucher is read only by the store line. Both stay empty for types
            ' that post nothing.
            Dim drvoucher As String = String.Empty
            Dim crvoucher As String = String.Empty
            ' CmpConnection carries every read of dis and supportall and every write to
            ' supportall, ledgername and vouchers. The scratch table lives on actCon instead.
            Dim CmpConnection As New OleDb.OleDbConnection
            CmpConnection.ConnectionString = connectionString
            ' The connection is opened before the adapters below. OleDbDataAdapter.Fill leaves an
            ' already open connection open, and the commands that follow each fill rely on that.
            CmpConnection.Open()

            ' An empty table raises here, and the outer handler shows the exception before
            ' anything is written.
            Dim r As DataRow = mdisDt.Rows(0)

            '***********voucher cr dr opposite
            '*******local sales
            If r("Type").ToString = "S" Or r("Type").ToString = "R" Or r("Type").ToString = "W" Or r("Type").ToString = "C" Then
                If r("Type").ToString = "S" Then
                    bookname = "S"
                    ' A sale's lines all carry book S and type YA.
                    bookcode = "YA"
                    ' On a sale, a bill total final + cash of zero or more puts the party side on
                    ' Dr and the opposite side on Cr; a negative total swaps them. Example: final
                    ' 600 plus cash 400 is 1000, giving Dr; final -50 with cash 0 gives Cr. A
                    ' total of exactly 0 counts as not negative.
                    If r("final") + r("cash") < 0 Then
                        drvoucher = "Cr"
                        crvoucher = "Dr"
                    Else
                        drvoucher = "Dr"
                        crvoucher = "Cr"
                    End If
                ElseIf r("Type").ToString = "R" Or r("Type").ToString = "W" Or r("Type").ToString = "C" Then
                    bookname = "E"
                    ' R, W and C bills all carry book E and type YF, so the book and type columns
                    ' do not tell these three types apart.
                    bookcode = "YF"
                    ' R, W and C bills take the mirror image: a total of zero or more puts the
                    ' party side on Cr and the item side on Dr.
                    If r("final") + r("cash") < 0 Then
                        drvoucher = "Dr"
                        crvoucher = "Cr"
                    Else
                        drvoucher = "Cr"
                        crvoucher = "Dr"
                    End If
                End If


                ' A non-empty salun makes the bill's own ledger codes serve every group. They are
                ' carried into tempdis so the regrouping keeps them.
                If r("salun") <> "" Then
                    ' salun and taxun are used as given. The block that looks up and creates
                    ' ledgers is skipped for them, so nothing here checks that ledgers with these
                    ' codes exist.
                    misc1 = r("salun")
                    misc2 = r("taxun")
                    salescode = r("salun")
                    taxcode = r("taxun")
                Else
                    misc1 = ""
                    ' An empty salun leaves misc1 and misc2 empty. That empty mfrmisc1 is what
                    ' later sends every group through the J62 lookup.
                    misc2 = ""
                End If

                Dim cmdcnt As New OleDb.OleDbCommand
                ' voucherno is joined into the SQL text, and vcn is bound as a parameter. OleDb
                ' binds ? by position and ignores parameter names, so every AddWithValue in this
                ' method must follow its placeholders in order. Rows whose mfritem is DELETE or
                ' CANCEL are left out here and in the qty query below.
                Dim qrycnt As String = "select sum(ammmount) AS rate_qty_dis,sum(sstaamo) as sstaamo,sum(exiamo) as excise,ssta,tax,flag,godwon from dis where voucher=" & voucherno & "  and vcn=? and mfritem<>" & "'DELETE'" & " and mfritem<>" & "'CANCEL'" & " group by tax,ssta,flag,godwon order by ssta,tax"
                ' Each result row is one combination of tax, ssta, flag and godwon with its three
                ' sums. The ordering by ssta and then tax only affects the order in which rows go
                ' into tempdis.
                Dim dacnt As New OleDb.OleDbDataAdapter(qrycnt, CmpConnection)
                dacnt.SelectCommand.Parameters.AddWithValue("@vcn", If(entryno, ""))
                Dim daSet As New DataSet

                ' Fill names the result table dis inside daSet, and the copy loop below reads it
                ' under that name.
                dacnt.Fill(daSet, "dis")

                ' Called before actCon is first used. The CREATE TABLE, the inserts and the
                ' regrouping query that follow all run on actCon.
                __TempConnection_For_Accounts()

                cmdcnt = New OleDb.OleDbCommand()
                cmdcnt.Connection = actCon
                ' dis is read through CmpConnection while tempdis lives on actCon, so rows are
                ' copied one at a time through parameters rather than by INSERT ... SELECT. CREATE
                ' TABLE raises if tempdis already exists on actCon. The outer handler then ends
                ' the posting before any ledger or voucher is written.
                cmdcnt.CommandText = "create table tempdis(rate_qty_dis DOUBLE,sstaamo double,addisamo double,ssta double,tax text(255),flag text(255),mfrmisc1 text(255),mfrmisc2 text(255),godwon text(100))"
                cmdcnt.ExecuteNonQuery()


                ' One insert runs per grouped dis row. A bill with no qualifying dis rows leaves
                ' tempdis empty, and the regrouping then returns no rows.
                For Each dr As DataRow In daSet.Tables("dis").Rows
                    ' A new command per row is needed because values are bound by position, and
                    ' adding them to a reused command would stack them after the previous row's
                    ' values.
                    cmdcnt = New OleDb.OleDbCommand()
                    cmdcnt.Connection = actCon
                    ' The excise sum is stored in addisamo, and the regrouping query reads it back
                    ' under the alias excise.
                    cmdcnt.CommandText = "insert into tempdis(rate_qty_dis,sstaamo,addisamo,ssta,tax,flag,mfrmisc1,mfrmisc2,godwon) values(?,?,?,?,?,?,?,?,?)"
                    ' On a sale, rows with flag "5" enter tempdis with amount, tax and excise
                    ' negated. The SUM in the regrouping below then nets them against the other
                    ' rows of the same tax group. Example: 1000 on ordinary rows and 200 on flag-5
                    ' rows give a group total of 800. On R, W and C bills no sign is changed.
                    If r("Type").ToString = "S" And dr("flag") = "5" Then
                        cmdcnt.Parameters.AddWithValue("@rate_qty_dis", dr("rate_qty_dis") * -1)
                        cmdcnt.Parameters.AddWithValue("@sstaamo", dr("sstaamo") * -1)
                        cmdcnt.Parameters.AddWithValue("@addisamo", dr("excise") * -1)
                    Else
                        cmdcnt.Parameters.AddWithValue("@rate_qty_dis", dr("rate_qty_dis"))
                        cmdcnt.Parameters.AddWithValue("@sstaamo", dr("sstaamo"))
                        cmdcnt.Parameters.AddWithValue("@addisamo", dr("excise"))
                    End If

                    ' ssta, the rate, is copied unchanged. It is the grouping key that sits beside
                    ' the rewritten tax code.
                    cmdcnt.Parameters.AddWithValue("@ssta", dr("ssta"))
                    If r("ltype") = "P" Then
                        cmdcnt.Parameters.AddWithValue("@tax", IIf(Setting.SalInExAccount = "Y", dr("tax"), Mid(dr("tax"), 1, 1) & "E" & Mid(dr("tax"), 3, 1)))
                    ElseIf r("ltype") = "I" Then
                        cmdcnt.Parameters.AddWithValue("@tax", Microsoft.VisualBasic.Left(dr("tax"), 1) & "IS")
                    ElseIf r("ltype") = "E" Then
                        cmdcnt.Parameters.AddWithValue("@tax", Microsoft.VisualBasic.Left(dr("tax"), 1) & "ES")
                    End If
                    cmdcnt.Parameters.AddWithValue("@flag", dr("flag"))
                    cmdcnt.Parameters.AddWithValue("@mfrmisc1", misc1)
                    cmdcnt.Parameters.AddWithValue("@mfrmisc2", misc2)
                    ' godwon is copied on every row, even when the regrouping below does not
                    ' select it.
                    cmdcnt.Parameters.AddWithValue("@godwon", dr("godwon"))
                    cmdcnt.ExecuteNonQuery()
                Next

                ' Regroups by tax code, rate and the bill's salun/taxun only. flag is dropped
                ' here, which is what merges the negated flag-5 rows into their group. godwon is
                ' selected and grouped only when StoreItemWise_OtherAccount is "Y" and
                ' StoreItemWise_StoreCode is not "0". The store block further down requires that
                ' same pair, because its filter needs this column.
                qrycnt = "select sum(rate_qty_dis) AS rate_qty_dis,sum(sstaamo) as sstaamo,sum(addisamo) as excise,ssta,tax,mfrmisc1,mfrmisc2" & IIf(Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0", ",godwon", "") & " from tempdis group by tax,ssta,mfrmisc1,mfrmisc2" & IIf(Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0", ",godwon", "") & " order by ssta,tax"
                ' This adapter reads tempdis on actCon, where it was just built, not on
                ' CmpConnection.
                Dim dacnt1 As New OleDb.OleDbDataAdapter(qrycnt, actCon)
                ' The regrouped rows land in daSetTemp under the table name dis. The name matches
                ' the earlier table in daSet, but it is a different DataSet.
                dacnt1.Fill(daSetTemp, "dis")

                ' mfrmisc1 is equal on every row because misc1 comes from the bill header, so the
                ' first row decides for the whole bill. With salun set, no ledger is looked up or
                ' created here, and the item loop posts to salun/taxun directly. An empty result
                ' skips this block, and the item loop below then posts nothing.
                If daSetTemp.Tables("dis").Rows.Count > 0 AndAlso daSetTemp.Tables("dis").Rows(0).Item("mfrmisc1") = "" Then

                    '*******************************support All -- Create if other accounting
                    For Each dr As DataRow In daSetTemp.Tables("dis").Rows
                        ' Looks in the cached dtSupportAll for a J62 entry with the same rate.
                        ' DataTable.Select filter syntax applies here, and its SUBSTRING is
                        ' 1-based. With SalInExAccount "Y" the whole type must match. Otherwise
                        ' only the first and third characters must match, in step with the P
                        ' rewrite above, which changes only the middle one.
                        qrycnt = "sgcode='J62' and tax=" & dr("ssta") & " " & IIf(Setting.SalInExAccount = "Y", " and type='" & dr("tax") & "'", " and substring(type,1,1)='" & Mid(dr("tax"), 1, 1) & "'  and substring(type,3,1)='" & Mid(dr("tax"), 3, 1) & "'")
                        ' Cleared for every group, so a match found for the previous group cannot
                        ' carry over.
                        stsearch = False
                        ' Select runs on the in-memory dtSupportAll, not on the database. An entry
                        ' counts as found only once that table holds it. The loop stops at the
                        ' first match because only existence matters here.
                        For Each drcheck In dtSupportAll.Select(qrycnt, "code")
                            stsearch = True
                            Exit For
                        Next
                        ' No cached match: a new J62 entry is built from the next free codes,
                        ' followed by its sales ledger and, unless exempt, its tax ledger.
                        If stsearch = False Then

                            ' Both orderings sort code as a number, so the last row holds the
                            ' highest code; a text sort would put "99" after "100". cast(code as
                            ' int) is the SQL Server form and val(code) the Access form, chosen by
                            ' DataFrom.
                            If DataFrom = "server" Then
                                qrycnt = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
                            Else
                                qrycnt = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
                            End If

                            Dim dacnt2 As New OleDb.OleDbDataAdapter(qrycnt, CmpConnection)
                            DSarls = New DataSet
                            dacnt2.Fill(DSarls, "supportall")


                            If DSarls.Tables("supportall").Rows.Count > 0 Then
                                Dim drarls As DataRow = DSarls.Tables("supportall").Rows(DSarls.Tables("supportall").Rows.Count - 1)
                                ' A new entry's codes are one above the last row of the numeric
                                ' sort. code comes from that row's code, scode from its scode and
                                ' tcode from its tcode, not from the largest scode or tcode in the
                                ' table. Example: last row code 12, scode 315, tcode 415 gives 13,
                                ' 316 and 416. The query runs again for each missing group on the
                                ' same connection, so it sees the row just inserted and two new
                                ' groups in one bill get consecutive codes. With no J5 or J6 rows
                                ' at all, the 200, 300 and 400 set at the top are used.
                                saleslastcode = Val(drarls("code")) + 1
                                salescode = drarls("scode") + 1
                                taxcode = drarls("tcode") + 1
                            End If

                            Try

                                '******Insert Ac item
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = CmpConnection
                                ' There are twelve placeholders. Whichever branch runs below binds
                                ' ten of them in column order, and syncs and onbases bind the last
                                ' two.
                                cmd.CommandText = "Insert into supportall(code,parnam,sgcode,scode,sname,tgcode,tcode,tname,tax,[type],syncs,onbases) values(?,?,?,?,?,?,?,?,?,?,?,?)"
                                ' Names come from the first character (T, P or E) and, for T and
                                ' P, the last character (M or S), with the rate formatted to two
                                ' decimals. For rate 5 on a code starting T and ending S, that
                                ' gives "LOCAL SALES 5.00 %" and "LOCAL SALES TAX 5.00 %". Any
                                ' other code binds none of the first ten values, and the insert
                                ' raises into the handler below. The ledger inserts that follow
                                ' still run with whatever salesledger and taxname hold.
                                If Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "T" Then

                                    ' T codes are split by their last character. The short parnam
                                    ' uses LS and the long names use LOCAL SALES, and M codes add
                                    ' MRP to both.
                                    If Microsoft.VisualBasic.Right(dr("tax").ToString, 1) = "M" Then

                                        cmd.Parameters.AddWithValue("@code", saleslastcode)
                                        ' For a T code ending in M at rate 5, parnam reads "LS MRP
                                        ' 5.00 %".
                                        cmd.Parameters.AddWithValue("@parnam", "LS MRP " & Format(dr("ssta"), "0.00") & " %")
                                        ' sgcode J62 is the value both lookups filter on, so a
                                        ' later bill with this rate and type finds this entry.
                                        cmd.Parameters.AddWithValue("@sgcode", "J62")
                                        cmd.Parameters.AddWithValue("@scode", salescode)
                                        cmd.Parameters.AddWithValue("@sname", "LOCAL SALES MRP " & Format(dr("ssta"), "0.00") & " %")
                                        ' salesledger repeats the sname text, so the ledger row
                                        ' below carries the same name as the supportall entry.
                                        salesledger = "LOCAL SALES MRP " & Format(dr("ssta"), "0.00") & " %"
                                        ' tgcode D12 matches the ordno given to the tax ledger
                                        ' inserted below.
                                        cmd.Parameters.AddWithValue("@tgcode", "D12")
                                        cmd.Parameters.AddWithValue("@tcode", taxcode)
                                        cmd.Parameters.AddWithValue("@tname", "LOCAL SALES MRP TAX " & Format(dr("ssta"), "0.00") & " %")
                                        taxname = "LOCAL SALES MRP TAX " & Format(dr("ssta"), "0.00") & " %"
                                        ' The tax column holds the numeric rate, which is the
                                        ' column the lookup compares with ssta.
                                        cmd.Parameters.AddWithValue("@tax", Val(dr("ssta")))
                                        ' The type column holds the full tax code as grouped. With
                                        ' SalInExAccount not "Y", later lookups compare only its
                                        ' first and third characters.
                                        cmd.Parameters.AddWithValue("@type", dr("tax").ToString)
                                    ElseIf Microsoft.VisualBasic.Right(dr("tax").ToString, 1) = "S" Then
                                        cmd.Parameters.AddWithValue("@code", saleslastcode)
                                        ' The short name here has no MRP: rate 5 gives "LS 5.00
                                        ' %".
                                        cmd.Parameters.AddWithValue("@parnam", "LS " & Format(dr("ssta"), "0.00") & " %")
                                        cmd.Parameters.AddWithValue("@sgcode", "J62")
                                        cmd.Parameters.AddWithValue("@scode", salescode)
                                        cmd.Parameters.AddWithValue("@sname", "LOCAL SALES " & Format(dr("ssta"), "0.00") & " %")
                                        salesledger = "LOCAL SALES " & Format(dr("ssta"), "0.00") & " %"
                                        cmd.Parameters.AddWithValue("@tgcode", "D12")
                                        cmd.Parameters.AddWithValue("@tcode", taxcode)
                                        cmd.Parameters.AddWithValue("@tname", "LOCAL SALES TAX " & Format(dr("ssta"), "0.00") & " %")
                                        taxname = "LOCAL SALES TAX " & Format(dr("ssta"), "0.00") & " %"
                                        cmd.Parameters.AddWithValue("@tax", Val(dr("ssta")))
                                        cmd.Parameters.AddWithValue("@type", dr("tax").ToString)
                                    End If


                                ElseIf Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "P" Then
                                    If Microsoft.VisualBasic.Right(dr("tax").ToString, 1) = "M" Then

                                        cmd.Parameters.AddWithValue("@code", saleslastcode)
                                        ' For a P code ending in M at rate 12, parnam reads "LSP
                                        ' MRP 12.00 %".
                                        cmd.Parameters.AddWithValue("@parnam", "LSP MRP " & Format(dr("ssta"), "0.00") & " %")
                                        cmd.Parameters.AddWithValue("@sgcode", "J62")
                                        cmd.Parameters.AddWithValue("@scode", salescode)
                                        cmd.Parameters.AddWithValue("@sname", "LOCAL SALES TAXPAID ON MRP " & Format(dr("ssta"), "0.00") & " %")
                                        salesledger = "LOCAL SALES TAXPAID ON MRP " & Format(dr("ssta"), "0.00") & " %"
                                        cmd.Parameters.AddWithValue("@tgcode", "D12")
                                        cmd.Parameters.AddWithValue("@tcode", taxcode)
                                        cmd.Parameters.AddWithValue("@tname", "LOCAL SALES TAXPAID ON MRP TAX " & Format(dr("ssta"), "0.00") & " %")
                                        taxname = "LOCAL SALES TAXPAID ON MRP TAX " & Format(dr("ssta"), "0.00") & " %"
                                        cmd.Parameters.AddWithValue("@tax", Val(dr("ssta")))
                                        cmd.Parameters.AddWithValue("@type", dr("tax").ToString)
                                    ElseIf Microsoft.VisualBasic.Right(dr("tax").ToString, 1) = "S" Then

                                        cmd.Parameters.AddWithValue("@code", saleslastcode)
                                        cmd.Parameters.AddWithValue("@parnam", "LSP " & Format(dr("ssta"), "0.00") & " %")
                                        cmd.Parameters.AddWithValue("@sgcode", "J62")
                                        cmd.Parameters.AddWithValue("@scode", salescode)
                                        cmd.Parameters.AddWithValue("@sname", "LOCAL SALES TAXPAID " & Format(dr("ssta"), "0.00") & " %")
                                        salesledger = "LOCAL SALES TAXPAID " & Format(dr("ssta"), "0.00") & " %"
                                        cmd.Parameters.AddWithValue("@tgcode", "D12")
                                        cmd.Parameters.AddWithValue("@tcode", taxcode)
                                        cmd.Parameters.AddWithValue("@tname", "LOCAL SALES TAXPAID TAX " & Format(dr("ssta"), "0.00") & " %")
                                        taxname = "LOCAL SALES TAXPAID TAX " & Format(dr("ssta"), "0.00") & " %"
                                        cmd.Parameters.AddWithValue("@tax", Val(dr("ssta")))
                                        cmd.Parameters.AddWithValue("@type", dr("tax").ToString)
                                    End If

                                ElseIf Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "E" Then
                                    cmd.Parameters.AddWithValue("@code", saleslastcode)
                                    cmd.Parameters.AddWithValue("@parnam", "LS EXMT")
                                    cmd.Parameters.AddWithValue("@sgcode", "J62")
                                    cmd.Parameters.AddWithValue("@scode", salescode)
                                    cmd.Parameters.AddWithValue("@sname", "LOCAL SALES EXEMPTED")
                                    salesledger = "LOCAL SALES EXEMPTED"
                                    cmd.Parameters.AddWithValue("@tgcode", "D12")
                                    cmd.Parameters.AddWithValue("@tcode", taxcode)
                                    ' tname is stored on the supportall entry even though the tax
                                    ' ledger insert below is skipped for E.
                                    cmd.Parameters.AddWithValue("@tname", "LOCAL SALES EXEMPTED TAX")
                                    taxname = "LOCAL SALES EXEMPTED TAX"
                                    cmd.Parameters.AddWithValue("@tax", Val(dr("ssta")))
                                    cmd.Parameters.AddWithValue("@type", dr("tax").ToString)
                                End If

                                ' syncs "N" is written on every row this method inserts into
                                ' supportall, ledgername and vouchers.
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@onbases", "stype")
                                cmd.ExecuteNonQuery()
                                ' This call sits inside the Try, so it is skipped when the insert
                                ' raises. The calls after the ledger inserts run either way.
                                Call dataTable_SupportAll()

                            Catch ex As Exception
                                ' Each step's handler shows ErrorInfoForm modally with a step
                                ' number in lblLineNo, then carries on. A failed step does not
                                ' stop the later ones. Numbers 1 to 13 follow the code order of
                                ' this method.
                                ErrorInfoForm.lblLineNo.Text = "1"
                                ' Only these fixed texts reach ErrorInfoForm. The exception
                                ' message itself is not put on the form.
                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name"
                                ' ShowDialog blocks until the user closes the form, so posting
                                ' pauses at each failing step.
                                ErrorInfoForm.ShowDialog()
                            End Try

                            Try
                                Dim cmd0 As New OleDb.OleDbCommand
                                cmd0.Connection = CmpConnection
                                ' Values are positional, so the list must stay in column order.
                                ' Add, Group and Image are bracketed because they are reserved
                                ' words. ordnoid is the group code followed by the id: "J62" and
                                ' 316 give "J62316". Balances start as the text "0.00" on Dr.
                                cmd0.CommandText = "INSERT INTO ledgername(MISC,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"
                                ' misc is NO on every ledger row this method creates.
                                cmd0.Parameters.AddWithValue("@misc", "NO")
                                ' ordno J62 puts the sales ledger under the same group code as the
                                ' supportall entry's sgcode.
                                cmd0.Parameters.AddWithValue("@ordno", "J62")
                                ' ID is the incremented scode, so the ledger and the supportall
                                ' entry share the number.
                                cmd0.Parameters.AddWithValue("@ID", salescode)
                                cmd0.Parameters.AddWithValue("@ordnoid", "J62" & salescode.ToString)
                                cmd0.Parameters.AddWithValue("@lname", salesledger)
                                cmd0.Parameters.AddWithValue("@ref", "O")
                                ' Address, contact and registration fields are all left empty on a
                                ' generated ledger.
                                cmd0.Parameters.AddWithValue("@add", "")
                                cmd0.Parameters.AddWithValue("@add1", "")
                                cmd0.Parameters.AddWithValue("@city", "")
                                cmd0.Parameters.AddWithValue("@paradd", "")
                                cmd0.Parameters.AddWithValue("@paradd1", "")
                                cmd0.Parameters.AddWithValue("@office", "")
                                cmd0.Parameters.AddWithValue("@office1", "")
                                cmd0.Parameters.AddWithValue("@mobile", "")
                                cmd0.Parameters.AddWithValue("@phone", "")
                                cmd0.Parameters.AddWithValue("@Email", "")
                                cmd0.Parameters.AddWithValue("@Web", "")
                                cmd0.Parameters.AddWithValue("@confir", "")
                                cmd0.Parameters.AddWithValue("@desi", "")
                                cmd0.Parameters.AddWithValue("@sthed", "")
                                cmd0.Parameters.AddWithValue("@stno", "")
                                cmd0.Parameters.AddWithValue("@csthed", "")
                                cmd0.Parameters.AddWithValue("@cstno", "")
                                cmd0.Parameters.AddWithValue("@dlhed", "")
                                cmd0.Parameters.AddWithValue("@dlno", "")
                                cmd0.Parameters.AddWithValue("@optype", "Dr")
                                cmd0.Parameters.AddWithValue("@opening", "0.00")
                                cmd0.Parameters.AddWithValue("@debit", "0.00")
                                cmd0.Parameters.AddWithValue("@credit", "0.00")
                                cmd0.Parameters.AddWithValue("@balance", "0.00")
                                cmd0.Parameters.AddWithValue("@baltype", "Dr")
                                cmd0.Parameters.AddWithValue("@group", "")
                                cmd0.Parameters.AddWithValue("@image", "")
                                cmd0.Parameters.AddWithValue("@trans", "")
                                cmd0.Parameters.AddWithValue("@type", "")
                                cmd0.Parameters.AddWithValue("@price", "")
                                cmd0.Parameters.AddWithValue("@duedays", "0")
                                cmd0.Parameters.AddWithValue("@tax", "0")
                                cmd0.Parameters.AddWithValue("@limit", 0)
                                cmd0.Parameters.AddWithValue("@no1", 0)
                                cmd0.Parameters.AddWithValue("@no2", 0)
                                cmd0.Parameters.AddWithValue("@con", "")
                                cmd0.Parameters.AddWithValue("@rate", "")
                                cmd0.Parameters.AddWithValue("@form", "")
                                cmd0.Parameters.AddWithValue("@addis", 0)
                                cmd0.Parameters.AddWithValue("@bddis", 0)
                                cmd0.Parameters.AddWithValue("@disc1", 0)
                                cmd0.Parameters.AddWithValue("@disc2", 0)
                                cmd0.Parameters.AddWithValue("@mr", "")
                                cmd0.Parameters.AddWithValue("@area", "")
                                cmd0.Parameters.AddWithValue("@rout", "")
                                cmd0.Parameters.AddWithValue("@reasion", "")
                                cmd0.Parameters.AddWithValue("@mob2", "")
                                cmd0.Parameters.AddWithValue("@mob3", "")
                                cmd0.Parameters.AddWithValue("@mob4", "")
                                cmd0.Parameters.AddWithValue("@email2", "")
                                cmd0.Parameters.AddWithValue("@email3", "")
                                cmd0.Parameters.AddWithValue("@email4", "")
                                ' Creator and create time pass through EncryptDecrypt.EncryptData,
                                ' with the time formatted dd-MM-yyyy HH:mm:ss. The modifier fields
                                ' hold the encrypted empty string, and edt gets today's date with
                                ' no time.
                                cmd0.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                cmd0.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                cmd0.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                cmd0.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                                cmd0.Parameters.AddWithValue("@edt", Now.Date)
                                cmd0.Parameters.AddWithValue("@syncs", "N")
                                cmd0.ExecuteNonQuery()

                            Catch ex As Exception
                                ErrorInfoForm.lblLineNo.Text = "2"
                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name"
                                ErrorInfoForm.ShowDialog()
                            End Try

                            ' Exempt (E) groups get a sales ledger but no tax ledger; the item
                            ' loop likewise writes a separate tax line only for T.
                            If Microsoft.VisualBasic.Left(dr("tax").ToString, 1) <> "E" Then
                                Try
                                    Dim cmd0 As New OleDb.OleDbCommand
                                    cmd0.Connection = CmpConnection
                                    ' The column list and values are those of the sales ledger
                                    ' insert. Only ordno, ID, ordnoid and Lname differ.
                                    cmd0.CommandText = "INSERT INTO ledgername(misc,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?, ?, ?, ?, ?, ?,?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"
                                    cmd0.Parameters.AddWithValue("@misc", "NO")
                                    ' D12 here matches the tgcode written to supportall for the
                                    ' same entry.
                                    cmd0.Parameters.AddWithValue("@ordno", "D12")
                                    ' ID is taxcode, one above the tcode of the last row in the
                                    ' numeric sort.
                                    cmd0.Parameters.AddWithValue("@ID", taxcode)
                                    cmd0.Parameters.AddWithValue("@ordnoid", "D12" & taxcode.ToString)
                                    ' taxname was set by the same branch that set salesledger, so
                                    ' both ledgers match the entry's names.
                                    cmd0.Parameters.AddWithValue("@lname", taxname)
                                    cmd0.Parameters.AddWithValue("@ref", "O")
                                    cmd0.Parameters.AddWithValue("@add", "")
                                    cmd0.Parameters.AddWithValue("@add1", "")
                                    cmd0.Parameters.AddWithValue("@city", "")
                                    cmd0.Parameters.AddWithValue("@paradd", "")
                                    cmd0.Parameters.AddWithValue("@paradd1", "")
                                    cmd0.Parameters.AddWithValue("@office", "")
                                    cmd0.Parameters.AddWithValue("@office1", "")
                                    cmd0.Parameters.AddWithValue("@mobile", "")
                                    cmd0.Parameters.AddWithValue("@phone", "")
                                    cmd0.Parameters.AddWithValue("@Email", "")
                                    cmd0.Parameters.AddWithValue("@Web", "")
                                    cmd0.Parameters.AddWithValue("@confir", "")
                                    cmd0.Parameters.AddWithValue("@desi", "")
                                    cmd0.Parameters.AddWithValue("@sthed", "")
                                    cmd0.Parameters.AddWithValue("@stno", "")
                                    cmd0.Parameters.AddWithValue("@csthed", "")
                                    cmd0.Parameters.AddWithValue("@cstno", "")
                                    cmd0.Parameters.AddWithValue("@dlhed", "")
                                    cmd0.Parameters.AddWithValue("@dlno", "")
                                    cmd0.Parameters.AddWithValue("@optype", "Dr")
                                    cmd0.Parameters.AddWithValue("@opening", "0.00")
                                    cmd0.Parameters.AddWithValue("@debit", "0.00")
                                    cmd0.Parameters.AddWithValue("@credit", "0.00")
                                    cmd0.Parameters.AddWithValue("@balance", "0.00")
                                    cmd0.Parameters.AddWithValue("@baltype", "Dr")
                                    cmd0.Parameters.AddWithValue("@group", "")
                                    cmd0.Parameters.AddWithValue("@image", "")
                                    cmd0.Parameters.AddWithValue("@trans", "")
                                    cmd0.Parameters.AddWithValue("@type", "")
                                    cmd0.Parameters.AddWithValue("@price", "")
                                    cmd0.Parameters.AddWithValue("@duedays", "0")
                                    cmd0.Parameters.AddWithValue("@tax", "0")
                                    cmd0.Parameters.AddWithValue("@limit", 0)
                                    cmd0.Parameters.AddWithValue("@no1", 0)
                                    cmd0.Parameters.AddWithValue("@no2", 0)
                                    cmd0.Parameters.AddWithValue("@con", "")
                                    cmd0.Parameters.AddWithValue("@rate", "")
                                    cmd0.Parameters.AddWithValue("@form", "")
                                    cmd0.Parameters.AddWithValue("@addis", 0)
                                    cmd0.Parameters.AddWithValue("@bddis", 0)
                                    cmd0.Parameters.AddWithValue("@disc1", 0)
                                    cmd0.Parameters.AddWithValue("@disc2", 0)
                                    cmd0.Parameters.AddWithValue("@mr", "")
                                    cmd0.Parameters.AddWithValue("@area", "")
                                    cmd0.Parameters.AddWithValue("@rout", "")
                                    cmd0.Parameters.AddWithValue("@reasion", "")
                                    cmd0.Parameters.AddWithValue("@mob2", "")
                                    cmd0.Parameters.AddWithValue("@mob3", "")
                                    cmd0.Parameters.AddWithValue("@mob4", "")
                                    cmd0.Parameters.AddWithValue("@email2", "")
                                    cmd0.Parameters.AddWithValue("@email3", "")
                                    cmd0.Parameters.AddWithValue("@email4", "")
                                    cmd0.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                    cmd0.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    cmd0.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                    cmd0.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                                    cmd0.Parameters.AddWithValue("@edt", Now.Date)
                                    cmd0.Parameters.AddWithValue("@syncs", "N")
                                    cmd0.ExecuteNonQuery()
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "3"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try
                            End If
                            ' Both calls run once per created group, whether or not that group's
                            ' inserts succeeded.
                            Call dataTable_SupportAll()
                            Call dataTable_Ledgers()

                        Else
                            ' A cached match exists, and the entry itself is kept. Only its sales
                            ' and tax ledgers are checked, and each is created if its id is
                            ' missing from ledgername.
                            Dim dsSupportAll As New DataSet
                            ' Every matching row is visited in code order, not only the first, so
                            ' several J62 entries with the same rate and type each get their
                            ' ledgers checked.
                            For Each drcheck In dtSupportAll.Select(qrycnt, "code")
                                ' Repeats the filter's test in code, on trimmed types. IIf
                                ' evaluates both comparisons, but only the one picked by
                                ' SalInExAccount decides.
                                If drcheck("tax") = dr("ssta") And IIf(Setting.SalInExAccount = "Y", Trim(drcheck("Type").ToString) = Trim(dr("tax").ToString), Mid(Trim(drcheck("Type").ToString), 1, 1) = Mid(Trim(dr("tax").ToString), 1, 1) And Mid(Trim(drcheck("Type").ToString), 3, 1) = Mid(Trim(dr("tax").ToString), 3, 1)) Then

                                    '*************Check all ledger
                                    acccode = "select id from ledgername where id=?"
                                    ' Existence is checked on id alone, with no ordno condition. A
                                    ' ledger with that id under any group counts as present, and
                                    ' none is created.
                                    Dim adp1 As New OleDb.OleDbDataAdapter(acccode, CmpConnection)
                                    ' scode is bound as text against the id column, and the ledger
                                    ' inserted below uses the same scode for ID.
                                    adp1.SelectCommand.Parameters.AddWithValue("@id", drcheck("scode").ToString)
                                    adp1.Fill(dsSupportAll, "tds")

                                    ' Zero rows means no ledger has that id, so one is created
                                    ' from the entry's own sname.
                                    If dsSupportAll.Tables("tds").Rows.Count = 0 Then

                                        Try
                                            Dim cmd0 As New OleDb.OleDbCommand
                                            cmd0.Connection = CmpConnection
                                            cmd0.CommandText = "INSERT INTO ledgername(misc,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?, ?, ?, ?, ?, ?, ?, ?,?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"
                                            cmd0.Parameters.AddWithValue("@misc", "NO")
                                            cmd0.Parameters.AddWithValue("@ordno", "J62")
                                            ' Unlike the new-entry path, ID and Lname come from
                                            ' the cached supportall row's scode and sname.
                                            cmd0.Parameters.AddWithValue("@ID", drcheck("scode"))
                                            cmd0.Parameters.AddWithValue("@ordnoid", "J62" & drcheck("scode").ToString)
                                            cmd0.Parameters.AddWithValue("@lname", drcheck("sname"))
                                            cmd0.Parameters.AddWithValue("@ref", "O")
                                            cmd0.Parameters.AddWithValue("@add", "")
                                            cmd0.Parameters.AddWithValue("@add1", "")
                                            cmd0.Parameters.AddWithValue("@city", "")
                                            cmd0.Parameters.AddWithValue("@paradd", "")
                                            cmd0.Parameters.AddWithValue("@paradd1", "")
                                            cmd0.Parameters.AddWithValue("@office", "")
                                            cmd0.Parameters.AddWithValue("@office1", "")
                                            cmd0.Parameters.AddWithValue("@mobile", "")
                                            cmd0.Parameters.AddWithValue("@phone", "")
                                            cmd0.Parameters.AddWithValue("@Email", "")
                                            cmd0.Parameters.AddWithValue("@Web", "")
                                            cmd0.Parameters.AddWithValue("@confir", "")
                                            cmd0.Parameters.AddWithValue("@desi", "")
                                            cmd0.Parameters.AddWithValue("@sthed", "")
                                            cmd0.Parameters.AddWithValue("@stno", "")
                                            cmd0.Parameters.AddWithValue("@csthed", "")
                                            cmd0.Parameters.AddWithValue("@cstno", "")
                                            cmd0.Parameters.AddWithValue("@dlhed", "")
                                            cmd0.Parameters.AddWithValue("@dlno", "")
                                            cmd0.Parameters.AddWithValue("@optype", "Dr")
                                            cmd0.Parameters.AddWithValue("@opening", "0.00")
                                            cmd0.Parameters.AddWithValue("@debit", "0.00")
                                            cmd0.Parameters.AddWithValue("@credit", "0.00")
                                            cmd0.Parameters.AddWithValue("@balance", "0.00")
                                            cmd0.Parameters.AddWithValue("@baltype", "Dr")
                                            cmd0.Parameters.AddWithValue("@group", "")
                                            cmd0.Parameters.AddWithValue("@image", "")
                                            cmd0.Parameters.AddWithValue("@trans", "")
                                            cmd0.Parameters.AddWithValue("@type", "")
                                            cmd0.Parameters.AddWithValue("@price", "")
                                            cmd0.Parameters.AddWithValue("@duedays", "0")
                                            cmd0.Parameters.AddWithValue("@tax", "0")
                                            cmd0.Parameters.AddWithValue("@limit", 0)
                                            cmd0.Parameters.AddWithValue("@no1", 0)
                                            cmd0.Parameters.AddWithValue("@no2", 0)
                                            cmd0.Parameters.AddWithValue("@con", "")
                                            cmd0.Parameters.AddWithValue("@rate", "")
                                            cmd0.Parameters.AddWithValue("@form", "")
                                            cmd0.Parameters.AddWithValue("@addis", 0)
                                            cmd0.Parameters.AddWithValue("@bddis", 0)
                                            cmd0.Parameters.AddWithValue("@disc1", 0)
                                            cmd0.Parameters.AddWithValue("@disc2", 0)
                                            cmd0.Parameters.AddWithValue("@mr", "")
                                            cmd0.Parameters.AddWithValue("@area", "")
                                            cmd0.Parameters.AddWithValue("@rout", "")
                                            cmd0.Parameters.AddWithValue("@reasion", "")
                                            cmd0.Parameters.AddWithValue("@mob2", "")
                                            cmd0.Parameters.AddWithValue("@mob3", "")
                                            cmd0.Parameters.AddWithValue("@mob4", "")
                                            cmd0.Parameters.AddWithValue("@email2", "")
                                            cmd0.Parameters.AddWithValue("@email3", "")
                                            cmd0.Parameters.AddWithValue("@email4", "")
                                            cmd0.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                            cmd0.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                            cmd0.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                            cmd0.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                                            cmd0.Parameters.AddWithValue("@edt", Now.Date)
                                            cmd0.Parameters.AddWithValue("@syncs", "N")
                                            cmd0.ExecuteNonQuery()
                                            ' dataTable_Ledgers is called inside the Try, so it
                                            ' runs only after a successful insert.
                                            Call dataTable_Ledgers()
                                        Catch ex As Exception
                                            ErrorInfoForm.lblLineNo.Text = "4"
                                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                            ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                            ErrorInfoForm.ShowDialog()
                                        End Try

                                    End If
                                    ' The same E rule as at ledger creation: only non-exempt
                                    ' entries have their tax ledger checked and created.
                                    If Microsoft.VisualBasic.Left(drcheck("type").ToString, 1) <> "E" Then
                                        acccode = "select id from ledgername where id=?"
                                        Dim adp2 As New OleDb.OleDbDataAdapter(acccode, CmpConnection)
                                        adp2.SelectCommand.Parameters.AddWithValue("@id", drcheck("tcode").ToString)
                                        ' A fresh DataSet, so the tax check starts with no rows
                                        ' left from the sales check.
                                        dsSupportAll = New DataSet
                                        adp2.Fill(dsSupportAll, "ttds")
                                        ' A missing tax ledger is created from the cached entry's
                                        ' tcode and tname under group D12.
                                        If dsSupportAll.Tables("ttds").Rows.Count = 0 Then
                                            Try
                                                Dim cmd0 As New OleDb.OleDbCommand
                                                cmd0.Connection = CmpConnection
                                                cmd0.CommandText = "INSERT INTO ledgername(misc,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?, ?, ?, ?, ?, ?, ?,?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"
                                                cmd0.Parameters.AddWithValue("@misc", "NO")
                                                cmd0.Parameters.AddWithValue("@ordno", "D12")
                                                cmd0.Parameters.AddWithValue("@ID", drcheck("tcode"))
                                                cmd0.Parameters.AddWithValue("@ordnoid", "D12" & drcheck("tcode").ToString)
                                                cmd0.Parameters.AddWithValue("@lname", drcheck("tname"))
                                                cmd0.Parameters.AddWithValue("@ref", "O")
                                                cmd0.Parameters.AddWithValue("@add", "")
                                                cmd0.Parameters.AddWithValue("@add1", "")
                                                cmd0.Parameters.AddWithValue("@city", "")
                                                cmd0.Parameters.AddWithValue("@paradd", "")
                                                cmd0.Parameters.AddWithValue("@paradd1", "")
                                                cmd0.Parameters.AddWithValue("@office", "")
                                                cmd0.Parameters.AddWithValue("@office1", "")
                                                cmd0.Parameters.AddWithValue("@mobile", "")
                                                cmd0.Parameters.AddWithValue("@phone", "")
                                                cmd0.Parameters.AddWithValue("@Email", "")
                                                cmd0.Parameters.AddWithValue("@Web", "")
                                                cmd0.Parameters.AddWithValue("@confir", "")
                                                cmd0.Parameters.AddWithValue("@desi", "")
                                                cmd0.Parameters.AddWithValue("@sthed", "")
                                                cmd0.Parameters.AddWithValue("@stno", "")
                                                cmd0.Parameters.AddWithValue("@csthed", "")
                                                cmd0.Parameters.AddWithValue("@cstno", "")
                                                cmd0.Parameters.AddWithValue("@dlhed", "")
                                                cmd0.Parameters.AddWithValue("@dlno", "")
                                                cmd0.Parameters.AddWithValue("@optype", "Dr")
                                                cmd0.Parameters.AddWithValue("@opening", "0.00")
                                                cmd0.Parameters.AddWithValue("@debit", "0.00")
                                                cmd0.Parameters.AddWithValue("@credit", "0.00")
                                                cmd0.Parameters.AddWithValue("@balance", "0.00")
                                                cmd0.Parameters.AddWithValue("@baltype", "Dr")
                                                cmd0.Parameters.AddWithValue("@group", "")
                                                cmd0.Parameters.AddWithValue("@image", "")
                                                cmd0.Parameters.AddWithValue("@trans", "")
                                                cmd0.Parameters.AddWithValue("@type", "")
                                                cmd0.Parameters.AddWithValue("@price", "")
                                                cmd0.Parameters.AddWithValue("@duedays", "0")
                                                cmd0.Parameters.AddWithValue("@tax", "0")
                                                cmd0.Parameters.AddWithValue("@limit", 0)
                                                cmd0.Parameters.AddWithValue("@no1", 0)
                                                cmd0.Parameters.AddWithValue("@no2", 0)
                                                cmd0.Parameters.AddWithValue("@con", "")
                                                cmd0.Parameters.AddWithValue("@rate", "")
                                                cmd0.Parameters.AddWithValue("@form", "")
                                                cmd0.Parameters.AddWithValue("@addis", 0)
                                                cmd0.Parameters.AddWithValue("@bddis", 0)
                                                cmd0.Parameters.AddWithValue("@disc1", 0)
                                                cmd0.Parameters.AddWithValue("@disc2", 0)
                                                cmd0.Parameters.AddWithValue("@mr", "")
                                                cmd0.Parameters.AddWithValue("@area", "")
                                                cmd0.Parameters.AddWithValue("@rout", "")
                                                cmd0.Parameters.AddWithValue("@reasion", "")
                                                cmd0.Parameters.AddWithValue("@mob2", "")
                                                cmd0.Parameters.AddWithValue("@mob3", "")
                                                cmd0.Parameters.AddWithValue("@mob4", "")
                                                cmd0.Parameters.AddWithValue("@email2", "")
                                                cmd0.Parameters.AddWithValue("@email3", "")
                                                cmd0.Parameters.AddWithValue("@email4", "")
                                                cmd0.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                                cmd0.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                                cmd0.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                                cmd0.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                                                cmd0.Parameters.AddWithValue("@edt", Now.Date)
                                                cmd0.Parameters.AddWithValue("@syncs", "N")
                                                cmd0.ExecuteNonQuery()
                                                Call dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "5"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                    End If

                                End If
                            Next


                        End If
                    Next

                End If
                ' With QtyInLedger other than "Y", these stay 0, so icode, iqty and irate are 0 on
                ' every party and cash line.
                Dim qtyQrycnt As Double = 0
                Dim qtyrate As Double = 0
                Dim qtyqty As Double = 0

                ' Only with QtyInLedger "Y" is dis read a second time, this time line by line
                ' rather than grouped.
                If Setting.QtyInLedger = "Y" Then
                    '*************GET QTY,RATE and ITEM CODE if Single/Item WISE in bill wise account
                    Dim cmdstk As New OleDb.OleDbCommand
                    cmdstk.Connection = CmpConnection
                    ' There is no GROUP BY, so every qualifying dis row of the bill comes back on
                    ' its own. There is no ORDER BY either, so the last row is whichever row the
                    ' database returns last.
                    cmdstk.CommandText = "select qty,rate,code,flag from dis where voucher=" & voucherno & " and vcn=? and mfritem<>" & "'DELETE'" & " and mfritem<>" & "'CANCEL'" & " "
                    cmdstk.Parameters.AddWithValue("@vcn", If(entryno, ""))
                    Dim dastk1 As New OleDb.OleDbDataAdapter(cmdstk)
                    Dim dsstk As New DataSet

                    dastk1.Fill(dsstk, "dis")
                    ' Each row overwrites all three values, so only the last row returned reaches
                    ' the voucher lines. Flag "5" rows keep their qty sign and all others are
                    ' negated, so qty 3 on an ordinary row is stored as -3. With no rows all three
                    ' stay 0.
                    For Each CmDRrecord As DataRow In dsstk.Tables(0).Rows
                        If CmDRrecord("flag") = "5" Then
                            qtyQrycnt = CmDRrecord("code")
                            qtyqty = CmDRrecord("qty")
                            qtyrate = CmDRrecord("rate")
                        Else
                            qtyQrycnt = CmDRrecord("code")
                            qtyqty = (CmDRrecord("qty") * -1)
                            qtyrate = CmDRrecord("rate")
                        End If
                    Next
                End If

                ' CASH: when the party is not 2001, a party line is written first on drvoucher's
                ' side, pointing to 2001, with debit and credit both 0. The amount goes only on
                ' the 2001 line that follows.
                If r("status").ToString = "CASH" Then
                    Try
                        If r("codep").ToString <> "2001" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            ' voucher comes from the bill row, not from the voucherno argument
                            ' used to read dis.
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", r("codep").ToString)
                            ' Convert.ToDateTime raises on a value it cannot read as a date. The
                            ' step handler then shows step 6, and neither CASH line is written.
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            ' No LedgerBalanceUpdate_dtLedger call is made for this zero-amount
                            ' line.
                            If drvoucher = "Dr" Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", "2001")
                            ' Creator and modifier fields are copied from the bill row as they
                            ' are, without the EncryptData step used for new ledgers.
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            ' eno starts at 0 on every call and goes up by one for each voucher
                            ' line, with the same value in e_no and eno. A bill's lines are
                            ' therefore numbered 1, 2, 3 in write order. If an insert raises after
                            ' eno was raised, that number is not used.
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@mr", r("mr"))
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            ' Appending String.Empty makes gene1 and ccode strings whatever the
                            ' column type.
                            cmd.Parameters.AddWithValue("@gene1", r("gene1") & String.Empty)
                            cmd.Parameters.AddWithValue("@ccode", r("ccode") & String.Empty)
                            cmd.Parameters.AddWithValue("@icode", qtyQrycnt)
                            cmd.Parameters.AddWithValue("@iqty", qtyqty)
                            cmd.Parameters.AddWithValue("@irate", qtyrate)
                            cmd.ExecuteNonQuery()
                        End If

                        ' The 2001 line is written for every CASH bill, whether or not the party
                        ' line above was.
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = CmpConnection
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "2001")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                        If drvoucher = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            ' Math.Round rounds half to even by default, and Abs drops the sign
                            ' because cd carries the side. With Deci 2, 0.125 becomes 0.12 and
                            ' -10.375 becomes 10.38. LedgerBalanceUpdate_dtLedger gets the same
                            ' rounded amount and side as the voucher line.
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            ' Only the party and cash lines update the in-memory balances through
                            ' LedgerBalanceUpdate_dtLedger. The store, item, tax, excise, round
                            ' and other-charge lines make no such call.
                            LedgerBalanceUpdate_dtLedger("2001", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger("2001", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)), "Cr")
                        End If
                        ' The 2001 line points back to the party. When the party is 2001 itself,
                        ' pcode1 is left empty here and filled with the sales ledger code at the
                        ' end.
                        If r("codep").ToString <> "2001" Then
                            cmd.Parameters.AddWithValue("@pcode1", r("codep"))
                        Else
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        End If
                        cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                        ' The 2001 line gets eno 2 when the party line above was written, and 1
                        ' otherwise.
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", bookname)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", r("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", r("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", r("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", r("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", qtyQrycnt)
                        cmd.Parameters.AddWithValue("@iqty", qtyqty)
                        cmd.Parameters.AddWithValue("@irate", qtyrate)
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        ' Step 6 covers both CASH lines, so a failure in the party line skips the
                        ' 2001 line as well.
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                        ErrorInfoForm.ShowDialog()
                    End Try

                ElseIf r("status").ToString = "SPLIT" Then
                    ' SPLIT: the cash part goes to 2001 and final goes to the party, both on
                    ' drvoucher's side and each pointing to the other. Example: a 1000 sale with
                    ' cash 400 and final 600 posts 2001 Dr 400 and party Dr 600; the item lines
                    ' supply Cr 1000.
                    Try
                        '************Cash Voucher
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = CmpConnection
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "2001")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                        If drvoucher = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            ' Cash is rounded to Setting.Deci before the sign is dropped: cash
                            ' 400.456 with Deci 2 posts 400.46.
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger("2001", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger("2001", Math.Abs(Math.Round(Val(r("cash")), Setting.Deci)), "Cr")
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", r("codep"))
                        cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", bookname)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", r("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", r("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", r("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", r("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", qtyQrycnt)
                        cmd.Parameters.AddWithValue("@iqty", qtyqty)
                        cmd.Parameters.AddWithValue("@irate", qtyrate)
                        ' Written before the party line, so under SPLIT the cash line takes the
                        ' lower eno.
                        cmd.ExecuteNonQuery()

                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = CmpConnection
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                        ' The party line carries final alone, not final + cash.
                        cmd.Parameters.AddWithValue("@pcode", r("codep").ToString)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                        If drvoucher = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("final")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger(r("codep"), Math.Abs(Math.Round(Val(r("final")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("final")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger(r("codep"), Math.Abs(Math.Round(Val(r("final")), Setting.Deci)), "Cr")
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", "2001")
                        cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", bookname)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", r("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", r("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", r("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", r("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", qtyQrycnt)
                        cmd.Parameters.AddWithValue("@iqty", qtyqty)
                        cmd.Parameters.AddWithValue("@irate", qtyrate)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ' Both SPLIT lines share this Try, so if the cash line fails the party
                        ' line is not written either.
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Else
                    '*****NETT
                    Try
                        ' Any status other than CASH or SPLIT lands here: the whole final goes to
                        ' the party. pcode1 stays empty until the update at the end fills it with
                        ' the sales ledger code.
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = CmpConnection
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", r("codep").ToString)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                        If drvoucher = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("final")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger(r("codep"), Math.Abs(Math.Round(Val(r("final")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("final")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger(r("codep"), Math.Abs(Math.Round(Val(r("final")), Setting.Deci)), "Cr")
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", "")
                        cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", bookname)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", r("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", r("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", r("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", r("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", qtyQrycnt)
                        cmd.Parameters.AddWithValue("@iqty", qtyqty)
                        cmd.Parameters.AddWithValue("@irate", qtyrate)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "8"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' An empty filter makes DataTable.Select return every row. Unless the store block
                ' below sets it, the item loop therefore posts all groups.
                Dim godwoncheck As String = String.Empty
                '***********if DIFFERENT STORE OTHER ACCOUNT CODE THEN RUN THIS
                If Setting.Store <> "01" And Setting.StoreAsk = "E" And Setting.StoreItemWise_AutoSelection = "Y" And r("type") = "S" And Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then
                    ' The store code is quoted into the filter as text, so godwon must match it
                    ' character for character.
                    godwoncheck = "godwon='" & Setting.StoreItemWise_StoreCode & "'"

                    ' The sums restart at 0 so that values left by earlier code do not leak in.
                    ' With two store groups of 600 and 400, stapamo ends at 1000.
                    stepamo = 0
                    stapamo = 0
                    stamamo = 0
                    ' Only this store's groups are summed into one line, with their rates and tax
                    ' codes merged. The sort order does not change the sums.
                    For Each dr As DataRow In daSetTemp.Tables("dis").Select(godwoncheck, "ssta,tax")
                        stepamo = stepamo + dr("excise")
                        stapamo = stapamo + dr("rate_qty_dis")
                        stamamo = stamamo + dr("sstaamo")
                    Next
                    ' The store line is written when either the amount or the tax sum is nonzero.
                    ' Its value is amount, tax and excise together: 1000 + 50 + 20 posts 1070.
                    If stamamo <> 0 Or stapamo <> 0 Then
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = CmpConnection
                        ' This line and the item, tax, excise, round and other-charge lines use
                        ' the short column list. mr, gene1, ccode, icode, iqty and irate are
                        ' written only on the party and cash lines.
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                        ' Ledger 177 takes this store's total in place of separate sales and tax
                        ' lines per rate.
                        cmd.Parameters.AddWithValue("@pcode", "177")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                        ' With crvoucher "Cr", a positive amount total is credited and anything
                        ' else debited. With crvoucher "Dr", only a negative total is debited, and
                        ' zero or above is credited.
                        If crvoucher = "Cr" Then
                            ' On a sale with amount 1000, tax 50 and excise 20, the line is Cr
                            ' 1070. Amount -1000 with tax -50 gives Dr 1050. Amount 100 with tax
                            ' -150 gives Cr 50, because the side follows the amount alone while
                            ' the value is the absolute sum.
                            If stapamo > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            If stapamo < 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", bookname)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", r("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.ExecuteNonQuery()

                    End If

                    ' The filter now excludes the store code, so the groups already summed into
                    ' the 177 line are not posted again in the item loop.
                    godwoncheck = "godwon<>'" & Setting.StoreItemWise_StoreCode & "'"
                End If

                '***OTHER STORE ACCOUNT CODE
                For Each dr As DataRow In daSetTemp.Tables("dis").Select(godwoncheck, "ssta,tax")
                    ' Each group has its own Try, so a failure in one group shows step 9 and the
                    ' loop moves on to the next group.
                    Try
                        ' With salun set on the bill, codes and amounts come straight from the
                        ' group. Otherwise the first dtSupportAll row passing the same test as the
                        ' creation lookup supplies the codes, and that loop exits after it.
                        If dr("mfrmisc1") <> "" Then
                            stepamo = dr("excise")
                            stapamo = dr("rate_qty_dis")
                            stamamo = dr("sstaamo")
                            ' salescode and taxcode are overwritten for each group, so after the
                            ' loop they hold the last group's codes.
                            salescode = dr("mfrmisc1")
                            taxcode = dr("mfrmisc2")
                        Else
                            ' The filter matches the creation lookup but has no sort order here,
                            ' so the first matching row in table order supplies the codes.
                            qrycnt = "sgcode='J62' and tax=" & dr("ssta") & " " & IIf(Setting.SalInExAccount = "Y", " and type='" & dr("tax") & "'", " and substring(type,1,1)='" & Mid(dr("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(dr("tax"), 3, 1) & "'")
                            For Each drcheck In dtSupportAll.Select(qrycnt)
                                ' An error inside this inner Try is dropped without a message, and
                                ' the loop moves on to the next matching row.
                                Try
                                    stepamo = dr("excise")
                                    stapamo = dr("rate_qty_dis")
                                    stamamo = dr("sstaamo")
                                    ' taxname is overwritten with the entry's TNAME. Only the
                                    ' codes set below reach the voucher lines.
                                    salesname = drcheck("sname").ToString
                                    taxname = drcheck("TNAME").ToString
                                    salescode = drcheck("scode")
                                    taxcode = drcheck("tcode")
                                    Dim ssta As Double = drcheck("tax")
                                    Dim stype As String = drcheck("Type")
                                    Exit For
                                Catch ex As Exception
                                End Try
                            Next
                        End If

                        ' Excise is rounded to a whole unit before the sales and excise lines when
                        ' both settings are "Y". Rounding is half to even: 12.5 gives 12 and 12.6
                        ' gives 13.
                        If Setting.Excise = "Y" And Setting.ExciseRound = "Y" Then
                            stepamo = Math.Round(stepamo, 0)
                        End If

                        ' A group with zero amount and zero tax writes no lines, even if its
                        ' excise is nonzero.
                        If stapamo <> 0 Or stamamo <> 0 Then
                            '*****Item Credit
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            ' The sales line posts to the group's scode, or to salun when the bill
                            ' sets it.
                            cmd.Parameters.AddWithValue("@pcode", salescode.ToString)
                            ' sgrp keeps the code of the last sales line written, for the pcode1
                            ' fill at the end.
                            sgrp = salescode.ToString
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            ' Side of the sales line: on a sale a positive amount is credited and
                            ' a negative one debited; on R, W and C it is the reverse. Type P
                            ' lines include the tax in this amount, while T and E lines do not.
                            ' Excise is folded in unless ExciseAccount is "Y", in which case it
                            ' goes to its own line on 161. Example with amount 1000, tax 50,
                            ' excise 20: a P line posts 1070, or 1050 when ExciseAccount is "Y". A
                            ' T line posts 1020 or 1000, with the 50 on its own tax line.
                            If r("type") = "S" Then

                                ' Because the test is strictly above 0, a sale group with zero
                                ' amount and nonzero tax falls to the Dr branch. Example: amount
                                ' -200, tax -10, no excise on a T group gives Dr 200.
                                If stapamo > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    If Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stamamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stepamo), Setting.Deci)))
                                        End If
                                    End If
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stamamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stepamo), Setting.Deci)))
                                        End If
                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If

                            Else
                                ' On R, W and C an amount of exactly 0 falls to the Cr branch.
                                If stapamo > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")

                                    If Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stamamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stapamo + stepamo), Setting.Deci)))
                                        End If
                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    If Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stamamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stamamo + stepamo), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stapamo + stepamo), Setting.Deci)))
                                        End If
                                    End If
                                End If

                            End If
                            ' pcode1 points to the party, as it does on the tax, excise, round and
                            ' other-charge lines.
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)

                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                            '***item tax credit
                            If (Microsoft.VisualBasic.Left(dr("tax").ToString, 1) = "T") And stamamo <> 0 Then
                                '*****Item Tax Voucher Credit
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = CmpConnection
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                                ' taxcode is the group's tcode, or taxun when the bill sets salun.
                                cmd.Parameters.AddWithValue("@pcode", taxcode.ToString)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                                If r("type") = "S" Then
                                    ' On a sale, tax 50 posts Cr 50 and tax -50 posts Dr 50.
                                    If stamamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stamamo), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stamamo), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    ' On R, W and C, tax 50 posts Dr 50 and tax -50 posts Cr 50.
                                    If stamamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stamamo), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stamamo), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", bookname)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", r("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.ExecuteNonQuery()
                            End If

                            '***item excise tax credit
                            If stepamo <> 0 And Setting.ExciseAccount = "Y" Then
                                '*****Item Excise Tax Voucher Credit
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = CmpConnection
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "161")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                                If r("type") = "S" Then
                                    If stepamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stepamo), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stepamo), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If stepamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(stepamo), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(stepamo), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", bookname)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", r("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales and Tax Voucher "
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next


                ' A round-off line on ledger 121 is written only when Round is nonzero.
                If r("Round") <> 0 Then
                    Try
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = CmpConnection
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                        ' Ledger 121 takes the bill's Round rounded to Deci, with its sign dropped
                        ' because cd carries the side.
                        cmd.Parameters.AddWithValue("@pcode", "121")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                        ' On a sale both branches of the total-sign test post alike: a negative
                        ' Round is debited and a positive one credited, whatever the sign of final
                        ' + cash. Example: Round 0.40 gives Cr 0.40, and -0.40 gives Dr 0.40.
                        If r("type") = "S" Then
                            If r("final") + r("cash") > 0 Then
                                If r("Round") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("Round")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("Round")), Setting.Deci)))
                                End If
                            Else
                                If r("Round") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("Round")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("Round")), Setting.Deci)))
                                End If
                            End If
                        Else
                            ' On R, W and C, Round is credited only when it is negative and final
                            ' + cash is above zero; every other case is debited. Example: Round
                            ' -0.40 on a total of 500 gives Cr 0.40. Round 0.40 gives Dr 0.40, and
                            ' Round -0.40 on a total of -500 also gives Dr 0.40.
                            If r("Round") < 0 And r("final") + r("cash") > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("Round")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("Round")), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", bookname)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", r("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Round"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                '**********OTHER AMOUNT1
                Try
                    ' Other charge 1 is posted only when both its amount and its ledger code are
                    ' set. The "Y"/"S" branch and the other branch of otheffect1 write the same
                    ' line. The side depends only on drvoucher and the sign: with drvoucher "Dr",
                    ' 50 is credited and -50 debited; with "Cr" it is the reverse.
                    If r("othamt1") <> 0 And r("othcode1").ToString <> "" Then
                        ' Any otheffect1 other than Y or S, including an empty one, takes the
                        ' second branch.
                        If r("otheffect1") = "Y" Or r("otheffect1") = "S" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            ' The charge posts to the ledger code given on the bill row. Nothing
                            ' here checks that a ledger with that code exists.
                            cmd.Parameters.AddWithValue("@pcode", r("othcode1").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            If drvoucher = "Dr" Then
                                If r("othamt1") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                End If
                            Else
                                If r("othamt1") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", r("othcode1").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            If drvoucher = "Dr" Then
                                If r("othamt1") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                End If
                            Else
                                If r("othamt1") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt1")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                        End If
                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                '**********OTHER AMOUNT2
                Try
                    ' Same rules as other charge 1, applied to othamt2, othcode2 and otheffect2.
                    If r("othamt2") <> 0 And r("othcode2").ToString <> "" Then
                        If r("otheffect2") = "Y" Or r("otheffect2") = "S" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", r("othcode2").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            If drvoucher = "Dr" Then
                                If r("othamt2") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                End If
                            Else
                                If r("othamt2") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", r("othcode2").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            If drvoucher = "Dr" Then
                                If r("othamt2") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                End If
                            Else
                                If r("othamt2") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt2")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                        End If
                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 2"
                    ErrorInfoForm.ShowDialog()
                End Try

                '**********OTHER AMOUNT3
                Try
                    ' Same rules as other charge 1, applied to othamt3, othcode3 and otheffect3.
                    If r("othamt3") <> 0 And r("othcode3").ToString <> "" Then
                        If r("otheffect3") = "Y" Or r("otheffect3") = "S" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", r("othcode3").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            If drvoucher = "Dr" Then
                                If r("othamt3") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                End If
                            Else
                                If r("othamt3") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = CmpConnection
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", r("othcode3").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(r("Date")))
                            If drvoucher = "Dr" Then
                                If r("othamt3") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                End If
                            Else
                                If r("othamt3") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(r("othamt3")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", r("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", r("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", r("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", r("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", r("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", bookname)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", r("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.ExecuteNonQuery()
                        End If
                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 3"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' Every row of this voucher number whose pcode1 is still empty gets sgrp here.
                ' sgrp is the code of the last sales ledger posted in the item loop. The rows left
                ' empty above are the NETT party line and, under CASH, the cash line when the
                ' party itself is 2001. The filter is on voucher alone, so any other row with that
                ' number and an empty pcode1 changes too. If no item line was posted, sgrp is
                ' empty and the update writes empty over empty.
                Dim qrytempac As String = "update vouchers set pcode1=? where voucher=" & r("voucher") & " and pcode1=''"
                ' r("voucher") is joined into the SQL text as it stands, while sgrp is bound as
                ' the single parameter.
                Dim cmdtempac As New OleDb.OleDbCommand(qrytempac, CmpConnection)
                cmdtempac.Parameters.AddWithValue("@pcode1", sgrp)
                cmdtempac.ExecuteNonQuery()

            End If
            ' Reached only when no exception gets to the outer handler. After such an exception,
            ' neither the close nor the temp cleanup runs.
            CmpConnection.Close()
            __TempConnection_Delete()

        Catch ex As Exception
            ' Shows the full exception text. Lines already written stay, because nothing in this
            ' method rolls them back.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Module

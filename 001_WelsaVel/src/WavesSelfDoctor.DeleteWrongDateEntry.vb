' Runs a series of consistency checks on the accounting database and writes each set of findings
' to its own text report in an ERRORS folder beside the executable, then opens the report with
' Process.Start. One OleDb connection is opened at the start, shared by every check, and closed at
' the end. Each check builds its own command, fills a fresh DataSet and runs inside its own Try,
' so a failure in one check skips the rest of that check but the later checks still run. The
' checks cover entries dated outside financialyearfrom..financialyearto, vouchers whose debits and
' credits disagree, missing party codes, bills with no matching voucher posting, duplicate bill
' vouchers and ledgers without an account group. IndexUpdateForm shows progress from 0 to 60 %, or
' to 70 % when setting.OtherIssueInAccounts is "Y".
Imports System.IO
Imports System.Data.OleDb
Partial Module WavesSelfDoctor

    Public Sub Delete_Wrong_Date_Entry()
        Try
            ' A failure to create the folder is swallowed here; the CreateText calls below would
            ' then throw inside their own Try blocks, so those checks write no report.
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\ERRORS") = False Then My.Computer.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath & "\ERRORS")
        Catch ex As Exception

        End Try
        ' The progress form is shown and reset before any query runs, so the user sees it during
        ' the first, possibly slow, fill.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.ProgressBar1.Maximum = 100
        IndexUpdateForm.Refresh()

        Dim cn As New OleDb.OleDbConnection()
        cn.ConnectionString = connectionString
        ' Open sits outside every Try, so a connection failure leaves this Sub with the progress
        ' form already on screen and no check run.
        cn.Open()
        Try

            Dim command As OleDbCommand = New OleDbCommand()
            command.Connection = cn
            ' The WHERE join to ledgername acts as an inner join, so vouchers whose pcode matches
            ' no ledger row are not reported here; rows where both debit and credit are zero are
            ' also left out, and the year/month/day ordering sorts by calendar date while ignoring
            ' any time part.
            command.CommandText = "select v.pcode,v.e_date,v.book,v.type,v.remark,v.remark1,v.debit,v.credit,l.lname from vouchers v,ledgername l WHERE (v.e_Date<? or v.e_date>?) and (v.debit>0 or v.credit>0) and l.id=v.pcode ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark"
            ' OleDb binds "?" placeholders by position and ignores parameter names, so the
            ' duplicate "@fd" name is harmless: the first value fills the lower bound and the
            ' second fills the upper bound.
            command.Parameters.AddWithValue("@fd", financialyearfrom)
            command.Parameters.AddWithValue("@fd", financialyearto)
            Dim da As New OleDb.OleDbDataAdapter(command)
            Dim ds As New DataSet

            da.Fill(ds, "voucher")
            Dim rndom As New Random
            ' The name is made of a fixed prefix, a year-month-day stamp and a non-negative random
            ' integer, so reports from repeated runs on the same day get different names.
            Dim myfile As String = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInAccounts_VoucherOutOfYear_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"
            If ds.Tables("voucher").Rows.Count > 0 Then
                Dim mf As String = myfile
                ' If a file with that name already exists it is not rewritten, but Process.Start
                ' below still opens it.
                If Not System.IO.File.Exists(mf) Then
                    Dim sw As StreamWriter = System.IO.File.CreateText(mf)
                    For Each dr As DataRow In ds.Tables("voucher").Rows
                        sw.WriteLine("Party Name :" & dr!lname)
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!e_date), "dd-MMM-yyyy"))
                        ' The pattern gets one "0" per decimal place in Setting.Deci; with Deci =
                        ' 2 it is "0.00", so debit 1234.5 plus credit 0 prints as 1234.50.
                        sw.WriteLine("Amount     :" & Format(Val(dr!debit) + Val(dr!credit), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Remark  1  :" & dr!remark)
                        sw.WriteLine("Remark  2  :" & dr!remark1)
                        ' Maps the one-letter book code to a readable voucher type; any code
                        ' outside R, P, J, C, D, E, S and A prints an empty type.
                        sw.WriteLine("Entry Type :" & _
                                        IIf(dr!book = "R", "RECEIPT", IIf(dr!book = "P", "PAYMENT", IIf(dr!book = "J", "JOURNAL", IIf(dr!book = "C", "CONTRA", IIf(dr!book = "D", "DEBIT NOTE", IIf(dr!book = "E", "CREDIT NOTE", IIf(dr!book = "S", "SALES", IIf(dr!book = "A", "PURCHASE", "")))))))))

                    Next
                    ' Flushing and closing before Process.Start makes sure the whole report is on
                    ' disk before it is opened.
                    sw.Flush()
                    sw.Close()
                End If
                System.Diagnostics.Process.Start(myfile)
            End If
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "10 %"
            IndexUpdateForm.ProgressBar1.Value = 10
            IndexUpdateForm.Refresh()

            command = New OleDbCommand()
            command.Connection = cn
            ' Rows in mdis with a vcn are treated as bills and checked by their date column; the
            ' next query handles rows without a vcn.
            command.CommandText = "select v.codep,v.date,v.chdate,v.challan,v.type,v.vcn,v.final,v.cash,l.lname from mdis v,ledgername l WHERE (v.Date <? or v.Date>?) and vcn is not null and l.id=v.codep ORDER BY year(v.date),month(v.date),day(v.date),v.vcn"
            command.Parameters.AddWithValue("@fd", financialyearfrom)
            command.Parameters.AddWithValue("@fd", financialyearto)
            da = New OleDb.OleDbDataAdapter(command)
            ds = New DataSet
            da.Fill(ds, "mdis")
            rndom = New Random
            myfile = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInTransactionBill_BillOutOfYear_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"

            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim mf As String = myfile

                If Not System.IO.File.Exists(mf) Then
                    Dim sw As StreamWriter = System.IO.File.CreateText(mf)

                    For Each dr As DataRow In ds.Tables("mdis").Rows
                        sw.WriteLine("Type       : Bill")
                        sw.WriteLine("Party Name :" & dr!lname)
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!date), "dd-MMM-yyyy"))
                        sw.WriteLine("Amount     :" & Format(Val(dr!final) + Val(dr!cash), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Bill No.   :" & dr!vcn)
                        sw.WriteLine("Entry Type :" & IIf(dr!type = "S", "SALE", IIf(dr!TYPE = "P", "PURCHASE", "")))
                    Next
                    sw.Flush()
                    sw.Close()
                End If
                System.Diagnostics.Process.Start(myfile)
            End If
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "20 %"
            IndexUpdateForm.ProgressBar1.Value = 20
            IndexUpdateForm.Refresh()
            command = New OleDbCommand()
            command.Connection = cn
            ' Rows with no vcn are checked by chdate instead and reported by challan number.
            command.CommandText = "select v.codep,v.date,v.chdate,v.challan,v.type,v.vcn,v.final,v.cash,l.lname from mdis v,ledgername l WHERE (v.chDate <? or v.chDate>?) and vcn is null and l.id=v.codep ORDER BY year(v.chdate),month(v.chdate),day(v.chdate),v.challan"
            command.Parameters.AddWithValue("@fd", financialyearfrom)
            command.Parameters.AddWithValue("@fd", financialyearto)
            da = New OleDb.OleDbDataAdapter(command)
            ds = New DataSet
            da.Fill(ds, "mdis")
            rndom = New Random
            myfile = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInTransactionBill_ChallanOutofYear_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"

            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim mf As String = myfile
                If Not System.IO.File.Exists(mf) Then
                    Dim sw As StreamWriter = System.IO.File.CreateText(mf)

                    For Each dr As DataRow In ds.Tables("mdis").Rows
                        sw.WriteLine("Type       : Bill")
                        sw.WriteLine("Party Name :" & dr!lname)
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!chdate), "dd-MMM-yyyy"))
                        ' Appending "" turns a null final or cash into an empty string, which Val
                        ' reads as 0, so a missing amount adds nothing to the total.
                        sw.WriteLine("Amount     :" & Format(Val(dr!final & "") + Val(dr!cash & ""), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Bill No.   :" & dr!challan)
                        sw.WriteLine("Entry Type :" & IIf(dr!type = "S", "SALE", IIf(dr!TYPE = "P", "PURCHASE", "")))

                    Next
                    sw.Flush()
                    sw.Close()
                End If
                System.Diagnostics.Process.Start(myfile)
            End If
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "30 %"

            IndexUpdateForm.ProgressBar1.Value = 30
            IndexUpdateForm.Refresh()
        Catch ex As Exception

        End Try
        Try
            ' ch starts at 1, so once the query returns any rows the check at the top of the loop
            ' exits on the first pass, and the report below uses that first result.
            Dim ch As Integer = 1
            Dim ds As DataSet
            Dim myfile As String
            Dim mf As Boolean
            Do
                Dim command As OleDbCommand = New OleDbCommand()
                command.Connection = cn
                ' Rows marked pdc = 'Y' are left out; the remaining rows are summed per voucher,
                ' unid and remark, and the latest e_date in each group is kept for the report.
                command.CommandText = "select SUM(DEBIT)AS db,sum(credit)as cr,voucher,unid,remark,max(e_date) as e_date from vouchers where (pdc IS NULL or pdc<>'Y') group by voucher,unid,remark ORDER by remark"
                Dim da As New OleDb.OleDbDataAdapter(command)
                ds = New DataSet
                da.Fill(ds, "voucher")
                Dim rndom As New Random
                myfile = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInAccounts_DebitCreditMissmatch_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"
                mf = False
                ' With no voucher rows at all, the jump to a0 skips creating the report and goes
                ' straight to the progress update.
                If ds.Tables("voucher").Rows.Count <= 0 Then GoTo a0
                If ch <> 0 Then Exit Do
                ' err starts as "0", so the comma-joined list is never empty, for example
                ' "0,15,22".
                Dim err As String = "0"
                For Each dr As DataRow In ds.Tables("voucher").Rows

                    ' Both sums are rounded to two decimals before they are compared, so 100.004
                    ' against 100.001 counts as balanced, while 100.00 against 99.99 is a
                    ' mismatch.
                    If Math.Round(dr!db, 2) <> Math.Round(dr!cr, 2) Then
                        err &= "," & dr!voucher
                    End If
                Next

                _Resave_Accounts(err)

                ch = 1
            Loop
            ' The report file is created whenever any voucher rows exist, even when none is out of
            ' balance; mf, set only for a mismatched group, decides whether it is opened.
            Dim mfile As String = myfile
            If Not System.IO.File.Exists(mfile) Then
                Using sw As StreamWriter = System.IO.File.CreateText(mfile)
                For Each dr As DataRow In ds.Tables("voucher").Rows
                    If Math.Round(dr!db, 2) <> Math.Round(dr!cr, 2) Then
                        ' The grouped query carries no ledger name or book code, so Party Name and
                        ' Entry Type are written blank.
                        sw.WriteLine("Party Name :")
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!e_date), "dd-MMM-yyyy"))
                        sw.WriteLine("Debit      :" & Format(Val(dr!db), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Credit     :" & Format(Val(dr!cr), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Remark  1  :" & dr!remark)
                        sw.WriteLine("Entry Type :")
                        mf = True
                    End If

                Next

                sw.Flush()
                sw.Close()
                End Using
            End If
            If mf = True Then System.Diagnostics.Process.Start(myfile)
a0:
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "40 %"
            IndexUpdateForm.ProgressBar1.Value = 40
            IndexUpdateForm.Refresh()
        Catch ex As Exception

        End Try
        Try
            Dim ch As Integer = 1
            Dim ds As DataSet
            Dim myfile As String
            Dim mf As Boolean
            Do
                Dim command As OleDbCommand = New OleDbCommand()
                command.Connection = cn
                ' Picks non-PDC voucher rows where pcode or pcode1 is null or empty, grouped per
                ' voucher, remark, date and book; only groups among them whose debit and credit
                ' totals differ end up in the report.
                command.CommandText = "select SUM(DEBIT)AS db,sum(credit)as cr,voucher,remark,e_date,book from vouchers where (pcode is null or pcode='' or pcode1 is null or pcode1='') and (pdc IS NULL or pdc<>'Y') group by voucher,remark,e_date,book"
                Dim da As New OleDb.OleDbDataAdapter(command)
                ds = New DataSet
                da.Fill(ds, "voucher")
                Dim rndom As New Random
                myfile = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInAccounts_PartyCodeError_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"
                mf = False
                ' As in the previous check, an empty result jumps to a1 and skips the file
                ' entirely.
                If ds.Tables("voucher").Rows.Count <= 0 Then GoTo a1
                If ch <> 0 Then Exit Do
                Dim err As String = "0"
                For Each dr As DataRow In ds.Tables("voucher").Rows

                    If Math.Round(dr!db, 2) <> Math.Round(dr!cr, 2) Then
                        err &= "," & dr!voucher
                    End If
                Next

                _Resave_Accounts(err)

                ch = 1
            Loop
            Dim mfile As String = myfile
            If Not System.IO.File.Exists(mfile) Then
                ' This writer is closed only through the explicit Close below, not a Using block.
                Dim sw As StreamWriter = System.IO.File.CreateText(mfile)


                For Each dr As DataRow In ds.Tables("voucher").Rows
                    If Math.Round(dr!db, 2) <> Math.Round(dr!cr, 2) Then
                        sw.WriteLine("Party Name :")
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!e_date), "dd-MMM-yyyy"))
                        sw.WriteLine("Debit      :" & Format(Val(dr!db), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Credit     :" & Format(Val(dr!cr), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Remark  1  :" & dr!remark)
                        sw.WriteLine("Entry Type :" & IIf(dr!book = "R", "RECEIPT", IIf(dr!book = "P", "PAYMENT", IIf(dr!book = "J", "JOURNAL", IIf(dr!book = "C", "CONTRA", IIf(dr!book = "D", "DEBIT NOTE", IIf(dr!book = "E", "CREDIT NOTE", IIf(dr!book = "S", "SALES", IIf(dr!book = "A", "PURCHASE", "")))))))))

                        mf = True
                    End If
                Next

                sw.Flush()
                sw.Close()
            End If
            ' mf is true only if at least one group was out of balance, so a report holding no
            ' entries is left unopened.
            If mf = True Then System.Diagnostics.Process.Start(myfile)
a1:
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "50 %"
            IndexUpdateForm.ProgressBar1.Value = 50
            IndexUpdateForm.Refresh()
        Catch ex As Exception

        End Try
        Try
            ' ch is a Double here, but it starts at 1, so the loop exits on its first pass exactly
            ' as in the checks above.
            Dim ch As Double = 1
            Dim ds As DataSet
            Do
                Dim command As OleDbCommand = New OleDbCommand()
                command = New OleDbCommand()
                command.Connection = cn
                ' Each bill in the year with account = 'Y' and not cancelled is left-joined to
                ' vouchers; the bill's own voucher is aliased myvoucher so that the plain voucher
                ' column refers to the joined vouchers side and is null when no voucher row
                ' matched.
                command.CommandText = "select v.date,v.vcn,v.type,v.final,v.cash,v.voucher as myvoucher,a.voucher from mdis v left join vouchers as a on (a.voucher=v.voucher AND (a.unid=v.unid or a.unid<>'' or a.unid is not null)) WHERE (v.Date>=? and v.Date<=?) and v.account='Y' AND v.canc<>'Y'  ORDER BY year(v.date),month(v.date),day(v.date),v.challan"
                command.Parameters.AddWithValue("@fd", financialyearfrom)
                command.Parameters.AddWithValue("@fd", financialyearto)
                Dim da As New OleDb.OleDbDataAdapter(command)
                ds = New DataSet
                da.Fill(ds, "mdis")
                Dim rndom As New Random
                ' This path goes into filename rather than a local variable; the next two checks
                ' assign to the same variable.
                filename = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInTransactionBill_AccountPostingError_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"
                If ds.Tables("mdis").Rows.Count <= 0 Then GoTo a2
                If ch <> 0 Then Exit Do
                Dim err As String = "0"
                ' Select("voucher is null") keeps only the bills whose left join found no voucher
                ' row, which are the bills with no account posting.
                For Each dr As DataRow In ds.Tables("mdis").Select("voucher is null")
                    err = err & "," & dr!myvoucher
                Next
                _Resave_Accounts(err)
                ch = 1
            Loop

            Dim mfile As String = filename
            Dim mf As Boolean = False

            If Not System.IO.File.Exists(mfile) Then
                Dim sw As StreamWriter = System.IO.File.CreateText(mfile)


                ' The same filter is used for the report, so a bill is listed only when it has no
                ' matching voucher row; mf becomes true on the first such bill.
                For Each dr As DataRow In ds.Tables("mdis").Select("voucher is null")

                    sw.WriteLine("Type       : Bill")
                    sw.WriteLine("Party Name :")
                    sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!date), "dd-MMM-yyyy"))

                    ' Wrapping final and cash with "" makes null amounts count as 0, so a bill
                    ' with final 500 and null cash prints as 500 at the configured number of
                    ' decimals.
                    sw.WriteLine("Amount     :" & Format(Val((dr!final) & "") + Val((dr!cash & "")), "0." & New String("0"c, Setting.Deci)))
                    sw.WriteLine("Bill No.   :" & dr!vcn)
                    sw.WriteLine("Entry Type :" & IIf(dr!type = "S", "SALE", IIf(dr!TYPE = "P", "PURCHASE", "")))

                    mf = True


                Next

                sw.Flush()
                sw.Close()

            End If
            If mf = True Then System.Diagnostics.Process.Start(filename)
a2:
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "60 %"
            IndexUpdateForm.ProgressBar1.Value = 60
            IndexUpdateForm.Refresh()
        Catch ex As Exception

        End Try

        Try
            Dim command As OleDbCommand = New OleDbCommand()
            command = New OleDbCommand()
            command.Connection = cn
            ' The subquery finds (voucher, unid) pairs that occur more than once among rows with a
            ' vcn, but the outer IN matches on voucher alone; so if voucher 15 has two rows with
            ' the same unid, every row of voucher 15 with a vcn is listed, whatever its unid.
            command.CommandText = "SELECT m.vcn,m.date,m.final,m.cash,m.type,m.voucher FROM mdis as m WHERE (((m.[VOUCHER]) In (SELECT [VOUCHER] FROM [mdis] As Tmp where tmp.vcn<>'' GROUP BY [VOUCHER],unid HAVING Count(*)>1 ))) and vcn<>'' ORDER BY m.[VOUCHER]"
            Dim da As New OleDb.OleDbDataAdapter(command)
            Dim ds As New DataSet
            da.Fill(ds, "mdis")
            Dim rndom As New Random
            filename = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInTransactionBill_DuplicateError_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"
            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim mfile As String = filename
                Dim mf As Boolean = False
                If Not System.IO.File.Exists(mfile) Then
                    Dim sw As StreamWriter = System.IO.File.CreateText(mfile)
                    ' Select() with no filter returns every row, so each row of a duplicated
                    ' voucher gets its own entry.
                    For Each dr As DataRow In ds.Tables("mdis").Select()
                        sw.WriteLine("Type       : Bill")
                        sw.WriteLine("VCH NO     :" & dr!voucher)
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!date), "dd-MMM-yyyy"))
                        sw.WriteLine("Amount     :" & Format(Val((dr!final) & "") + Val((dr!cash & "")), "0." & New String("0"c, Setting.Deci)))
                        sw.WriteLine("Bill No.   :" & Trim(dr!vcn & String.Empty))
                        sw.WriteLine("Entry Type :" & IIf(dr!type = "S", "SALE", IIf(dr!TYPE = "P", "PURCHASE", "")))
                        mf = True
                    Next
                    sw.Flush()
                    sw.Close()
                End If

                If mf = True Then System.Diagnostics.Process.Start(filename)
            End If
            mainform.Refresh()
            ' The progress value stays at 60 % after this check, as it did after the previous one.
            IndexUpdateForm.lblCentre.Text = "60 %"
            IndexUpdateForm.ProgressBar1.Value = 60
            IndexUpdateForm.Refresh()
        Catch ex As Exception

        End Try
        Try
            Dim command As OleDbCommand = New OleDbCommand()
            command = New OleDbCommand()
            command.Connection = cn
            ' Lists ledgers whose ordno matches no row in acgroup; the table is named "mdis" here,
            ' but it holds ledger names.
            command.CommandText = "SELECT lname from ledgername where ordno not in (select ordno from acgroup)"
            Dim da As New OleDb.OleDbDataAdapter(command)
            Dim ds As New DataSet
            da.Fill(ds, "mdis")
            Dim rndom As New Random
            filename = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInLedger_AccountGroupNotSelected_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"
            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim mfile As String = filename
                Dim mf As Boolean = False
                If Not System.IO.File.Exists(mfile) Then
                    Dim sw As StreamWriter = System.IO.File.CreateText(mfile)
                    For Each dr As DataRow In ds.Tables("mdis").Select()
                        sw.WriteLine("Type       : Ledger")
                        sw.WriteLine("Party Name :" & dr!lname)
                        mf = True
                    Next
                    sw.Flush()
                    sw.Close()
                End If

                If mf = True Then System.Diagnostics.Process.Start(filename)
            End If
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "60 %"
            IndexUpdateForm.ProgressBar1.Value = 60
            IndexUpdateForm.Refresh()
        Catch ex As Exception

        End Try
        ' The check for other ('L') bills runs only when setting.OtherIssueInAccounts is "Y",
        ' which is also the only path that moves progress to 70 %.
        If setting.OtherIssueInAccounts = "Y" Then
            Try
                Dim command As OleDbCommand = New OleDbCommand()
                command = New OleDbCommand()
                command.Connection = cn
                ' Unlike the posting check above, this join matches on voucher alone and keeps
                ' only type 'L' bills that are not cancelled, dated within the financial year.
                command.CommandText = "select v.date,v.vcn,v.type,v.final,v.cash,a.voucher from mdis v left join vouchers as a on a.voucher=v.voucher WHERE (v.Date>=? and v.Date<=?) and v.type='L' AND v.canc<>'Y'  ORDER BY year(v.date),month(v.date),day(v.date),v.challan"
                command.Parameters.AddWithValue("@fd", financialyearfrom)
                command.Parameters.AddWithValue("@fd", financialyearto)
                Dim da As New OleDb.OleDbDataAdapter(command)
                Dim ds As New DataSet
                da.Fill(ds, "mdis")
                Dim rndom As New Random
                filename = My.Application.Info.DirectoryPath & "\ERRORS\ErrorInTransactionBill_OthersAccountPostingError_" & Format(Today.Date, "yyyMMdd") & rndom.Next() & ".txt"

                If ds.Tables("mdis").Rows.Count > 0 Then
                    Dim mfile As String = filename
                    Dim mf As Boolean = False

                    If Not System.IO.File.Exists(mfile) Then
                        Dim sw As StreamWriter = System.IO.File.CreateText(mfile)


                        ' Bills whose left join found no voucher row are the ones reported.
                        For Each dr As DataRow In ds.Tables("mdis").Select("voucher is null")

                            sw.WriteLine("Type       : Bill")
                            sw.WriteLine("Party Name :")

                            sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(dr!date), "dd-MMM-yyyy"))

                            sw.WriteLine("Amount     :" & Format(Val((dr!final) & "") + Val((dr!cash & "")), "0." & New String("0"c, Setting.Deci)))
                            sw.WriteLine("Bill No.   :" & dr!vcn)
                            ' Every row here has type 'L', so this S/P mapping always writes an
                            ' empty Entry Type.
                            sw.WriteLine("Entry Type :" & IIf(dr!type = "S", "SALE", IIf(dr!TYPE = "P", "PURCHASE", "")))

                            mf = True

                        Next

                        sw.Flush()
                        sw.Close()
                    End If

                    If mf = True Then System.Diagnostics.Process.Start(filename)
                End If
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "70 %"
                IndexUpdateForm.ProgressBar1.Value = 70
                IndexUpdateForm.Refresh()
            Catch ex As Exception

            End Try

        End If
        ' Every check swallows its own errors, so once the connection has opened this Close is
        ' reached after all checks; the progress form is left on screen at its last value.
        cn.Close()

    End Sub

End Module

' Moves a company's books into a new financial year using two OleDb connections: NewConStr for the
' new year's database and oldCon for the old year's. No method here opens them, so both must
' already be open. The four order-option methods flag qualifying MDIS rows with transfer='Y' in
' both databases. DeleteOldRecord relies on that flag: it copies it to matching DIS rows, keeps
' only flagged rows in the new database, removes them from the old one and restamps their date, so
' the flagging methods must run first. CodeUpdate_Led_Item_Voucher moves the slipno numbering
' counters ahead, and CarryLedgerBalances opens its own connections to turn closing balances into
' openings.
Imports System.IO
Imports System.Data.OleDb
Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the option box reads exactly "Yes". Open MDIS rows of type 'Q' with
    ''' account='N' and canc='N' are flagged in both databases, and in the new one they also get
    ''' chdate set to NewFromYear. Returns True whenever it finishes, and failures surface as
    ''' exceptions.
    ''' </summary>
    Public Function PurScrapeWaste() As Boolean
        Dim sql As String = String.Empty
        Dim CMD As New OleDbCommand
        If txtPurScrapeWaste.Text = "Yes" Then
            ' The single ? placeholder is filled by position from the one parameter added below,
            ' and OleDb ignores the @chdate name.
            sql = "update MDIS set transfer='Y',chdate=? where type='Q' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, NewConStr)
            CMD.Parameters.AddWithValue("@chdate", NewFromYear)
            CMD.ExecuteNonQuery()

            ' The old database gets only the flag, not a new date, so DeleteOldRecord can later
            ' remove exactly these rows from it.
            sql = "update MDIS set transfer='Y' where type='Q' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, oldCon)
            CMD.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Same flagging as PurScrapeWaste, applied to MDIS rows of type 'C' under the txtRecieve
    ''' option.
    ''' </summary>
    Public Function ReplaceRecieve() As Boolean
        Dim sql As String = String.Empty
        Dim CMD As New OleDbCommand
        If txtRecieve.Text = "Yes" Then
            sql = "update MDIS set transfer='Y',chdate=? where type='C' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, NewConStr)
            CMD.Parameters.AddWithValue("@chdate", NewFromYear)
            CMD.ExecuteNonQuery()

            sql = "update MDIS set transfer='Y' where type='C' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, oldCon)
            CMD.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs with no option check and only on the new database. Each water bill's out value is reset
    ''' from nout, and its rebate and deposit are cleared. Ledgers whose ORDNO begins with C2 or C6
    ''' lose their opening, balance and running debit and credit totals.
    ''' </summary>
    Public Function WaterBills_Transfer() As Boolean
        Dim sql As String = String.Empty
        Dim CMD As New OleDbCommand
        sql = "update waterBills set out=nout,f_rebet=0,deposit=0"
        CMD = New OleDbCommand(sql, NewConStr)
        CMD.ExecuteNonQuery()

        sql = "UPDATE LedgerName SET opening=0,BALANCE=0,DEBIT=0,CREDIT=0 WHERE mid(ORDNO,1,2)='C2' or mid(ORDNO,1,2)='C6' "
        CMD = New OleDbCommand(sql, NewConStr)
        CMD.ExecuteNonQuery()
        Return True
    End Function
    ''' <summary>
    ''' Same flagging as PurScrapeWaste, applied to MDIS rows of type 'V' under the txtSaleOrder
    ''' option.
    ''' </summary>
    Public Function SaleOrder() As Boolean
        Dim sql As String = String.Empty
        Dim CMD As New OleDbCommand
        If txtSaleOrder.Text = "Yes" Then
            sql = "update MDIS set transfer='Y',chdate=? where type='V' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, NewConStr)
            CMD.Parameters.AddWithValue("@chdate", NewFromYear)
            CMD.ExecuteNonQuery()

            sql = "update MDIS set transfer='Y' where type='V' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, oldCon)
            CMD.ExecuteNonQuery()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same flagging as PurScrapeWaste, applied to MDIS rows of type 'X' under the txtPurOrder
    ''' option.
    ''' </summary>
    Public Function PurchaseOrder() As Boolean
        Dim sql As String = String.Empty
        Dim CMD As New OleDbCommand
        If txtPurOrder.Text = "Yes" Then
            sql = "update MDIS set transfer='Y',chdate=? where type='X' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, NewConStr)
            CMD.Parameters.AddWithValue("@chdate", NewFromYear)
            CMD.ExecuteNonQuery()

            sql = "update MDIS set transfer='Y' where type='X' and account='N' AND canc='N' "
            CMD = New OleDbCommand(sql, oldCon)
            CMD.ExecuteNonQuery()
        End If
        Return True
    End Function
    Public Function DeleteOldRecord() As Boolean
        Dim sql As String = String.Empty
        Dim CMD As OleDbCommand
        ' Vouchers are not carried at all, so the new database's vouchers table is emptied first.
        ' Each statement in this method gets a CommandTimeout of 2000 seconds because it works
        ' over whole tables.
        sql = "delete from vouchers"
        CMD = New OleDbCommand(sql, NewConStr)
        CMD.CommandTimeout = 2000
        CMD.ExecuteNonQuery()
        ' The ten option boxes are tested together, and when none reads "Yes" the DIS flagging
        ' step is skipped.
        If txtSaleChallan.Text = "Yes" Or txtSalereturn.Text = "Yes" Or txtSaleScrapewaste.Text = "Yes" Or txtIssue.Text = "Yes" Or txtPurChallan.Text = "Yes" Or txtPurReturn.Text = "Yes" Or txtPurScrapeWaste.Text = "Yes" Or txtRecieve.Text = "Yes" Or txtSaleOrder.Text = "Yes" Or txtPurOrder.Text = "Yes" Then
            ' A DIS row inherits the flag when an MDIS row with the same voucher, and with challan
            ' equal to the row's vcn, is flagged. This must run before the deletes below, which
            ' remove every row still unflagged.
            sql = "update dis set dis.transfer='Y' where exists(select mdis.voucher from mdis where mdis.voucher=dis.voucher and mdis.challan=dis.vcn AND mdis.transfer='Y')"
            CMD = New OleDbCommand(sql, NewConStr)
            CMD.CommandTimeout = 2000
            CMD.ExecuteNonQuery()
        End If


        ' Rows with a null or empty transfer are the ones not carried forward, while rows with any
        ' non-empty transfer value remain.
        sql = "delete from mdis where transfer is null or transfer=''"
        CMD = New OleDbCommand(sql, NewConStr)
        CMD.CommandTimeout = 2000
        CMD.ExecuteNonQuery()

        sql = "delete from dis where transfer is null or transfer=''"
        CMD = New OleDbCommand(sql, NewConStr)
        CMD.CommandTimeout = 2000
        CMD.ExecuteNonQuery()


        ' The same DIS flagging is repeated on the old database before its flagged MDIS rows are
        ' deleted. If MDIS were deleted first, the EXISTS test would find nothing and the matching
        ' DIS rows would stay behind.
        If txtSaleChallan.Text = "Yes" Or txtSalereturn.Text = "Yes" Or txtSaleScrapewaste.Text = "Yes" Or txtIssue.Text = "Yes" Or txtPurChallan.Text = "Yes" Or txtPurReturn.Text = "Yes" Or txtPurScrapeWaste.Text = "Yes" Or txtRecieve.Text = "Yes" Or txtSaleOrder.Text = "Yes" Or txtPurOrder.Text = "Yes" Then
            sql = "update dis set dis.transfer='Y' where exists(select mdis.voucher from mdis where mdis.voucher=dis.voucher and mdis.challan=dis.vcn AND mdis.transfer='Y')"
            CMD = New OleDbCommand(sql, oldCon)
            CMD.CommandTimeout = 2000
            CMD.ExecuteNonQuery()

            sql = "delete from mdis where transfer='Y'"
            CMD = New OleDbCommand(sql, oldCon)
            CMD.CommandTimeout = 2000
            CMD.ExecuteNonQuery()

            sql = "delete from dis where transfer='Y'"
            CMD = New OleDbCommand(sql, oldCon)
            CMD.CommandTimeout = 2000
            CMD.ExecuteNonQuery()
        End If

        ' Every carried DIS row in the new database is redated to NewFromYear. The column name is
        ' bracketed because date is a reserved word in Access SQL.
        sql = "update dis SET [date]=? where transfer='Y'"
        CMD = New OleDbCommand(sql, NewConStr)
        CMD.Parameters.AddWithValue("@date", NewFromYear)
        CMD.CommandTimeout = 2000
        CMD.ExecuteNonQuery()

        Return True
    End Function

    ''' <summary>
    ''' Advances the next-number counters kept in the slipno row with srno=1 in the new database, so
    ''' codes issued in the new year start well above those already in use. Each counter is the
    ''' highest existing code plus a fixed gap: 2000 for ledgers and items, and 200 for the
    ''' supportall group kinds. The two voucher counters are raised by 3000 from their current
    ''' values. When a lookup returns no row, a fixed fallback value is used.
    ''' </summary>
    Public Sub CodeUpdate_Led_Item_Voucher()
        Dim sql As String = String.Empty
        Dim svoucher As String = String.Empty
        Dim CMD As OleDbCommand
        'Ledgername code update

        Dim dt As New DataSet
        ' The server query takes MAX over an int cast, which still returns one row on an empty
        ' table. Its null ID then gives an empty string, Val gives 0, and codep becomes 2000. The
        ' Access query returns no row on an empty table, so the fallback 5001 is used.
        If DataFrom = "server" Then
            sql = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
        Else
            sql = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
        End If
        Dim lDA As New OleDbDataAdapter(sql, NewConStr)
        lDA.Fill(dt, "ledgername_Table")
        If dt.Tables(0).Rows.Count > 0 Then
            svoucher = dt.Tables("ledgername_Table").Rows(0)("ID").ToString()
            ' Val reads the leading number and the Double sum is stored back as text, so a highest
            ' ID of 1800 gives "3800".
            svoucher = Val(svoucher) + 2000   '1800 to 3800

        Else
            svoucher = "5001"
        End If

        Dim com As New OleDbCommand
        com.Connection = NewConStr
        com.CommandText = "update slipno set codep=? where srno=1 "
        com.Parameters.AddWithValue("@a", svoucher)
        com.ExecuteNonQuery()

        Dim rowCount As Double
        ' The highest item code is taken by the column's own ordering, with no numeric cast as in
        ' the other lookups. With no items the counter starts at 2001, and a highest code of 3800
        ' gives 5800.
        sql = "select top 1 code from items ORDER BY CODE DESC"
        Dim daC As New OleDbDataAdapter(sql, NewConStr)
        dt = New DataSet
        daC.Fill(dt, "items")
        rowCount = 2001
        If dt.Tables("items").Rows.Count > 0 Then
            rowCount = dt.Tables("items").Rows(0)("code") + 2000  '3800 to 5800
        End If

        com = New OleDbCommand
        com.Connection = NewConStr
        com.CommandText = "update slipno set code=? where srno=1 "
        com.Parameters.AddWithValue("@a", rowCount)
        com.ExecuteNonQuery()

        Dim sgRow, tstr As String
        Dim sql2 As String = String.Empty

        ' Only the GROUP counter is guarded. A failure while reading or saving it shows a message
        ' asking for grp to be set by hand, and the remaining counters still run. Errors in the
        ' later blocks reach the caller.
        Try
            sgRow = "201"
            If DataFrom = "server" Then
                sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY cast(code as int) DESC"
            Else
                sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY val(code) DESC"
            End If
            Dim Da As New OleDbDataAdapter(sql2, NewConStr)
            dt = New DataSet
            Da.Fill(dt, "supt")
            If dt.Tables(0).Rows.Count > 0 Then
                tstr = dt.Tables("supt").Rows(0)("code").ToString()
                ' For example, a highest GROUP code of 35 stores 235, and with no GROUP rows the
                ' default 201 is stored.
                sgRow = Val(tstr) + 200
            End If

            com = New OleDbCommand
            com.Connection = NewConStr
            com.CommandText = "update slipno set grp=? where srno=1 "
            com.Parameters.AddWithValue("@a", sgRow)
            com.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Group next year code update manual to grp")
        End Try


        ' AREA, ROUTE, CATEG and SALT use the same lookup and defaults, each writing its own
        ' slipno column: area, rout, categ and salt.
        sgRow = "201"
        If DataFrom = "server" Then
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='AREA' ORDER BY cast(code as int) DESC"
        Else
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='AREA' ORDER BY val(code) DESC"
        End If
        Dim Da1 As New OleDbDataAdapter(sql2, NewConStr)
        dt = New DataSet
        Da1.Fill(dt, "supt")
        If dt.Tables(0).Rows.Count > 0 Then
            tstr = dt.Tables("supt").Rows(0)("code").ToString()
            sgRow = Val(tstr) + 200
        End If

        com = New OleDbCommand
        com.Connection = NewConStr
        com.CommandText = "update slipno set area=? where srno=1 "
        com.Parameters.AddWithValue("@a", sgRow)
        com.ExecuteNonQuery()


        sgRow = "201"
        If DataFrom = "server" Then
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='ROUTE' ORDER BY cast(code as int) DESC"
        Else
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='ROUTE' ORDER BY val(code) DESC"
        End If
        Dim Da2 As New OleDbDataAdapter(sql2, NewConStr)
        dt = New DataSet
        Da2.Fill(dt, "supt")
        If dt.Tables(0).Rows.Count > 0 Then
            tstr = dt.Tables("supt").Rows(0)("code").ToString()
            sgRow = Val(tstr) + 200
        End If

        com = New OleDbCommand
        com.Connection = NewConStr
        com.CommandText = "update slipno set rout=? where srno=1 "
        com.Parameters.AddWithValue("@a", sgRow)
        com.ExecuteNonQuery()


        sgRow = "201"
        If DataFrom = "server" Then
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='CATEG' ORDER BY cast(code as int) DESC"
        Else
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='CATEG' ORDER BY val(code) DESC"
        End If
        Dim Da3 As New OleDbDataAdapter(sql2, NewConStr)
        dt = New DataSet
        Da3.Fill(dt, "supt")
        If dt.Tables(0).Rows.Count > 0 Then
            tstr = dt.Tables("supt").Rows(0)("code").ToString()
            sgRow = Val(tstr) + 200
        End If

        com = New OleDbCommand
        com.Connection = NewConStr
        com.CommandText = "update slipno set categ=? where srno=1 "
        com.Parameters.AddWithValue("@a", sgRow)
        com.ExecuteNonQuery()


        sgRow = "201"
        If DataFrom = "server" Then
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='SALT' ORDER BY cast(code as int) DESC"
        Else
            sql2 = "SELECT TOP 1 code FROM supportall WHERE sgcode='SALT' ORDER BY val(code) DESC"
        End If
        Dim Da4 As New OleDbDataAdapter(sql2, NewConStr)
        dt = New DataSet
        Da4.Fill(dt, "supt")
        If dt.Tables(0).Rows.Count > 0 Then
            tstr = dt.Tables("supt").Rows(0)("code").ToString()
            sgRow = Val(tstr) + 200
        End If

        com = New OleDbCommand
        com.Connection = NewConStr
        com.CommandText = "update slipno set salt=? where srno=1 "
        com.Parameters.AddWithValue("@a", sgRow)
        com.ExecuteNonQuery()


        com = New OleDbCommand
        com.Connection = NewConStr
        ' Both voucher counters are raised in place from their stored values rather than from any
        ' table maximum.
        com.CommandText = "update slipno set voucher=voucher+3000,svoucher=svoucher+3000 where srno=1 "
        com.Parameters.AddWithValue("@a", rowCount)
        com.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Acts only when the option box reads "Yes". It carries ledger balances from the carryFrom
    ''' year's database into the carryTo year's, building both connection strings itself rather than
    ''' using NewConStr or oldCon. The server form names the catalog ServerDataBase, then _hms_,
    ''' then the year. The local form points to the file data\hms-&lt;year&gt;.MDB under the program
    ''' folder.
    ''' </summary>
    Public Function CarryLedgerBalances() As Boolean
        If txtLedgerClosingbal.Text = "Yes" Then

            Dim fromCon, toCon As OleDbConnection
            fromCon = New OleDbConnection
            If DataFrom = "server" Then
                fromConnString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & carryFrom & ";uid=" & ServerUserId & ";password=" & ServerUserPass
                fromCon.ConnectionString = fromConnString
            Else
                fromConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & carryFrom & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                fromCon.ConnectionString = fromConnString
            End If


            toCon = New OleDbConnection

            If DataFrom = "server" Then
                toCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & carryTo & ";uid=" & ServerUserId & ";password=" & ServerUserPass
            Else
                toCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & carryTo & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
            End If

            ' The Finally block closes both connections even if a step fails. There is no Catch,
            ' so any exception still reaches the caller.
            Try
            fromCon.Open()
            toCon.Open()

            Dim sql As String = String.Empty
            ' Ledgers whose ORDNO starts with J are left out on both sides, so they are neither
            ' carried nor reported. substring and mid are the server and Access forms of the same
            ' test.
            If DataFrom = "server" Then
                sql = "Select * from ledgername where substring(ORDNO,1,1)<>'J' "
            Else
                sql = "Select * from ledgername where mid(ORDNO,1,1)<>'J' "
            End If
            Dim fromDA As New OleDbDataAdapter(sql, fromCon)
            Dim fromDS As New DataSet
            fromDA.Fill(fromDS, "from")
            If DataFrom = "server" Then
                sql = "Select * from ledgername where substring(ORDNO,1,1)<>'J' "
            Else
                sql = "Select * from ledgername where mid(ORDNO,1,1)<>'J' "
            End If
            Dim toDA As New OleDbDataAdapter(sql, toCon)
            Dim ToDT As New DataTable
            ' ToDT is an in-memory copy of the target ledgers taken before any update. It is used
            ' only for matching and for the report below, and is never written back.
            toDA.Fill(ToDT)
            Dim cmd As OleDbCommand
            Dim drowF As DataRow
            If fromDS.Tables("from").Rows.Count > 0 Then
                For Each drowF In fromDS.Tables("from").Rows

                    Dim rowc() As DataRow
                    Dim sc As Boolean
                    sc = False
                    ' Ledgers are matched by id compared as text, and the loop stops at the first
                    ' match. The match is marked with syncs='D' only inside ToDT, so the report
                    ' view can later tell which target ledgers had a source ledger.
                    rowc = ToDT.Select("id='" & drowF("id") & "'")
                    Dim i As Integer
                    For i = 0 To rowc.Length - 1
                        rowc(i)("syncs") = "D"
                        sc = True
                        Exit For
                    Next
                    If sc = True Then
                        ' Ledger 167 takes its opening from Get_Profit instead of its own balance,
                        ' stored as the absolute value. A negative result becomes Dr and zero or
                        ' positive becomes Cr, so -1500 gives 1500 Dr and 2500 gives 2500 Cr.
                        If drowF("id") = "167" Then
                            Dim Yopening As Double = Get_Profit()
                            Dim type As String = "Dr"
                            If Yopening < 0 Then
                                type = "Dr"
                            Else
                                type = "Cr"
                            End If
                            Yopening = Math.Abs(Yopening)
                            cmd = New OleDbCommand
                            cmd.Connection = toCon
                            cmd.CommandText = "update ledgername set opening=?,optype=? where id=?"
                            cmd.Parameters.AddWithValue("@op", Yopening)
                            cmd.Parameters.AddWithValue("@tp", type)
                            cmd.Parameters.AddWithValue("@id", drowF("id"))
                            cmd.ExecuteNonQuery()
                        Else
                            ' Every other matched ledger takes the source's closing balance and
                            ' balance type as its new opening and opening type.
                            cmd = New OleDbCommand
                            cmd.Connection = toCon
                            cmd.CommandText = "update ledgername set opening=?,optype=? where id=?"
                            cmd.Parameters.AddWithValue("@op", drowF("balance"))
                            cmd.Parameters.AddWithValue("@tp", drowF("baltype"))
                            cmd.Parameters.AddWithValue("@id", drowF("id"))
                            cmd.ExecuteNonQuery()
                        End If
                    Else
                        ' A source ledger with no matching target row is passed, together with the
                        ' target connection, to Carry_CreateLedger.
                        Carry_CreateLedger(drowF, toCon)

                    End If
                Next


                Dim dr() As DataRow
                ' Source ledgers whose ORDNO is exactly C5 are revisited here. Their opening is
                ' recomputed from the first glmonth row in descending rough1 order, overwriting
                ' what the first loop wrote. A C5 ledger with no glmonth rows keeps the first
                ' loop's value.
                dr = fromDS.Tables("from").Select("ordno='C5'")
                Dim j As Integer
                For j = 0 To dr.Length - 1
                    sql = "select * from glmonth where code=? order by rough1 desc"
                    Dim gDA As New OleDbDataAdapter(sql, fromCon)
                    gDA.SelectCommand.Parameters.AddWithValue("@code", dr(j)("id"))
                    Dim gDS As New DataTable
                    gDA.Fill(gDS)
                    If gDS.Rows.Count > 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = toCon
                        cmd.CommandText = "update ledgername set opening=?,optype=? where id=?"
                        ' The opening is stored as the absolute difference, e.g. debit 300 and
                        ' credit 500 store 200 with Cr. A zero difference is Dr.
                        cmd.Parameters.AddWithValue("@op", Math.Abs(Val(gDS.Rows(0)("debit")) - Val(gDS.Rows(0)("credit"))))
                        If Val(gDS.Rows(0)("debit")) - Val(gDS.Rows(0)("credit")) >= 0 Then
                            cmd.Parameters.AddWithValue("@tp", "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@tp", "Cr")
                        End If
                        cmd.Parameters.AddWithValue("@id", dr(j)("id"))
                        cmd.ExecuteNonQuery()
                    End If
                Next

            End If
            Dim vW As New DataView
            Dim accrow As String
            ' The view lists target ledgers that no source ledger matched but that still hold a
            ' non-zero opening, sorted by lname. Those openings did not come from this carry, so
            ' they are written out for checking.
            vW = New DataView(ToDT, "syncs<>'D' and opening<>0", "lname", DataViewRowState.CurrentRows)
            Dim rn As New Random
            ' A random number is appended to the dated file name, so repeated runs on the same day
            ' write separate files. The ERRORS folder must already exist, or CreateText throws.
            accrow = My.Application.Info.DirectoryPath & "\ERRORS\WrongOpeningFoundInLedgers_" & Format(Date.Today.Date, "yyyMMdd") & rn.Next() & ".txt"
            If vW.Count > 0 Then
                If System.IO.File.Exists(accrow) = False Then
                    Dim objWriter As System.IO.StreamWriter = System.IO.File.CreateText(accrow)
                    For Each rowView As DataRowView In vW
                        Dim ledRow As DataRow = rowView.Row
                        objWriter.WriteLine("Party Name :" & ledRow("lname"))
                        objWriter.WriteLine("Opening    :" & ledRow("opening") & " " & ledRow("optype"))

                    Next
                    objWriter.Flush()
                    objWriter.Close()
                End If
                ' Process.Start opens the report with the program associated with .txt files. It
                ' also runs when the file already existed and was not rewritten.
                Process.Start(accrow)
            End If

            Finally
                fromCon.Close()
                toCon.Close()
            End Try

        End If
        Return True
    End Function
End Class

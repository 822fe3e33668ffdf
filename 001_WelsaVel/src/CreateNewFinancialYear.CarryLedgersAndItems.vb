' Carries ledger accounts and item stock balances from one financial year's database into the
' next. Carry_CreateLedger inserts one ledger row through a caller-supplied connection. Its
' opening figure is the source row's closing balance and balance type, and its debit and credit
' start at zero. CarryItemBalances runs only when txtItemClosingBal shows "Yes". It opens the
' carryFrom and carryTo databases, on SQL Server or Jet files depending on DataFrom, and walks
' every source item and batch row. For each one it first adds the row to the target if it is
' missing, then writes its opening quantities, including one pair of columns per godown listed in
' the target's supportall table.
Imports System.Data.OleDb
Imports System.Math
Imports WelsaVel.Branch


Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies one ledger row into the target year through cn, which must already be open, since the
    ''' method neither opens nor closes it. OleDb binds the ? markers by position, not by parameter
    ''' name, so the AddWithValue calls must stay in exactly the order of the column list in the
    ''' INSERT.
    ''' </summary>
    Public Function Carry_CreateLedger(ByVal dr As DataRow, ByVal cn As OleDbConnection) As Boolean
        Dim acc As OleDbCommand
        acc = New OleDbCommand
        acc.Connection = cn
        acc.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt)VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        acc.Parameters.AddWithValue("@ordno", dr.Item("ordno"))
        acc.Parameters.AddWithValue("@ID", dr.Item("id"))
        acc.Parameters.AddWithValue("@ordnoid", dr.Item("ordnoID"))
        ' Concatenating with String.Empty makes VB turn a DBNull column into "", so text columns
        ' receive an empty string instead of a null.
        acc.Parameters.AddWithValue("@scode", dr.Item("scode") & String.Empty)

        acc.Parameters.AddWithValue("@lname", dr.Item("lname") & String.Empty)
        acc.Parameters.AddWithValue("@ref", dr.Item("ref") & String.Empty)
        acc.Parameters.AddWithValue("@add", dr.Item("add") & String.Empty)
        acc.Parameters.AddWithValue("@add1", dr.Item("add1") & String.Empty)
        acc.Parameters.AddWithValue("@city", dr.Item("city") & String.Empty)
        acc.Parameters.AddWithValue("@paradd", dr.Item("paradd") & String.Empty)
        acc.Parameters.AddWithValue("@paradd1", dr.Item("paradd1") & String.Empty)
        acc.Parameters.AddWithValue("@office", dr.Item("office") & String.Empty)
        acc.Parameters.AddWithValue("@office1", dr.Item("office1") & String.Empty)
        acc.Parameters.AddWithValue("@mobile", dr.Item("mobile") & String.Empty)
        acc.Parameters.AddWithValue("@phone", dr.Item("phone") & String.Empty)
        acc.Parameters.AddWithValue("@Email", dr.Item("email") & String.Empty)
        acc.Parameters.AddWithValue("@Web", dr.Item("web") & String.Empty)
        acc.Parameters.AddWithValue("@confir", dr.Item("confir") & String.Empty)
        acc.Parameters.AddWithValue("@desi", dr.Item("desi") & String.Empty)
        acc.Parameters.AddWithValue("@sthed", dr.Item("sthed") & String.Empty)
        acc.Parameters.AddWithValue("@stno", dr.Item("stno") & String.Empty)
        acc.Parameters.AddWithValue("@csthed", dr.Item("csthed") & String.Empty)
        acc.Parameters.AddWithValue("@cstno", dr.Item("cstno") & String.Empty)
        acc.Parameters.AddWithValue("@dlhed", dr.Item("dlhed") & String.Empty)
        acc.Parameters.AddWithValue("@dlno", dr.Item("dlno") & String.Empty)
        ' The previous year's closing balance type and amount become the new year's opening type
        ' and amount.
        acc.Parameters.AddWithValue("@optype", dr.Item("baltype") & String.Empty)
        acc.Parameters.AddWithValue("@opening", dr.Item("balance") & String.Empty)
        ' Movement totals restart at zero for the new year, while balance and baltype below carry
        ' the same closing values as the opening.
        acc.Parameters.AddWithValue("@debit", "0.00")
        acc.Parameters.AddWithValue("@credit", "0.00")
        acc.Parameters.AddWithValue("@balance", dr.Item("balance") & String.Empty)
        acc.Parameters.AddWithValue("@baltype", dr.Item("baltype") & String.Empty)
        acc.Parameters.AddWithValue("@group", dr.Item("group") & String.Empty)
        acc.Parameters.AddWithValue("@image", dr.Item("image") & String.Empty)
        acc.Parameters.AddWithValue("@trans", dr.Item("trans") & String.Empty)
        acc.Parameters.AddWithValue("@type", dr.Item("type") & String.Empty)
        acc.Parameters.AddWithValue("@price", dr.Item("price") & String.Empty)
        acc.Parameters.AddWithValue("@duedays", dr.Item("duedays") & String.Empty)
        ' Val reads the leading number from the text, so "" or DBNull becomes 0, and "12.5%"
        ' becomes 12.5.
        acc.Parameters.AddWithValue("@tax", Val(dr.Item("tax") & String.Empty))
        acc.Parameters.AddWithValue("@limit", Val(dr.Item("limit") & String.Empty))
        acc.Parameters.AddWithValue("@no1", Val(dr.Item("no1") & String.Empty))
        acc.Parameters.AddWithValue("@no2", Val(dr.Item("no2") & String.Empty))
        acc.Parameters.AddWithValue("@con", dr.Item("con") & String.Empty)
        acc.Parameters.AddWithValue("@status", dr.Item("status") & String.Empty)
        ' Unlike their neighbours, rate and form are passed as the raw column values, so a DBNull
        ' here stays DBNull.
        acc.Parameters.AddWithValue("@rate", (dr.Item("rate")))
        acc.Parameters.AddWithValue("@form", (dr.Item("form")))
        acc.Parameters.AddWithValue("@addis", Val(dr.Item("addis") & String.Empty))
        acc.Parameters.AddWithValue("@bddis", Val(dr.Item("bddis") & String.Empty))

        acc.Parameters.AddWithValue("@disc1", Val(dr.Item("disc1") & String.Empty))
        acc.Parameters.AddWithValue("@disc2", Val(dr.Item("disc2") & String.Empty))
        acc.Parameters.AddWithValue("@mr", dr.Item("mr") & String.Empty)
        acc.Parameters.AddWithValue("@area", dr.Item("area") & String.Empty)
        acc.Parameters.AddWithValue("@rout", dr.Item("rout") & String.Empty)
        acc.Parameters.AddWithValue("@reasion", dr.Item("reasion") & String.Empty)
        acc.Parameters.AddWithValue("@mob2", dr.Item("mob2") & String.Empty)
        acc.Parameters.AddWithValue("@mob3", dr.Item("mob3") & String.Empty)
        acc.Parameters.AddWithValue("@mob4", dr.Item("mob4") & String.Empty)
        acc.Parameters.AddWithValue("@email2", dr.Item("email2") & String.Empty)
        acc.Parameters.AddWithValue("@email3", dr.Item("email3") & String.Empty)
        acc.Parameters.AddWithValue("@email4", dr.Item("email4") & String.Empty)
        ' Creator name and creation time are stored encrypted, with the time formatted as
        ' dd-MM-yyyy HH:mm:ss before encryption. The modifier fields get the encryption of empty
        ' text.
        acc.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        acc.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        acc.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
        acc.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
        ' edt holds only today's date, with the time part removed by Now.Date.
        acc.Parameters.AddWithValue("@edt", Now.Date)
        acc.ExecuteNonQuery()

        ' A log-book entry is written only when the LogBook setting is "N" or "B". It records the
        ' target year in Ext and the ledger name as the party.
        If (Setting.LogBook = "N" Or Setting.LogBook = "B") Then
            Dim CreatedOrSaved As UserLogBookClass = New UserLogBookClass
            CreatedOrSaved.WorkType = "New"
            CreatedOrSaved.Ext = carryTo
            CreatedOrSaved.TranType = "Ledger Created"
            CreatedOrSaved.TranNo = ""
            CreatedOrSaved.TranDt = ""
            CreatedOrSaved.TranAmt = ""
            CreatedOrSaved.TranStatus = ""
            CreatedOrSaved.TranParty = dr.Item("lname")
            CreatedOrSaved.Misc1 = ""
            CreatedOrSaved.Misc2 = ""
            CreatedOrSaved.Misc3 = ""
            CreatedOrSaved.Misc4 = ""
            LogIn_LogOut(CreatedOrSaved)

        End If
        ' Reaching this line always yields True; a failed insert surfaces as an exception from
        ' ExecuteNonQuery, not as False.
        Return True
    End Function

    ''' <summary>
    ''' Returns True both when it runs and when the "Yes" option is off, so callers cannot tell from
    ''' the result whether anything was carried.
    ''' </summary>
    Public Function CarryItemBalances() As Boolean
        If txtItemClosingBal.Text = "Yes" Then
            Dim sq As String
            Dim scn, tcn As OleDbConnection
            scn = New OleDbConnection
            ' Server mode picks the database named ServerDataBase & "_hms_" & year. Otherwise it
            ' uses the Jet file data\hms-<year>.MDB under the application folder. The same rule is
            ' applied to carryFrom for the source and carryTo for the target.
            If DataFrom = "server" Then
                scn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & carryFrom & ";uid=" & ServerUserId & ";password=" & ServerUserPass
            Else
                scn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & carryFrom & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";")
            End If
            tcn = New OleDbConnection
            If DataFrom = "server" Then
                tcn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & carryTo & ";uid=" & ServerUserId & ";password=" & ServerUserPass
            Else
                tcn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & carryTo & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";")
            End If
            ' There is no Catch, so any error propagates to the caller. Finally still disposes
            ' both connections, and any rows already written to the target stay written.
            Try
            scn.Open()
            tcn.Open()
            Dim tcur As String = String.Empty
            Dim tbcmd As OleDbCommand
            tbcmd = New OleDbCommand
            ' The godown list is read from the target database, with scode 'Z' excluded. Each
            ' remaining scode names the target columns STO_<scode> and STOF_<scode> and the source
            ' columns STQ_<scode> and STF_<scode>. Every one of these columns must exist on both
            ' sides, or the lookups and updates below fail.
            sq = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
            tbcmd = New OleDbCommand(sq, tcn)
            Dim TDt1 As DataTable = New DataTable
            Dim tbad As OleDbDataAdapter = New OleDbDataAdapter(tbcmd)
            tbad.Fill(TDt1)

            sq = String.Empty

            ' The whole source items table is loaded into memory under the table name "from".
            sq = "Select * from items "
            Dim tds As DataSet = New DataSet
            Dim Ttad As OleDbDataAdapter
            Ttad = New OleDbDataAdapter(sq, scn)
            tds = New DataSet

            Ttad.Fill(tds, "from")


            sq = "Select * from items "

            Dim Ttad1 As OleDbDataAdapter
            Ttad1 = New OleDbDataAdapter(sq, tcn)
            Dim Tdt As DataTable
            Tdt = New DataTable

            ' The whole target items table is loaded too, so that existence checks happen in
            ' memory rather than through one query per item.
            Ttad1.Fill(Tdt)

            If tds.Tables("from").Rows.Count > 0 Then
                For Each tdr As DataRow In tds.Tables("from").Rows
                    Dim fn As Boolean = False
                    ' The filter is built without quotes, so code is compared as a value in a
                    ' DataTable expression. The loop only records whether at least one match
                    ' exists.
                    For Each ttdr As DataRow In Tdt.Select("code=" & tdr.Item("code"))
                        fn = True
                        Exit For
                    Next
                    ' A missing item is inserted first so that the UPDATE below has a row to
                    ' change.
                    If fn = False Then
                        Carry_CreateItems(tdr, tds.Tables("from"), tcn)
                    End If

                    ' A fresh command is created for each row, because parameters would otherwise
                    ' accumulate from the previous row.
                    tbcmd = New OleDbCommand
                    tbcmd.Connection = tcn
                    ' The SET list is built step by step, adding one "?" per parameter in the same
                    ' order. With godowns A and B it reads "opening=?,FREEOPE=?, STO_A=?, STOF_A=?
                    ' , STO_B=?, STOF_B=? , OlnQty=?,OpcsQty=?  where code=?", which takes 9
                    ' parameters. The trailing comma after each godown pair is absorbed because
                    ' OlnQty always follows.
                    tbcmd.CommandText = "UPDATE Items SET opening=?,FREEOPE=?,"
                    tbcmd.Parameters.AddWithValue("@op", tdr.Item("balance"))
                    tbcmd.Parameters.AddWithValue("@fo", tdr.Item("freebal"))
                    ' Per-godown quantities STQ_ and STF_ become the target's opening columns STO_
                    ' and STOF_ for the same scode.
                    For Each ttdr As DataRow In TDt1.Rows
                        tbcmd.CommandText = tbcmd.CommandText & " STO_" & ttdr.Item("scode") & "=?, STOF_" & ttdr.Item("scode") & "=? ,"
                        tbcmd.Parameters.AddWithValue("@STO_" & ttdr.Item("SCODE"), tdr.Item("STQ_" & ttdr.Item("scode")))
                        tbcmd.Parameters.AddWithValue("@STOF_" & ttdr.Item("SCODE"), tdr.Item("STF_" & ttdr.Item("scode")))
                    Next
                    ' The source fields BlnQty and BpcsQty become the target's OlnQty and OpcsQty,
                    ' and the row is chosen by code alone.
                    tbcmd.CommandText = tbcmd.CommandText & " OlnQty=?,OpcsQty=?  where code=?"
                    tbcmd.Parameters.AddWithValue("@sto_a", tdr.Item("BlnQty"))
                    tbcmd.Parameters.AddWithValue("@sto_b", tdr.Item("BpcsQty"))
                    tbcmd.Parameters.AddWithValue("@code", tdr.Item("code"))
                    tbcmd.ExecuteNonQuery()
                Next
            End If
            ' Batch rows in probat follow the same load, insert-if-missing and update pattern, but
            ' the key that identifies a batch depends on the business type.
            sq = "Select * from probat "
            tds = New DataSet
            Ttad = New OleDbDataAdapter(sq, scn)
            tds = New DataSet

            Ttad.Fill(tds, "from")


            sq = "Select * from probat "


            Ttad1 = New OleDbDataAdapter(sq, tcn)
            Dim Tdt2 As DataTable
            Tdt2 = New DataTable

            Ttad1.Fill(Tdt2)

            Dim tpcscount As Double
            tpcscount = 0

            If tds.Tables("from").Rows.Count > 0 Then
                For Each tdr As DataRow In tds.Tables("from").Rows
                    Dim fn As Boolean = False
                    For Each ttdr As DataRow In Tdt2.Select("code=" & tdr.Item("code"))
                        ' In an optical business with OpticalPower "Y", a batch is identified by
                        ' batchno together with sph, cyl, axis and addd. For a TIMBER MERCHANT it
                        ' is identified by wtQty and htQty. For all other types it is batchno
                        ' alone. Each comparison is made only among rows with the same code.
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            If ttdr.Item("batchno") = tdr.Item("batchno") And ttdr.Item("sph") = tdr.Item("sph") And ttdr.Item("cyl") = tdr.Item("cyl") And ttdr.Item("axis") = tdr.Item("axis") And ttdr.Item("addd") = tdr.Item("addd") Then
                                fn = True
                                Exit For
                            End If
                        ElseIf comptype = "TIMBER MERCHANT" Then
                            If ttdr.Item("wtQty") = tdr.Item("wtQty") And ttdr.Item("htQty") = tdr.Item("htQty") Then
                                fn = True
                                Exit For
                            End If
                        Else
                            If ttdr.Item("batchno") = tdr.Item("batchno") Then
                                fn = True
                                Exit For
                            End If
                        End If
                    Next
                    If fn = False Then
                        ' Carry_CreateItemsBatch receives the source row, the source table and the
                        ' target connection for a batch that was not found.
                        Carry_CreateItemsBatch(tdr, tds.Tables("from"), tcn)
                    End If

                    tbcmd = New OleDbCommand
                    tbcmd.Connection = tcn
                    tbcmd.CommandText = "UPDATE probat SET opening=?,FREEOPE=?,"
                    tbcmd.Parameters.AddWithValue("@op", tdr.Item("balance"))
                    tbcmd.Parameters.AddWithValue("@fo", tdr.Item("freebal"))
                    For Each ttdr As DataRow In TDt1.Rows
                        tbcmd.CommandText = tbcmd.CommandText & " STO_" & ttdr.Item("scode") & "=?, STOF_" & ttdr.Item("scode") & "=? ,"
                        tbcmd.Parameters.AddWithValue("@STO_" & ttdr.Item("SCODE"), tdr.Item("STQ_" & ttdr.Item("scode")))
                        tbcmd.Parameters.AddWithValue("@STOF_" & ttdr.Item("SCODE"), tdr.Item("STF_" & ttdr.Item("scode")))
                    Next
                    tbcmd.CommandText = tbcmd.CommandText & " OlnQty=?,OpcsQty=?  where code=? "
                    tbcmd.Parameters.AddWithValue("@sto_a", tdr.Item("BlnQty"))
                    tbcmd.Parameters.AddWithValue("@sto_b", tdr.Item("BpcsQty"))
                    tbcmd.Parameters.AddWithValue("@code", tdr.Item("code"))

                    ' The WHERE clause is extended with the same key used in the lookup, so only
                    ' the matching batch row is updated. Its parameters are appended after @code
                    ' to keep the positional order.
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        tbcmd.CommandText = tbcmd.CommandText & " and sph=? and cyl=? and axis=? and addd=? and batchno=? "
                        tbcmd.Parameters.AddWithValue("@sph", tdr.Item("sph") & String.Empty)
                        tbcmd.Parameters.AddWithValue("@cyl", tdr.Item("cyl") & String.Empty)
                        tbcmd.Parameters.AddWithValue("@axis", tdr.Item("axis") & String.Empty)
                        tbcmd.Parameters.AddWithValue("@addd", tdr.Item("addd") & String.Empty)
                        tbcmd.Parameters.AddWithValue("@batch", tdr.Item("batchno"))
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        tbcmd.CommandText = tbcmd.CommandText & " and wtQty=? and htQty=? "
                        tbcmd.Parameters.AddWithValue("@wtQty", tdr.Item("wtQty"))
                        tbcmd.Parameters.AddWithValue("@htQty", tdr.Item("htQty"))
                    Else
                        tbcmd.CommandText = tbcmd.CommandText & " and batchno=? "
                        tbcmd.Parameters.AddWithValue("@batch", tdr.Item("batchno"))
                    End If
                    ' This update is allowed to run for up to 2000 seconds before timing out.
                    tbcmd.CommandTimeout = 2000
                    tbcmd.ExecuteNonQuery()
                    tpcscount = tpcscount + 1
                Next
            End If
            Finally
                scn.Dispose()
                tcn.Dispose()
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds the INSERT from the columns of dt, so the target items table must have every column
    ''' that the source table has. For columns code and name the text becomes "insert into
    ''' items([code],[name]) values(?,?) ". Mid removes the trailing comma, and if dt has no columns
    ''' Mid receives a length of -1 and throws.
    ''' </summary>
    Public Sub Carry_CreateItems(ByVal dr As DataRow, ByVal dt As DataTable, ByVal cn As OleDbConnection)
        Dim fls, sq, ss As String
        Dim cmd As OleDbCommand
        fls = String.Empty
        ss = String.Empty
        For Each tdr As DataColumn In dt.Columns
            fls = fls & "[" & tdr.ColumnName & "],"
            ss = ss & "?,"
        Next
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "insert into items(" & Mid(fls, 1, Len(fls) - 1) & ") values(" & Mid(ss, 1, Len(ss) - 1) & ") "

        ' Values are added in the same column order that built the field list, which is what
        ' positional ? binding requires.
        For Each tdr As DataColumn In dt.Columns
            cmd.Parameters.AddWithValue("@" & tdr.ColumnName, dr.Item(tdr.ColumnName))
        Next
        cmd.ExecuteNonQuery()
    End Sub
End Class

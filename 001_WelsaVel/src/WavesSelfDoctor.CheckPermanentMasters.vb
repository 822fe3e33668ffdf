' Seeds fixed master rows into a company database and recomputes ledger balances from vouchers.
' Each CheckPermanent routine opens its own connection from CompanyModule.connectionString, looks
' for fixed keys, and inserts a row only for a key it does not find, so running them again adds
' nothing for keys already present. Ledger_Balance_atDataUpdateOnly either hands the whole job to
' a web service or works locally: it first resets the selected ledgers to their opening figures,
' then writes new totals for ledgers that have vouchers in the financial year. SplitIdList turns
' the caller's comma-separated id text into values for its positional parameters.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Math
Imports System.Security.AccessControl
Imports WavesControlsLib.WavesControlsLib
Imports System.Web.Script.Serialization
Imports Google.Apis.Util

Partial Module WavesSelfDoctor
    ''Part-III 

    Public Sub CheckPermanentAcGroup()

        ' The shared progress form is shown and reset before any database work; this routine sets
        ' its labels and maximum but never moves the bar past zero.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        IndexUpdateForm.ProgressBar1.Maximum = 100
        IndexUpdateForm.lblLeft.Text = "Total Records " + vbCrLf + "8"
        IndexUpdateForm.Refresh()

        Dim recExist As Boolean

        Dim con As New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        con.Open()
        Dim sqlstr As String = ""
        Dim ds As New DataSet
        ' All acgroup rows are loaded once, and each key check below filters this in-memory copy;
        ' rows inserted later in the routine are not added to it, which does not matter because
        ' every check looks for a different ordno.
        sqlstr = "select * from acgroup ORDER BY ordno"
        Dim adp As New OleDbDataAdapter(sqlstr, con)
        adp.Fill(ds, "acGroup")
        recExist = False
        ' The loop only raises the flag, so one or more rows with this ordno counts as present.
        For Each ro As DataRow In ds.Tables("acGroup").Select("ordno='C61'")
            recExist = True
        Next
        If recExist = False Then
            Dim cmd As New OleDbCommand
            cmd.Connection = con
            ' OleDb binds "?" markers by position, so the AddWithValue calls must follow the
            ' column list order; the "@" names are ignored for matching.
            cmd.CommandText = "insert into acgroup(ordno,parnam,[group],[date],type,opning,debit,credit,balance,optype,baltype,ceby,cedt,cmby,cmdt,edt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd.Parameters.AddWithValue("@ordno", "C61")
            cmd.Parameters.AddWithValue("@parnam", "SUNDRY DEBTORS (FIELD STAFF)")
            cmd.Parameters.AddWithValue("@group", "C6")
            cmd.Parameters.AddWithValue("@date", Today)
            cmd.Parameters.AddWithValue("@type", "Y")
            cmd.Parameters.AddWithValue("@opning", 0)
            cmd.Parameters.AddWithValue("@debit", 0)
            cmd.Parameters.AddWithValue("@credit", 0)
            cmd.Parameters.AddWithValue("@balance", 0)
            cmd.Parameters.AddWithValue("@optype", "Dr")
            cmd.Parameters.AddWithValue("@baltype", "Dr")
            ' The created-by and created-at audit fields are stored encrypted, and the modified
            ' pair is stored as encryptions of empty text.
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            ' On a server backend edt gets a DateTime value; otherwise it gets the same moment as
            ' dd-MM-yyyy HH:mm:ss text.
            If DataFrom = "server" Then cmd.Parameters.AddWithValue("@edt", Now) Else cmd.Parameters.AddWithValue("@edt", Format(Now, "dd-MM-yyyy HH:mm:ss"))
            cmd.ExecuteNonQuery()
        End If

        recExist = False
        For Each ro As DataRow In ds.Tables("acGroup").Select("ordno='C62'")
            recExist = True
        Next
        If recExist = False Then
            Dim cmd As New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "insert into acgroup(ordno,parnam,[group],[date],type,opning,debit,credit,balance,optype,baltype,ceby,cedt,cmby,cmdt,edt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd.Parameters.AddWithValue("@ordno", "C62")
            cmd.Parameters.AddWithValue("@parnam", "SUNDRY DEBTORS (STUDNET)")
            cmd.Parameters.AddWithValue("@group", "C6")
            cmd.Parameters.AddWithValue("@date", Today)
            cmd.Parameters.AddWithValue("@type", "Y")
            cmd.Parameters.AddWithValue("@opning", 0)
            cmd.Parameters.AddWithValue("@debit", 0)
            cmd.Parameters.AddWithValue("@credit", 0)
            cmd.Parameters.AddWithValue("@balance", 0)
            cmd.Parameters.AddWithValue("@optype", "Dr")
            cmd.Parameters.AddWithValue("@baltype", "Dr")
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            If DataFrom = "server" Then cmd.Parameters.AddWithValue("@edt", Now) Else cmd.Parameters.AddWithValue("@edt", Format(Now, "dd-MM-yyyy HH:mm:ss"))
            cmd.ExecuteNonQuery()
        End If

        recExist = False
        ' Unlike C61 and C62, which sit under group C6, D4 is placed directly under group D.
        For Each ro As DataRow In ds.Tables("acGroup").Select("ordno='D4'")
            recExist = True
        Next
        If recExist = False Then
            Dim cmd As New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "insert into acgroup(ordno,parnam,[group],[date],type,opning,debit,credit,balance,optype,baltype,ceby,cedt,cmby,cmdt,edt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd.Parameters.AddWithValue("@ordno", "D4")
            cmd.Parameters.AddWithValue("@parnam", "OTHER CURRENT LIABILITIES")
            cmd.Parameters.AddWithValue("@group", "D")
            cmd.Parameters.AddWithValue("@date", Today)
            cmd.Parameters.AddWithValue("@type", "Y")
            cmd.Parameters.AddWithValue("@opning", 0)
            cmd.Parameters.AddWithValue("@debit", 0)
            cmd.Parameters.AddWithValue("@credit", 0)
            cmd.Parameters.AddWithValue("@balance", 0)
            cmd.Parameters.AddWithValue("@optype", "Dr")
            cmd.Parameters.AddWithValue("@baltype", "Dr")
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            If DataFrom = "server" Then cmd.Parameters.AddWithValue("@edt", Now) Else cmd.Parameters.AddWithValue("@edt", Format(Now, "dd-MM-yyyy HH:mm:ss"))
            cmd.ExecuteNonQuery()
        End If

        con.Close()
    End Sub

    Public Sub CheckPermanentItemGroup()
        ' With On Error Resume Next, a failing statement is skipped and execution goes on, so one
        ' failed check or insert does not stop the later ones.
        On Error Resume Next
        Dim sql As String
        Dim con As New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        con.Open()
        Dim cmd As OleDbCommand
        ' Each supportall check is keyed on sgcode plus code '1'; an OTHERS row is inserted only
        ' when that pair returns no rows.
        sql = "select * from supportall where sgcode='GROUP' and code='1' order by code"
        Dim adp As New OleDbDataAdapter(sql, con)
        Dim ds As New DataSet
        adp.Fill(ds, "group")
        If ds.Tables("group").Rows.Count = 0 Then
            sql = "insert into supportall(code,sname,parnam,sgcode) values('1','OTHERS','OTHERS','GROUP')"
            cmd = New OleDbCommand(sql, con)
            cmd.ExecuteNonQuery()
        End If
        sql = "select * from supportall where sgcode='CATEG' and code='1' order by code"
        adp = New OleDbDataAdapter(sql, con)
        ds = New DataSet
        adp.Fill(ds, "categ")
        If ds.Tables("categ").Rows.Count = 0 Then
            sql = "insert into supportall(code,sname,parnam,sgcode) values('1','OTHERS','OTHERS','CATEG')"
            cmd = New OleDbCommand(sql, con)
            cmd.ExecuteNonQuery()
        End If
        sql = "select * from supportall where sgcode='SALT' and code='1' order by code"
        adp = New OleDbDataAdapter(sql, con)
        ds = New DataSet
        adp.Fill(ds, "salt")
        If ds.Tables("salt").Rows.Count = 0 Then
            sql = "insert into supportall(code,sname,parnam,sgcode) values('1','OTHERS','OTHERS','SALT')"
            cmd = New OleDbCommand(sql, con)
            cmd.ExecuteNonQuery()
        End If

        con.Close()
    End Sub

    Public Sub CheckPermanentArea()
        ' Any exception is caught and discarded, so callers get no signal when the check or insert
        ' fails.
        Try

            Dim sql As String
            Dim con As New OleDbConnection
            con.ConnectionString = CompanyModule.connectionString
            con.Open()
            Dim cmd As OleDbCommand
            sql = "select * from supportall where sgcode='AREA' and code='1' order by code"
            Dim adp As New OleDbDataAdapter(sql, con)
            Dim ds As New DataSet
            adp.Fill(ds, "area")
            If ds.Tables("area").Rows.Count = 0 Then
                sql = "insert into supportall(code,sname,parnam,sgcode) values('1','OTHERS','OTHERS','AREA')"
                cmd = New OleDbCommand(sql, con)
                cmd.ExecuteNonQuery()
            End If

            con.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub CheckPermanentRoute()
        Try

            Dim sql As String
            Dim con As New OleDbConnection
            con.ConnectionString = CompanyModule.connectionString
            con.Open()
            Dim cmd As OleDbCommand
            ' Same pattern as CheckPermanentArea, keyed on sgcode ROUTE.
            sql = "select * from supportall where sgcode='ROUTE' and code='1' order by code"
            Dim adp As New OleDbDataAdapter(sql, con)
            Dim ds As New DataSet
            adp.Fill(ds, "rout")
            If ds.Tables("rout").Rows.Count = 0 Then
                sql = "insert into supportall(code,sname,parnam,sgcode) values('1','OTHERS','OTHERS','ROUTE')"
                cmd = New OleDbCommand(sql, con)
                cmd.ExecuteNonQuery()
            End If

            con.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub CheckPermanentSeries()
        Try

            Dim sql As String
            Dim con As New OleDbConnection
            con.ConnectionString = CompanyModule.connectionString
            con.Open()
            Dim cmd As OleDbCommand
            ' The SERIES entry uses code '0' instead of '1' and also fills tname with empty text.
            sql = "select * from supportall where sgcode='SERIES' and code='0' order by code"
            Dim adp As New OleDbDataAdapter(sql, con)
            Dim ds As New DataSet
            adp.Fill(ds, "ser")
            If ds.Tables("ser").Rows.Count = 0 Then
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "insert into supportall(code,sname,parnam,sgcode,tname) values(?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@code", "0")
                cmd.Parameters.AddWithValue("@sname", "Select All")
                cmd.Parameters.AddWithValue("@parnam", "")
                cmd.Parameters.AddWithValue("@sgcode", "SERIES")
                cmd.Parameters.AddWithValue("@tname", "")
                cmd.ExecuteNonQuery()
            End If

            con.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub CheckPermanentGodwon()

        Try

            Dim con As New OleDbConnection
            con.ConnectionString = CompanyModule.connectionString
            con.Open()

            Dim recExist As Boolean = False
            Dim recYExist As Boolean = False
            Dim recZExist As Boolean = False


            Dim cmd As OleDbCommand
            ' One query fetches all three scode rows, so a single round trip is enough to decide
            ' which of the three inserts are needed.
            Dim sql As String = "select * from supportall where sgcode='GODWON' and (scode='Z' or scode='Y' or scode='A')  order by scode"
            Dim adp As New OleDbDataAdapter(sql, con)
            Dim ds As New DataSet
            adp.Fill(ds, "godwon")
            ' Each flag is set independently, so any mix of present and missing rows is handled,
            ' and duplicates only set the flag again.
            For Each dr As DataRow In ds.Tables("godwon").Rows
                If dr("scode") = "A" Then
                    recExist = True
                End If
                If dr("scode") = "Y" Then
                    recYExist = True
                End If
                If dr("scode") = "Z" Then
                    recZExist = True
                End If

            Next

            cmd = New OleDbCommand
            ' The three rows get pcode 3 for A, 2 for Y and 1 for Z.
            If recExist = False Then
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "insert into supportall(code,parnam,sgcode,scode,pcode) values(?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@code", "Y")
                cmd.Parameters.AddWithValue("@parnam", "MAIN STORE")
                cmd.Parameters.AddWithValue("@sgcode", "GODWON")
                cmd.Parameters.AddWithValue("@scode", "A")
                cmd.Parameters.AddWithValue("@pcode", 3)
                cmd.ExecuteNonQuery()
            End If
            If recYExist = False Then
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "insert into supportall(code,parnam,sgcode,scode,pcode) values(?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@code", "Y")
                cmd.Parameters.AddWithValue("@parnam", "SCRAPE STORE")
                cmd.Parameters.AddWithValue("@sgcode", "GODWON")
                cmd.Parameters.AddWithValue("@scode", "Y")
                cmd.Parameters.AddWithValue("@pcode", 2)
                cmd.ExecuteNonQuery()
            End If
            If recZExist = False Then
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "insert into supportall(code,parnam,sgcode,scode,pcode) values(?,?,?,?,?)"
                ' The Z row uses code "N", while the A and Y rows use "Y".
                cmd.Parameters.AddWithValue("@code", "N")
                cmd.Parameters.AddWithValue("@parnam", "WHOLE")
                cmd.Parameters.AddWithValue("@sgcode", "GODWON")
                cmd.Parameters.AddWithValue("@scode", "Z")
                cmd.Parameters.AddWithValue("@pcode", 1)
                cmd.ExecuteNonQuery()
            End If

            con.Close()

        Catch ex As Exception
        End Try

    End Sub

    Public Sub CheckPermanentHSN()
        Try

            Dim sql As String
            Dim con As New OleDbConnection
            con.ConnectionString = CompanyModule.connectionString
            con.Open()
            Dim cmd As OleDbCommand
            sql = "select * from hsnmst "
            Dim adp As New OleDbDataAdapter(sql, con)
            Dim ds As New DataSet
            adp.Fill(ds, "area")
            ' Unlike the supportall checks, this tests whether hsnmst is empty as a whole, so the
            ' OTHERS row is added only when the table has no rows at all.
            If ds.Tables("area").Rows.Count = 0 Then
                sql = "insert into hsnmst(nid,code,details,gst,codetype) values(1,'0000','OTHERS','0','GOODS')"
                cmd = New OleDbCommand(sql, con)
                cmd.ExecuteNonQuery()
            End If

            con.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub Ledger_Balance_atDataUpdateOnly(id As String, idList As String, pgbar As Boolean)
        Dim sql As String = String.Empty

        ' In ONLINE mode nothing runs locally: connection details, licence number, company id, the
        ' ids and the financial-year range are sent as JSON to the service, and the method returns
        ' at once.
        If ServerDType = "ONLINE" Then
            ' The anonymous object's property names become the JSON keys, giving an eKyc object
            ' with A to F and a custInfo object with id, idList, financialyearfrom and
            ' financialyearto.
            Dim sqlUpdate = New With {.eKyc = New With {.A = ServerPath, .B = ServerDataBase, .C = ServerUserId, .D = ServerUserPass, .E = CuInfo.licNo, .F = compid}, .custInfo = New With {id, idList, financialyearfrom, financialyearto}}
            Dim jsonData As New JavaScriptSerializer
            Dim strSerialize = jsonData.Serialize(sqlUpdate)
            Dim apiServices As New appLoginSer.appLoginSer1

            apiServices.Update_LedgerBalanceMethod(strSerialize)

            Return
        End If
        If pgbar Then
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True

            IndexUpdateForm.Refresh()
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
        End If


        Dim con As New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString

        Dim cmd As New OleDbCommand
        ' For idList "'L1','L2'" this yields L1 and L2 and an idMarks value of "?,?", so the SQL
        ' never embeds the caller's text.
        Dim idValues As List(Of String) = SplitIdList(idList)
        Dim idMarks As String = String.Join(",", idValues.ConvertAll(Function(v) "?").ToArray())
        ' The reset must run before the recompute: ledgers with no matching vouchers are skipped
        ' below, so this reset leaves their balance equal to opening and their baltype equal to
        ' optype.
        sql = "UPDATE ledgername SET debit=0.00,credit=0.00,balance=opening,baltype=optype WHERE id<>'101'"
        ' A non-empty id takes precedence over idList; when both are empty, every ledger except
        ' 101 is reset.
        If id.Length > 0 Then sql = sql + " AND id=? " Else If idList.Length > 0 Then sql = sql + " and id in(" + idMarks + ") "
        cmd = New OleDbCommand(sql, con)
        If id.Length > 0 Then
            cmd.Parameters.AddWithValue("@id", id)
        ElseIf idList.Length > 0 Then
            For Each v As String In idValues
                cmd.Parameters.AddWithValue("@id", v)
            Next
        End If
        con.Open()
        cmd.ExecuteNonQuery()
        con.Close()

        ' The voucher filters sit inside the LEFT JOIN's ON clause, so ledgers with no qualifying
        ' vouchers, including 101, still appear with null sums instead of dropping out.
        sql = "select 'NO' AS PRT,l.ordno,l.id,L.lname,l.opening,l.optype,l.ref,sum(v.debit)as debit,sum(v.credit)as credit from ledgername as l LEFT JOIN vouchers as v ON (v.pcode=l.id and l.id<>'101' and v.e_date>=? and v.e_date<=? AND (v.pdc IS NULL or v.pdc<>'Y') and v.no5=0 "
        If id.Length > 0 Then sql = sql + " AND l.id=?)" Else If idList.Length > 0 Then sql = sql + " AND l.id in(" + idMarks + "))" Else sql = sql + " )"
        sql = sql + " group by l.id,l.optype,l.ordno,L.opening,l.lname,l.ref"
        cmd = New OleDbCommand(sql, con)
        ' The date parameters are added before the id values because their markers come first in
        ' the SQL text.
        cmd.Parameters.AddWithValue("@df", financialyearfrom)
        cmd.Parameters.AddWithValue("@dt", financialyearto)
        If id.Length > 0 Then
            cmd.Parameters.AddWithValue("@id", id)
        ElseIf idList.Length > 0 Then
            For Each v As String In idValues
                cmd.Parameters.AddWithValue("@id", v)
            Next
        End If

        Dim adp As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        con.Open()
        adp.Fill(dt)
        con.Close()
        If pgbar Then
            ' The bar maximum becomes the row count, so every ledger row advances the bar by one
            ' step.
            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbCrLf & dt.Rows.Count
            IndexUpdateForm.Refresh()
        End If
        Dim cnt As Integer = 1
        Dim debit As Double
        Dim credit As Double
        Dim clbal As Double
        Dim baltype As String
        con.Open()
        For Each dr As DataRow In dt.Rows

            ' Null sums from the outer join become empty text, and Val turns that into 0, so
            ' ledgers without vouchers fail this test and keep their reset values.
            If (Val(dr("debit") & String.Empty) <> 0.0) Or Val(dr("credit") & String.Empty) <> 0.0 Then

                debit = 0
                credit = 0
                clbal = 0

                debit = Val(dr("debit") & String.Empty)
                credit = Val(dr("credit") & String.Empty)

                ' For a Dr ledger with opening 500, debit 200 and credit 900, clbal is 500 + 200 -
                ' 900 = -200, so baltype becomes Cr and balance 200.
                If Trim(dr("optype").ToString) = "Dr" Then
                    clbal = Val(dr("opening") & String.Empty) + debit - credit
                    If clbal < 0 Then baltype = "Cr" Else baltype = "Dr"
                    clbal = Math.Abs(clbal)
                ElseIf Trim(dr("optype").ToString) = "Cr" Then
                    clbal = Val(dr("opening") & String.Empty) + credit - debit
                    If clbal < 0 Then baltype = "Dr" Else baltype = "Cr"
                    clbal = Math.Abs(clbal)
                Else
                    clbal = Val(dr("opening") & String.Empty) + debit - credit
                    If clbal < 0 Then baltype = "Cr" Else baltype = "Dr"
                    clbal = Math.Abs(clbal)
                End If
                ' Ledgers whose ordno is C5 ignore their voucher totals and keep opening and
                ' optype, with debit and credit written as zero.
                If dr("ordno") = "C5" Then ''--------------(COSTING 19.03.22)-------------
                    debit = 0
                    credit = 0
                    clbal = Val(dr("opening"))
                    baltype = dr("optype")
                End If
                ' When all three values are zero, the update is skipped and the reset row stays as
                ' it is.
                If debit = 0 And credit = 0 And clbal = 0 Then
                Else

                    ' The two SQL forms choose the ledger by id for each backend; the local form
                    ' uses StrComp with binary comparison, so its match is case-sensitive.
                    If DataFrom = "server" Then
                        sql = "UPDATE ledgername SET debit=?,credit=?,balance= ? ,baltype=? WHERE  (case when id=? then 0 else 1 end)=0 "

                    Else
                        sql = "UPDATE ledgername SET debit=?,credit=?,balance= ?,baltype=? WHERE  strcomp(id,?,0)=0"
                    End If

                    cmd = New OleDbCommand(sql, con)
                    cmd.Parameters.AddWithValue("@debit", debit)
                    cmd.Parameters.AddWithValue("@credit", credit)
                    cmd.Parameters.AddWithValue("@balance", clbal)
                    cmd.Parameters.AddWithValue("@baltype", baltype)
                    cmd.Parameters.AddWithValue("@id", dr("id"))
                    cmd.ExecuteNonQuery()

                    dr("PRT") = "YES"
                End If
            End If
            ' cnt starts at 1, so with 40 rows the tenth row shows 25 %; with no rows the loop
            ' body never runs and no division happens.
            If pgbar Then
                IndexUpdateForm.ProgressBar1.Value = cnt
                IndexUpdateForm.lblCentre.Text = Math.Round((cnt / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt
                IndexUpdateForm.lblCentre.Refresh()
                IndexUpdateForm.lblRight.Refresh()
            End If
            cnt = cnt + 1
        Next
        con.Close()
    End Sub

    ''' <summary>
    ''' Splits on commas and trims each part; null or empty input gives an empty list, and a comma
    ''' inside a quoted value still splits it.
    ''' </summary>
    Private Function SplitIdList(idList As String) As List(Of String)
        Dim ids As New List(Of String)
        If String.IsNullOrEmpty(idList) Then Return ids
        For Each part As String In idList.Split(","c)
            Dim v As String = part.Trim()
            ' Single-quoted parts lose their quotes and have doubled single quotes collapsed, and
            ' double-quoted parts only lose their quotes; "'A1', 'O''B', \"C\"" yields A1, O'B and
            ' C.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                v = v.Substring(1, v.Length - 2).Replace("''", "'")
            ElseIf v.Length >= 2 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then
                v = v.Substring(1, v.Length - 2)
            End If
            ids.Add(v)
        Next
        Return ids
    End Function


End Module

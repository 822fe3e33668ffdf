' Copies account records and then customer records from dBASE files into the ledgername table of
' the target database, skipping any record whose uppercased name and code already match a ledger
' row. The two passes run in order on one target connection. Each pass reads its qualifying source
' rows into a DataSet, checks every row against ledgername, and inserts the new ones with an ID
' read from the current highest ID just before the insert, so IDs from the first pass push up
' those of the second. Both passes drive the same progress form. The routine relies on
' connectionString and DataFrom already holding the target connection and its mode.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Module DataTransferAll
    Sub TeamParty_Import()

        Dim cmd As New OleDbCommand  ' access
        Dim com As New OleDbCommand  ' erp
        Dim sdp As New OleDbDataAdapter
        Dim ds3 As New DataSet
        DbFrom = New OleDbConnection()
        ' Jet's dBASE IV driver treats the folder named in Data Source as the database and each
        ' .dbf file in it as a table, so ACCOUNT and ORDER below are files in the DATA folder
        ' beside the executable.
        DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
        DbFrom.Open()

        ' This header is painted and then at once replaced by the party-master header below, which
        ' stays on the form through both passes; the percentage and bar start from zero before any
        ' row is read.
        With IndexUpdateForm
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            .lblTop.Text = "Transfer  : ACCOUNT GROUP MASTER" & vbCrLf & "File Name : ACGROUP" & vbCrLf & "Data From : " & pathFrom
            mainform.Refresh()

            .lblCentre.Text = "0" & " %"
            .ProgressBar1.Value = 0
            .Refresh()
        End With

        With IndexUpdateForm
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            .lblTop.Text = "Transfer  : PARTY MASTER" & vbCrLf & "File Name : ORDER" & vbCrLf & "Data From : " & pathFrom
            mainform.Refresh()

            .Refresh()
            .ProgressBar1.Value = 0
        End With

        ' Target connection, opened once and kept open across both passes; every lookup, ID query
        ' and insert below runs on it, and it is closed only at the end.
        Dim db As New OleDbConnection
        db.ConnectionString = connectionString
        db.Open()

        ' A failure anywhere in the account pass ends that pass with a message. The party pass
        ' below still runs on the same open connection.
        Try
            ' Rows with an empty code or name are filtered out here, so the loop never looks up or
            ' inserts a ledger with a blank key.
            Dim sql = "select * from " & "ACCOUNT where accode<>'' AND acname<>''"
            Dim da As New OleDbDataAdapter(sql, DbFrom)
            Dim ds As New DataSet
            da.Fill(ds, "table_acgr")


            ' Maximum equals the row count, so with zero rows it is zero and the loop below does
            ' not run.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("table_acgr").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("table_acgr").Rows.Count
            ' Set as soon as the rows are read, whether or not any insert follows.
            anychangeindata = "Yes"

            For i = 0 To ds.Tables("table_acgr").Rows.Count - 1
                Dim dr = ds.Tables("table_acgr").Rows(i)
                Dim coms As New OleDbCommand
                coms.Connection = db
                ' A ledger counts as present only when both the uppercased name and the code
                ' match, the same forms the insert stores, so running the import again skips rows
                ' it inserted before; a record whose name or code changed at the source is
                ' inserted as a new ledger.
                coms.CommandText = "SELECT id from ledgername where lname=? and scode=? "
                coms.Parameters.AddWithValue("@lname", UCase(dr.Item("acname")))
                coms.Parameters.AddWithValue("@scode", dr.Item("accode"))
                Dim dss As New DataSet
                Dim dap As New OleDbDataAdapter(coms)
                dap.Fill(dss, "ledger")

                If dss.Tables("ledger").Rows.Count = 0 Then
                    Dim Id1 = String.Empty
                    ' The two modes use queries of different dialect, a cast to int with MAX or
                    ' Jet's val() with TOP 1 descending, and both rank IDs as numbers, so an ID
                    ' "999" does not outrank "3000" as it would in a text sort.
                    If DataFrom = "server" Then
                        Id1 = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                    Else
                        Id1 = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
                    End If
                    Dim cast1 As New DataSet
                    Dim da9 As New OleDbDataAdapter(Id1, db)
                    da9.Fill(cast1, "ledger")

                    ' MAX on an empty table still returns one row with a null ID, which takes the
                    ' fallback 3001 (5001 when row 0 is new), as the empty TOP 1 result does.
                    If cast1.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(cast1.Tables(0).Rows(0)("ID")) Then
                        X = cast1.Tables("ledger").Rows(0).Item("ID").ToString
                        ' Val reads the stored ID text as a number, so "3050" becomes 3050 and the
                        ' next ID 3051.
                        X = Val(X) + 1
                    Else
                        X = "3001"
                    End If
                    ' Only the first row of a pass is bumped by 2000, and only when that row is
                    ' new. Example: with a highest ID of 3050, a new row 0 gets 3051 + 2000 =
                    ' 5051; a new row 1 then reads 5051 and gets 5052.
                    If i = 0 Then
                        X = Val(X) + 2000
                    End If
                    ' Lid carries the ID into both the ID column and the end of ordnoid.
                    Lid = X.ToString
                    com = New OleDbCommand
                    com.Connection = db

                    ' OleDb binds the ? placeholders by position, not by name, so the AddWithValue
                    ' calls below must stay in the same order as this column list; the names given
                    ' to them are labels only. Add, Group and Image are bracketed because they
                    ' clash with SQL keywords.
                    com.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt)VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    ' ToString turns a null group code into an empty string, which matches none of
                    ' the codes below.
                    Dim agcode As String = dr.Item("acagcode").ToString()
                    ' The source group code picks the ordno code through a chain of IIf; any value
                    ' not listed, blank included, falls through to "K". Example: CASHB gives "C2",
                    ' and BANKA and BANKO both give "C1".
                    com.Parameters.AddWithValue("@ordno", IIf(agcode = "BANKA", "C1", IIf(agcode = "BANKO", "C1", IIf(agcode = "CAPAC", "B", IIf(agcode = "CASHB", "C2", IIf(agcode = "DIREX", "J11", IIf(agcode = "INDEX", "J12", IIf(agcode = "TAXLB", "D1", IIf(agcode = "DEPAS", "C3", IIf(agcode = "FIXAS", "E", IIf(agcode = "INDIN", "J4", IIf(agcode = "INVST", "F", IIf(agcode = "LOANA", "C4", IIf(agcode = "PURAC", "J52", IIf(agcode = "SALAC", "J62", IIf(agcode = "SECLN", "G2", IIf(agcode = "USECL", "G3", IIf(agcode = "SDBTR", "C6", IIf(agcode = "SCRTR", "D31", "K")))))))))))))))))))
                    com.Parameters.AddWithValue("@id", Lid)
                    ' Same mapping as ordno with the new ID appended; example: CASHB with ID 3052
                    ' gives "C23052".
                    com.Parameters.AddWithValue("@ordnoid", IIf(agcode = "BANKA", "C1", IIf(agcode = "BANKO", "C1", IIf(agcode = "CAPAC", "B", IIf(agcode = "CASHB", "C2", IIf(agcode = "DIREX", "J11", IIf(agcode = "INDEX", "J12", IIf(agcode = "TAXLB", "D1", IIf(agcode = "DEPAS", "C3", IIf(agcode = "FIXAS", "E", IIf(agcode = "INDIN", "J4", IIf(agcode = "INVST", "F", IIf(agcode = "LOANA", "C4", IIf(agcode = "PURAC", "J52", IIf(agcode = "SALAC", "J62", IIf(agcode = "SECLN", "G2", IIf(agcode = "USECL", "G3", IIf(agcode = "SDBTR", "C6", IIf(agcode = "SCRTR", "D31", "K")))))))))))))))))) & Lid)
                    com.Parameters.AddWithValue("@scode", dr.Item("accode"))
                    com.Parameters.AddWithValue("@lname", UCase(dr.Item("acname")))
                    com.Parameters.AddWithValue("@ref", "O")
                    com.Parameters.AddWithValue("@add", dr.Item("acaddress1"))
                    com.Parameters.AddWithValue("@add1", dr.Item("acaddress2"))
                    com.Parameters.AddWithValue("@city", dr.Item("accity"))
                    com.Parameters.AddWithValue("@paradd", "")
                    com.Parameters.AddWithValue("@paradd1", "")
                    com.Parameters.AddWithValue("@office", dr.Item("acphone1"))
                    com.Parameters.AddWithValue("@office1", dr.Item("acphone2"))
                    com.Parameters.AddWithValue("@mobile", dr.Item("acmobile"))
                    com.Parameters.AddWithValue("@phone", dr.Item("acfax"))
                    com.Parameters.AddWithValue("@Email", dr.Item("acinternet"))
                    com.Parameters.AddWithValue("@Web", "")
                    com.Parameters.AddWithValue("@confir", "")
                    com.Parameters.AddWithValue("@desi", "")
                    com.Parameters.AddWithValue("@sthed", "TIN NO.")
                    com.Parameters.AddWithValue("@stno", dr.Item("actinno"))
                    com.Parameters.AddWithValue("@csthed", "CST NO.")
                    com.Parameters.AddWithValue("@cstno", dr.Item("accstno"))
                    com.Parameters.AddWithValue("@dlhed", "D.L. No.")
                    com.Parameters.AddWithValue("@dlno", "")
                    ' The sign of the source opening balance picks the side, and the stored
                    ' opening is its absolute value, with zero counted as Dr. Example: -1500 is
                    ' stored as Opening 1500 with optype and baltype Cr.
                    com.Parameters.AddWithValue("@optype", IIf(dr.Item("acoppbal") < 0, "Cr", "Dr"))
                    com.Parameters.AddWithValue("@opening", Math.Abs(dr.Item("acoppbal")))
                    com.Parameters.AddWithValue("@debit", 0)
                    com.Parameters.AddWithValue("@credit", 0)
                    com.Parameters.AddWithValue("@balance", 0)
                    com.Parameters.AddWithValue("@baltype", IIf(dr.Item("acoppbal") < 0, "Cr", "Dr"))
                    com.Parameters.AddWithValue("@group", "")
                    com.Parameters.AddWithValue("@image", "")
                    com.Parameters.AddWithValue("@trans", "")
                    com.Parameters.AddWithValue("@type", "Retailer")
                    com.Parameters.AddWithValue("@price", "Default")
                    ' A null credit-days value is stored as "0".
                    com.Parameters.AddWithValue("@duedays", IIf(Not IsDBNull(dr.Item("accreditdy")), dr.Item("accreditdy"), "0"))
                    com.Parameters.AddWithValue("@tax", "24")
                    com.Parameters.AddWithValue("@limit", 0)
                    com.Parameters.AddWithValue("@no1", 0)
                    com.Parameters.AddWithValue("@no2", 0)
                    com.Parameters.AddWithValue("@con", "Only Indicate")
                    com.Parameters.AddWithValue("@status", "Default")
                    com.Parameters.AddWithValue("@rate", "Yes,Yes,Yes,Yes,Yes,Yes,Yes")
                    com.Parameters.AddWithValue("@form", "Defaults")
                    com.Parameters.AddWithValue("@addis", 0)
                    com.Parameters.AddWithValue("@bddis", 0)
                    com.Parameters.AddWithValue("@disc1", 0)
                    com.Parameters.AddWithValue("@disc2", 0)
                    com.Parameters.AddWithValue("@mr", "")
                    com.Parameters.AddWithValue("@area", "")
                    com.Parameters.AddWithValue("@rout", "")
                    com.Parameters.AddWithValue("@reasion", "")
                    com.Parameters.AddWithValue("@mob2", "")
                    com.Parameters.AddWithValue("@mob3", "")
                    com.Parameters.AddWithValue("@mob4", "")
                    com.Parameters.AddWithValue("@email2", "")
                    com.Parameters.AddWithValue("@email3", "")
                    com.Parameters.AddWithValue("@email4", "")
                    ' Creator name and creation time pass through EncryptData, the modifier fields
                    ' get EncryptData of an empty string, and edt stores only the date part of the
                    ' current time.
                    com.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                    com.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    com.Parameters.AddWithValue("@cmby", EncryptData(""))
                    com.Parameters.AddWithValue("@cmdt", EncryptData(""))
                    com.Parameters.AddWithValue("@edt", Now.Date)
                    com.ExecuteNonQuery()
                End If

                ' The bar is set to the count of rows done, so the last row shows n/n. Example: 50
                ' rows end at 50, or 100 %. With no rows the loop never runs and nothing is
                ' divided.
                IndexUpdateForm.ProgressBar1.Value = i + 1
                IndexUpdateForm.lblCentre.Text = Math.Round(((i + 1) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (i + 1)
                IndexUpdateForm.Refresh()
            Next
        Catch ex As Exception
            ' The message carries no detail from ex. Each insert runs on its own with no
            ' transaction around the loop, so rows inserted before the failure stay in ledgername.
            MsgBox("Error found at Account Transfer")
        End Try
        mainform.Refresh()

        IndexUpdateForm.Refresh()
        ' The bar is reset before the party pass sets its own Maximum; lblRight keeps the
        ' account-pass count until the first party row updates it.
        IndexUpdateForm.ProgressBar1.Value = 0

        Try
            ' ORDER is bracketed because it is a SQL keyword; the same non-blank filter as the
            ' account pass applies to code and name.
            Dim sql = "select * from " & "[ORDER] where cucode<>'' AND cuname<>''"
            Dim da As New OleDbDataAdapter(sql, DbFrom)
            Dim ds As New DataSet
            da.Fill(ds, "table_acgr")


            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("table_acgr").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("table_acgr").Rows.Count
            anychangeindata = "Yes"

            For i = 0 To ds.Tables("table_acgr").Rows.Count - 1
                Dim dr = ds.Tables("table_acgr").Rows(i)
                Dim coms As New OleDbCommand
                coms.Connection = db
                coms.CommandText = "SELECT id from ledgername where lname=? and scode=? "
                coms.Parameters.AddWithValue("@lname", UCase(dr.Item("cuname")))
                coms.Parameters.AddWithValue("@scode", dr.Item("cucode"))
                Dim dss As New DataSet
                Dim dap As New OleDbDataAdapter(coms)
                dap.Fill(dss, "ledger")

                ' The ID rule matches the account pass. Because the highest ID is read after the
                ' account inserts, party IDs continue above them, and a new row 0 here jumps by
                ' another 2000.
                If dss.Tables("ledger").Rows.Count = 0 Then
                    Dim Id1 = String.Empty
                    If DataFrom = "server" Then
                        Id1 = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                    Else
                        Id1 = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
                    End If
                    Dim cast1 As New DataSet
                    Dim da9 As New OleDbDataAdapter(Id1, db)
                    da9.Fill(cast1, "ledger")

                    If cast1.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(cast1.Tables(0).Rows(0)("ID")) Then
                        X = cast1.Tables("ledger").Rows(0).Item("ID").ToString
                        X = Val(X) + 1
                    Else
                        X = "3001"
                    End If
                    If i = 0 Then
                        X = Val(X) + 2000
                    End If
                    Lid = X.ToString
                    com = New OleDbCommand
                    com.Connection = db
                    com.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt)VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    ' A null party group code becomes an empty string here and so takes the
                    ' non-SDBTR branch below.
                    Dim cugcode As String = dr.Item("cuagcode").ToString()
                    ' The party group code chooses between just two ledger codes: SDBTR gives
                    ' "C6", and any other value, blank included, gives "D31".
                    com.Parameters.AddWithValue("@ordno", IIf(cugcode = "SDBTR", "C6", "D31"))
                    com.Parameters.AddWithValue("@id", Lid)
                    com.Parameters.AddWithValue("@ordnoid", IIf(cugcode = "SDBTR", "C6", "D31") & Lid)
                    com.Parameters.AddWithValue("@scode", dr.Item("cucode"))
                    com.Parameters.AddWithValue("@lname", UCase(dr.Item("cuname")))
                    com.Parameters.AddWithValue("@ref", "O")
                    com.Parameters.AddWithValue("@add", dr.Item("cuaddress1"))
                    com.Parameters.AddWithValue("@add1", dr.Item("cuaddress2"))
                    com.Parameters.AddWithValue("@city", dr.Item("cucity"))
                    com.Parameters.AddWithValue("@paradd", "")
                    com.Parameters.AddWithValue("@paradd1", "")
                    com.Parameters.AddWithValue("@office", dr.Item("cuphone1"))
                    com.Parameters.AddWithValue("@office1", dr.Item("cuphone2"))
                    com.Parameters.AddWithValue("@mobile", dr.Item("cumobile"))
                    com.Parameters.AddWithValue("@phone", dr.Item("cufax"))
                    com.Parameters.AddWithValue("@Email", dr.Item("cuinternet"))
                    com.Parameters.AddWithValue("@Web", "")
                    ' cuperson fills confir and cutrans fills trans below, two fields the account
                    ' pass leaves blank.
                    com.Parameters.AddWithValue("@confir", dr.Item("cuperson"))
                    com.Parameters.AddWithValue("@desi", "")
                    com.Parameters.AddWithValue("@sthed", "TIN NO.")
                    com.Parameters.AddWithValue("@stno", dr.Item("cutinno"))
                    com.Parameters.AddWithValue("@csthed", "CST NO.")
                    com.Parameters.AddWithValue("@cstno", dr.Item("cucstno"))
                    com.Parameters.AddWithValue("@dlhed", "D.L. No.")
                    com.Parameters.AddWithValue("@dlno", "")
                    ' The side follows the same split, Dr for SDBTR parties and Cr for all others,
                    ' while the opening amount is always 0 because no source balance is read in
                    ' this pass.
                    com.Parameters.AddWithValue("@optype", IIf(cugcode = "SDBTR", "Dr", "Cr"))
                    com.Parameters.AddWithValue("@opening", 0)
                    com.Parameters.AddWithValue("@debit", 0)
                    com.Parameters.AddWithValue("@credit", 0)
                    com.Parameters.AddWithValue("@balance", 0)
                    com.Parameters.AddWithValue("@baltype", IIf(cugcode = "SDBTR", "Dr", "Cr"))
                    com.Parameters.AddWithValue("@group", "")
                    com.Parameters.AddWithValue("@image", "")
                    com.Parameters.AddWithValue("@trans", dr.Item("cutrans"))
                    com.Parameters.AddWithValue("@type", "Retailer")
                    com.Parameters.AddWithValue("@price", "Default")
                    com.Parameters.AddWithValue("@duedays", dr.Item("cucreditdy"))
                    com.Parameters.AddWithValue("@tax", "24")
                    com.Parameters.AddWithValue("@limit", 0)
                    com.Parameters.AddWithValue("@no1", 0)
                    com.Parameters.AddWithValue("@no2", 0)
                    com.Parameters.AddWithValue("@con", "Only Indicate")
                    com.Parameters.AddWithValue("@status", "Default")
                    com.Parameters.AddWithValue("@rate", "Yes,Yes,Yes,Yes,Yes,Yes,Yes")
                    com.Parameters.AddWithValue("@form", "Defaults")
                    com.Parameters.AddWithValue("@addis", 0)
                    com.Parameters.AddWithValue("@bddis", 0)
                    com.Parameters.AddWithValue("@disc1", 0)
                    com.Parameters.AddWithValue("@disc2", 0)
                    com.Parameters.AddWithValue("@mr", "")
                    com.Parameters.AddWithValue("@area", "")
                    com.Parameters.AddWithValue("@rout", "")
                    com.Parameters.AddWithValue("@reasion", "")
                    com.Parameters.AddWithValue("@mob2", "")
                    com.Parameters.AddWithValue("@mob3", "")
                    com.Parameters.AddWithValue("@mob4", "")
                    com.Parameters.AddWithValue("@email2", "")
                    com.Parameters.AddWithValue("@email3", "")
                    com.Parameters.AddWithValue("@email4", "")
                    com.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                    com.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    com.Parameters.AddWithValue("@cmby", EncryptData(""))
                    com.Parameters.AddWithValue("@cmdt", EncryptData(""))
                    com.Parameters.AddWithValue("@edt", Now.Date)
                    com.ExecuteNonQuery()
                End If
                IndexUpdateForm.ProgressBar1.Value = i + 1
                IndexUpdateForm.lblCentre.Text = Math.Round(((i + 1) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (i + 1)
                IndexUpdateForm.Refresh()
            Next
        Catch ex As Exception
            MsgBox("Error found at Ledger Transfer")
        End Try
        ' Both connections are closed here whether or not either pass failed, because each pass
        ' catches its own exceptions and control always reaches this point.
        db.Close()
        DbFrom.Close()
    End Sub

End Module

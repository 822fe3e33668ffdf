' Copies party accounts from a password-protected Jet database at pathFrom into the ledgername
' table of the company database, showing progress on IndexUpdateForm. The source rows are read
' into a DataSet first and the source connection is closed; each row then goes through a name
' lookup and, if the name is new, a generated ID and an insert on the company connection. Both
' connections are opened before any work starts and closed at the end, and an error while reading
' or inserting is shown in a message box.
Imports System.Data.OleDb.OleDbConnection
Imports System.DirectoryServices.ActiveDirectory.Forest
Imports System.IO
Partial Module DataTransferAll
    Public Sub ShubhLashParty_Import()
        Dim cmd As New OleDb.OleDbCommand
        Dim cmd1 As New OleDb.OleDbCommand
        Dim da As New OleDb.OleDbDataAdapter
        Dim ds1 As New DataSet
        Dim sql As String
        Dim Row As DataRow
        Dim Conn As New OleDb.OleDbConnection
        Conn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & pathFrom & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
        Conn.Open()
        ' The progress panel is shown and refreshed before the transfer starts, because the loop
        ' below runs on the UI thread and only explicit Refresh calls repaint it.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        ' Courier New is fixed-width, so the three label lines below line up as columns.
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : PARTY MASTER" + vbCrLf + "File Name : ORDER" + vbCrLf + "Data From : " + pathFrom
        mainform.Refresh()

        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Dim Conn1 As New OleDb.OleDbConnection
        Conn1.ConnectionString = CompanyModule.connectionString
        ' If the company database cannot be opened, the already open source connection is closed
        ' before the error is rethrown to the caller.
        Try
            Conn1.Open()
        Catch
            Conn.Close()
            Throw
        End Try

        Try
            ' The group condition sits in the RIGHT JOIN's ON clause, but the WHERE test on
            ' A.ACNT_NAME drops group rows with no matching account, so the result holds only
            ' accounts in group code 29 or 21 or class 29. The LEFT JOIN keeps accounts that have
            ' no address row, and their address and phone columns come back as nulls.
            sql = "SELECT A.ACNT_NAME,A.GST_NO,G.AGRP_NAME,G.AGRP_CLASS,D.ACNT_ADD1,D.ACNT_ADD2,D.ACNT_PHON1,D.ACNT_PHON2,D.ACNT_MOBILE FROM (ACNT_NAME AS A RIGHT JOIN AGRP_NAME AS G ON(G.AGRP_CODE=A.AGRP_CODE AND (G.AGRP_CODE=29 OR G.AGRP_CODE=21 OR G.AGRP_CLASS=29))) LEFT JOIN ACNT_ADDR AS D ON(D.ACNT_CODE=A.ACNT_CODE) WHERE A.ACNT_NAME<>'' AND A.ACNT_NAME IS NOT NULL ORDER BY A.ACNT_NAME"
            da = New OleDb.OleDbDataAdapter(sql, Conn)
            ds1 = New DataSet
            da.Fill(ds1, "table_acgr")
            ' The source connection is not used after this fill, since every later read and write
            ' goes through Conn1.
            Conn.Close()
            IndexUpdateForm.ProgressBar1.Maximum = ds1.Tables("table_acgr").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbCrLf & ds1.Tables("table_acgr").Rows.Count

            ' The flag is set as soon as the source rows are read, whether or not any insert
            ' follows.
            anychangeindata = "Yes"

            For i = 0 To ds1.Tables("table_acgr").Rows.Count - 1
                Row = ds1.Tables("table_acgr").Rows.Item(i)


                Dim ccm As New OleDb.OleDbCommand
                ccm.Connection = Conn1

                ' A name that already exists is skipped. Each insert is committed before the next
                ' lookup, and rows arrive sorted by name, so a second source row with the same
                ' uppercase name finds the first one's insert and is skipped too.
                ccm.CommandText = "SELECT id from ledgername where lname=? "
                ccm.Parameters.AddWithValue("@lname", UCase(Row("acnt_name")))
                Dim dv = New DataSet
                Dim dadp = New OleDb.OleDbDataAdapter(ccm)
                dadp.Fill(dv, "ledger")

                If dv.Tables("ledger").Rows.Count = 0 Then
                    Dim ark As String = String.Empty

                    ' Both queries fetch the largest numeric ID. The server form casts it to int,
                    ' and the other form uses Val with TOP 1.
                    If DataFrom = "server" Then
                        ark = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                    Else
                        ark = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
                    End If

                    Dim rs = New DataSet
                    Dim dr = New OleDb.OleDbDataAdapter(ark, Conn1)
                    dr.Fill(rs, "ledger")
                    If rs.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(rs.Tables("ledger").Rows(0)("ID")) Then
                        ' CShort needs the stored maximum to fit in a Short. For example, a
                        ' maximum ID of 3050 becomes 3051.
                        X = CShort(rs.Tables("ledger").Rows(0)("ID").ToString())
                        X = Val(X) + 1
                    Else
                        ' With no row or no ID returned, numbering starts at 3001.
                        X = CShort("3001")
                    End If

                    ' The +2000 applies only when the very first source row is inserted. For
                    ' example, 3051 becomes 5051, or 5001 on an empty table. Later rows continue
                    ' from whatever maximum the table then holds.
                    If i = 0 Then
                        X = Val(X) + 2000
                    End If
                    Lid = X.ToString()

                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = Conn1
                    ' OleDb binds ? placeholders by position and ignores parameter names, so the
                    ' AddWithValue calls below must stay in exactly the order of this column list.
                    cmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,mailname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi,gsthead,gstno, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,exinfo1,exinfo2,exinfo3,exinfo4,exinfo5,exinfo6,exinfo7,exinfo8,exinfo9,exinfo10,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' Class 10 or 29 gives "C6", class 7 gives "D32", and any other class gives an
                    ' empty prefix. The same prefix is joined to the ID for ordnoid, so "C6" with
                    ' ID 5051 gives "C65051".
                    cmd.Parameters.AddWithValue("@ordno", IIf(Row("agrp_class") = 10, "C6", IIf(Row("agrp_class") = 29, "C6", IIf(Row("agrp_class") = 7, "D32", ""))))
                    cmd.Parameters.AddWithValue("@id", Lid)
                    cmd.Parameters.AddWithValue("@ordnoid", IIf(Row("agrp_class") = 10, "C6", IIf(Row("agrp_class") = 29, "C6", IIf(Row("agrp_class") = 7, "D32", ""))) & Lid)
                    cmd.Parameters.AddWithValue("@scode", "")
                    cmd.Parameters.AddWithValue("@lname", UCase(Row("acnt_name")))
                    ' The uppercase name, mobile and GST number are joined and passed through the
                    ' helper, and then every space is removed.
                    cmd.Parameters.AddWithValue("@mailnam", Replace(ReplaceSpecialCharWithBlank(UCase(Row("acnt_name")) & Row("acnt_mobile") & Row("gst_no")), " ", ""))
                    cmd.Parameters.AddWithValue("@ref", "O")
                    ' Concatenating String.Empty turns a null from the LEFT JOIN into a string
                    ' before Trim.
                    cmd.Parameters.AddWithValue("@add", Trim(Row("acnt_add1") & String.Empty))
                    cmd.Parameters.AddWithValue("@add1", Trim(Row("acnt_add2") & String.Empty))
                    cmd.Parameters.AddWithValue("@city", "")
                    cmd.Parameters.AddWithValue("@paradd", "")
                    cmd.Parameters.AddWithValue("@paradd1", "")
                    cmd.Parameters.AddWithValue("@office", Trim(Row("acnt_phon1") & String.Empty))
                    cmd.Parameters.AddWithValue("@office1", Trim(Row("acnt_phon2") & String.Empty))
                    cmd.Parameters.AddWithValue("@mobile", Trim(Row("acnt_mobile") & String.Empty))
                    cmd.Parameters.AddWithValue("@phone", "")
                    cmd.Parameters.AddWithValue("@Email", "")
                    cmd.Parameters.AddWithValue("@Web", "")
                    cmd.Parameters.AddWithValue("@confir", "")
                    cmd.Parameters.AddWithValue("@desi", "")
                    cmd.Parameters.AddWithValue("@gsthead", "GSTIN")
                    cmd.Parameters.AddWithValue("@gstno", Trim(Row("gst_no") & String.Empty))
                    cmd.Parameters.AddWithValue("@sthed", "TIN")
                    cmd.Parameters.AddWithValue("@stno", "")
                    cmd.Parameters.AddWithValue("@csthed", "REG.NO")
                    cmd.Parameters.AddWithValue("@cstno", "")
                    cmd.Parameters.AddWithValue("@dlhed", "PAN")
                    cmd.Parameters.AddWithValue("@dlno", "")
                    ' Class 7 accounts open as credit and all other classes open as debit. The
                    ' same rule sets baltype below, next to zero balances.
                    cmd.Parameters.AddWithValue("@optype", IIf(Row("agrp_class") = 7, "Cr", "Dr"))
                    cmd.Parameters.AddWithValue("@opening", 0)
                    cmd.Parameters.AddWithValue("@debit", 0)
                    cmd.Parameters.AddWithValue("@credit", 0)
                    cmd.Parameters.AddWithValue("@balance", 0)
                    cmd.Parameters.AddWithValue("@baltype", IIf(Row("agrp_class") = 7, "Cr", "Dr"))
                    cmd.Parameters.AddWithValue("@group", "")
                    cmd.Parameters.AddWithValue("@image", "")
                    cmd.Parameters.AddWithValue("@trans", "")
                    cmd.Parameters.AddWithValue("@type", "Retailer")
                    cmd.Parameters.AddWithValue("@price", "Default")
                    cmd.Parameters.AddWithValue("@duedays", 0)
                    cmd.Parameters.AddWithValue("@tax", "24")
                    cmd.Parameters.AddWithValue("@limit", 0)
                    cmd.Parameters.AddWithValue("@no1", 0)
                    cmd.Parameters.AddWithValue("@no2", 0)
                    cmd.Parameters.AddWithValue("@con", "Only Indicate")
                    cmd.Parameters.AddWithValue("@status", "Default")
                    cmd.Parameters.AddWithValue("@rate", "Yes,Yes,Yes,Yes,Yes,Yes,Yes")
                    cmd.Parameters.AddWithValue("@form", "Defaults")
                    cmd.Parameters.AddWithValue("@addis", 0)
                    cmd.Parameters.AddWithValue("@bddis", 0)
                    cmd.Parameters.AddWithValue("@disc1", 0)
                    cmd.Parameters.AddWithValue("@disc2", 0)
                    cmd.Parameters.AddWithValue("@mr", "")
                    cmd.Parameters.AddWithValue("@area", "")
                    cmd.Parameters.AddWithValue("@rout", "")
                    cmd.Parameters.AddWithValue("@reasion", "")
                    cmd.Parameters.AddWithValue("@mob2", "")
                    cmd.Parameters.AddWithValue("@mob3", "")
                    cmd.Parameters.AddWithValue("@mob4", "")
                    cmd.Parameters.AddWithValue("@email2", "")
                    cmd.Parameters.AddWithValue("@email3", "")
                    cmd.Parameters.AddWithValue("@email4", "")
                    cmd.Parameters.AddWithValue("@exinfo1", "")
                    cmd.Parameters.AddWithValue("@exinfo2", "")
                    cmd.Parameters.AddWithValue("@exinfo3", "")
                    cmd.Parameters.AddWithValue("@exinfo4", "")
                    cmd.Parameters.AddWithValue("@exinfo5", "")
                    cmd.Parameters.AddWithValue("@exinfo6", "")
                    cmd.Parameters.AddWithValue("@exinfo7", "")
                    cmd.Parameters.AddWithValue("@exinfo8", "")
                    cmd.Parameters.AddWithValue("@exinfo9", "")
                    cmd.Parameters.AddWithValue("@exinfo10", "")
                    ' The creator name and timestamp are encrypted before storage. The timestamp
                    ' is formatted as dd-MM-yyyy HH:mm:ss first, while edt keeps only the plain
                    ' date.
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@edt", Now.Date())
                    ' New rows are marked "N" in syncs.
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.ExecuteNonQuery()
                End If

                ' Progress uses the zero-based index. For example, with 200 rows the label reads
                ' 50 % at i = 100. An empty result never enters the loop, so the division by a
                ' zero Maximum cannot occur.
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum * 100), 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" + vbCrLf & i
                IndexUpdateForm.Refresh()
            Next

        Catch ex As Exception
            ' Any failure stops the remaining rows, but rows already inserted stay, because no
            ' transaction wraps the loop.
            MsgBox(ex.Message)
        End Try
        ' The source connection may already be closed at this point, and calling Close on a closed
        ' OleDbConnection has no effect.
        Conn.Close()
        Conn1.Close()

    End Sub
End Module

' Copies customer and supplier accounts from the SQL source into the local ledgername table,
' showing progress on IndexUpdateForm as it goes. A single query on conSql reads the source
' accounts and joins them to m2 for city, phone, address and TIN. Each row is then matched against
' ledgername through con4. A match only sets the shared Lid. Otherwise a new ID is worked out as
' the highest existing ID plus one, and a full ledger row is inserted. A failing row is counted
' and skipped; a failure outside the row loop ends the import with a message box.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports WavesWhatsApp
Imports System.Drawing.Drawing2D

Partial Module DataTransferAll


    Public Sub SqlImportParty_GJack()

        Dim a5 As System.Data.OleDb.OleDbCommand

        With IndexUpdateForm
            ' The panel is shown and repainted before the source query runs, so the user sees it
            ' during the first wait.
            .panelIndex.Visible = True : .Refresh()
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            .lblTop.Text = "Importing : Ledger FROM SQL" & vbCrLf & "File Name : " & "ledger" & vbCrLf & "Data From : " & pathFrom & "\" & pathFromExt
            mainform.Refresh()
            .lblCentre.Text = "0 %" : .ProgressBar1.Value = 0 : .Refresh()
        End With

        a5 = New System.Data.OleDb.OleDbCommand

        ''Parent File
        With a5
            .Connection = conSql
            ' The filter keeps only source rows with m3_1 = 'AA' whose m3_7 (aliased m1_9) is
            ' 'CUST' or 'SUPPL', so the group-code branches further down expect just those two
            ' values. The LEFT JOIN keeps accounts that have no m2 row; their city, phone and
            ' address columns come back as DBNull.
            a5.CommandText = "SELECT     a.m3_4 AS m1_1, a.m3_5 + '   ' + CASE WHEN M2.M2_18 <> 'NULL' THEN M2.M2_18 ELSE '' END AS m1_2, a.m3_8 AS m1_3, a.m3_7 AS m1_9,a.m3_13 AS lname, a.m3_6 AS m1_7, a.m3_9 AS DrCr, a.m3_11 AS RegionCode, a.m3_10 AS Cst, a.m3_14 AS Lst, m2.m2_18 AS City,m2.m2_6 AS phone1, a.m3_10 AS DLNO, m2.m2_15 AS address, a.m3_5 AS name1, ISNULL(m2.m2_27, N'') AS TINNO FROM M3 AS a LEFT OUTER JOIN m2 ON a.m3_4 = m2.m2_1 WHERE (a.m3_1 = 'AA') and (a.m3_7='CUST' or a.m3_7='SUPPL')"
        End With

        ' The adapter runs a5 on conSql. con4 is a separate connection to connectionString, and
        ' every lookup and insert goes through con4.
        Dim dax4 As New System.Data.OleDb.OleDbDataAdapter(a5)
        Dim d45 As New DataSet
        Dim con4 As New System.Data.OleDb.OleDbConnection

        con4.ConnectionString = connectionString
        con4.Open()
        Dim recordCount As Integer
        Dim failCount As Integer = 0
        Dim cm As System.Data.OleDb.OleDbCommand
        Try
            dax4.Fill(d45, "led")
            With IndexUpdateForm
                ' The bar's maximum is the source row count, so each processed row moves it one
                ' step.
                .ProgressBar1.Maximum = d45.Tables("led").Rows.Count
                .lblLeft.Text = "Total Records " & vbCrLf & d45.Tables("led").Rows.Count
            End With
            recordCount = 0
            For Each dr As DataRow In d45.Tables("led").Rows
                Try
                    ' A row with an empty lname is not imported, and Lid is cleared for it. It
                    ' still counts toward progress.
                    If dr("lname").ToString.Length > 0 Then
                        Dim Query1 As String = String.Empty
                        cm = New System.Data.OleDb.OleDbCommand
                        cm.Connection = con4
                        ' OleDb binds ? markers by position, not by name. The four parameters
                        ' below must therefore be added in this order: lname, address, an empty
                        ' add1, then the group code. A ledger with the same name, address and
                        ' group is reused, so running the import again does not insert it twice.
                        cm.CommandText = "SELECT id from ledgername where lname=? and [add]=? and add1=? and ordno=? "
                        cm.Parameters.AddWithValue("@lname", dr("lname"))
                        cm.Parameters.AddWithValue("@add1", dr("address"))
                        cm.Parameters.AddWithValue("@add2", "")
                        ' 'CUST' maps to group code C6 and 'SUPPL' to D31. The same mapping is
                        ' used again for the insert's ordno and ordnoid.
                        If dr("m1_9") = "CUST" Then
                            cm.Parameters.AddWithValue("@acgrp", "C6")
                        ElseIf dr("m1_9") = "SUPPL" Then
                            cm.Parameters.AddWithValue("@acgrp", "D31")
                        End If

                        Dim d144 As New DataSet
                        Dim dax144 As New System.Data.OleDb.OleDbDataAdapter(cm)
                        dax144.Fill(d144, "ledger")
                        If d144.Tables("ledger").Rows.Count > 0 Then
                            Lid = d144.Tables("ledger").Rows(0)("id").ToString
                        Else
                            ' The next ID depends on the backend. On "server" the query casts ID
                            ' to int and takes the MAX. Otherwise it uses Access syntax and sorts
                            ' by val(ID), because a plain text sort would put "999" above "3000".
                            If DataFrom = "server" Then
                                Query1 = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                            Else
                                Query1 = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"

                            End If
                            Dim d14 As New DataSet
                            Dim da14 As New System.Data.OleDb.OleDbDataAdapter(Query1, con4)
                            da14.Fill(d14, "ledger")
                            ' An empty table, or a MAX that returns NULL, starts numbering at
                            ' 3001. Otherwise the next ID is the highest plus one. For example, a
                            ' highest ID of "3007" gives X = 3008 and Lid "3008".
                            If d14.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(d14.Tables(0).Rows(0)("ID")) Then
                                X = d14.Tables("ledger").Rows(0)("ID").ToString
                                X = Val(X) + 1
                            Else
                                X = ("3001")
                            End If

                            ' Lid and X are shared variables declared outside this sub. Lid holds
                            ' the ID of the row just matched or inserted.
                            Lid = X.ToString

                            a5 = New System.Data.OleDb.OleDbCommand
                            a5.Connection = con4
                            ' The parameters that follow must stay in exactly the order of this
                            ' column list, because the values bind by position. Adding or removing
                            ' a column means changing both the list and the AddWithValue calls in
                            ' step.
                            a5.CommandText = "INSERT INTO ledgername(ordno, ordnoid,id, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4)VALUES(?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            If dr("m1_9") = "CUST" Then
                                a5.Parameters.AddWithValue("@ordno", "C6")
                                ' ordnoid is the group code followed by the ID. A customer given
                                ' ID 3008 gets "C63008".
                                a5.Parameters.AddWithValue("@ordnoid", "C6" & Lid)
                            ElseIf dr("m1_9") = "SUPPL" Then
                                a5.Parameters.AddWithValue("@ordno", "D31")
                                a5.Parameters.AddWithValue("@ordnoid", "D31" & Lid)
                            End If

                            a5.Parameters.AddWithValue("@ID", Lid)
                            a5.Parameters.AddWithValue("@lname", dr("lname"))
                            a5.Parameters.AddWithValue("@ref", "B")
                            a5.Parameters.AddWithValue("@add", dr("address"))
                            a5.Parameters.AddWithValue("@add1", "")
                            a5.Parameters.AddWithValue("@city", dr("city"))
                            a5.Parameters.AddWithValue("@paradd", "")
                            a5.Parameters.AddWithValue("@paradd1", "")
                            a5.Parameters.AddWithValue("@office", dr("phone1"))
                            a5.Parameters.AddWithValue("@office1", "")
                            a5.Parameters.AddWithValue("@mobile", "")
                            a5.Parameters.AddWithValue("@phone", "")
                            a5.Parameters.AddWithValue("@Email", "")
                            a5.Parameters.AddWithValue("@Web", "")
                            a5.Parameters.AddWithValue("@confir", "")
                            a5.Parameters.AddWithValue("@desi", "")
                            a5.Parameters.AddWithValue("@sthed", "TIN No.")
                            a5.Parameters.AddWithValue("@stno", dr("tinno"))
                            a5.Parameters.AddWithValue("@csthed", "")
                            a5.Parameters.AddWithValue("@cstno", "")
                            a5.Parameters.AddWithValue("@dlhed", "D.L.No.")
                            a5.Parameters.AddWithValue("@dlno", dr("dlno"))
                            ' The source's Dr/Cr letter gets "r" appended, so "D" becomes "Dr" and
                            ' "C" becomes "Cr".
                            a5.Parameters.AddWithValue("@optype", dr("drcr") & "r")
                            ' The balance is stored as a magnitude, with its direction carried by
                            ' optype and baltype. A source m1_7 of -1500 with DrCr "C" stores an
                            ' opening and balance of 1500 and "Cr". Debit and credit start at
                            ' zero.
                            a5.Parameters.AddWithValue("@opening", Math.Abs(dr("m1_7")))
                            a5.Parameters.AddWithValue("@debit", "0.00")
                            a5.Parameters.AddWithValue("@credit", "0.00")
                            a5.Parameters.AddWithValue("@balance", Math.Abs(dr("m1_7")))
                            a5.Parameters.AddWithValue("@baltype", dr("drcr") & "r")
                            a5.Parameters.AddWithValue("@group", "")

                            a5.Parameters.AddWithValue("@image", "")
                            a5.Parameters.AddWithValue("@trans", "")
                            a5.Parameters.AddWithValue("@type", "Retailer")

                            a5.Parameters.AddWithValue("@price", "Default")
                            a5.Parameters.AddWithValue("@duedays", "0")
                            a5.Parameters.AddWithValue("@tax", 0)
                            a5.Parameters.AddWithValue("@limit", 0)
                            a5.Parameters.AddWithValue("@no1", 0)
                            a5.Parameters.AddWithValue("@no2", 0)
                            a5.Parameters.AddWithValue("@con", "Only Indicate")
                            a5.Parameters.AddWithValue("@rate", "Yes,Yes,Yes,Yes,Yes,Yes,Yes")
                            a5.Parameters.AddWithValue("@form", "Defaults")
                            a5.Parameters.AddWithValue("@addis", 0)
                            a5.Parameters.AddWithValue("@bddis", 0)
                            a5.Parameters.AddWithValue("@disc1", 0)
                            a5.Parameters.AddWithValue("@disc2", 0)
                            a5.Parameters.AddWithValue("@mr", "")
                            a5.Parameters.AddWithValue("@area", "")
                            a5.Parameters.AddWithValue("@rout", "")
                            a5.Parameters.AddWithValue("@reasion", "")
                            a5.Parameters.AddWithValue("@mob2", "")
                            a5.Parameters.AddWithValue("@mob3", "")
                            a5.Parameters.AddWithValue("@mob4", "")
                            a5.Parameters.AddWithValue("@email2", "")
                            a5.Parameters.AddWithValue("@email3", "")
                            a5.Parameters.AddWithValue("@email4", "")


                            ' The insert runs on con4, the same connection that the next row's ID
                            ' lookup reads. A row inserted here is therefore counted when the
                            ' following new ID is computed.
                            a5.ExecuteNonQuery()
                        End If


                    Else
                        Lid = ""
                    End If

                Catch ex As Exception
                    ' The exception is kept only in a local variable. The failure shows up solely
                    ' in failCount and the closing message.
                    Dim rr = ex
                    failCount = failCount + 1
                End Try
                ' Every source row is counted here, whether it was imported, matched, skipped or
                ' failed. This keeps the bar in step with its maximum.
                recordCount = recordCount + 1

                With IndexUpdateForm
                    .ProgressBar1.Value = recordCount
                    ' The percentage is rounded to a whole number. For example, 37 of 150 rows
                    ' gives 24.67, shown as "25 %". When there are no rows the loop body never
                    ' runs, so this division by a zero maximum is never reached.
                    .lblCentre.Text = Math.Round((recordCount / .ProgressBar1.Maximum) * 100, 0) & " %"
                    .lblRight.Text = "Records Update" & vbCrLf & recordCount
                    .Refresh()
                End With

            Next
            ' The summary adds a failure count only when at least one row threw.
            MessageBox.Show("The import is complete!" & If(failCount > 0, vbCrLf & failCount & " ledger(s) could not be imported.", ""))



        Catch ex As Exception
            ' This block catches errors outside the per-row Try, such as the source Fill failing.
            ' It shows the full exception text and then a generic message.
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try


        ' This Close runs after the outer Try ends, whether the import completed or the outer
        ' Catch handled an error.
        con4.Close()
    End Sub

End Module

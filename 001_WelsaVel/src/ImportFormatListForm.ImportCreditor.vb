' Imports creditor ledgers from the first sheet of an Excel workbook, or from a table read over
' the company connection. Each source row is mapped into the shared arr dictionary through the
' imDet rows for myFormatCode. A row is then matched against ledgername and against ledgers
' already queued in this run, using a key that txtCheck selects. Parties with no match get a new
' numeric ID and a LedgerClass object, which is queued in ledgerList. After the whole source has
' been read, the queue goes to LedgerCreate in a single call, and IndexUpdateForm shows progress
' for each row.
Imports System.Data.OleDb
Imports System.IO
Imports Newtonsoft.Json

Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written to the database inside the row loop, so an exception partway through
    ''' skips LedgerCreate and no new ledger from this run is passed on. Rows are read from index 0;
    ''' myFormatLineNo plays no part here.
    ''' </summary>
    Private Sub Import_Creditor()
        Dim ExcelConnection As New OleDb.OleDbConnection
        Dim Command As OleDb.OleDbCommand

        Try
            Command = New OleDb.OleDbCommand
            ' The arr.Item reads below throw for any key missing from arr, so every key they use
            ' must exist before the first row is mapped.
            Variable_List_Ledger()


            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : ITEM FROM EXCEL" & vbNewLine & "File Name : " & txtPath.Text & vbNewLine & "Data From : " & DataTransferAll.pathFrom
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            Dim dt As System.Data.DataTable = Nothing
            If txtFileType.Text = "EXCEL" Then
                Dim ConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtPath.Text & ";Extended Properties=Excel 3.0;"
                ExcelConnection = New OleDb.OleDbConnection(ConStr)
                ExcelConnection.Open()


                ' When the source is not Excel, dt stays Nothing and ExcelConnection stays
                ' unopened; the Close call at the end handles both cases.
                dt = ExcelConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            End If

            Dim Query As String
            Dim oledb_da As OleDbDataAdapter
            Dim dtEx As New System.Data.DataTable
            Dim conBatch As New OleDb.OleDbConnection
            ' conBatch carries the imDet mapping queries and the ledgername lookups, and for
            ' non-Excel sources it also carries the source read.
            conBatch.ConnectionString = connectionString
            conBatch.Open()

            If txtFileType.Text = "EXCEL" Then
                ' The schema table row 0 picks the sheet. A workbook with no tables makes Rows(0)
                ' throw, and the outer handler catches it before the inner Try begins.
                Query = "SELECT * FROM [" & dt.Rows(0)("TABLE_NAME") & "] "
                oledb_da = New OleDbDataAdapter(Query, ExcelConnection)
                dtEx = New System.Data.DataTable
            Else
                ' Here txtPath holds a table name rather than a file path.
                Query = "SELECT * FROM [" & txtPath.Text & "] "
                oledb_da = New OleDbDataAdapter(Query, conBatch)
                dtEx = New System.Data.DataTable
            End If
            Try
                oledb_da.Fill(dtEx)
                ' With zero rows the loop body never runs, so the percentage at the bottom never
                ' divides by a zero Maximum.
                IndexUpdateForm.ProgressBar1.Maximum = dtEx.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & dtEx.Rows.Count
                Dim iii As Integer = 0

                Dim strPartyCode As String = String.Empty
                Dim ledgerList As New List(Of LedgerClass)
                ' New ledgers do not reach ledgername until LedgerCreate runs, so the max-ID query
                ' keeps returning the same value all run; lastNewId keeps the IDs handed out in
                ' this run rising.
                Dim lastNewId As Double = 0

                For Each dr As DataRow In dtEx.Rows
                    Command = New OleDb.OleDbCommand
                    Command.Connection = conBatch
                    Command.CommandText = "select vari,coln from imDet where code=?"
                    Command.Parameters.AddWithValue("@code", myFormatCode)
                    oledb_da = New OleDbDataAdapter(Command)
                    Dim dt2 As New DataTable

                    oledb_da.Fill(dt2)

                    For Each dr2 As DataRow In dt2.Rows
                        ' The first character of coln is turned into a zero-based column index:
                        ' "A" gives 0 and "D" gives 3. Appending String.Empty turns a DBNull cell
                        ' into "".
                        arr(dr2("vari")) = dr.Item(Asc(dr2("coln")) - 65) & String.Empty
                    Next

                    Dim ff_cd_1 As String = String.Empty
                    Dim bb_ident_2 As Double = 0

                    ' And binds tighter than Or. A row reaches the lookup only when its key
                    ' differs from the previous row's key under the active mode, and any other
                    ' txtCheck value never enters. In LEDGER NAME mode the key is the name, both
                    ' address lines and the city, joined by single spaces.
                    If (strPartyCode <> arr.Item("BH_PARTYCODE") & "" And txtCheck.Text = "LEDGER CODE") Or (strPartyCode <> arr.Item("BH_PARTYN") & " " & arr.Item("BH_PARTYA1") & " " & arr.Item("BH_PARTYA2") & " " & arr.Item("BH_PARTYCT") And txtCheck.Text = "LEDGER NAME") Then
                        Dim ff_cmdi_1 As New OleDbCommand
                        ff_cmdi_1.Connection = conBatch
                        ff_cmdi_1.CommandText = "SELECT id from ledgername "
                        If txtCheck.Text = "LEDGER NAME" Then
                            ' Placeholders bind by position, so [add] gets BH_PARTYA1, add1 gets
                            ' BH_PARTYA2 and ordno gets "D31"; the parameter names do not matter.
                            ' City is not part of this database match.
                            ff_cmdi_1.CommandText = ff_cmdi_1.CommandText & " where lname=? and [add]=? and add1=? and ordno=? "
                            ff_cmdi_1.Parameters.AddWithValue("@lname", arr.Item("BH_PARTYN"))
                            ff_cmdi_1.Parameters.AddWithValue("@add1", arr.Item("BH_PARTYA1"))
                            ff_cmdi_1.Parameters.AddWithValue("@add2", arr.Item("BH_PARTYA2"))
                            ff_cmdi_1.Parameters.AddWithValue("@acgrp", "D31")
                        ElseIf txtCheck.Text = "LEDGER CODE" Then
                            ff_cmdi_1.CommandText = ff_cmdi_1.CommandText & " where SCODE=? "
                            ff_cmdi_1.Parameters.AddWithValue("@scode", arr.Item("BH_PARTYCODE"))
                        End If
                        Dim dsccheck1 As New DataSet
                        Dim daccheck1 As New OleDbDataAdapter(ff_cmdi_1)
                        daccheck1.Fill(dsccheck1, "ledger")
                        ' A ledger queued earlier in this run is not in ledgername yet. Finding it
                        ' here reuses its ID for a repeat that is not adjacent, so no second
                        ' ledger is created for that party.
                        Dim pending As LedgerClass = Nothing
                        If txtCheck.Text = "LEDGER NAME" Then
                            pending = ledgerList.Find(Function(l) l.Lname = arr.Item("BH_PARTYN") AndAlso l.Address.Add1 = arr.Item("BH_PARTYA1") AndAlso l.Address.Add2 = arr.Item("BH_PARTYA2"))
                        ElseIf txtCheck.Text = "LEDGER CODE" Then
                            pending = ledgerList.Find(Function(l) l.Scode = arr.Item("BH_PARTYCODE"))
                        End If
                        ' The order decides the ID: an existing table row wins, then a queued
                        ' ledger, and only then is a new ID made.
                        If dsccheck1.Tables("ledger").Rows.Count > 0 Then
                            ff_cd_1 = dsccheck1.Tables("ledger").Rows(0).Item("id").ToString()
                        ElseIf pending IsNot Nothing Then
                            ff_cd_1 = pending.ID.ToString
                        Else
                            If DataFrom = "server" Then
                                ' Both queries rank IDs as numbers rather than text, so "1000"
                                ' outranks "999".
                                Query = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                            Else
                                Query = ("SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC")
                            End If

                            dsccheck1 = New DataSet
                            Dim dai1 As New OleDbDataAdapter(Query, conBatch)
                            dai1.Fill(dsccheck1, "ledger")
                            ' An empty result starts numbering at 3001; otherwise the next ID is
                            ' the top ID plus one.
                            If dsccheck1.Tables(0).Rows.Count > 0 Then
                                bb_ident_2 = Val(dsccheck1.Tables("ledger").Rows(0).Item("ID"))
                                bb_ident_2 = Val(bb_ident_2) + 1
                            Else
                                bb_ident_2 = "3001"
                            End If

                            ' No ID below 3001 is ever assigned: a top ID of 120 gives 121, which
                            ' is then raised to 3001.
                            If Val(bb_ident_2) <= 3000 Then
                                bb_ident_2 = "3001"
                            End If
                            ' For example, a table top of 3050 gives 3051 for the first new party.
                            ' The next new party also computes 3051, which is not above lastNewId,
                            ' so it gets 3052.
                            If bb_ident_2 <= lastNewId Then
                                bb_ident_2 = lastNewId + 1
                            End If
                            lastNewId = bb_ident_2

                            ff_cd_1 = bb_ident_2.ToString()

                            Command = New OleDb.OleDbCommand
                            Command.Connection = conBatch
                            Command.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi,gsthead,gstno, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4)" _
                                                        + "VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                            Dim led_1 As New LedgerClass

                            ' Ordno matches the "D31" used in the name lookup. Ordnoid joins it to
                            ' the ID, so ID 3052 gives "D313052".
                            led_1.Ordno = "D31"
                            led_1.ID = ff_cd_1
                            led_1.Ordnoid = "D31" & ff_cd_1
                            led_1.Scode = arr.Item("BH_PARTYCODE")
                            led_1.Lname = arr.Item("BH_PARTYN")
                            ' Mailnam joins code, name, city, mobile, contact and GSTIN, passes
                            ' the result through ReplaceSpecialCharWithBlank, then removes every
                            ' space.
                            led_1.Mailnam = Replace(ReplaceSpecialCharWithBlank(arr.Item("BH_PARTYCODE") & arr.Item("BH_PARTYN") & arr.Item("BH_PARTYCT") & arr.Item("BH_PARTYPHM") & arr.Item("BH_PARTYCONT") & arr.Item("BH_PARTYGSTIN")), " ", "")

                            led_1.Ref = "O"
                            led_1.Address.Add1 = arr.Item("BH_PARTYA1")
                            led_1.Address.Add2 = arr.Item("BH_PARTYA2")
                            led_1.Address.City = arr.Item("BH_PARTYCT")
                            led_1.Address.Pincode = ""
                            led_1.Address.State = arr.Item("BH_PARTYSTATE")
                            led_1.Address.Country = ""
                            led_1.Phone.Office1 = arr.Item("BH_PARTYPHO")
                            led_1.Phone.Office2 = arr.Item("BH_PARTYPHO2")
                            led_1.Phone.Mobile = arr.Item("BH_PARTYPHM")
                            led_1.Phone.Whatsapp = arr.Item("BH_PARTYPHR")
                            led_1.Email = arr.Item("BH_PARTYEMAIL")
                            led_1.Web = arr.Item("BH_PARTYWEB")
                            led_1.Confir = arr.Item("BH_PARTYCONT")
                            led_1.Desi = ""
                            led_1.LedRegNos.Gsthead = "GSTIN"
                            led_1.LedRegNos.Gstno = arr.Item("BH_PARTYGSTIN")
                            led_1.LedRegNos.Gsttype = "REGISTERED"
                            led_1.LedRegNos.Sthed = "TIN No."
                            led_1.LedRegNos.Stno = arr.Item("BH_PARTYTIN")
                            led_1.LedRegNos.Csthed = "CST No."
                            led_1.LedRegNos.Cstno = arr.Item("BH_PARTYCST")
                            led_1.LedRegNos.Dlhed = ""
                            led_1.LedRegNos.Dlno = arr.Item("BH_PARTYDL")
                            ' The opening amount and its type also seed the running balance, and
                            ' debit and credit start at zero.
                            led_1.LedBalances.Optype = arr.Item("BH_PARTYOPT")
                            led_1.LedBalances.Opening = arr.Item("BH_PARTYOP")
                            led_1.LedBalances.Debit = "0.00"
                            led_1.LedBalances.Credit = "0.00"
                            led_1.LedBalances.Balance = arr.Item("BH_PARTYOP")
                            led_1.LedBalances.Baltype = arr.Item("BH_PARTYOPT")
                            led_1.Group = ""
                            led_1.Image = ""
                            led_1.BankDetails.Bankn = arr.Item("BH_PARTYBANKNAME")
                            led_1.BankDetails.BankAcc = arr.Item("BH_PARTYBANKACNO")
                            led_1.BankDetails.BankIFSC = arr.Item("BH_PARTYBANKIFSC")
                            led_1.BankDetails.Bankb = arr.Item("BH_PARTYBANKBRANCH")
                            led_1.BankDetails.BankUpi = ""
                            led_1.BankDetails.BankChqSer = ""
                            led_1.Trans = ""
                            led_1.Type = "Retailer"
                            led_1.Price = "Default"
                            led_1.Duedays = "0"
                            led_1.Tax = "0"
                            led_1.Limit = 0
                            led_1.No1 = 0
                            led_1.No2 = 0
                            led_1.No3 = 0
                            led_1.Con = "Only Indicate"
                            led_1.Status = "BOTH"
                            led_1.Rate = "Yes,Yes,Yes,Yes,Yes,Yes,Yes"
                            led_1.Form = "Defaults"
                            led_1.Addis = 0
                            led_1.Bddis = 0
                            led_1.Disc1 = 0
                            led_1.Disc2 = 0
                            led_1.Misc = "No"
                            led_1.Mr = ""
                            led_1.Area = DataTransferAll.CreateAreaRoute(arr.Item("BH_PARTYAREA"), "AREA")
                            led_1.Rout = DataTransferAll.CreateAreaRoute(arr.Item("BH_PARTYROUT"), "ROUTE")
                            led_1.Dsm = ""
                            led_1.GAcc = ""
                            led_1.Reasion = ""
                            led_1.Sendsms = "YES"
                            led_1.Phone.Mob2 = ""
                            led_1.Phone.Mob3 = ""
                            led_1.Phone.Mob4 = ""
                            led_1.Phone.Email2 = ""
                            led_1.Phone.Email3 = ""
                            led_1.Phone.Email4 = ""
                            led_1.Exinfo1 = ""
                            led_1.Exinfo2 = ""
                            led_1.Exinfo3 = ""
                            led_1.Exinfo4 = ""
                            led_1.Exinfo5 = ""
                            led_1.Exinfo6 = ""
                            led_1.Exinfo7 = ""
                            led_1.Exinfo8 = ""
                            led_1.Exinfo9 = ""
                            led_1.Exinfo10 = "NO"

                            ' The creator's name and the timestamp are stored encrypted, and so
                            ' are the empty modifier name and date.
                            led_1.Ceby = EncryptDecrypt.EncryptData(currentuserNAME)
                            led_1.Cedt = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                            led_1.Cmby = EncryptDecrypt.EncryptData("")
                            led_1.Cmdt = EncryptDecrypt.EncryptData("")
                            led_1.Edt = Now.Date
                            led_1.Syncs = "N"
                            ' The ledger is only queued here. The Find calls above see it for
                            ' later rows, and LedgerCreate receives it after the loop.
                            ledgerList.Add(led_1)

                        End If

                    End If

                    ' The key is updated for every row, whether it was looked up, skipped or
                    ' matched, so the test above always compares against the row just before.
                    If txtCheck.Text = "LEDGER NAME" Then
                        strPartyCode = arr.Item("BH_PARTYN") & " " & arr.Item("BH_PARTYA1") & " " & arr.Item("BH_PARTYA2") & " " & arr.Item("BH_PARTYCT")
                    ElseIf txtCheck.Text = "LEDGER CODE" Then
                        strPartyCode = arr.Item("BH_PARTYCODE") & ""

                    End If

                    iii = iii + 1
                    IndexUpdateForm.ProgressBar1.Value = iii
                    ' For example, 2 of 3 rows gives 66.67, shown as "67 %".
                    IndexUpdateForm.lblCentre.Text = Math.Round((iii / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & iii
                    IndexUpdateForm.Refresh()

                Next
                ' Reached only when every row has been processed; the list keeps the order in
                ' which ledgers were queued.
                LedgerCreate(ledgerList)

                MessageBox.Show("The import is complete!")
            Catch ex As Exception
                ' The full exception text comes first, then the generic message.
                MsgBox(ex.ToString)
                MessageBox.Show("Import Failed, Please Select a Valid file")
            End Try
            conBatch.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' The Excel connection is closed after both handlers, even when the outer one caught an
        ' error.
        ExcelConnection.Close()


    End Sub

End Class

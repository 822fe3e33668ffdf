' Imports ledger (party) records from a spreadsheet or a table path into the ledgername table, and
' sets up the column map used by the transaction import. Import_Ledger_WithGroupCode reads every
' source row and maps its columns into the shared arr dictionary through the format's imDet rows.
' It then resolves each party to an existing ledger ID, to an ID already given out in this run, or
' to a new ID counted from 3001 upward. New ledgers are collected in a list and passed to
' ledgermodule.LedgerCreate in one call after the loop, while IndexUpdateForm shows progress.
' Variable_List_Transaction resets arr to default values and must run before Import_Transaction
' maps its first row.
Imports System.Data.OleDb
Imports System.IO

Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports System.Diagnostics.Eventing.Reader

Imports Newtonsoft.Json.Linq

Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' txtCheck chooses how a party is identified: "LEDGER CODE" keys on BH_PARTYCODE, and "LEDGER
    ''' NAME" keys on name, address and group code. Both connections are declared outside the Try so
    ''' that the closing lines after the outer Catch can reach them even when opening fails.
    ''' </summary>
    Private Sub Import_Ledger_WithGroupCode()
        Dim exlCon As New OleDbConnection
        Dim sqlCon As New OleDbConnection
        Try
            Dim cmd As New OleDbCommand

            ' Must run before the row loop, because arr is read for each BH_ key below and the
            ' format's imDet rows overwrite only the keys they list.
            Variable_List_Ledger()

            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : ITEM FROM EXCEL" & vbCrLf & "File Name : " & txtPath.Text & vbCrLf & "Data From : " & DataTransferAll.pathFrom
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            Dim userTables As DataTable = Nothing
            If txtFileType.Text = "EXCEL" Then
                ' No HDR setting is given, so Jet's default applies and the sheet's first row is
                ' read as column headings.
                Dim conStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtPath.Text & ";Extended Properties=Excel 3.0;"
                exlCon = New OleDbConnection(conStr)
                exlCon.Open()

                userTables = exlCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            End If

            '==========================================   Connection String T o   t h e   D a t a b a s e   ======================================================
            Dim dtExcel As DataTable = New DataTable()
            Dim adpExcel As OleDbDataAdapter

            sqlCon.ConnectionString = connectionString
            sqlCon.Open()

            Dim strExcel As String
            Dim strSQL As String
            If txtFileType.Text = "EXCEL" Then
                ' Only the first table in the workbook schema is imported. For other file types,
                ' the path is queried as a table name through the application database connection.
                strExcel = "SELECT * FROM [" & userTables.Rows(0)("TABLE_NAME") & "] "
                adpExcel = New OleDbDataAdapter(strExcel, exlCon)
                dtExcel = New DataTable()
            Else
                strExcel = "SELECT * FROM [" & txtPath.Text & "] "
                adpExcel = New OleDbDataAdapter(strExcel, sqlCon)
                dtExcel = New DataTable()
            End If

            Try
                adpExcel.Fill(dtExcel)

                ' There is no start line here, so every row is processed and the percentage
                ' reaches 100. With zero rows the loop never runs, and nothing is divided by
                ' Maximum.
                IndexUpdateForm.ProgressBar1.Maximum = dtExcel.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtExcel.Rows.Count

                Dim INT As Integer = 0

                ' Holds the previous row's identity key, so consecutive rows for the same party
                ' skip the lookup. Because it starts empty, a first row with an empty code under
                ' "LEDGER CODE" is not looked up.
                Dim oldbid As String = String.Empty

                ' Ledgers created in this run are queued here and written only after the loop. A
                ' later row for the same party finds its pending entry instead of taking another
                ' ID.
                Dim ledgerList As New List(Of ledgermodule.LedgerClass)

                Dim IDNEW As Double = 0.0

                Dim dss As DataSet
                ' The next ID is the highest numeric ID plus 1. Server data casts the ID to int,
                ' and otherwise the row ordered first by Val(ID) is taken. For example, a highest
                ' ID of 4520 gives 4521.
                If DataFrom = "server" Then
                    strSQL = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                Else
                    strSQL = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
                End If
                dss = New DataSet
                Dim adp As New OleDbDataAdapter(strSQL, sqlCon)
                adp.Fill(dss, "ledger")
                If dss.Tables(0).Rows.Count > 0 Then
                    IDNEW = Val(dss.Tables("ledger").Rows(0)("ID"))
                    IDNEW = Val(IDNEW) + 1
                Else
                    IDNEW = "3001"
                End If


                ' No ID at or below 3000 is given out: a highest ID of 12 gives 13, which is
                ' raised to 3001.
                If Val(IDNEW) <= 3000 Then
                    IDNEW = "3001"
                End If

                ' For Each took the file table's rows before the loop body reassigns dtExcel to
                ' the mapping result, so the loop still walks the file rows.
                For Each dRow As DataRow In dtExcel.Rows

                    cmd = New OleDbCommand()
                    cmd.Connection = sqlCon
                    ' The column map is read again for every row. Each vari key is paired with a
                    ' spreadsheet column letter.
                    cmd.CommandText = "select vari,coln from imDet where code=" & myFormatCode

                    adpExcel = New OleDbDataAdapter(cmd)
                    dtExcel = New DataTable()
                    adpExcel.Fill(dtExcel)

                    For Each rw As DataRow In dtExcel.Rows

                        ' Asc reads only the first character of coln, so "A" maps to column 0 and
                        ' "D" to column 3. Appending String.Empty turns a DBNull cell into "".
                        arr(rw("vari")) = dRow(Asc(rw("coln")) - 65) & String.Empty

                    Next

                    Dim ID As String = String.Empty

                    ' A lookup runs only when this row's key differs from the previous row's key.
                    ' The "LEDGER NAME" key joins the name, both address lines and the city with
                    ' spaces, while the lookups below match the name, both address lines and the
                    ' group code instead.
                    If ((oldbid <> arr("BH_PARTYCODE") & "" And txtCheck.Text = "LEDGER CODE") Or (oldbid <> (arr("BH_PARTYN") & " " & arr("BH_PARTYA1") & " " & arr("BH_PARTYA2") & " " & arr("BH_PARTYCT")) And txtCheck.Text = "LEDGER NAME")) Then

                        cmd = New OleDbCommand()
                        cmd.Connection = sqlCon
                        cmd.CommandText = "SELECT id from ledgername "

                        If txtCheck.Text = "LEDGER NAME" Then
                            ' OleDb binds ? placeholders by position, so the parameters must be
                            ' added in this order: name to lname, first address line to [add],
                            ' second line to add1, and group code to ordno.
                            cmd.CommandText = cmd.CommandText & " where lname=? and [add]=? and add1=? and ordno=? "
                            cmd.Parameters.AddWithValue("@lname", arr("BH_PARTYN"))
                            cmd.Parameters.AddWithValue("@add1", arr("BH_PARTYA1"))
                            cmd.Parameters.AddWithValue("@add2", arr("BH_PARTYA2"))
                            cmd.Parameters.AddWithValue("@acgrp", arr("BH_PARTYACGR"))
                        ElseIf txtCheck.Text = "LEDGER CODE" Then
                            cmd.CommandText = cmd.CommandText & " where SCODE=? "
                            cmd.Parameters.AddWithValue("@scode", arr("BH_PARTYCODE"))
                        End If

                        dss = New DataSet
                        adp = New OleDbDataAdapter(cmd)
                        adp.Fill(dss, "ledger")
                        ' The queue is searched with the same fields as the database query, so a
                        ' party seen earlier in this file resolves to the ID it was given then.
                        Dim pending As ledgermodule.LedgerClass = Nothing
                        If txtCheck.Text = "LEDGER NAME" Then
                            pending = ledgerList.Find(Function(l) l.Lname = arr("BH_PARTYN") AndAlso l.Address.Add1 = arr("BH_PARTYA1") AndAlso l.Address.Add2 = arr("BH_PARTYA2") AndAlso l.Ordno = arr("BH_PARTYACGR"))
                        ElseIf txtCheck.Text = "LEDGER CODE" Then
                            pending = ledgerList.Find(Function(l) l.Scode = arr("BH_PARTYCODE"))
                        End If
                        ' An existing database ledger wins, then a ledger queued in this run, and
                        ' only then a fresh ID.
                        If dss.Tables("ledger").Rows.Count > 0 Then
                            ID = dss.Tables("ledger").Rows(0)("id").ToString
                        ElseIf pending IsNot Nothing Then
                            ID = pending.ID.ToString
                        Else
                            ID = IDNEW.ToString

                            ' A new ledger is queued only when the group code is not blank after
                            ' trimming.
                            If Trim(arr("BH_PARTYACGR") & String.Empty).Length > 0 Then

                                cmd = New OleDbCommand()
                                cmd.Connection = sqlCon
                                cmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi,gsthead,gstno, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4)VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                Dim led As New ledgermodule.LedgerClass
                                led.Ordno = arr("BH_PARTYACGR")
                                led.ID = ID
                                ' Joins the group code and the ID as text; for example, group "SD"
                                ' and ID 3001 give "SD3001".
                                led.Ordnoid = arr("BH_PARTYACGR") & ID
                                led.Scode = arr("BH_PARTYCODE")
                                led.Lname = arr("BH_PARTYN")
                                ' The code, name, city, mobile, contact and GSTIN are joined and
                                ' passed through ReplaceSpecialCharWithBlank, and then every space
                                ' is removed.
                                led.Mailnam = Replace(ReplaceSpecialCharWithBlank(arr("BH_PARTYCODE") & arr("BH_PARTYN") & arr("BH_PARTYCT") & arr("BH_PARTYPHM") & arr("BH_PARTYCONT") & arr("BH_PARTYGSTIN")), " ", "")
                                led.Ref = "O"
                                led.Address.Add1 = arr("BH_PARTYA1")
                                led.Address.Add2 = arr("BH_PARTYA2")
                                led.Address.City = arr("BH_PARTYCT")
                                led.Address.Pincode = ""
                                led.Address.State = arr("BH_PARTYSTATE")
                                led.Address.Country = ""
                                led.Phone.Office1 = arr("BH_PARTYPHO")
                                led.Phone.Office2 = arr("BH_PARTYPHO2")
                                led.Phone.Mobile = arr("BH_PARTYPHM")
                                led.Phone.Whatsapp = arr("BH_PARTYPHR")
                                led.Email = arr("BH_PARTYEMAIL")
                                led.Web = arr("BH_PARTYWEB")
                                led.Confir = arr("BH_PARTYCONT")
                                led.Desi = arr("BH_PARTYCONTDESIG")
                                led.LedRegNos.Gsthead = "GSTIN"
                                led.LedRegNos.Gstno = arr("BH_PARTYGSTIN")
                                led.LedRegNos.Gsttype = "REGISTERED"
                                led.LedRegNos.Sthed = "TIN No."
                                led.LedRegNos.Stno = arr("BH_PARTYTIN")
                                led.LedRegNos.Csthed = "CST No."
                                led.LedRegNos.Cstno = arr("BH_PARTYCST")
                                led.LedRegNos.Dlhed = ""
                                led.LedRegNos.Dlno = arr("BH_PARTYDL")
                                led.LedBalances.Optype = arr("BH_PARTYOPT")
                                ' The opening amount and type fill both the opening and the
                                ' balance fields, and debit and credit start at 0.00, so a new
                                ' ledger's balance equals its opening.
                                led.LedBalances.Opening = arr("BH_PARTYOP")
                                led.LedBalances.Debit = "0.00"
                                led.LedBalances.Credit = "0.00"
                                led.LedBalances.Balance = arr("BH_PARTYOP")
                                led.LedBalances.Baltype = arr("BH_PARTYOPT")
                                led.Group = ""
                                led.Image = ""
                                led.BankDetails.Bankn = arr("BH_PARTYBANKNAME")
                                led.BankDetails.BankAcc = arr("BH_PARTYBANKACNO")
                                led.BankDetails.BankIFSC = arr("BH_PARTYBANKIFSC")
                                led.BankDetails.Bankb = arr("BH_PARTYBANKBRANCH")
                                led.BankDetails.BankUpi = ""
                                led.BankDetails.BankChqSer = ""
                                led.Trans = ""
                                led.Type = "Retailer"
                                led.Price = "Default"
                                led.Duedays = 0
                                led.Tax = 0
                                led.Limit = 0
                                led.No1 = 0
                                led.No2 = 0
                                led.No3 = 0
                                led.Con = "Only Indicate"
                                led.Status = "Default"
                                led.Rate = "Yes,Yes,Yes,Yes,Yes,Yes,Yes"
                                led.Form = "Defaults"
                                led.Addis = 0
                                led.Bddis = 0
                                led.Disc1 = 0
                                led.Disc2 = 0
                                led.Misc = "No"
                                led.Mr = ""
                                ' The CreateAreaRoute result is stored in Area or Rout, and the
                                ' plain text is kept in AreaName or RoutName.
                                led.Area = DataTransferAll.CreateAreaRoute(arr("BH_PARTYAREA"), "AREA")
                                led.AreaName = arr("BH_PARTYAREA") & String.Empty
                                led.Rout = DataTransferAll.CreateAreaRoute(arr("BH_PARTYROUT"), "ROUTE")
                                led.RoutName = arr("BH_PARTYROUT") & String.Empty
                                led.Dsm = ""
                                led.GAcc = ""
                                led.Reasion = ""
                                led.Sendsms = "YES"
                                led.Phone.Mob2 = ""
                                led.Phone.Mob3 = ""
                                led.Phone.Mob4 = ""
                                led.Phone.Email2 = ""
                                led.Phone.Email3 = ""
                                led.Phone.Email4 = ""
                                led.Exinfo1 = ""
                                led.Exinfo2 = ""
                                led.Exinfo3 = ""
                                led.Exinfo4 = ""
                                led.Exinfo5 = ""
                                led.Exinfo6 = ""
                                led.Exinfo7 = ""
                                led.Exinfo8 = ""
                                led.Exinfo9 = ""
                                led.Exinfo10 = "NO"
                                ' Created-by and created-at are stored through EncryptData, and
                                ' the modified fields hold the encrypted form of an empty string.
                                ' Edt keeps today's date unencrypted.
                                led.Ceby = EncryptDecrypt.EncryptData(currentuserNAME)
                                led.Cedt = EncryptDecrypt.EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss"))
                                led.Cmby = EncryptDecrypt.EncryptData("")
                                led.Cmdt = EncryptDecrypt.EncryptData("")
                                led.Edt = Now.Date
                                led.Syncs = "N"
                                ledgerList.Add(led)

                            End If

                            ' Advances for every unmatched party, whether queued or not. After
                            ' 3001 is given to a row with a blank group code, the next new party
                            ' gets 3002.
                            IDNEW = Val(IDNEW) + 1

                        End If
                    End If

                    ' Updated for every row, matched or not, with the same key shapes as the test
                    ' above, so the next row compares like with like.
                    If txtCheck.Text = "LEDGER NAME" Then
                        oldbid = arr("BH_PARTYN") & " " & arr("BH_PARTYA1") & " " & arr("BH_PARTYA2") & " " & arr("BH_PARTYCT")
                    ElseIf txtCheck.Text = "LEDGER CODE" Then
                        oldbid = arr("BH_PARTYCODE") & ""
                    End If

                    INT = INT + 1

                    IndexUpdateForm.ProgressBar1.Value = INT
                    ' For example, with 200 rows the label shows 25 % after row 50.
                    IndexUpdateForm.lblCentre.Text = Math.Round(INT / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & INT
                    IndexUpdateForm.Refresh()

                Next

                ' All queued ledgers are written in this single call. If any row throws, control
                ' jumps to the Catch, this call is skipped, and none of the queued ledgers are
                ' written.
                ledgermodule.LedgerCreate(ledgerList)

                MessageBox.Show("The import is complete!")

            Catch ex As Exception
                MsgBox(ex.ToString)
                MessageBox.Show("Import Failed, Please Select a Valid file")
            End Try
            sqlCon.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Both connections are also closed after a failure. Closing an OleDbConnection that is
        ' already closed has no effect.
        exlCon.Close()
        sqlCon.Close()

    End Sub


    ''' <summary>
    ''' Replaces arr with a fresh dictionary of BI_ keys and defaults, so no value carries over from
    ''' an earlier import. Keys the format does not map keep these defaults for every row.
    ''' </summary>
    Private Sub Variable_List_Transaction()
        arr = New Dictionary(Of String, String)
        arr.Add("BI_PRODCODE", "")
        arr.Add("BI_PROD", "")
        arr.Add("BI_PACKING", "")
        arr.Add("BI_BARCODE", "")
        ' COMP, CATEG and SALT default to "OTHERS", and the transaction import passes these values
        ' to CreateGroupCateg for new items.
        arr.Add("BI_COMP", "OTHERS")
        ' Numeric keys default to "0" so that Val and CDbl get a number when a column is not
        ' mapped. In multi-unit mode, unmapped BI_OPENING and BI_CONVERSION give 0 * 0 = 0.
        arr.Add("BI_PURRATE", "0")
        arr.Add("BI_MRP", "0")
        arr.Add("BI_RATEA", "0")
        arr.Add("BI_RATEB", "0")
        arr.Add("BI_RATEC", "0")
        arr.Add("BI_RATED", "0")
        arr.Add("BI_RATEE", "0")
        arr.Add("BI_RATEF", "0")
        arr.Add("BI_RATEG", "0")
        arr.Add("BI_RATEH", "0")
        arr.Add("BI_RATEI", "0")
        ' A new item's unit comes from BI_UNIT1, so when the format does not map it the item
        ' stores "Pcs".
        arr.Add("BI_UNIT1", "Pcs")
        arr.Add("BI_UNIT2", "")
        arr.Add("BI_CATEG", "OTHERS")
        arr.Add("BI_SALT", "OTHERS")
        arr.Add("BI_RACK", "")


        arr.Add("BI_TAX", "0")
        arr.Add("BI_OPENING", "0")
        arr.Add("BI_CONVERSION", "0")
        arr.Add("BI_QTY", "0")
        arr.Add("BI_FQTY", "0")
        arr.Add("BI_RATE", "0")
        arr.Add("BI_DISP1", "0")
        arr.Add("BI_DISP2", "0")
        arr.Add("BI_VDIS1", "0")
        arr.Add("BI_VDIS2", "0")
        ' Under an M.R.P batch heading with Setting.Deci set to 2, this default becomes "0.00".
        arr.Add("BI_BATCH", "0")


    End Sub

End Class

' Imports payment vouchers from an Excel sheet, one voucher for each sheet row, by driving a
' single voucher entry form as a user would. The first sheet is read into a table with an extra
' marker column. Each row then gets a header date and a debit line for the party ledger. It also
' gets a credit line for the bank ledger, both for the absolute cheque amount, and the voucher is
' saved. A ledger that cannot be found by name is first created through the ledger form. Progress
' is shown on the index update form, and the shared form slot counter VFindex is raised while the
' voucher form is open and lowered when it closes.
Imports WelsaVel.CompanyModule
Imports System.Data.OleDb
Partial Module DataTransferAll

    Sub EXCEL_PaymentsImport_Accounts()

        Dim eConnect_excelupd As OleDbConnection = New OleDbConnection
        Dim con As OleDbConnection = New OleDbConnection
        Dim ofd As New OpenFileDialog
        ofd.Title = "Select Waves Format File to import"
        ofd.InitialDirectory = My.Application.Info.DirectoryPath & "\reports"
        ofd.Filter = "Excel Format File|*.xls;*.xlsx"
        ofd.ShowDialog()
        Dim FileName As String
        FileName = ofd.FileName
        ' Cancelling the dialog leaves FileName empty, so nothing is imported, but the two
        ' connections are still closed at the end.
        If FileName.ToString.Length > 0 Then
            pathFrom = FileName
            Try
                ' con is the application database, used only to look up ledger ids by name.
                con.ConnectionString = connectionString
                con.Open()
                Dim cmd As OleDbCommand = New OleDbCommand
                Dim sql = String.Empty
                Dim da As OleDbDataAdapter = New OleDbDataAdapter
                Dim dt As New DataTable

                With IndexUpdateForm
                    .panelIndex.Visible = True
                    .Refresh()
                    .lblTop.TextAlign = ContentAlignment.TopLeft
                    .lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                    .lblTop.Text = "Importing : ACCOUNTS FROM EXCEL" + vbCrLf _
                        + "File Name : " & pathFrom & vbCrLf _
                        + "Data From : " & pathFrom
                    mainform.Refresh()
                    .lblCentre.Text = "0 %"
                    .ProgressBar1.Value = 0
                    .Refresh()
                End With

                Dim excelConnectionString As String
                ' The ACE provider with Excel 12.0 properties reads both .xls and .xlsx, and by
                ' default treats the first sheet row as column headers, which supplies the column
                ' names used below.
                excelConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pathFrom & ";Extended Properties=Excel 12.0;"
                eConnect_excelupd = New OleDbConnection(excelConnectionString)
                eConnect_excelupd.Open()
                Dim dtSheetUpd As DataTable
                ' Only the first entry of the schema table is imported; any other sheets in the
                ' workbook are ignored.
                dtSheetUpd = eConnect_excelupd.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                Dim dtExcelWorkSheetUpd As New DataTable
                ' The variable now holds query text, not a connection string. The constant 'NO'
                ' column myFld is added to every row so the loop can pick rows and mark each as
                ' done.
                excelConnectionString = "SELECT 'NO' as myFld,* FROM [" & dtSheetUpd.Rows(0)("TABLE_NAME") & "] "
                Dim da_excel As OleDbDataAdapter = New OleDbDataAdapter(excelConnectionString, eConnect_excelupd)
                Dim formOpened As Boolean = False
                dtExcelWorkSheetUpd = New DataTable


                Try

                    da_excel.Fill(dtExcelWorkSheetUpd)

                    ' The Excel connection is closed once the whole sheet is in memory, so the
                    ' loop works only on the DataTable.
                    eConnect_excelupd.Close()
                    IndexUpdateForm.ProgressBar1.Maximum = dtExcelWorkSheetUpd.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtExcelWorkSheetUpd.Rows.Count
                    Dim ctr As Integer = 0
                    Dim NewId As String = String.Empty

                    ' formOpened records that VFindex was raised, so the inner Catch lowers it
                    ' only when this increment really happened.
                    VFindex += 1
                    formOpened = True
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).meCallFrom = mainform
                    newVchForm(VFindex).meFocusTo = mainform
                    newVchForm(VFindex).meNewModify = "new"
                    newVchForm(VFindex).meLoadAs = "MainForm"

                    newVchForm(VFindex).meVoucherBook = "PAYMENT"


                    newVchForm(VFindex).Show()

                    ' Select returns an array, so setting myFld to YES inside the loop does not
                    ' change which rows are visited; column names in the filter are matched
                    ' without regard to case.
                    For Each row1 As DataRow In dtExcelWorkSheetUpd.Select("myfld='NO'")
                        If row1("myFld") = "NO" Then
                            sql = String.Empty
                            newVchForm(VFindex).meVoucherBook = "PAYMENT"
                            'NEW RECEIPT HEADER

                            newVchForm(VFindex).align()
                            ' The form is realigned and its grid reloaded for every row, so each
                            ' voucher starts from a fresh layout on the same form instance.
                            newVchForm(VFindex).DGV_Load()

                            newVchForm(VFindex).DGV_SelectionChanged()

                            newVchForm(VFindex).myDt = New DataTable
                            ' Clone copies only the structure, so each voucher begins with an
                            ' empty adjustment table.
                            newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure().Clone

                            newVchForm(VFindex).meAutoResave = "yes"

                            ' The sheet date is parsed and written back as two-digit day,
                            ' two-digit month and four-digit year; a cell that cannot be converted
                            ' throws into the inner Catch and ends the import.
                            newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(row1("date")), "dd-MM-yyyy")
                            newVchForm(VFindex).txtDate.Focus()
                            newVchForm(VFindex).Refresh()
                            MainMdi.Refresh()
                            Dim detailId As Integer = 0
                            Dim txtPartyCode As String
                            'Waves Format
                            ' Naration 	Date 	PARTY 	INVOICE 	PARTY BANK 	CHQ NO 	CHQ AMT 	BANK NAME 	CHQ DATE 	can  	BK NAME 	cheque 	name of party
                            cmd = New OleDbCommand()
                            cmd.Connection = con
                            ' OleDb parameters are positional, so the name @a is not used; only
                            ' the order of the ? marks matters.
                            cmd.CommandText = "select id from ledgername WHERE lname=?  "
                            cmd.Parameters.AddWithValue("@a", (row1("party")))
                            da = New OleDbDataAdapter(cmd)
                            Dim ds As DataSet = New DataSet()
                            da.Fill(ds, "ledger")
                            ' A party name with no matching ledger is created on the spot under
                            ' SUNDRY CREDITORS, and its new id is taken from the ledger form.
                            If ds.Tables("ledger").Rows.Count = 0 Then
                                ShadowForm1.Close()
                                ShadowForm1.Show()
                                addledgerform.meLoadAs = "add"
                                ShadowForm1.ShadoAlign(addledgerform)
                                addledgerform.txtLName.Focus()
                                addledgerform.txtLName.Text = row1("party") & String.Empty
                                addledgerform.MyOrdno = "D31"
                                addledgerform.txtAcGroup.Text = "SUNDRY CREDITORS"
                                addledgerform.Refresh()
                                addledgerform.ledadd()
                                txtPartyCode = addledgerform.MyLedgerId
                                ' LoadLedger_Detail reads the new ledger from dtLedger.
                                DataTable_Ledgers()
                                addledgerform.NameKey = 27
                                addledgerform.Close()
                                ShadowForm1.Close()
                                newVchForm(VFindex).Refresh()
                            Else
                                txtPartyCode = ds.Tables("ledger").Rows(0).Item("id")
                            End If

                            newVchForm(VFindex).myPartyCode = txtPartyCode
                            newVchForm(VFindex).LoadLedger_Detail()
                            ' detailId is 0 here for the party line and 1 for the bank line, so di
                            ' tells modifyvoucherentry which grid row to fill.
                            newVchForm(VFindex).di = detailId
                            newVchForm(VFindex).rep = False
                            newVchForm(VFindex).txtCD.Text = "Dr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            ' Val reads the leading number and Math.Abs drops the sign, so a cell
                            ' of -500 gives a debit of 500.
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(row1("cheque amount")))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                            newVchForm(VFindex).Refresh()
                            ' funUpdate runs once per line, after the side, ledger and amount are
                            ' set, and di is then advanced for the next line.
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()
                            detailId = detailId + 1

                            cmd = New OleDbCommand()
                            cmd.Connection = con
                            cmd.CommandText = "select id from ledgername WHERE lname=?  "
                            cmd.Parameters.AddWithValue("@a", row1("bank name"))
                            da = New OleDbDataAdapter(cmd)
                            ds = New DataSet()
                            da.Fill(ds, "ledger")
                            ' A missing bank ledger is created the same way, but under BANK
                            ' ACCOUNTS.
                            If ds.Tables("ledger").Rows.Count = 0 Then
                                ShadowForm1.Close()
                                ShadowForm1.Show()
                                addledgerform.meLoadAs = "add"
                                ShadowForm1.ShadoAlign(addledgerform)
                                addledgerform.txtLName.Focus()
                                addledgerform.txtLName.Text = row1("bank name") & String.Empty
                                addledgerform.MyOrdno = "C1"
                                addledgerform.txtAcGroup.Text = "BANK ACCOUNTS"
                                addledgerform.Refresh()
                                addledgerform.ledadd()
                                txtPartyCode = addledgerform.MyLedgerId
                                ' LoadLedger_Detail reads the new ledger from dtLedger.
                                DataTable_Ledgers()
                                addledgerform.NameKey = 27
                                addledgerform.Close()
                                ShadowForm1.Close()
                                newVchForm(VFindex).Refresh()
                            Else
                                txtPartyCode = ds.Tables("ledger").Rows(0).Item("id")
                            End If
                            newVchForm(VFindex).myPartyCode = txtPartyCode
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = detailId
                            newVchForm(VFindex).rep = False
                            ' The bank line is the credit side, for the same amount as the party
                            ' debit, so each voucher balances.
                            newVchForm(VFindex).txtCD.Text = "Cr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(row1("cheque amount")))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                            newVchForm(VFindex).Refresh()
                            ' Cheque details are set only on the bank line, from the PARTY BANK
                            ' NAME and cheque number columns.
                            newVchForm(VFindex).txtBankName.Text = row1("PARTY BANK NAME") & String.Empty
                            newVchForm(VFindex).txtCheque.Text = row1("cheque number") & String.Empty

                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()

                            ' The row is marked done before the save; the flag lives only in the
                            ' in-memory table and is not written back to the workbook.
                            row1("myFld") = "YES"

                            newVchForm(VFindex).txtRemark1.Text = row1("naration") & String.Empty
                            newVchForm(VFindex).txtRemark2.Text = ""
                            ' The save handler is called directly, with its own button as sender,
                            ' just as a click would call it.
                            newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New EventArgs)
                        End If
                        ctr += 1


                        IndexUpdateForm.ProgressBar1.Value = ctr
                        ' The percentage is done rows over total rows, rounded to a whole number;
                        ' for example 1 of 3 rows gives 33.33, shown as 33 %.
                        IndexUpdateForm.lblCentre.Text = Math.Round((ctr / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"

                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & ctr
                        IndexUpdateForm.Refresh()
                    Next
                    ' The one voucher form opened before the loop is closed here and its slot is
                    ' freed.
                    newVchForm(VFindex).Close()
                    VFindex -= 1
                    formOpened = False

                    MessageBox.Show("The import is complete!")
                Catch ex As Exception
                    ' A failure after the voucher form opened closes it and frees its slot, so
                    ' VFindex is back to its value before the import.
                    If formOpened Then
                        If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                        VFindex -= 1
                    End If
                    MsgBox(ex.ToString())
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                End Try
            Catch ex As Exception
                ' The outer Catch handles failures before the sheet is read, such as opening the
                ' database or the workbook, and shows only the exception text.
                MsgBox(ex.ToString())
            End Try
        End If
        ' Close on a connection that was never opened does nothing, so both can be closed here on
        ' every path.
        con.Close()
        eConnect_excelupd.Close()
    End Sub

End Module

' Imports journal entries from the first sheet of an Excel workbook the user picks, and saves each
' row as a two-line journal voucher by driving an on-screen voucher entry form. For each row, the
' debit party and credit party are looked up by name in the ledgername table. Any party that is
' not found is added through the add-ledger form. The form's debit line, credit line and narration
' are then filled in and its save handler is invoked. A progress panel on IndexUpdateForm tracks
' the rows processed. The voucher form sits in the shared newVchForm array at an incremented
' VFindex, and a Finally block closes it and releases the slot.
Imports System.Data.OleDb

Partial Module DataTransferAll

    Sub EXCEL_JournalsImport_Accounts()
        Dim cn5 As New OleDbConnection
        Dim cn6 As New OleDbConnection
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Title = "Select Waves Format File to import"
        OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\reports"
        OpenFileDialog1.Filter = "Excel Format File|*.xls;*.xlsx"
        OpenFileDialog1.ShowDialog()

        Dim MyFileName As String = OpenFileDialog1.FileName

        ' Cancelling the dialog leaves FileName empty, so nothing is imported and the method falls
        ' through to closing the two connections, neither of which was opened.
        If MyFileName.ToString.Length > 0 Then
            pathFrom = MyFileName
            Try
                'Select Database
                cn6.ConnectionString = connectionString
                ' cn6 stays open for every ledger lookup in the loop and is closed only at the end
                ' of the method.
                cn6.Open()
                Dim ledid As String
                Dim tcmd As New OleDbCommand
                Dim str3 As String = String.Empty
                Dim taDR As New OleDbDataAdapter
                Dim tdt2 As New DataTable

                IndexUpdateForm.panelIndex.Visible = True
                IndexUpdateForm.Refresh()
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Importing : ACCOUNTS FROM EXCEL" &
                vbCrLf & "File Name : " & pathFrom &
                vbCrLf & "Data From : " & pathFrom
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()

                ' The ACE provider uses "Excel 12.0 Xml" for .xlsx files and "Excel 8.0" for any
                ' other extension. HDR=YES makes the first sheet row supply the column names read
                ' below: date, dr party, cr party, amount and naration.
                Dim connString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" &
                                           pathFrom & ";Extended Properties=""" & If(pathFrom.ToLower().EndsWith(".xlsx"), "Excel 12.0 Xml", "Excel 8.0") & ";HDR=YES"";"
                cn5 = New OleDbConnection(connString)
                cn5.Open()
                Dim dt As DataTable = cn5.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

                Dim da5 As OleDbDataAdapter
                Dim dt5 As New DataTable
                ' Only the first table listed in the schema is read. The constant 'NO' column
                ' myFld gives every row a processed flag.
                connString = "SELECT 'NO' as myFld,* FROM [" & dt.Rows(0)("TABLE_NAME") & "] "
                da5 = New OleDbDataAdapter(connString, cn5)
                dt5 = New DataTable
                Try
                    da5.Fill(dt5)
                    ' The rows are now held in dt5, so the workbook connection is no longer needed
                    ' while vouchers are posted.
                    cn5.Close()


                    IndexUpdateForm.ProgressBar1.Maximum = dt5.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt5.Rows.Count

                    Dim pb1 As Integer = 0
                    Dim strSql5 As String = String.Empty

                    ' VFindex is raised to claim a new slot in newVchForm, and the Finally block
                    ' lowers it again.
                    VFindex += 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).meCallFrom = mainform
                    newVchForm(VFindex).meFocusTo = mainform
                    newVchForm(VFindex).meNewModify = "new"
                    newVchForm(VFindex).meLoadAs = "MainForm"
                    newVchForm(VFindex).meVoucherBook = "JOURNAL"
                    newVchForm(VFindex).Show()
                    Try

                    ' Select returns an array of matching rows taken before the loop starts, so
                    ' setting myFld to YES inside the loop does not change which rows are visited.
                    For Each dr5 As DataRow In dt5.Select("myfld='NO'")
                        If dr5("myFld") = "NO" Then
                            strSql5 = String.Empty
                            newVchForm(VFindex).meVoucherBook = "JOURNAL"
                            newVchForm(VFindex).align()
                            newVchForm(VFindex).DGV_Load()
                            newVchForm(VFindex).DGV_SelectionChanged()
                            newVchForm(VFindex).myDt = New DataTable()
                            ' Each row starts from an empty table with the adjustment structure,
                            ' so lines from the previous voucher are not carried over.
                            newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure().Clone
                            newVchForm(VFindex).meAutoResave = "yes"
                            ' Convert.ToDateTime throws on a blank or unparsable date cell. The
                            ' catch below then ends the whole import, and the Finally still closes
                            ' the form.
                            newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dr5("date")), "dd-MM-yyyy")
                            newVchForm(VFindex).txtDate.Focus()
                            newVchForm(VFindex).Refresh()
                            MainMdi.Refresh()

                            ' di is the voucher line index: 0 for the debit line here and 1 for
                            ' the credit line after the increment.
                            Dim di As Integer = 0
                            tcmd = New OleDbCommand
                            tcmd.Connection = cn6
                            tcmd.CommandText = "select id from ledgername WHERE lname=?  "
                            ' OleDb binds parameters by position to the ? placeholder.
                            ' Concatenating with String.Empty turns a DBNull cell into an empty
                            ' string before trimming.
                            tcmd.Parameters.AddWithValue("@a", Trim(dr5("dr party") & String.Empty))
                            taDR = New OleDbDataAdapter(tcmd)
                            Dim ds1 As New DataSet
                            taDR.Fill(ds1, "ledger")

                            ' A debit party that is not yet a ledger is created in the SUNDRY
                            ' CREDITORS group before the voucher line is filled.
                            If ds1.Tables("ledger").Rows.Count = 0 Then
                                ShadowForm1.Close()
                                ShadowForm1.Show()
                                addledgerform.meLoadAs = "add"
                                ShadowForm1.ShadoAlign(addledgerform)
                                addledgerform.txtLName.Focus()

                                addledgerform.txtLName.Text = Trim(dr5("dr party") & String.Empty)
                                addledgerform.MyOrdno = "D31"
                                addledgerform.txtAcGroup.Text = "SUNDRY CREDITORS"
                                addledgerform.Refresh()
                                addledgerform.ledadd()
                                ' The id of the newly added ledger becomes the party code, just as
                                ' a looked-up id would.
                                ledid = addledgerform.MyLedgerId
                                ' LoadLedger_Detail reads the new ledger from dtLedger.
                                DataTable_Ledgers()
                                addledgerform.NameKey = 27
                                addledgerform.Close()
                                ShadowForm1.Close()
                                newVchForm(VFindex).Refresh()

                            Else
                                ' If several ledgers share the name, the first row returned is
                                ' used.
                                ledid = ds1.Tables("ledger").Rows(0)("id")
                            End If
                            newVchForm(VFindex).myPartyCode = ledid
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = di
                            newVchForm(VFindex).rep = False
                            newVchForm(VFindex).txtCD.Text = "Dr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            ' Writes the debit line at index di, using the party code, side and
                            ' values set above.
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            ' Val reads the leading number and Math.Abs drops the sign, so the
                            ' column decides the side, not the sign. For example, "-1500" is still
                            ' posted as a 1500 debit.
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(dr5("amount")))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                            newVchForm(VFindex).Refresh()
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()

                            di += 1

                            tcmd = New OleDbCommand
                            tcmd.Connection = cn6
                            tcmd.CommandText = "select id from ledgername WHERE lname=?  "
                            tcmd.Parameters.AddWithValue("@a", Trim(dr5("cr party") & String.Empty))
                            taDR = New OleDbDataAdapter(tcmd)
                            ds1 = New DataSet
                            taDR.Fill(ds1, "ledger")

                            ' A credit party that is not yet a ledger is created in the BANK
                            ' ACCOUNTS group.
                            If ds1.Tables("ledger").Rows.Count = 0 Then
                                ShadowForm1.Close()
                                ShadowForm1.Show()
                                addledgerform.meLoadAs = "add"
                                ShadowForm1.ShadoAlign(addledgerform)
                                addledgerform.txtLName.Focus()

                                addledgerform.txtLName.Text = Trim(dr5("cr party") & String.Empty)
                                addledgerform.MyOrdno = "C1"
                                addledgerform.txtAcGroup.Text = "BANK ACCOUNTS"
                                addledgerform.Refresh()
                                addledgerform.ledadd()
                                ledid = addledgerform.MyLedgerId
                                ' LoadLedger_Detail reads the new ledger from dtLedger.
                                DataTable_Ledgers()
                                addledgerform.NameKey = 27
                                addledgerform.Close()
                                ShadowForm1.Close()
                                newVchForm(VFindex).Refresh()

                            Else
                                ledid = ds1.Tables("ledger").Rows(0)("id")
                            End If
                            newVchForm(VFindex).myPartyCode = ledid
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = di
                            newVchForm(VFindex).rep = False
                            newVchForm(VFindex).txtCD.Text = "Cr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            ' Writes the credit line at index 1, after the debit line already
                            ' stored at index 0.
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            ' The same absolute amount goes on the credit side, so both lines of
                            ' the voucher carry equal amounts.
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(dr5("amount")))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                            newVchForm(VFindex).Refresh()
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()

                            ' Marks the row as done, so the repeated check at the top of the loop
                            ' would skip it.
                            dr5("myFld") = "YES"
                            newVchForm(VFindex).txtRemark1.Text = Trim(dr5("naration") & String.Empty)
                            newVchForm(VFindex).txtRemark2.Text = ""
                            ' Calls the save button's handler directly. The same form instance is
                            ' then reused for the next row, which the setup at the top of the loop
                            ' resets.
                            newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New EventArgs)

                        End If

                        ' The counter advances for every row visited, whether or not it was
                        ' posted.
                        pb1 += 1
                        IndexUpdateForm.ProgressBar1.Value = pb1
                        ' Math.Round rounds halves to even by default. For example, 1 of 8 rows
                        ' gives 12.5, which is shown as "12 %".
                        IndexUpdateForm.lblCentre.Text = Math.Round(pb1 / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & pb1
                        IndexUpdateForm.Refresh()

                    Next
                    Finally
                    ' Runs whether the loop finishes or throws, so the voucher form is closed and
                    ' its slot in newVchForm is freed.
                    newVchForm(VFindex).Close()
                    VFindex -= 1
                    End Try

                    ' Reached only when every row was processed without an exception.
                    MessageBox.Show("The import is complete!")
                Catch ex As Exception
                    ' Failures while reading the sheet or posting any row end up here, and rows
                    ' already saved stay saved.
                    MsgBox(ex.ToString)
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                End Try
            Catch ex As Exception
                ' Covers failures opening the application database or the workbook connection.
                MsgBox(ex.ToString)
            End Try
        End If
        ' The connections are closed outside the Try blocks, so this runs after a failure too.
        cn6.Close()
        cn5.Close()

    End Sub

End Module

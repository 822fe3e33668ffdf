' Imports receipt, payment, journal and contra vouchers from the first sheet of an Excel workbook
' by filling in and saving the voucher entry form, the way a user would. A mapping found in imMst
' and imDet by the source file name tells which spreadsheet column letter feeds each named value
' in the shared arr lookup. Rows that share a BH_VCHNO value become the lines of one voucher, and
' a temporary myFld column marks each row once it has been used. A ledger that is missing is
' created through the add-ledger form first, and progress is shown on IndexUpdateForm throughout.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Partial Module DataTransferAll
#Region "TRANSACTION MODULE"
    ''' <summary>
    ''' conn1 is opened before the Try and stays open for the whole import, because it serves the
    ''' mapping, voucher and ledger lookups alike. It is closed only at the end.
    ''' </summary>
    Sub ERP_EXCEL_Import_Accounts()
        Dim objcmd As OleDbCommand
        Dim myLeSql As String
        Dim exlConn As New OleDbConnection
        Dim conn1 As New OleDbConnection
        Dim myLEId As String
        conn1.ConnectionString = connectionString
        conn1.Open()
        Dim ImpCode As Integer
        Try
            Dim oledbadp1 As OleDbDataAdapter

            objcmd = New OleDbCommand

            ' Only the first matching row's code is used. If the file name has no TRANSACTION
            ' mapping, the whole import is skipped without any message.
            myLeSql = "select * from imMst where ufor='TRANSACTION' AND fname=? order by fname"
            With objcmd
                .Connection = conn1
                .CommandText = myLeSql
                .Parameters.AddWithValue("@a", pathFromExt & String.Empty)
            End With
            oledbadp1 = New OleDbDataAdapter(objcmd)
            Dim dt20 As New DataTable
            oledbadp1.Fill(dt20)
            If dt20.Rows.Count > 0 Then
                ' Val turns a non-numeric code into 0.
                ImpCode = Val(dt20.Rows(0)("code"))
                Variable_List_Accounts()
                'inilitialize Index form
                IndexUpdateForm.panelIndex.Visible = True
                IndexUpdateForm.Refresh()
                With IndexUpdateForm
                    .lblTop.TextAlign = ContentAlignment.TopLeft
                    .lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
                    .lblTop.Text = "Importing : ACCOUNTS FROM EXCEL" & vbCrLf & "File Name : " & pathFrom & vbCrLf & "Data From : " & pathFrom
                    mainform.Refresh()
                    .lblCentre.Text = "0 %"
                    .ProgressBar1.Value = 0
                    .Refresh()
                End With

                Dim myExcelConnStr As String = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFrom & ";Extended Properties=Excel 3.0;")
                exlConn = New OleDbConnection(myExcelConnStr)
                exlConn.Open()
                ' Only the first table in the schema list is read, so any other sheet in the
                ' workbook is ignored.
                Dim oleExcelSchema As DataTable = exlConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                Dim dtExcelSchema As New DataTable
                ' The literal column myFld is added with the value 'NO' and becomes column 0,
                ' which is why a column letter maps to an index by Asc(letter) - 64. For example,
                ' "A" is 65 and maps to index 1, and "C" maps to 3. Asc reads only the first
                ' character, so a column such as "AA" also maps to 1.
                myExcelConnStr = "SELECT 'NO' as myFld,* FROM [" & oleExcelSchema.Rows(0)("TABLE_NAME") & "] "
                Dim oledbExlAdp1 As New OleDbDataAdapter(myExcelConnStr, exlConn)
                dtExcelSchema = New DataTable
                Dim VchOpen As Boolean = False
                Try
                    oledbExlAdp1.Fill(dtExcelSchema)
                    ' The workbook is closed as soon as it has been read, and all later work uses
                    ' the in-memory table.
                    exlConn.Close()
                    ' The maximum is the total row count, and the counter below advances once for
                    ' every row, so the bar ends full.
                    IndexUpdateForm.ProgressBar1.Maximum = dtExcelSchema.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & Convert.ToString(dtExcelSchema.Rows.Count)
                    Dim RowCntr As Integer = 0
                    Dim LastBhNo As String = String.Empty
                    ' One voucher form is shared by every voucher in the file. Its slot is
                    ' released after the loop, or when the import fails.
                    VFindex += 1
                    VchOpen = True
                    ' The form is set up and shown once here. Its book is replaced for each
                    ' voucher before that voucher is filled in.
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).meCallFrom = mainform
                    newVchForm(VFindex).meFocusTo = mainform
                    newVchForm(VFindex).meNewModify = "new"
                    newVchForm(VFindex).meLoadAs = "MainForm"
                    newVchForm(VFindex).meVoucherBook = "RECEIPT"
                    newVchForm(VFindex).Show()
                    ' The Select result is taken once, before the loop. Rows marked YES while an
                    ' earlier voucher is grouped still appear in it, so the myFld test on the next
                    ' line skips them.
                    For Each rowData As DataRow In dtExcelSchema.Select("myfld='NO'")
                        If rowData("myFld") = "NO" Then
                            Dim VouNo As String = String.Empty
                            Dim BhNoColn As String = String.Empty
                            objcmd = New OleDbCommand
                            With objcmd
                                .Connection = conn1
                                ' The mapping rows are reloaded for each voucher. Each row pairs a
                                ' vari name with a column letter.
                                .CommandText = "select vari,coln from imDet where code=" & ImpCode
                            End With
                            oledbadp1 = New OleDbDataAdapter(objcmd)
                            Dim dt21 As New DataTable
                            oledbadp1.Fill(dt21)

                            For Each rowMst As DataRow In dt21.Rows
                                arr(rowMst("vari")) = rowData.Item(Asc(rowMst("coln")) - 64) & String.Empty
                                If rowMst("vari") = "BH_NO" Then
                                    BhNoColn = dtExcelSchema.Columns.Item(Asc(rowMst("coln")) - 64).ToString
                                ElseIf rowMst("vari") = "BH_VCHNO" Then
                                    ' The header name of the BH_VCHNO column is kept so the
                                    ' grouping filter below can refer to that column by name.
                                    VouNo = dtExcelSchema.Columns.Item(Asc(rowMst("coln")) - 64).ToString
                                End If
                            Next


                            Dim mybook As String = String.Empty
                            ' Any flag other than the four known codes is saved as a PAYMENT below,
                            ' so it is looked up in book P.
                            If (Trim(arr("BH_FLAG")) = "Rcpt") Then
                                mybook = "R"
                            ElseIf (Trim(arr("BH_FLAG")) = "Pymt") Then
                                mybook = "P"
                            ElseIf (Trim(arr("BH_FLAG")) = "Jrnl") Then
                                mybook = "J"
                            ElseIf (Trim(arr("BH_FLAG")) = "Ctra") Then
                                mybook = "C"
                            Else
                                mybook = "P"
                            End If


                            objcmd = New OleDbCommand
                            With objcmd
                                .Connection = conn1
                                ' The voucher number is BH_NO when that field is non-blank, and
                                ' BH_VCHNO otherwise. If a voucher with that number already exists
                                ' in the book, nothing is saved and the row stays 'NO'. Every
                                ' later row of the same group then repeats this lookup and is
                                ' skipped the same way.
                                .CommandText = "select VOUCHER from VOUCHERS where vchno=? and book=? "
                                If (Trim(String.Concat(arr("BH_NO"), String.Empty)).Length > 0) Then
                                    .Parameters.AddWithValue("@a", arr("BH_NO") & String.Empty)
                                Else
                                    .Parameters.AddWithValue("@a", arr("BH_VCHNO") & String.Empty)
                                End If
                                .Parameters.AddWithValue("@b", mybook)
                            End With
                            oledbadp1 = New OleDbDataAdapter(objcmd)
                            Dim dt22 As New DataTable
                            oledbadp1.Fill(dt22)
                            If dt22.Rows.Count = 0 Then
                                ' This uses the same flag-to-book mapping as the lookup above, so
                                ' the book that was checked is the book that gets saved.
                                If (Trim(arr("BH_FLAG")) = "Rcpt") Then
                                    newVchForm(VFindex).meVoucherBook = "RECEIPT"
                                ElseIf (Trim(arr("BH_FLAG")) = "Pymt") Then
                                    newVchForm(VFindex).meVoucherBook = "PAYMENT"
                                ElseIf (Trim(arr("BH_FLAG")) = "Jrnl") Then
                                    newVchForm(VFindex).meVoucherBook = "JOURNAL"
                                ElseIf (Trim(arr("BH_FLAG")) = "Ctra") Then
                                    newVchForm(VFindex).meVoucherBook = "CONTRA"
                                Else
                                    newVchForm(VFindex).meVoucherBook = "PAYMENT"
                                End If
                                ' The same form instance is reused for each voucher, so these
                                ' calls are made each time before the new voucher's fields are
                                ' filled in.
                                newVchForm(VFindex).align()
                                newVchForm(VFindex).DGV_Load()
                                newVchForm(VFindex).DGV_SelectionChanged()
                                newVchForm(VFindex).myDt = New DataTable
                                ' The adjustment table starts each voucher as an empty copy of the
                                ' structure of Outstanding_Adjust_TableStructure.
                                newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone
                                newVchForm(VFindex).meAutoResave = "yes"
                                ' A BH_DT value that cannot be converted to a date throws here,
                                ' and the inner Catch then ends the whole import.
                                newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(arr("BH_DT")), "dd-MM-yyyy")
                                If (Trim(String.Concat(arr("BH_NO"), String.Empty)).Length > 0) Then
                                    newVchForm(VFindex).txtVchNo.Text = arr("BH_NO")
                                Else
                                    newVchForm(VFindex).txtVchNo.Text = arr("BH_VCHNO")
                                End If
                                newVchForm(VFindex).myVchChange = True
                                newVchForm(VFindex).txtDate.Focus()
                                newVchForm(VFindex).Refresh()
                                MainMdi.Refresh()
                                Dim ParCntr As Integer = 0
                                ' The filter picks every unused row whose BH_VCHNO column equals
                                ' the current value, so it includes the current row too. In the
                                ' column name, backslash and ] are escaped; in the value, quotes
                                ' are doubled, so O'Neil becomes 'O''Neil'. Grouping is always by
                                ' BH_VCHNO, even when BH_NO supplies the voucher number.
                                For Each rowBi As DataRow In dtExcelSchema.Select("myFld='NO' and [" & VouNo.Replace("\", "\\").Replace("]", "\]") & "]='" & Replace(arr("BH_VCHNO") & String.Empty, "'", "''") & "' ")
                                    For Each rowMst As DataRow In dt21.Rows
                                        ' arr is overwritten by each line of the group, so header
                                        ' fields read after this loop come from the group's last
                                        ' row.
                                        arr(rowMst("vari")) = rowBi.Item(Asc(rowMst("coln")) - 64) & String.Empty
                                        If rowMst("vari") = "BH_NO" Then
                                            BhNoColn = dtExcelSchema.Columns.Item(Asc(rowMst("coln")) - 64).ToString
                                        ElseIf rowMst("vari") = "BH_VCHNO" Then
                                            VouNo = dtExcelSchema.Columns.Item(Asc(rowMst("coln")) - 64).ToString
                                        End If
                                    Next

                                    objcmd = New OleDbCommand
                                    With objcmd
                                        .Connection = conn1
                                        ' The party is matched by its exact ledger name. When no
                                        ' ledger has that name, one is created below.
                                        .CommandText = "select id from ledgername WHERE lname=?  "
                                        .Parameters.AddWithValue("@a", arr("BH_PARTYN"))
                                    End With
                                    oledbadp1 = New OleDbDataAdapter(objcmd)
                                    Dim ds3 As New DataSet
                                    oledbadp1.Fill(ds3, "ledger")
                                    If (ds3.Tables("ledger").Rows.Count = 0) Then

                                        ' The shadow overlay is closed before it is shown, so it
                                        ' always starts fresh for the add-ledger form.
                                        ShadowForm1.Close()

                                        ShadowForm1.Show()

                                        addledgerform.meLoadAs = "add"


                                        ShadowForm1.ShadoAlign(addledgerform)
                                        addledgerform.txtLName.Focus()
                                        addledgerform.txtLName.Text = String.Concat(arr("BH_PARTYN"), String.Empty)
                                        addledgerform.txtAdd1.Text = String.Concat(arr("BH_PARTYA1"), String.Empty)
                                        addledgerform.txtAdd2.Text = String.Concat(arr("BH_PARTYA2"), String.Empty)
                                        addledgerform.txtLstNo.Text = String.Concat(arr("BH_PARTYTIN"), String.Empty)
                                        ' Every ledger created here gets group SUNDRY DEBTORS and
                                        ' order code C6, whatever the voucher flag is. ledadd
                                        ' saves the ledger, and MyLedgerId is read after that
                                        ' call.
                                        addledgerform.MyOrdno = "C6"
                                        addledgerform.txtAcGroup.Text = "SUNDRY DEBTORS"
                                        addledgerform.Refresh()
                                        addledgerform.ledadd()
                                        addledgerform.NameKey = 27
                                        myLEId = addledgerform.MyLedgerId
                                        addledgerform.Close()

                                        ShadowForm1.Close()

                                        newVchForm(VFindex).Refresh()
                                    Else
                                        ' When several ledgers share the name, the first one
                                        ' returned is used.
                                        myLEId = ds3.Tables("ledger").Rows(0)("id")
                                    End If

                                    newVchForm(VFindex).myPartyCode = myLEId
                                    newVchForm(VFindex).LoadLedger_Detail()
                                    ' ParCntr is the zero-based line index within the current
                                    ' voucher.
                                    newVchForm(VFindex).di = ParCntr
                                    newVchForm(VFindex).rep = False



                                    ' A positive BI_DEBIT makes the line Cr; a zero or negative
                                    ' value makes it Dr. The amount is entered as its absolute
                                    ' value, so 500 gives Cr 500, -500 gives Dr 500, and 0 gives
                                    ' Dr 0.
                                    If (Val(arr("BI_DEBIT")) > 0) Then
                                        newVchForm(VFindex).txtCD.Text = "Cr"
                                    Else
                                        newVchForm(VFindex).txtCD.Text = "Dr"
                                    End If
                                    ' myCurDrCr is set before modifyvoucherentry, and the branch
                                    ' below reads myCurDrCr, not txtCD, to choose the debit or
                                    ' credit box.
                                    newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                                    newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)

                                    newVchForm(VFindex).txtParty.Visible = True
                                    newVchForm(VFindex).lblBalance.Visible = True
                                    If (newVchForm(VFindex).myCurDrCr = "Dr") Then
                                        newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(arr("BI_DEBIT")))
                                        newVchForm(VFindex).txtDebit.Visible = True
                                        newVchForm(VFindex).txtCredit.Visible = False
                                        newVchForm(VFindex).txtDebit.Focus()
                                    Else
                                        newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(arr("BI_DEBIT")))
                                        newVchForm(VFindex).txtDebit.Visible = False
                                        newVchForm(VFindex).txtCredit.Visible = True
                                        newVchForm(VFindex).txtCredit.Focus()
                                    End If
                                    newVchForm(VFindex).Refresh()
                                    ' funUpdate records the line with the amount that was just
                                    ' entered. Only after that is the row marked as used.
                                    newVchForm(VFindex).funUpdate()
                                    newVchForm(VFindex).Refresh()
                                    ParCntr += 1
                                    ' Marking the row 'YES' keeps it out of later groups and makes
                                    ' the outer loop skip it.
                                    rowBi("myFld") = "YES"
                                Next

                                newVchForm(VFindex).txtRemark1.Text = arr("BH_REMARK1")
                                newVchForm(VFindex).txtRemark2.Text = arr("BH_REMARK2")
                                ' The save is triggered by calling the button's click handler
                                ' directly, with the button as the sender.
                                newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                            End If
                        End If
                        ' The counter advances for every row, including rows skipped or used
                        ' earlier. For example, with 3 rows the label shows 33 % after the first
                        ' row and 67 % after the second.
                        RowCntr += 1
                        IndexUpdateForm.ProgressBar1.Value = RowCntr
                        IndexUpdateForm.lblCentre.Text = Convert.ToString(Math.Round((RowCntr / (IndexUpdateForm.ProgressBar1.Maximum) * 100), 0) & " %")
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Convert.ToString(RowCntr)
                        IndexUpdateForm.Refresh()
                    Next

                    ' The voucher form's slot is released here on success. VchOpen is then cleared
                    ' so the Catch cannot release it a second time.
                    newVchForm(VFindex).Close()
                    VFindex -= 1
                    VchOpen = False
                    MessageBox.Show("The import is complete!")
                Catch ex As Exception
                    ' The slot is released only if it was taken. A failure in Fill, which happens
                    ' before the slot is reserved, leaves VFindex unchanged.
                    If VchOpen Then
                        If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                        VFindex -= 1
                    End If
                    ' The full exception text is shown first, followed by the general failure
                    ' notice.
                    MsgBox(ex.ToString)
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                End Try
            End If
        Catch ex As Exception
            ' This handler catches failures that happen outside the inner Try, such as an error
            ' while reading the mapping, a workbook that cannot be opened, or a workbook with no
            ' tables, where Rows(0) throws.
            MsgBox(ex.ToString)
        End Try
        ' Both connections are closed on every path that reaches this point. exlConn may never
        ' have been opened, and closing an unopened OleDbConnection does nothing.
        conn1.Close()
        exlConn.Close()
    End Sub

#End Region
End Module

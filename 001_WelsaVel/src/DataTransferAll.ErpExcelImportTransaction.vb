' Imports sales, purchase, return and other bills from an Excel workbook by replaying each bill
' through a transactionform, the same way the bill would be entered by hand, and then saving it. A
' column mapping stored in imDet, found through imMst, tells which sheet column feeds each named
' variable in arr. The sheet lines of one bill are grouped by bill or challan number, flag and
' party name. Missing parties, salesmen and items are created first through the ledger and item
' forms, and bills already present in mdis are skipped. Progress is shown on IndexUpdateForm, and
' every lookup goes through one shared connection to the company database.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Module DataTransferAll
    ''' <summary>
    ''' Because this is an Async Sub, it returns to its caller at the first save that does not
    ''' finish synchronously, and the caller cannot await it. Each bill's save is still awaited
    ''' before the next bill starts. pathFrom must hold the workbook path and pathFromExt the value
    ''' matched against imMst.fname.
    ''' </summary>
    Public Async Sub ERP_EXCEL_Import_Transaction()
        Dim sql2 As String
        Dim paramStr As String, paraLstNO As String
        Dim paramPAN As String, paraTin As String
        Dim pardt As DateTime
        Dim cn As OleDbConnection
        Dim param1 As Double
        Dim paramstr1 As String, paramstr2 As String, paramstr3 As String
        Dim paramstr4 As String, paramstr5 As String
        Dim dr1(), p1() As DataRow
        Dim cn1 As OleDbConnection

        Dim tranIndex As Integer
        Dim i, j As Integer
        ' tranFormOpened tells the error handler whether TFindex was incremented and a form
        ' created, so the handler closes the form and decrements TFindex only in that case.
        Dim tranFormOpened As Boolean = False
        ' paramstr4 and paramstr5 hold the salesman ledger id and name. They start empty and are
        ' cleared again for every bill that has no salesman.
        paramstr4 = String.Empty
        paramstr5 = String.Empty

        ' cn starts as an unopened connection, so the Close at the end still works when the
        ' workbook was never opened. Closing an already closed OleDbConnection does nothing.
        cn = New OleDbConnection

        ' cn1 is the company database connection. Every lookup command in the method shares it,
        ' and it stays open until the very end.
        cn1 = New OleDbConnection
        cn1.ConnectionString = CompanyModule.connectionString
        cn1.Open()

        Try
            'Execute query.
            Dim exImtCode As Integer
            Dim cm1 As OleDbCommand
            cm1 = New OleDbCommand
            ' The import template is found by ufor='TRANSACTION' and an fname equal to
            ' pathFromExt. Only the first matching row is used, and when none matches the method
            ' only closes its connections.
            sql2 = "select * from imMst where ufor='TRANSACTION' AND fname=? order by fname"
            Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(sql2, cn1)
            da1.SelectCommand.Parameters.AddWithValue("@a", pathFromExt & String.Empty)
            Dim dt1 As DataTable = New DataTable()
            da1.Fill(dt1)
            If dt1.Rows.Count > 0 Then
                ' Val yields a Double, which is narrowed to Integer here. exImtCode is the key for
                ' the imDet mapping rows.
                exImtCode = Val(dt1.Rows(0).Item("code"))
                Variable_List_Transaction()
                IndexUpdateForm.panelIndex.Visible = True
                IndexUpdateForm.Refresh()
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Importing : TRANSACTION FROM EXCEL" + vbCrLf +
                                     "File Name : " & pathFrom & vbCrLf + "Data From : " & pathFrom

                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()

                'Execute query.
                Dim detaildtck As DataTable
                ' The Jet 4.0 provider with Excel 8.0 opens the workbook at pathFrom as an OLE DB
                ' source. Each sheet appears as a table, and by default the first row supplies the
                ' column names.
                Dim conpath As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFrom & ";Extended Properties=Excel 8.0;"
                cn = New OleDbConnection(conpath)
                cn.Open()
                'get columns of exelsheet and adding ECODE -NO column
                Dim dt As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                detaildtck = New DataTable
                Dim cm As OleDbCommand
                ' Only the table listed first in the schema is read. The constant 'NO' column is
                ' placed first so that Excel column A lands at index 1, B at 2 and so on, which
                ' the letter arithmetic below relies on. The same column also marks which rows are
                ' still unconsumed.
                sql2 = "SELECT 'NO' as myFld,* FROM [" & dt.Rows(0)("TABLE_NAME") & "] "
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql2, cn)
                'final datatable adding Ecode column value NO 
                detaildtck = New DataTable()
                Try
                    ' The whole sheet is loaded into detaildtck and the workbook connection is
                    ' closed at once. All later work uses this in-memory copy.
                    da.Fill(detaildtck)
                    cn.Close()
                    cm1 = New OleDbCommand
                    cm1.Connection = cn1
                    ' dtEx is a snapshot of every existing bill header, taken before the import
                    ' starts. It is used for duplicate checks after a skipped bill, so bills saved
                    ' during this run are not in it.
                    cm1.CommandText = "select vcn,date,challan,chdate,type,VOUCHER from mdis "
                    cm1.Parameters.AddWithValue("@a", arr("BH_DT"))
                    da1 = New OleDbDataAdapter(cm1)
                    Dim dtEx As DataTable = New DataTable()
                    da1.Fill(dtEx)

                    ' The bar's maximum is the number of sheet rows rather than the number of
                    ' bills, because progress advances once per row.
                    IndexUpdateForm.ProgressBar1.Maximum = detaildtck.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & detaildtck.Rows.Count
                    Dim updaterecord = 0
                    Dim paramstr3Nm As String = String.Empty
                    ' TFindex selects the slot in newTranForm, mdistype, disType1 and disType2
                    ' that this import uses. One transactionform is created here and reused for
                    ' every bill, then closed and its slot released at the end.
                    TFindex += 1
                    tranFormOpened = True
                    newTranForm(TFindex) = New transactionform()
                    Dim dt8 As DataTable = New DataTable()
                    ' f8 records whether the previous duplicate check found an existing bill. It
                    ' chooses between a live mdis query (False) and the dtEx snapshot (True).
                    Dim f8 As Boolean = False
                    'Start datatable row by row
                    dr1 = detaildtck.Select("myfld='NO'")
                    For i = 0 To dr1.Length - 1
                        Dim dr3 As DataRow
                        dr3 = dr1(i)
                        ' A row already saved as a line of an earlier bill has been set to 'YES'
                        ' and is skipped here. It still counts toward progress.
                        If dr3("myFld") = "NO" Then
                            Dim tBno As String = String.Empty
                            Dim tBChallan As String = String.Empty
                            Dim tBPartyN As String = String.Empty
                            ' tBno, tBChallan, tFlag and tBPartyN receive the sheet column names
                            ' mapped to those four variables. They are used later to build the
                            ' filter that collects the bill's lines.
                            Dim tFlag As String = String.Empty

                            cm1 = New OleDbCommand
                            cm1.Connection = cn1
                            ' The mapping depends only on exImtCode, so every row receives the
                            ' same table. detaildtck2 is reused below for the bill's line rows.
                            cm1.CommandText = "select vari,coln from imDet where code=" & exImtCode
                            da1 = New OleDbDataAdapter(cm1)
                            Dim detaildtck2 As DataTable = New DataTable
                            da1.Fill(detaildtck2)
                            'used for get detail of variable from admin
                            For Each dr2 As DataRow In detaildtck2.Rows
                                ' A two-letter code is resolved from its second letter only: "AC"
                                ' gives Asc("C") - 64 + 26 = 29, the 29th Excel column, since
                                ' index 0 holds myFld. The formula therefore covers AA to AZ,
                                ' indexes 27 to 52. Values are stored as strings, and a DBNull
                                ' cell becomes an empty string through the concatenation.
                                If Trim(dr2("coln") & String.Empty).Length > 1 Then
                                    arr(dr2("vari")) = dr3(Asc(Mid(dr2("coln"), 2, 1)) - 64 + 26) & String.Empty
                                    If dr2("vari") = "BH_NO" Then
                                        tBno = detaildtck.Columns(Asc(Mid(dr2("coln"), 2, 1)) - 64 + 26).ToString()
                                    ElseIf dr2("vari") = "BI_CHALLAN" Then
                                        tBChallan = detaildtck.Columns(Asc(Mid(dr2("coln"), 2, 1)) - 64 + 26).ToString()
                                    ElseIf dr2("vari") = "BH_FLAG" Then
                                        tFlag = detaildtck.Columns(Asc(Mid(dr2("coln"), 2, 1)) - 64 + 26).ToString()
                                    ElseIf dr2("vari") = "BH_PARTYN" Then
                                        tBPartyN = detaildtck.Columns(Asc(Mid(dr2("coln"), 2, 1)) - 64 + 26).ToString()
                                    End If
                                Else
                                    ' A single letter maps directly: "C" gives 67 - 64 = 3, which
                                    ' is the third Excel column.
                                    arr(dr2("vari")) = dr3.Item(Asc(dr2.Item("coln")) - 64) & String.Empty
                                    If dr2("vari") = "BH_NO" Then
                                        tBno = detaildtck.Columns(Asc(dr2("coln")) - 64).ToString()
                                    ElseIf dr2("vari") = "BI_CHALLAN" Then
                                        tBChallan = detaildtck.Columns(Asc(dr2("coln")) - 64).ToString()
                                    ElseIf dr2("vari") = "BH_FLAG" Then
                                        tFlag = detaildtck.Columns(Asc(dr2("coln")) - 64).ToString()
                                    ElseIf dr2("vari") = "BH_PARTYN" Then
                                        tBPartyN = detaildtck.Columns(Asc(dr2("coln")) - 64).ToString()
                                    End If
                                End If

                            Next
                            Dim f2 As Boolean = False
                            If f8 = False Then
                                Dim dt2 As DataTable

                                cm1 = New OleDbCommand
                                cm1.Connection = cn1
                                ' When BH_NO is filled, a bill is identified by number, date and
                                ' type. Otherwise it is identified by challan number, challan date
                                ' and type.
                                If Trim(arr("BH_NO") + String.Empty).Length > 0 Then
                                    cm1.CommandText = "select VOUCHER from mdis where vcn=? AND [date]=? AND type=? "
                                    cm1.Parameters.AddWithValue("@v", arr("BH_NO") & String.Empty)
                                    cm1.Parameters.AddWithValue("@a", arr("BH_DT"))
                                    cm1.Parameters.AddWithValue("@t", arr("BH_FLAG") & String.Empty)
                                Else
                                    cm1.CommandText = "select VOUCHER from mdis where CHALLAN=?  AND chdate=? AND type=? "
                                    cm1.Parameters.AddWithValue("@c", arr("BI_CHALLAN") & String.Empty)
                                    cm1.Parameters.AddWithValue("@a", arr("BI_CHALLANDATE"))
                                    cm1.Parameters.AddWithValue("@t", arr("BH_FLAG") & String.Empty)
                                End If

                                da1 = New OleDbDataAdapter(cm1)
                                dt2 = New DataTable
                                da1.Fill(dt2)
                                ' No matching VOUCHER row means the bill is new and will be
                                ' entered.
                                If dt2.Rows.Count = 0 Then
                                    'Purchase Voucher No find
                                    f2 = True
                                End If
                            Else
                                ' Apostrophes in the number are doubled so the DataView filter
                                ' expression stays valid. The bill date is formatted as dd-MM-yyyy
                                ' before it is compared with the snapshot.
                                Dim bill As New DataView()
                                If Trim(arr("BH_NO") + String.Empty).Length > 0 Then
                                    bill = New DataView(dtEx, "vcn='" & Replace(arr("BH_NO") & String.Empty, "'", "''") & "' AND [date]='" & Format(Convert.ToDateTime(arr("BH_DT")), "dd-MM-yyyy") & "' AND type='" & arr("BH_FLAG") + "'", "", DataViewRowState.CurrentRows)
                                Else
                                    bill = New DataView(dtEx, "CHALLAN='" & Replace(arr("BI_CHALLAN") & String.Empty, "'", "''") & "'  AND chdate='" & arr("BI_CHALLANDATE") & "' AND type='" & arr("BH_FLAG") + "'", "", DataViewRowState.CurrentRows)
                                End If

                                If (bill.Count = 0) Then
                                    f2 = True
                                End If
                            End If

                            'if purchase no not found insert new record
                            If f2 Then

                                StopForm.Close()
                                ' Resetting f8 makes the next duplicate check query mdis live, so
                                ' that check also sees bills saved in this run.
                                f8 = False
                                cm1 = New OleDbCommand
                                cm1.Connection = cn1
                                ' The party must match the name and both address lines exactly.
                                ' Otherwise a new ledger is created from the sheet values.
                                cm1.CommandText = "select id from ledgername WHERE lname=? and [add]=? and add1=? "
                                cm1.Parameters.AddWithValue("@a", arr("BH_PARTYN"))
                                cm1.Parameters.AddWithValue("@B", arr("BH_PARTYA1"))
                                cm1.Parameters.AddWithValue("@C", arr("BH_PARTYA2"))
                                da = New OleDbDataAdapter(cm1)
                                Dim ds As DataSet = New DataSet
                                da.Fill(ds, "ledger")
                                If ds.Tables("ledger").Rows.Count = 0 Then
                                    ShadowForm1.Close()
                                    ' addledgerform is filled from the sheet values and ledadd is
                                    ' called. The new ledger's id is then read from MyLedgerId
                                    ' before both forms are closed.
                                    ShadowForm1.Show()
                                    addledgerform.meLoadAs = "add"
                                    ShadowForm1.ShadoAlign(addledgerform)
                                    addledgerform.txtLName.Focus()
                                    addledgerform.txtLName.Text = arr("BH_PARTYN") + String.Empty
                                    addledgerform.txtAdd1.Text = arr("BH_PARTYA1") + String.Empty
                                    addledgerform.txtAdd2.Text = arr("BH_PARTYA2") + String.Empty
                                    addledgerform.txtLstNo.Text = arr("BH_PARTYTIN") + String.Empty
                                    ' The ledger group is chosen from BH_FLAG of the current bill:
                                    ' P goes to suppliers, anything else to debtors.
                                    If arr("BH_FLAG") = "P" Then
                                        addledgerform.MyOrdno = "D31"
                                        addledgerform.txtAcGroup.Text = "SUNDRY CREDITORS (SUPPLIERS)"
                                    Else
                                        addledgerform.MyOrdno = "C6"
                                        addledgerform.txtAcGroup.Text = "SUNDRY DEBTORS"
                                    End If
                                    addledgerform.Refresh()
                                    addledgerform.ledadd()
                                    addledgerform.NameKey = 27
                                    paramStr = addledgerform.MyLedgerId
                                    addledgerform.Close()
                                    ShadowForm1.Close()
                                    newTranForm(TFindex).Refresh()
                                Else
                                    ' An existing party supplies its ledger id directly.
                                    paramStr = ds.Tables("ledger").Rows(0).Item("id")

                                End If

                                'second

                                If Trim(arr("BH_SALMAN") + String.Empty).Length > 0 Then

                                    cm1 = New OleDbCommand
                                    cm1.Connection = cn1
                                    ' A salesman is matched by name alone and, when missing, is
                                    ' created under the field-staff group.
                                    cm1.CommandText = "select id,lname from ledgername WHERE lname=? "
                                    cm1.Parameters.AddWithValue("@a", arr("BH_SALMAN"))
                                    da = New OleDbDataAdapter(cm1)
                                    Dim ds2 As DataSet = New DataSet
                                    da.Fill(ds2, "ledger")
                                    If ds2.Tables("ledger").Rows.Count = 0 Then
                                        ShadowForm1.Close()
                                        ShadowForm1.Show()
                                        addledgerform.meLoadAs = "add"
                                        ShadowForm1.ShadoAlign(addledgerform)
                                        addledgerform.txtLName.Focus()
                                        addledgerform.txtLName.Text = arr("BH_SALMAN") + String.Empty
                                        addledgerform.MyOrdno = "D32"
                                        addledgerform.txtAcGroup.Text = "SUNDRY CREDITORS (FIELD STAFF)"
                                        addledgerform.Refresh()
                                        addledgerform.ledadd()
                                        addledgerform.NameKey = 27
                                        paramstr4 = addledgerform.MyLedgerId
                                        paramstr5 = arr("BH_SALMAN")
                                        addledgerform.Close()
                                        ShadowForm1.Close()
                                        newTranForm(TFindex).Refresh()
                                    Else
                                        paramstr4 = ds2.Tables("ledger").Rows(0).Item("id")
                                        paramstr5 = ds2.Tables("ledger").Rows(0).Item("lname")
                                    End If
                                Else
                                    ' These are cleared so that a salesman from a previous bill is
                                    ' not carried into a bill without BH_SALMAN.
                                    paramstr4 = String.Empty
                                    paramstr5 = String.Empty
                                End If
                                ' Challan mode is off when a bill number exists and on otherwise.
                                ' The L and D flags below force challan mode in either case.
                                If Trim(arr("BH_NO") + String.Empty).Length > 0 Then
                                    newTranForm(TFindex).MeAsChallan = False
                                Else
                                    newTranForm(TFindex).MeAsChallan = True
                                End If
                                ' mdistype for this slot takes the bill's flag. A flag other than
                                ' S, P, R, B, L or D leaves MyTransTitle unchanged from the
                                ' previous bill.
                                mdistype(TFindex) = arr("BH_FLAG")

                                If arr("BH_FLAG") = "S" Then
                                    newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                                ElseIf arr("BH_FLAG") = "P" Then
                                    newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                                ElseIf arr("BH_FLAG") = "R" Then
                                    newTranForm(TFindex).MyTransTitle = "SALE RETURN ENTRY"
                                ElseIf arr("BH_FLAG") = "B" Then
                                    newTranForm(TFindex).MyTransTitle = "PURCHASE RETURN ENTRY"
                                ElseIf arr("BH_FLAG") = "L" Then
                                    newTranForm(TFindex).MyTransTitle = " OTHER ISSUE ENTRY"
                                    newTranForm(TFindex).MeAsChallan = True
                                ElseIf arr("BH_FLAG") = "D" Then
                                    newTranForm(TFindex).MyTransTitle = " OTHER RECEIVE ENTRY"
                                    newTranForm(TFindex).MeAsChallan = True

                                End If
                                ' These properties are set before Show and myBaseLoad so the form
                                ' loads in new-entry, auto-resave mode. The form stays disabled
                                ' while lines are entered and is re-enabled only in the batch
                                ' branch below.
                                newTranForm(TFindex).meAutoReSave = "yes"
                                newTranForm(TFindex).MyCheckTransaction = "new"
                                newTranForm(TFindex).Show()
                                newTranForm(TFindex).Enabled = False
                                newTranForm(TFindex).myBaseLoad()

                                Dim tdMonth, ttType As String
                                ' A fresh voucher number is taken for every bill.
                                newTranForm(TFindex).MyVoucherNo = GetVoucherNo()

                                newTranForm(TFindex).checkbillno = "change"
                                ' Bill number and date come from BH_NO and BH_DT, or from the
                                ' challan fields when there is no number. Convert.ToDateTime
                                ' throws on an empty or unparseable date, and that error ends the
                                ' whole import through the Catch below.
                                If Trim(arr("BH_NO") + String.Empty).Length > 0 Then
                                    newTranForm(TFindex).MyTransNo = arr("BH_NO") + String.Empty
                                    newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                                    newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(arr("BH_DT")), "dd-MM-yyyy")
                                Else
                                    newTranForm(TFindex).MyTransNo = arr("BI_CHALLAN") + String.Empty
                                    newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                                    newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(arr("BI_CHALLANDATE")), "dd-MM-yyyy")
                                End If

                                newTranForm(TFindex).txtStatus.Text = arr("BH_STATUS")
                                ' The party code is set before Get_LedgerDetail and
                                ' MyParty_LoadInTransaction load the party into the form.
                                newTranForm(TFindex).MyPartyCode = paramStr
                                newTranForm(TFindex).Get_LedgerDetail(paramStr)
                                newTranForm(TFindex).MyParty_LoadInTransaction()
                                newTranForm(TFindex).Refresh()
                                ' The salesman is applied only when a name was found or created
                                ' for this bill.
                                If paramstr5.Length > 0 Then
                                    newTranForm(TFindex).txtSalesMan.Text = paramstr5
                                    newTranForm(TFindex).MyPartyMr = paramstr4
                                End If
                                newTranForm(TFindex).DGV.Enabled = True
                                ' One empty grid row is added and made current, with RowIndex at
                                ' 0, so that the first line is entered there.
                                newTranForm(TFindex).DGV.Rows.Add(1)
                                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                                newTranForm(TFindex).DGV.Focus()
                                newTranForm(TFindex).RowIndex = 0

                                ' For example, with tBno "BillNo", tFlag "Type" and tBPartyN
                                ' "Party", the filter reads myFld='NO' and [BillNo]='INV1' AND
                                ' [Type]='S' AND [Party]='ABC'. That filter includes the current
                                ' row itself, and the rows of one bill need not be adjacent in the
                                ' sheet. Without a bill number, the challan column is matched
                                ' instead.
                                p1 = detaildtck.Select("myFld='NO' " & IIf(Trim(arr("BH_NO") + String.Empty).Length > 0, " and [" & tBno & "]='" & Replace(arr("BH_NO") & String.Empty, "'", "''") & "' ", " and [" & tBChallan & "]='" & Replace(arr("BI_CHALLAN") & String.Empty, "'", "''") & "'") & " AND [" &
                                    tFlag & "]='" & Replace(arr("BH_FLAG") & String.Empty, "'", "''") & "' AND [" & tBPartyN & "]='" & Replace(arr("BH_PARTYN") & String.Empty, "'", "''") & "'")


                                For ik = 0 To p1.Length - 1
                                    Dim dr4 As DataRow
                                    dr4 = p1(ik)

                                    ' arr is refilled from each line row using the same mapping.
                                    ' As a result, header variables in arr end up holding the
                                    ' values of the bill's last line row.
                                    For Each dr2 As DataRow In detaildtck2.Rows
                                        If Trim(dr2("coln") & String.Empty).Length > 1 Then
                                            arr(dr2("vari")) = dr4.Item(Asc(Mid(dr2("coln"), 2, 1)) - 64 + 26) & String.Empty
                                        Else
                                            arr(dr2("vari")) = dr4.Item(Asc(dr2.Item("coln")) - 64) & String.Empty
                                        End If
                                    Next
                                    'update dis mode from variable dis mode
                                    If Trim(arr("BI_FLAG") + String.Empty) = "G" Then
                                        ' BI_FLAG sets this slot's discount mode pair: G, B and L
                                        ' pair with "9", and P, R, W and D pair with "5". Any
                                        ' other value keeps the pair from the previous line.
                                        disType1(TFindex) = "G"
                                        disType2(TFindex) = "9"
                                    ElseIf Trim(arr("BI_FLAG") + String.Empty) = "P" Then
                                        disType1(TFindex) = "P"
                                        disType2(TFindex) = "5"
                                    ElseIf Trim(arr("BI_FLAG") + String.Empty) = "R" Then
                                        disType1(TFindex) = "R"
                                        disType2(TFindex) = "5"
                                    ElseIf Trim(arr("BI_FLAG") + String.Empty) = "W" Then
                                        disType1(TFindex) = "W"
                                        disType2(TFindex) = "5"
                                    ElseIf Trim(arr("BI_FLAG") + String.Empty) = "B" Then
                                        disType1(TFindex) = "B"
                                        disType2(TFindex) = "9"
                                    ElseIf Trim(arr("BI_FLAG") + String.Empty) = "D" Then
                                        disType1(TFindex) = "D"
                                        disType2(TFindex) = "5"
                                    ElseIf Trim(arr("BI_FLAG") + String.Empty) = "L" Then
                                        disType1(TFindex) = "L"
                                        disType2(TFindex) = "9"
                                    End If

                                    '-----------------
                                    cm1 = New OleDbCommand
                                    cm1.Connection = cn1
                                    ' Items are matched by billname only. The code, barcode, rates
                                    ' and other sheet values are used only when a new item has to
                                    ' be created.
                                    cm1.CommandText = "select code from items WHERE billname=? "
                                    cm1.Parameters.AddWithValue("@a", arr("BI_PROD"))
                                    da = New OleDbDataAdapter(cm1)
                                    Dim ds1 As DataSet = New DataSet
                                    da.Fill(ds1, "items")
                                    If ds1.Tables("items").Rows.Count = 0 Then
                                        ShadowForm.Close()
                                        ShadowForm.Show()
                                        itemeditform.meLoadFrom = mainform.Name
                                        itemeditform.meLoadAs = "itemadd"
                                        ShadowForm.ShadoAlign(itemeditform)
                                        itemeditform.txtContinue.Focus()
                                        itemeditform.txtCode.Text = arr("BI_PRODCODE")
                                        itemeditform.txtBarcode.Text = arr("BI_BARCODE")
                                        itemeditform.txtItemName.Text = arr("BI_PROD")
                                        itemeditform.txtPacking.Text = arr("BI_PACKING") + String.Empty
                                        itemeditform.txtUnit.Text = arr("BI_UNIT1")
                                        itemeditform.txtConversion.Text = arr("BI_CONVERSION")

                                        ' The tax is copied to both sale and purchase tax only
                                        ' when it is positive. Otherwise the form's own values are
                                        ' kept.
                                        If Val(arr("BI_TAX") + String.Empty) > 0 Then
                                            itemeditform.txtSalVat.Text = arr("BI_TAX")
                                            itemeditform.txtPurVat.Text = arr("BI_TAX")
                                        End If
                                        itemeditform.txtMRP.Text = Val(arr("BI_MRP"))
                                        itemeditform.txtPRate.Text = Val(arr("BI_PURRATE"))
                                        itemeditform.txtRateA.Text = Val(arr("BI_RATEA"))
                                        itemeditform.txtRateB.Text = Val(arr("BI_RATEB"))
                                        itemeditform.txtRateC.Text = Val(arr("BI_RATEC"))
                                        itemeditform.txtRateD.Text = Val(arr("BI_RATED"))
                                        itemeditform.txtRateE.Text = Val(arr("BI_RATEE"))
                                        itemeditform.txtRateF.Text = Val(arr("BI_RATEF"))
                                        itemeditform.txtRateG.Text = Val(arr("BI_RATEG"))
                                        itemeditform.txtRateH.Text = Val(arr("BI_RATEH"))
                                        itemeditform.txtRateI.Text = Val(arr("BI_RATEI"))

                                        ' Group, category and salt codes come from
                                        ' CreateGroupCateg using the sheet names, and the names
                                        ' are shown in the form alongside them.
                                        itemeditform.myGroupCode = CreateGroupCateg(arr("BI_COMP"), "GROUP")
                                        itemeditform.txtGroup.Text = arr("BI_COMP") + String.Empty
                                        itemeditform.myCatgCode = CreateGroupCateg(arr("BI_CATEG"), "CATEG")
                                        itemeditform.txtCateg1.Text = arr("BI_CATEG") + String.Empty

                                        itemeditform.mySaltCode = CreateGroupCateg(arr("BI_SALT"), "SALT")
                                        itemeditform.txtSalt.Text = arr("BI_SALT")
                                        itemeditform.itemaddd()
                                        param1 = itemeditform.MyItemCode
                                        itemeditform.Close()
                                        ShadowForm.Close()
                                        newTranForm(TFindex).Refresh()
                                    Else
                                        param1 = ds1.Tables("items").Rows(0).Item("code")

                                    End If

                                    ' MyBatch is set to "new" before update_itemdetail runs. Its
                                    ' value after SaveItemInDis decides whether the batch form is
                                    ' completed below.
                                    newTranForm(TFindex).MyItemCode = param1
                                    newTranForm(TFindex).MyBatch = "new"
                                    newTranForm(TFindex).update_itemdetail(False)
                                    newTranForm(TFindex).txtItemDetailTax.Text = arr("BI_TAX")
                                    ' The tax type is T when BI_TAX is positive, and E when it is
                                    ' zero, empty or not numeric.
                                    If Val(arr("BI_TAX") + String.Empty) > 0 Then
                                        newTranForm(TFindex).txtItemDetailTaxType.Text = "T"

                                    Else
                                        newTranForm(TFindex).txtItemDetailTaxType.Text = "E"

                                    End If


                                    ' When batches are headed by MRP, a batch keyed by the MRP
                                    ' value is created for the item before the line is entered. In
                                    ' both branches, the sheet's MRP and batch are put into the
                                    ' line fields.
                                    If setupmodule.Setting.BatchHeading = "M.R.P" Then
                                        CreateBatch(param1, arr("BI_MRP"), String.Empty, String.Empty, Val(arr("BI_MRP")), Val(arr("BI_RATE")), Val(0), newTranForm(TFindex).txtItemDetailTaxType.Text, Val(arr("BI_TAX")))
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Val(arr("BI_MRP") + String.Empty)
                                        newTranForm(TFindex).txtItemBatch.Text = arr("BI_BATCH")
                                        newTranForm(TFindex).myItemBatch = arr("BI_BATCH")
                                    Else
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Val(arr("BI_MRP") + String.Empty)
                                        newTranForm(TFindex).txtItemBatch.Text = arr("BI_BATCH")
                                        newTranForm(TFindex).myItemBatch = arr("BI_BATCH")
                                    End If

                                    newTranForm(TFindex).getBatchAvailable()
                                    If setupmodule.Setting.AskExp = "Y" Then
                                        ' The expiry is entered as month-year only when the setup
                                        ' asks for it. The BI_EXP cell must then parse as a date.
                                        newTranForm(TFindex).txtItemExpMonth.Text = Format(Convert.ToDateTime(arr("BI_EXP")), "MM-yyyy")
                                    End If
                                    ' With a conversion above 1, the quantity is entered in the
                                    ' larger unit: BI_QTY 24 with BI_CONVERSION 12 enters 2. A
                                    ' conversion of 0, 1 or blank enters BI_QTY as given.
                                    If (Val(arr("BI_CONVERSION") + String.Empty) > 1) Then
                                        newTranForm(TFindex).txtItemQty.Text = Val(arr("BI_QTY")) / Val(arr("BI_CONVERSION"))
                                    Else
                                        newTranForm(TFindex).txtItemQty.Text = arr("BI_QTY")
                                    End If
                                    newTranForm(TFindex).txtItemQtyFree.Text = arr("BI_FQTY")
                                    newTranForm(TFindex).txtItemRate.Text = arr("BI_RATE")
                                    newTranForm(TFindex).txtItemDis1.Text = arr("BI_DISP1")
                                    newTranForm(TFindex).txtItemDis2.Text = arr("BI_DISP2")
                                    newTranForm(TFindex).txtVDis1.Text = arr("BI_VDIS1")
                                    newTranForm(TFindex).txtVDis2.Text = arr("BI_VDIS2")


                                    ' SaveItemInDis(False) commits the line. If MyBatch is still
                                    ' "new" and batches are asked for, the open batch form is
                                    ' saved and closed and the form is re-enabled. The cursor then
                                    ' moves to the next row's billname cell before MyBatch is
                                    ' cleared.
                                    newTranForm(TFindex).SaveItemInDis(False)
                                    If newTranForm(TFindex).MyBatch = "new" And setupmodule.Setting.Askbatch = "Y" Then
                                        batchaddform.update_batch()
                                        batchaddform.Close()
                                        ShadowForm2.Close()
                                        newTranForm(TFindex).Enabled = True
                                        newTranForm(TFindex).list1_refresh("1")
                                        newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).RowIndex + 1).Cells("billname")
                                        newTranForm(TFindex).DGV.Focus()
                                        newTranForm(TFindex).MyBatch = ""
                                    End If
                                    newTranForm(TFindex).Refresh()
                                    ' RowIndex advances so that the next line goes into the
                                    ' following grid row.
                                    newTranForm(TFindex).RowIndex += 1

                                    ' Marking the row consumed keeps the outer loop and later
                                    ' filters from entering it again.
                                    dr4("myfld") = "YES"
                                Next

                                ' Bill-level values come from arr as left by the last line row.
                                ' Val used as the If condition is true for any nonzero amount,
                                ' negatives included, and that case also sets the other-charge
                                ' ledger code. A zero or blank amount sets 0.00 with no ledger.
                                newTranForm(TFindex).txtBillDis1Per.Text = Val(arr("BF_BDISP1") + String.Empty)
                                If Val(arr("BF_OTAMO1") + String.Empty) Then
                                    newTranForm(TFindex).txtOther1Amount.Text = Val(arr("BF_OTAMO1") + String.Empty)
                                    newTranForm(TFindex).MyOtherLedCode1 = "102"
                                Else
                                    newTranForm(TFindex).txtOther1Amount.Text = "0.00"
                                    newTranForm(TFindex).MyOtherLedCode1 = ""
                                End If
                                newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = arr("BH_REMARK1") + String.Empty

                                ' The save is awaited, so it finishes before the same form is
                                ' reused for the next bill.
                                Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs())
                            Else
                                ' An existing bill is skipped without marking its rows. Each of
                                ' its remaining rows is therefore checked again, now against dtEx
                                ' because f8 is True.
                                f8 = True
                            End If
                        End If

                        updaterecord += 1
                        IndexUpdateForm.ProgressBar1.Value = updaterecord

                        ' The percentage uses rows processed against the total row count: 50 of
                        ' 200 rows shows 25 %.
                        IndexUpdateForm.lblCentre.Text = Math.Round((updaterecord / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & updaterecord
                        IndexUpdateForm.Refresh()
                    Next
                    ' The shared form is closed and its slot released. This also runs when the
                    ' sheet has no rows and the form was never shown.
                    newTranForm(TFindex).Close()
                    TFindex -= 1

                    MessageBox.Show("The import is complete!")
                Catch ex As Exception
                    ' Any error while reading rows, looking up records or saving stops the whole
                    ' import. Bills saved before the error remain, the rest are not entered, and
                    ' the form slot is released only if it was taken.
                    MsgBox(ex.ToString)
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                    If tranFormOpened Then
                        newTranForm(TFindex).Close()
                        TFindex -= 1
                    End If
                End Try
            End If
        Catch ex As Exception
            ' Errors raised before the row loop, such as in the template query or while opening
            ' the workbook, only show the exception text.
            MsgBox(ex.ToString)
        End Try
        ' Both connections are closed here, after either handler, whichever path was taken.
        cn.Close()
        cn1.Close()
    End Sub


End Module

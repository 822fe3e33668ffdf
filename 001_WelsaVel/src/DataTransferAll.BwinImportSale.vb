' Imports sale vouchers from a separate Jet database at pathFrom into the company database by
' filling in a transaction entry form as if a user typed each bill. Voucher headers (tran1,
' vchtype 9), their item lines (tran2, rectype 2) and item descriptions (itemdesc) are all read
' into memory first. The source connection is then closed, and only myComp is used from that point
' on. For each header with no type "S" row in mdis, the form is filled with the header, then with
' one grid row per item line, and saved through its own save handler. IndexUpdateForm shows
' progress after every header, whether it was imported or skipped.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Partial Module DataTransferAll

    ''' <summary>
    ''' Async Sub lets each bill's save be awaited before the next voucher is filled in, so bills
    ''' are saved one at a time in order; callers cannot await the whole import.
    ''' </summary>
    Public Async Sub BWIN_Import_Sale()
        Dim con As New OleDbConnection
        Dim s1, s2, s3, s4 As String
        s1 = String.Empty
        s2 = String.Empty
        s3 = String.Empty
        s4 = String.Empty
        ' The company connection stays open for the whole loop, where it serves the duplicate
        ' checks and item lookups, and is closed in Finally.
        Dim myComp As New OleDbConnection
        myComp.ConnectionString = CompanyModule.connectionString
        myComp.Open()
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES FROM XML" & vbCrLf & "File Name : XML" & vbCrLf & "Data From : " & pathFrom + "\" & pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()


        Dim connectionString As String = String.Empty
        Dim cmd1 As New OleDbCommand
        Dim ds1 As New DataSet
        Dim mfField As String = String.Empty
        Dim mtField As String = String.Empty

        With cmd1


            connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFrom & ";" & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;"
            con = New OleDbConnection(connectionString)
            con.Open()

            Dim dtSchema As DataTable = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)

            Dim dt1 As New DataTable
            ' The implicit join keeps only headers whose mastercode1 matches a master1 code, so
            ' the party name comes from master1. Ordering by vchno enters bills in voucher-number
            ' order.
            connectionString = "SELECT  l.name,l.printname, t.* from tran1 as t, master1 as l  where t.vchtype=9 and l.code=t.mastercode1 order by t.vchno "
            Dim adp As New OleDbDataAdapter(connectionString, con)
            dt1 = New DataTable
            ' The index from before the increment below is kept so the Catch block can pass it to
            ' ReleaseTranForm.
            Dim oldTFindex As Integer = TFindex
            Try
                adp.Fill(dt1)

                connectionString = "SELECT  l.name,l.printname, t.* from tran2 as t, master1 as l  where t.vchtype=9 and l.code=t.mastercode1 and t.rectype=2 order by t.vchno "
                adp = New OleDbDataAdapter(connectionString, con)
                Dim dtTran2 As New DataTable
                adp.Fill(dtTran2)

                connectionString = "SELECT * from itemdesc order by srno "
                adp = New OleDbDataAdapter(connectionString, con)
                Dim dtDesc As New DataTable
                adp.Fill(dtDesc)

                ' All three tables are already filled by this point, so the source database is not
                ' needed during the form-driven loop.
                con.Close()


                Dim mdiscode As String

                Dim ctr As Integer
                ' The progress maximum equals the header count. With no headers, the loop is
                ' skipped and the completion message appears at once.
                IndexUpdateForm.ProgressBar1.Maximum = dt1.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt1.Rows.Count
                ctr = 0

                TFindex = TFindex + 1

                ' A single form instance in slot TFindex is reused for every voucher.
                newTranForm(TFindex) = New transactionform()

                For Each v As DataRow In dt1.Rows


                    Dim vtype As String = String.Empty

                    mdistype(TFindex) = "S"
                    vtype = "S"
                    newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"

                    Dim vcn, vcn1 As String : vcn = String.Empty

                    vcn = Trim(v("vchno"))

                    ' OleDb binds "?" parameters by position, so the AddWithValue calls must stay
                    ' in this order; their names are ignored.
                    connectionString = "select vcn from mdis where vcn=? and type=?"

                    Dim ds As DataSet = New DataSet

                    Dim mdisCmd As New OleDbCommand(connectionString, myComp)
                    mdisCmd.Parameters.AddWithValue("@vcn", vcn)
                    mdisCmd.Parameters.AddWithValue("@type", vtype)

                    With New OleDbDataAdapter(mdisCmd)
                        .Fill(ds, "mdis")

                        ' Only vouchers not yet recorded in mdis as type "S" are imported, so
                        ' running the import again skips bills it has already saved.
                        If ds.Tables("mdis").Rows.Count = 0 Then

                            CreateLedger(UCase(v("name")), String.Empty, "", "", "", "AcName", "", "", "", "")
                            newTranForm(TFindex).MeAsChallan = False

                            newTranForm(TFindex).meAutoReSave = "yes"
                            newTranForm(TFindex).MyCheckTransaction = "new"
                            ' The form is shown and then disabled, so that user input cannot
                            ' interfere while the code fills its fields.
                            newTranForm(TFindex).Show()
                            newTranForm(TFindex).Enabled = False
                            newTranForm(TFindex).myBaseLoad()

                            newTranForm(TFindex).MyVoucherNo = GetVoucherNo()

                            newTranForm(TFindex).checkbillno = "change"
                            newTranForm(TFindex).MyTransNo = vcn & String.Empty
                            newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                            newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(v("date")), "dd-MM-yyyy")

                            ' The party code is read from Lid right after CreateLedger has run for
                            ' this voucher's party name.
                            newTranForm(TFindex).MyPartyCode = Lid

                            newTranForm(TFindex).Get_LedgerDetail(Lid)
                            newTranForm(TFindex).MyParty_LoadInTransaction()


                            ' A mastercode1 of 1 marks the bill as CASH; any other party code
                            ' marks it as CREDIT.
                            newTranForm(TFindex).txtStatus.Text = IIf(v("mastercode1") = 1, "CASH", "CREDIT")

                            newTranForm(TFindex).Refresh()

                            newTranForm(TFindex).DGV.Enabled = True
                            newTranForm(TFindex).DGV.Rows.Add(1)

                            ' Item entry starts on the first grid row, at the column named by
                            ' myDgvCurrentCellName. RowIndex then advances by one after each item
                            ' line is saved.
                            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                            newTranForm(TFindex).DGV.Focus()
                            newTranForm(TFindex).RowIndex = 0

                            Dim q As String = String.Empty

                            With dtTran2

                                ' Lines are matched to the header by vchcode and sorted by srno,
                                ' so they keep their source order within the bill.
                                For Each d As DataRow In .Select("vchcode=" & v("vchcode"), "srno")

                                    disType1(TFindex) = "G"
                                    disType2(TFindex) = "9"

                                    cmd1 = New OleDbCommand
                                    cmd1.Connection = myComp
                                    ' Items are matched by upper-cased bill name. When none
                                    ' matches, CreateItem makes one whose tax type comes from d12,
                                    ' and its code is then read from itmCode.
                                    cmd1.CommandText = "select code from items WHERE billname=? "
                                    cmd1.Parameters.AddWithValue("@a", UCase(d("Name")))
                                    With New OleDbDataAdapter(cmd1)
                                        Dim ds2 As DataSet = New DataSet
                                        .Fill(ds2, "items")

                                        If ds2.Tables("items").Rows.Count = 0 Then

                                            CreateItem(UCase(d("name")), "", 0, 0, 0, IIf(d("d12") = 0, "E", "T"), d("d12"), "", "")
                                            newTranForm(TFindex).MyItemCode = itmCode
                                        Else
                                            newTranForm(TFindex).MyItemCode = ds2.Tables("items").Rows(0)("code")
                                        End If
                                    End With

                                    newTranForm(TFindex).update_itemdetail(False)
                                    ' The quantity is stored as an absolute value, so a value2 of
                                    ' -4 becomes "4". The rate comes from d6.
                                    newTranForm(TFindex).txtItemQty.Text = Math.Abs(Val(d("value2")))
                                    newTranForm(TFindex).txtItemQtyFree.Text = "0"
                                    newTranForm(TFindex).txtItemRate.Text = Val(d("d6"))
                                    newTranForm(TFindex).txtItemDis1.Text = 0
                                    newTranForm(TFindex).txtItemDis2.Text = "0.00"
                                    newTranForm(TFindex).txtVDis1.Text = "0.00"
                                    newTranForm(TFindex).txtVDis2.Text = "0.00"
                                    newTranForm(TFindex).txtItemDetailTax.Text = d("d12")
                                    ' A d12 of 5 gives tax type "T", while 0 gives "E", matching
                                    ' the tax type passed to CreateItem.
                                    If Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) > 0 Then
                                        newTranForm(TFindex).txtItemDetailTaxType.Text = "T"
                                    Else
                                        newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                                    End If

                                    newTranForm(TFindex).txtItemDetailTaxInEx.Text = "ES"
                                    newTranForm(TFindex).txtItemDetailMrp.Text = "0.00"

                                    newTranForm(TFindex).txtItemBatch.Text = String.Empty
                                    newTranForm(TFindex).MyBatch = "old"

                                    ' Description rows are matched by both vchcode and srno. If
                                    ' several rows match, the last one's values stay in the remark
                                    ' boxes.
                                    For Each fz As DataRow In dtDesc.Select("vchcode=" & d("vchcode") & " and srno=" & d("srno"))
                                        newTranForm(TFindex).txtItemDetailRemark1.Text = fz("desc1") & String.Empty
                                        newTranForm(TFindex).txtItemDetailRemark2.Text = fz("desc2") & String.Empty
                                        newTranForm(TFindex).txtItemDetailRemark3.Text = fz("desc3") & String.Empty
                                        newTranForm(TFindex).txtItemDetailRemark4.Text = fz("desc4") & String.Empty
                                        newTranForm(TFindex).txtItemDetailRemark5.Text = fz("desc5") & String.Empty
                                        newTranForm(TFindex).txtItemDetailRemark6.Text = fz("desc6") & String.Empty

                                    Next

                                    ' Each line is committed to the bill before RowIndex moves to
                                    ' the next grid row.
                                    newTranForm(TFindex).SaveItemInDis(False)
                                    newTranForm(TFindex).Refresh()
                                    newTranForm(TFindex).RowIndex += 1

                                Next

                            End With

                            newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = String.Empty
                            ' Awaiting the save handler completes this bill before the next header
                            ' is loaded into the same form.
                            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                        End If


                    End With

                    ctr = ctr + 1
                    IndexUpdateForm.ProgressBar1.Value = ctr
                    ' The percentage is rounded to a whole number; for example, 1 of 3 records
                    ' gives 33.33, which shows as "33 %".
                    IndexUpdateForm.lblCentre.Text = Math.Round(ctr / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & ctr
                    IndexUpdateForm.Refresh()
                Next
                MessageBox.Show("The import is complete!")

            Catch ex As Exception
                ' Any exception stops the whole loop. The full exception text is shown, then a
                ' generic message, and the form slot saved before the increment is released.
                MsgBox(ex.ToString())
                MessageBox.Show("Import Failed, Please Select a Valid file")
                ReleaseTranForm(oldTFindex)

            Finally
                ' On the success path con was already closed after the reads, and calling Close on
                ' a closed OleDbConnection has no effect.
                con.Close()
                myComp.Close()
            End Try

        End With


    End Sub

End Module

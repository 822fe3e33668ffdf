' Loads a saved bill or challan into the transaction form for viewing or editing. ModifyBill opens
' one OleDb connection and reads the header row from mdis, unless the caller passes that row in
' mdrr. It then reads the payment rows and, depending on the calling mode and settings, the item
' lines, sub-lines and test-report rows. It copies the header values into form fields, text boxes
' and the MyTranTotals and MyTranOtherDetails holders, and keeps "old" copies of key values such
' as bill number, date, party, status and amount. After the connection is closed it snapshots the
' lines, runs Bill_Calculations and list1_refresh, and finally checks the LOCAL/CENTRAL type
' against the party state.
Imports System.Data.OleDb
Imports System.Math
Imports MaterialSkin
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports WelsaVel.AI
Partial Friend Class transactionform
    ''' <summary>
    ''' mvch is the voucher key, entryno is the bill number (matched against vcn, or against challan
    ''' when the form is in challan mode), and UnId is the unique id, which also matches rows where
    ''' unid is null. When mdrr is supplied it becomes the header row and mdis is not queried for
    ''' it. Any exception inside the main Try shows ErrorInfoForm, and the state check at the end
    ''' still runs.
    ''' </summary>
    Public Sub ModifyBill(ByRef mvch As Double, entryno As String, UnId As String, Optional mdrr As DataRow = Nothing)
        Try
            Dim MaDr As DataRow
            Dim mSql As String
            Dim mDs As DataSet
            Dim mcon As OleDbConnection
            Dim Mcmd As OleDbCommand
            Dim MyAdapter As OleDbDataAdapter

            mcon = New OleDbConnection
            mcon.ConnectionString = connectionString
            mcon.Open()

            ' Stored before any query so that the rest of the form works with the same unique id
            ' as this load.
            myUniqueId = UnId

            Mcmd = New OleDbCommand
            Mcmd = New OleDbCommand
            Mcmd.Connection = mcon
            ' OleDb binds ? markers by position, not by name. The fourth value added below
            ' (entryno) therefore fills whichever of challan=? or vcn=? is appended here.
            Mcmd.CommandText = "select * from mdis where voucher=? and type=? and (unid=? or unid is null) "

            If MeAsChallan = True Then
                Mcmd.CommandText = Mcmd.CommandText + " and challan=? "
            Else
                Mcmd.CommandText = Mcmd.CommandText + " and vcn=? "
            End If

            Mcmd.Parameters.AddWithValue("@voucher", mvch)
            Mcmd.Parameters.AddWithValue("@type", mdistype(TFindex))
            Mcmd.Parameters.AddWithValue("@unid", UnId)
            Mcmd.Parameters.AddWithValue("@vcn", entryno)

            MyAdapter = New OleDbDataAdapter(Mcmd)
            mDs = New DataSet

            ' If no mdis row matches, Rows(0) throws and control goes to the outer Catch. In the
            ' mdrr branch, printDtMdis holds a copy of the rows already in dtMdis plus the
            ' imported mdrr.
            If mdrr Is Nothing Then
                MyAdapter.Fill(mDs, "mdis_table")
                printDtMdis = mDs.Tables("mdis_table")
                MaDr = mDs.Tables("mdis_table").Rows(0)
            Else
                printDtMdis = New DataTable
                printDtMdis = dtMdis.Copy
                printDtMdis.ImportRow(mdrr)
                MaDr = mdrr
            End If

            ' isCancel is only ever set to True here, so a non-"Y" value leaves whatever value the
            ' field already had.
            If MaDr("canc") = "Y" Then
                isCancel = True
            End If
            ' Appending String.Empty turns a DBNull into "" before Trim, so null flags and card
            ' numbers fall into the Else branches.
            If Trim(MaDr("isbachat") & String.Empty) = "Y" Then
                isWeldaLioInvoice = True
            Else
                isWeldaLioInvoice = False
            End If
            If Trim(MaDr("cardno") & String.Empty).Length > 0 Then
                WeldaLioCardno = MaDr("cardno")
            Else
                WeldaLioCardno = String.Empty
            End If
            MyInvTypeOld = Trim(MaDr("invtype") & String.Empty)

            Mcmd = New OleDbCommand
            Mcmd.Connection = mcon
            ' Payment-mode rows with an empty codep are excluded. printDtPaymodes is a separate
            ' Copy, so later changes to myDtPayModes do not reach the print table.
            Mcmd.CommandText = "select codep,ordno,amount,retamo,netamo,* from paymodes where voucher=? and unid=? and vcn=? and codep<>'' "
            Mcmd.Parameters.AddWithValue("@voucher", mvch)
            Mcmd.Parameters.AddWithValue("@unid", UnId)
            Mcmd.Parameters.AddWithValue("@vcn", entryno)

            MyAdapter = New OleDbDataAdapter(Mcmd)
            myDtPayModes = New DataTable
            MyAdapter.Fill(myDtPayModes)
            printDtPaymodes = myDtPayModes.Copy

            If Setting.TestReportItemWise <> "N" Then
                ' This query uses the MyVoucherNo field, not the mvch argument, so it depends on
                ' MyVoucherNo already holding the voucher.
                Dim mSql1 As String = "select * from suptDis where voucher=" & MyVoucherNo
                Mcmd = New OleDbCommand
                Mcmd.Connection = mcon
                Mcmd.CommandText = mSql1
                MyAdapter = New OleDbDataAdapter(Mcmd)
                testRptDt = New DataTable
                MyAdapter.Fill(testRptDt)
            End If

            ' Item lines are loaded only in these calling modes. In any other mode dtDis keeps its
            ' current rows and the challan label is not touched.
            If MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then


                Mcmd = New OleDbCommand
                Mcmd.Connection = mcon
                Mcmd.CommandText = "select d.*,i.name as name,i.billname,i.packing,i.schh,i.narco,i.schh1,i.[decimal],i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,i.gcode2,i.gcode3 from dis as d,items as i where d.voucher=? AND i.code=d.code "
                Mcmd.Parameters.AddWithValue("@voucher", mvch)
                ' For type "L" vouchers, lines flagged 'D' are left out.
                If MaDr("type") = "L" Then
                    Mcmd.CommandText = Mcmd.CommandText + "  AND d.flg<>'D' "
                End If

                ' Parameter order has to follow the appended markers. Voucher is added first, then
                ' either challan alone (account "C") or unid followed by vcn.
                If MaDr("account") = "C" Then
                    Mcmd.CommandText = Mcmd.CommandText + " and d.challan=? "
                    Mcmd.Parameters.AddWithValue("@vcn", entryno)
                Else
                    Mcmd.CommandText = Mcmd.CommandText + " and (d.unid=? OR d.unid is null) and d.vcn=? "
                    Mcmd.Parameters.AddWithValue("@unid", UnId)
                    Mcmd.Parameters.AddWithValue("@vcn", entryno)
                End If
                ' In GrossProfit mode with ProfitDontCalCostZero = "N", lines whose lprate is zero
                ' are excluded from the result.
                If MyCheckTransaction = "GrossProfit" And Setting.ProfitDontCalCostZero = "N" Then
                    Mcmd.CommandText = Mcmd.CommandText + " and d.lprate<>0 "
                End If
                ' Ordering by the stored misc1 keeps the saved line order, and the loop below
                ' renumbers misc1 as 1, 2, 3…
                Mcmd.CommandText = Mcmd.CommandText + "  ORDER BY d.misc1"

                MyAdapter = New OleDbDataAdapter(Mcmd)
                mDs = New DataSet
                MyAdapter.Fill(mDs, "dis")
                Dim i1 As Integer

                i1 = 1
                ' dtDis is emptied before refilling, so lines from any previously loaded bill do
                ' not survive.
                dtDis.Rows.Clear()
                ' The challan list starts from the header's chlno, and each distinct line challan
                ' not already in the text is appended. For example, chlno "C5" with line challans
                ' "C7", "C7", "C9" gives "C5, C7, C9".
                Dim mychalnstr As String = String.Empty
                If Not IsDBNull(MaDr("chlno")) Then
                    mychalnstr = MaDr("chlno") & String.Empty
                End If
                Dim DtgenTemp As New DataTable
                If Setting.PackingFromBatch = "Y" Then
                    ' The code list starts with "0" so the IN (...) clause always has at least one
                    ' value, even when there are no lines. For codes 12 and 15 the result is
                    ' "0,12,15".
                    Dim mywhr2 As String = "0"
                    For Each DRI_packing As DataRow In mDs.Tables("dis").Rows
                        If InStr(mywhr2, DRI_packing("code")) = 0 Then
                            mywhr2 += "," & DRI_packing("code")
                        End If
                    Next

                    Mcmd = New OleDbCommand
                    Mcmd.Connection = mcon
                    Mcmd.CommandText = "select code,batchno,packing from probat where code in(" & mywhr2 & ") "
                    MyAdapter = New OleDbDataAdapter(Mcmd)
                    MyAdapter.Fill(DtgenTemp)
                End If

                For Each mDr1 As DataRow In mDs.Tables("dis").Rows

                    If Setting.PackingFromBatch = "Y" Then
                        ' Packing is overwritten from probat rows that match both the item code
                        ' and the line's batch. If several rows match, the last one wins; if none
                        ' match, the stored packing stays.
                        Dim mytxtBatchRows() As DataRow = DtgenTemp.Select("code=" & mDr1("code") & " and batchno='" & mDr1("batch") & "' ", "")

                        For Each DriCustTem As DataRow In mytxtBatchRows
                            mDr1("packing") = DriCustTem("packing")
                        Next
                    End If


                    dtDis.Rows.Add()

                    ' Each dtDis column except sname is filled from the query row column of the
                    ' same name. A dtDis column that is absent from the query result throws, which
                    ' ends the whole load in the outer Catch.
                    For Each mcol As DataColumn In dtDis.Columns
                        If mcol.ColumnName = "sname" Then
                            Continue For
                        End If
                        If mcol.ColumnName = "sfrateqty" Then
                            ' sfrateqty is derived rather than read: Val(sfrate) × qty. For
                            ' example, sfrate 12.5 and qty 4 give 50, and a null sfrate gives 0.
                            dtDis.Rows(dtDis.Rows.Count - 1)(mcol.ColumnName) = Val(mDr1("sfrate") & String.Empty) * mDr1("qty")
                        Else
                            dtDis.Rows(dtDis.Rows.Count - 1)(mcol.ColumnName) = mDr1(mcol.ColumnName)

                            ' After the copy, misc1 is replaced with the running line number,
                            ' misc2 with TFindex, and misc3 with the numeric current user id.
                            If mcol.ColumnName = "misc1" Then
                                dtDis.Rows(dtDis.Rows.Count - 1)(mcol.ColumnName) = i1
                            ElseIf mcol.ColumnName = "misc2" Then
                                dtDis.Rows(dtDis.Rows.Count - 1)(mcol.ColumnName) = TFindex
                            ElseIf mcol.ColumnName = "misc3" Then
                                dtDis.Rows(dtDis.Rows.Count - 1)(mcol.ColumnName) = Val(currentuserID)
                            End If
                        End If
                    Next

                    If Not IsDBNull(mDr1("challan")) Then
                        If mDr1("challan").ToString.Length > 0 Then
                            If InStr(mychalnstr, mDr1("challan")) = 0 Then
                                If mychalnstr.Length > 0 Then
                                    mychalnstr = mychalnstr & ", " & mDr1("challan")
                                Else
                                    mychalnstr = mychalnstr & mDr1("challan")
                                End If
                            End If
                        End If

                    End If
                    i1 = i1 + 1
                Next


                ' The label is shown when either the built list or the header chlno is non-empty,
                ' and it is pinned at the top-left, 150 pixels narrower than the form.
                If mychalnstr.Length > 0 Or (MaDr("chlno") & String.Empty).ToString.Length > 0 Then
                    lblChallanMulit.Width = Me.Width - 150
                    lblChallanMulit.Height = 18
                    lblChallanMulit.Left = 0
                    lblChallanMulit.Top = 0
                    lblChallanMulit.Text = "Challan No.:- "
                    If mychalnstr.Length > 0 Then
                        lblChallanMulit.Text = lblChallanMulit.Text & mychalnstr
                    End If
                    lblChallanMulit.Visible = True
                    lblChallanMulit.BringToFront()
                Else
                    lblChallanMulit.Visible = False
                End If

            End If

            ' Sub-line details are loaded when bag weights or extra item details are enabled. The
            ' "R" option applies only to voucher types P and D. The command object is reused from
            ' the earlier queries with only its text replaced.
            If Setting.BagWeightInTransaction = "Y" Or Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or (Setting.AskExtraItemDetail = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) Then
                Mcmd.Connection = mcon
                Mcmd.CommandText = "select * from subDis where voucher=" & MyVoucherNo
                MyAdapter = New OleDbDataAdapter(Mcmd)
                dtSubDis = New DataTable
                MyAdapter.Fill(dtSubDis)
            End If

            ' A ceby value longer than two characters is treated as encrypted, and both entry-by
            ' and entry-date are decrypted. Otherwise both are cleared.
            If Len(MaDr("ceby") & String.Empty) > 2 Then
                myEntryBy = EncryptDecrypt.DecryptData(MaDr("ceby") & String.Empty)
                myEntryDate = EncryptDecrypt.DecryptData(MaDr("cedt") & String.Empty)
            Else
                myEntryBy = Nothing
                myEntryDate = Nothing
            End If
            ' The old bill amount adds the final amount, the cash amount and the card and cheque
            ' amounts. For example, final 1000, cash 200 and card1 300 give 1500.
            oldBillamount = Val(MaDr("final")) + Val(MaDr("cash")) + Val(MaDr("amtCard1") & String.Empty) + Val(MaDr("amtCard2") & String.Empty) + Val(MaDr("amtCheque") & String.Empty)


            txtCalculation.Text = MaDr("ltype")
            txtChlno.Text = MaDr("chlno") & String.Empty
            MyPartyCode = MaDr("codep").ToString
            oldMypartyCode = MaDr("codep")
            ' The party label and outstanding text below are built from the MyParty* fields as
            ' they stand after Get_LedgerDetailFromDb(MyPartyCode).
            Get_LedgerDetailFromDb(MyPartyCode)
            lblPartyAddress.Text = Trim(MyPartyState & " " & MyPartyCity & " " & MyPartyAdd)
            lblPartyOutStanding.Text = Format(Val(MyPartyBalance), currencyFormat) & " " & MyPartyBalType

            myCustCode = MaDr("ccode") & String.Empty
            ' Customer and doctor details are loaded only when a code is present: a non-empty
            ' customer code, or a doctor code above zero.
            If myCustCode.Length > 0 Then
                myCustomer_LoadinTransactio(False)
            End If
            myDoctCode = Val(MaDr("dcode") & String.Empty)
            If myDoctCode > 0 Then
                myDoctor_LoadinTransactio(False)
            End If

            txtBillToName.Text = MyPartyName
            oldMyPartyName = MyPartyName
            oldMyPartyCity = MyPartyCity

            myCashReceived = Val(MaDr("amtRcv") & String.Empty)
            myCard1Amount = Val(MaDr("amtCard1") & String.Empty)
            myCard2Amount = Val(MaDr("amtCard2") & String.Empty)
            myChequeAmount = Val(MaDr("amtCheque") & String.Empty)
            MyCashReceivedReturn = Val(MaDr("amtRtn") & String.Empty)

            Try
                ' misc4 holds a ";;"-separated string whose first part is the extra-amount total.
                ' For example, "150;;x" gives 150. A parse failure resets both values to empty and
                ' zero instead of aborting the load.
                myOtherAmtExtraTotalString = Trim(MaDr("misc4") & String.Empty)
                If myOtherAmtExtraTotalString.Length > 0 Then
                    myOtherAmtExtraTotal = Val(Split(myOtherAmtExtraTotalString, ";;")(0))
                Else
                    myOtherAmtExtraTotalString = String.Empty
                    myOtherAmtExtraTotal = 0
                End If
            Catch ex As Exception
                myOtherAmtExtraTotalString = String.Empty
                myOtherAmtExtraTotal = 0
            End Try

            ' In bill mode the number and date come from vcn and Date. In challan mode they come
            ' from challan and chDate. The stock-received date uses pDate and falls back to the
            ' bill or challan date when pDate is null.
            If Not MeAsChallan Then
                txtBillNo.Text = MaDr("vcn").ToString

                MyTransNo = MaDr("vcn").ToString

                txtBillDate.Text = Format(Convert.ToDateTime(MaDr("Date"), DateCulture), "dd-MM-yyyy")
                oldBillNo = MaDr("vcn").ToString
                oldBillDate = Convert.ToDateTime(MaDr("Date"), DateCulture)

                If Not IsDBNull(MaDr("pDate")) Then
                    txtStockRecDate.Text = Format(Convert.ToDateTime(MaDr("pDate"), DateCulture), "dd-MM-yyyy")
                    oldBillDateStockRec = Convert.ToDateTime(MaDr("pDate"), DateCulture)
                Else
                    txtStockRecDate.Text = Format(Convert.ToDateTime(MaDr("Date"), DateCulture), "dd-MM-yyyy")
                    oldBillDateStockRec = Convert.ToDateTime(MaDr("Date"), DateCulture)
                End If
            Else
                txtBillNo.Text = MaDr("challan").ToString
                MyTransNo = MaDr("challan").ToString

                txtBillDate.Text = Format(Convert.ToDateTime(MaDr("chDate"), DateCulture), "dd-MM-yyyy")
                oldBillNo = MaDr("challan").ToString
                oldBillDate = Convert.ToDateTime(MaDr("chDate"), DateCulture)

                If Not IsDBNull(MaDr("pDate")) Then
                    txtStockRecDate.Text = Format(Convert.ToDateTime(MaDr("pDate"), DateCulture), "dd-MM-yyyy")
                    oldBillDateStockRec = Convert.ToDateTime(MaDr("pDate"), DateCulture)
                Else
                    txtStockRecDate.Text = Format(Convert.ToDateTime(MaDr("chDate"), DateCulture), "dd-MM-yyyy")
                    oldBillDateStockRec = Convert.ToDateTime(MaDr("chDate"), DateCulture)
                End If
            End If

            ' GST labelling applies only when GST is enabled and the loaded bill date is on or
            ' after GstApplyFromDate. Older bills show TAX%/VAT headings. meAsGst also drives the
            ' state check at the end.
            If Setting.GstApply = "Y" AndAlso Convert.ToDateTime(txtBillDate.Text) >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                meAsGst = "yes"
                lblItemTaxHead.Text = "GST%"
                lblVatTotalHed.Text = "TOTAL GST      :"
            Else
                meAsGst = "no"
                lblItemTaxHead.Text = "TAX%"
                lblVatTotalHed.Text = "TOTAL VAT      :"
            End If

            txtBillEntryNo.Text = MaDr("entryno") & String.Empty
            txtStatus.Text = MaDr("status").ToString
            oldStatus = MaDr("status").ToString
            printCopyNumber = Val(MaDr("prtNo") & String.Empty)
            ' A null salun leaves the sale-type fields as they were. An empty value or
            ' LOCAL/CENTRAL clears them. Any other value is looked up as a sale-under account.
            If Not IsDBNull(MaDr("salun")) Then
                If MaDr("salun") <> "" And MaDr("salun") <> "LOCAL" And MaDr("salun") <> "CENTRAL" Then
                    mySaleUnder = MaDr("salun")
                    myTaxUnder = MaDr("taxun")
                    mySaleTypeTaxPer = MaDr("tax")

                    Dim mctype As New OleDbCommand
                    mctype.Connection = mcon
                    ' Server data uses SUBSTRING and local data uses the Access MID function. Both
                    ' select accounts whose sgcode starts with J6 or J5.
                    If DataFrom = "server" Then
                        mctype.CommandText = "select parnam,tax,type,form from supportall where scode=? and (substring(sgcode,1,2)='J6' or substring(sgcode,1,2)='J5') "
                    Else
                        mctype.CommandText = "select parnam,tax,type,form from supportall where scode=? and (mid(sgcode,1,2)='J6' or mid(sgcode,1,2)='J5') "
                    End If
                    mctype.Parameters.AddWithValue("@scode", mySaleUnder)

                    Dim mctypeAdp As New OleDbDataAdapter(mctype)
                    Dim mctypeDs As New DataSet

                    mctypeAdp.Fill(mctypeDs, "type")
                    ' If a matching account is found, the type name, tax percent, tax type and
                    ' form come from it. If no account matches, the header's sale-under and tax
                    ' values are discarded and the type falls back to LOCAL.
                    If mctypeDs.Tables("type").Rows.Count > 0 Then
                        txtType.Text = mctypeDs.Tables("type").Rows(0)("parnam")
                        mySaleTypeTaxPer = mctypeDs.Tables("type").Rows(0)("tax")
                        mySaleTypeTax = mctypeDs.Tables("type").Rows(0)("type")
                        MyTranOtherDetails.MyForm = mctypeDs.Tables("type").Rows(0)("form") & String.Empty


                    Else
                        mySaleUnder = ""
                        myTaxUnder = ""
                        mySaleTypeTaxPer = 0
                        mySaleTypeTax = ""
                        txtType.Text = "LOCAL"
                        MyTranOtherDetails.MyForm = String.Empty

                    End If
                ElseIf MaDr("salun") = "LOCAL" Or MaDr("salun") = "CENTRAL" Then

                    mySaleUnder = ""
                    myTaxUnder = ""
                    mySaleTypeTaxPer = 0
                    mySaleTypeTax = ""
                    txtType.Text = MaDr("SALUN")
                    MyTranOtherDetails.MyForm = String.Empty

                Else
                    mySaleUnder = ""
                    myTaxUnder = ""
                    mySaleTypeTaxPer = 0
                    mySaleTypeTax = ""
                    txtType.Text = "LOCAL"
                    MyTranOtherDetails.MyForm = String.Empty

                End If
            End If

            ' The excise fields are read in order inside a silent Try. If one column fails to read
            ' or format, the fields after it are skipped and the fields before it keep their new
            ' values.
            Try
                txtExciseMrp.Text = Format(MaDr("bedonp"), "0.000")
                myExciseMRP = MaDr("bedonp")

                myExciseBEDHed = MaDr("bedhed")

                txtBED.Text = Format(MaDr("bedp"), "0.000")
                myExciseBED = MaDr("bedp")

                myExciseBEDA = MaDr("beda")

                myExciseECHed = MaDr("ecesshed")

                txtEC.Text = Format(MaDr("ecessp"), "0.000")
                myExciseEC = MaDr("ecessp")

                myExciseECA = MaDr("ecessa")

                myExciseHECHed = MaDr("hecesshed")
                txtHEC.Text = Format(MaDr("hecessp"), "0.000")
                myExciseHEC = MaDr("hecessp")

                myExciseHECA = MaDr("hecessa")
            Catch ex As Exception

            End Try
            ' Store names are shown only for multi-store setups (Store other than "01") where
            ' StoreAsk is not "S". Both From and To are shown only for type "L" with party code
            ' "165"; otherwise only the From store is shown.
            If Setting.Store <> "01" And Setting.StoreAsk <> "S" Then
                If MaDr("type") = "L" And MaDr("codep") = "165" Then

                    myStoreFrom = MaDr("godwon")
                    myStoreTo = MaDr("godwonto")
                    txtStoreFrom.Text = GetStoreName(MaDr("godwon"))
                    txtStoreTo.Text = GetStoreName(MaDr("godwonto"))
                    lblStore.Text = "Store : " & txtStoreFrom.Text & "   To : " & txtStoreTo.Text
                Else

                    myStoreFrom = MaDr("godwon")
                    myStoreTo = MaDr("godwonto")
                    txtStoreFrom.Text = GetStoreName(MaDr("godwon"))


                    lblStore.Text = "Store : " & txtStoreFrom.Text
                End If
            End If

            ledgername = MyPartyName
            ledgerid = MyPartyCode
            ledgercode = MyPartyCode
            MyPartyMr = MaDr("mr") & String.Empty
            If MyPartyMr <> "" Then
                txtSalesMan.Text = GetMrName(MyPartyMr)

            End If
            txtGeneral1.Text = MaDr("gene1") & String.Empty
            txtGeneral2.Text = MaDr("gene2") & String.Empty
            txtGeneral3.Text = MaDr("gene3") & String.Empty
            txtGeneral4.Text = MaDr("gene4") & String.Empty
            txtGeneral5.Text = MaDr("gene5") & String.Empty
            txtGeneral6.Text = MaDr("gene6") & String.Empty

            ' The bill-level discount percents and amounts are restored into MyTranTotals before
            ' Bill_Calculations runs at the end.
            MyTranTotals.Billdis1 = Val(MaDr("addis").ToString)
            MyTranTotals.Billdis2 = Val(MaDr("bddis").ToString)
            MyTranTotals.Totalbilldiscount = Val(MaDr("addisamo").ToString)
            MyTranTotals.Totalbilldiscount2 = Val(MaDr("bddisamo").ToString)


            ' The othname columns are parsed with Val as percentages, and the othcode columns hold
            ' the ledger id used to look up each charge's name below.
            MyOtherPer1 = Val(MaDr("othname1") & String.Empty)

            MyOtherAmt1 = Val(MaDr("othamt1").ToString)
            MyOtherLedCode1 = MaDr("othcode1").ToString

            MyOtherPer2 = Val(MaDr("othname2") & String.Empty)

            MyOtherAmt2 = Val(MaDr("othamt2").ToString)
            MyOtherLedCode2 = MaDr("othcode2").ToString

            MyOtherPer3 = Val(MaDr("othname3") & String.Empty)
            MyOtherAmt3 = Val(MaDr("othamt3").ToString)
            MyOtherLedCode3 = MaDr("othcode3").ToString

            MyPartyMr = MaDr("mr") & String.Empty
            MyPartyArea = MaDr("area") & String.Empty
            MyPartyRout = MaDr("rout") & String.Empty


            MyTranOtherDetails.MyFormNo = MaDr("formno") & String.Empty
            ' Several of these columns are assigned without a null guard, so a DBNull there throws
            ' and ends the load in the outer Catch.
            MyTranOtherDetails.MyDueDays = MaDr("duedays")
            MyTranOtherDetails.MyEWayBillNo = MaDr("ewaybill") & String.Empty
            If IsDate(MaDr("ewaybilldate") & String.Empty) Then
                MyTranOtherDetails.MyEWayBillDate = Convert.ToDateTime(MaDr("ewaybilldate"))
            Else
                MyTranOtherDetails.MyEWayBillDate = String.Empty
            End If
            MyTranOtherDetails.MyEInvoiceNo = MaDr("eInvoiceNo") & String.Empty
            If IsDate(MaDr("eInvoiceDate") & String.Empty) Then
                MyTranOtherDetails.MyEInvoiceDate = Convert.ToDateTime(MaDr("eInvoiceDate"))
            Else
                MyTranOtherDetails.MyEInvoiceDate = String.Empty
            End If

            MyTranOtherDetails.MyEInvoiceIRN = MaDr("IRN") & String.Empty

            MyTranOtherDetails.MyTransposrt = MaDr("transport")
            MyTranOtherDetails.MyVehicleNo = MaDr("docu1") & String.Empty
            MyTranOtherDetails.MyDrvMobile = MaDr("docu2") & String.Empty

            MyTranOtherDetails.MyGrNo = MaDr("lrno")
            ' Missing LR and order dates default to the bill date as shown in txtBillDate.
            If Not IsDBNull(MaDr("lrda")) Then
                MyTranOtherDetails.MyGrDate = MaDr("lrda")
            Else
                MyTranOtherDetails.MyGrDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If
            MyTranOtherDetails.MyCases = MaDr("nocs")
            MyTranOtherDetails.MyPM = MaDr("pm")
            MyTranOtherDetails.MyOrderBy = MaDr("book")
            MyTranOtherDetails.MyOrderNo = MaDr("orn")
            If Not IsDBNull(MaDr("odate")) Then
                MyTranOtherDetails.MyOrderDate = MaDr("odate")
            Else
                MyTranOtherDetails.MyOrderDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If
            MyTranOtherDetails.MyRemark1 = MaDr("remark1")
            MyTranOtherDetails.MyRemark2 = MaDr("remark2")
            MyTranOtherDetails.MyRemark3 = MaDr("remark3")
            MyTranOtherDetails.MyRemark4 = MaDr("remark4")
            MyTranOtherDetails.MyIssueTime = MaDr("isuedate")
            MyTranOtherDetails.MyDispTime = MaDr("remodate")


            MyTranOtherDetails.MyCrInvoiceNo = Trim(MaDr("salinvno") & String.Empty)
            ' The credit-note invoice date is set only when the stored value is a valid date.
            ' Otherwise the previous value is kept.
            If Not IsDBNull(MaDr("salinvdt")) Then
                If IsDate(MaDr("salinvdt")) Then
                    MyTranOtherDetails.MyCrInvoiceDate = MaDr("salinvdt")
                End If
            End If

            MyTranOtherDetails.MyCrReason = Trim(MaDr("crnorem") & String.Empty)

            MyTranOtherDetails.MyExpPayment = MaDr("expPayment") & String.Empty
            MyTranOtherDetails.MyExpLCNo = MaDr("expLCNo") & String.Empty
            MyTranOtherDetails.MyExpOriginCountry = MaDr("expOriginCountry") & String.Empty
            MyTranOtherDetails.MyExpDestCountry = MaDr("expDestCountry") & String.Empty
            MyTranOtherDetails.MyExpPortOfLoading = MaDr("expPortLoading") & String.Empty
            MyTranOtherDetails.MyExpPortOfDischarge = MaDr("expPortDischarge") & String.Empty
            MyTranOtherDetails.MyExpPreCarriageBy = MaDr("expPreCariage") & String.Empty
            MyTranOtherDetails.MyExpPlaceOfReceipt = MaDr("expPlaceReceipt") & String.Empty
            MyTranOtherDetails.MyExpFinalCountry = MaDr("expFinalDest") & String.Empty
            MyTranOtherDetails.MyExpBLNo = MaDr("expBLNo") & String.Empty
            MyTranOtherDetails.MyExpGrossWeight = MaDr("expGrossWgt") & String.Empty
            MyTranOtherDetails.MyExpFlighNo = MaDr("expFlighNo") & String.Empty
            MyTranOtherDetails.MyExpFob = MaDr("expFOB") & String.Empty
            MyTranOtherDetails.MyExpInsurance = MaDr("expInsur") & String.Empty
            MyTranOtherDetails.MyExpRemark5 = MaDr("expRemark5") & String.Empty

            txtBillDis1Per.Text = Format(Val(MaDr("addis").ToString), "0.000")
            ' The amount format has Setting.Deci decimal places. For example, Deci 2 gives "0.00",
            ' so 12.5 shows as "12.50".
            txtBillDis1Amount.Text = Format(Val(MaDr("addisamo").ToString), "0." & New String("0", Setting.Deci))

            txtBillDis2Per.Text = Format(Val(MaDr("bddis").ToString), "0.000")
            txtBillDis2Amount.Text = Format(Val(MaDr("bddisamo").ToString), "0." & New String("0", Setting.Deci))


            txtOtherAddLess1Per.Text = Format(Val(MaDr("othname1") & String.Empty), "0.000")

            ' When the negative option is set, the stored amount is shown with its sign flipped.
            ' For example, othamt1 25 displays as "-25.00" with two decimals.
            If Setting.OtherAddLess1Negative = "Y" Then
                txtOther1Amount.Text = Format(Val(MaDr("othamt1").ToString) * -1, "0." & New String("0", Setting.Deci))
            Else
                txtOther1Amount.Text = Format(Val(MaDr("othamt1").ToString), "0." & New String("0", Setting.Deci))
            End If

            txtOtherAddLess2Per.Text = Format(Val(MaDr("othname2") & String.Empty), "0.000")
            If Setting.OtherAddLess2Negative = "Y" Then
                txtOther2Amount.Text = Format(Val(MaDr("othamt2").ToString) * -1, "0." & New String("0", Setting.Deci))
            Else
                txtOther2Amount.Text = Format(Val(MaDr("othamt2").ToString), "0." & New String("0", Setting.Deci))
            End If

            txtOtherAddLess3Per.Text = Format(Val(MaDr("othname3") & String.Empty), "0.00")
            If Setting.OtherAddLess3Negative = "Y" Then
                txtOther3Amount.Text = Format(Val(MaDr("othamt3").ToString) * -1, "0." & New String("0", Setting.Deci))
            Else
                txtOther3Amount.Text = Format(Val(MaDr("othamt3").ToString), "0." & New String("0", Setting.Deci))
            End If
            txtRoundOff.Text = Format(Val(MaDr("round").ToString), "0." & New String("0", Setting.Deci))

            ' A null rfndexia becomes 0 for CashFromJob.
            If Not IsDBNull(MaDr("rfndexia")) Then
                CashFromJob = MaDr("rfndexia")
            Else
                CashFromJob = 0
            End If

            ' The charge name is looked up in dtLedger by id only when the amount is non-zero. It
            ' stays empty when no ledger matches, the last match wins, and lookup errors are
            ' ignored.
            If MyOtherAmt1 <> 0 Then
                Try

                    txtOther1Name.Text = String.Empty
                    Dim dr2() As DataRow = dtLedger.Select("id='" & Trim(MaDr("othcode1").ToString) & "'")
                    For Each Dr1 As DataRow In dr2
                        txtOther1Name.Text = Trim(Dr1("lname") & String.Empty)
                    Next

                Catch ex As Exception
                End Try
            End If

            If MyOtherAmt2 <> 0 Then
                Try
                    txtOther2Name.Text = String.Empty
                    Dim dr2() As DataRow = dtLedger.Select("id='" & Trim(MaDr("othcode2").ToString) & "'")
                    For Each Dr1 As DataRow In dr2
                        txtOther2Name.Text = Trim(Dr1("lname") & String.Empty)
                    Next
                Catch ex As Exception
                End Try
            End If

            If MyOtherAmt3 <> 0 Then
                Try
                    txtOther3Name.Text = String.Empty
                    Dim dr2() As DataRow = dtLedger.Select("id='" & Trim(MaDr("othcode3").ToString) & "'")
                    For Each Dr1 As DataRow In dr2
                        txtOther3Name.Text = Trim(Dr1("lname") & String.Empty)
                    Next
                Catch ex As Exception
                End Try
            End If

            ' When a customer is linked, general fields 1–3 are overwritten with the customer's
            ' name, mobile and city, replacing the gene1–gene3 values set earlier. Lookup errors
            ' are ignored.
            If myCustCode.Length > 0 Then
                Try
                    mSql = "select * from Customer where cID=?"
                    Mcmd = New OleDbCommand

                    Mcmd.Connection = mcon
                    Mcmd.CommandText = mSql
                    Mcmd.Parameters.AddWithValue("@cid", Val(myCustCode))

                    MyAdapter = New OleDbDataAdapter(Mcmd)
                    Dim mtblcustomer As New DataTable
                    MyAdapter.Fill(mtblcustomer)
                    If mtblcustomer.Rows.Count > 0 Then

                        txtGeneral1.Text = mtblcustomer.Rows(0)("cname") & String.Empty
                        txtGeneral2.Text = mtblcustomer.Rows(0)("mobile") & String.Empty

                        txtGeneral3.Text = mtblcustomer.Rows(0)("city") & String.Empty
                    End If
                Catch e As Exception

                End Try
            End If

            ' The connection is closed here, before the calculation and list refresh steps, which
            ' do not use it.
            mcon.Close()

            MySvoucherNo = Val(MaDr("svoucher") & String.Empty)


            ' dtDisOld keeps the lines exactly as loaded, before Bill_Calculations and
            ' list1_refresh run.
            dtDisOld = dtDis.Copy

            Bill_Calculations()
            ' remLineAdd is "yes" only for the duration of the list1_refresh("ALL") call and is
            ' reset to "no" right after.
            remLineAdd = "yes"
            list1_refresh("ALL")
            remLineAdd = "no"

            ' mydtMdis gets dtMdis's schema with only this header row imported.
            mydtMdis = New DataTable
            mydtMdis = dtMdis.Clone
            mydtMdis.ImportRow(MaDr)


        Catch ex As Exception
            ' Every failure inside the load reports under the same fixed location and page text,
            ' with the exception message appended.
            ErrorInfoForm.lblLineNo.Text = "3414"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Loading Detail" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()
        End Try
        ' The type check runs even after a failed load. It applies only with GST active and a
        ' known party state. A same-state party marked CENTRAL, or an other-state party marked
        ' LOCAL, triggers a warning, and neither case changes any data.
        If Trim(MyPartyState & String.Empty).Length > 0 And meAsGst = "yes" Then
            If Trim(MyPartyState & String.Empty) = compstate And txtType.Text = "CENTRAL" Then
                MsgBox("Please Select Proper Type" & vbNewLine & "Eg. LOCAL, CENTRAL" & vbNewLine & "As per Party State.")
                Exit Sub
            ElseIf Trim(MyPartyState & String.Empty) <> compstate And txtType.Text = "LOCAL" Then
                MsgBox("Please Select Proper Type" & vbNewLine & "Eg. LOCAL, CENTRAL" & vbNewLine & "As per Party State.")
            End If
        End If

    End Sub

End Class

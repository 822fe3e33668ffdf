' Loads a saved voucher back into the transaction form. It reads the voucher's header row, its
' payment-mode rows and its item lines from the database, then copies them into the form's shared
' tables, fields and text boxes. Item lines are copied column by column into dtDis with fresh
' serial numbers, and a copy is kept as dtDisOld before Bill_Calculations and list1_refresh
' rebuild the totals and the list. One connection serves every query and is closed once the last
' lookup is done. Any exception jumps to the error dialog, and a GST state-versus-type check runs
' afterwards whether or not loading succeeded.
Imports Google.Apis.Gmail
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports CaldaTro
Imports WelsaVel.AI.InvoiceImageAnalyzer
Imports WelsaVel.TaxProEInvoice.API.Models
Imports System.Web.Script.Serialization
Imports System.Drawing.Printing
Imports System.Math
Imports WelsaVel.Models
Imports WelsaVel.WhatsApp

Partial Friend Class transactionform
    Inherits Form

    ''' <summary>
    ''' mvch is the voucher number used by every query below, entryno is matched against vcn or
    ''' challan, and UnId is matched against unid. When mdrr is supplied, that row becomes the
    ''' header and no header query result is used.
    ''' </summary>
    Public Sub CopyBill(ByRef mvch As Double, ByVal entryno As String, ByVal UnId As String, Optional ByVal mdrr As DataRow = Nothing)
        Try
            ' This single connection is reused by every command in the method and stays open until
            ' the Close call after the customer lookup.
            Dim mycon As New OleDbConnection
            mycon.ConnectionString = ConnectionString
            mycon.Open()
            Dim Mycm As OleDbCommand
            Dim mymdis As DataSet
            Dim mymddismdis As DataSet


            Dim myta As DataRow
            Mycm = New OleDbCommand
            Mycm = New OleDbCommand
            Mycm.Connection = mycon
            ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls must
            ' follow the order of the ? marks. The fourth placeholder is challan or vcn depending
            ' on MeAsChallan, and entryno is bound to it in both cases. Rows whose unid is null
            ' are accepted alongside the exact match.
            Mycm.CommandText = "select * from mdis where voucher=? and type=? and (unid=? or unid is null) "
            If MeAsChallan = True Then Mycm.CommandText = Mycm.CommandText & " and challan=? " Else Mycm.CommandText = Mycm.CommandText & " and vcn=? "
            Mycm.Parameters.AddWithValue("@voucher", mvch)
            Mycm.Parameters.AddWithValue("@type", mdistype(TFindex))
            Mycm.Parameters.AddWithValue("@unid", UnId)
            Mycm.Parameters.AddWithValue("@vcn", entryno)
            Dim ad As New OleDbDataAdapter(Mycm)
            mymdis = New DataSet
            ' With no row from the caller, the first queried row is the header. If nothing
            ' matched, Rows(0) throws and control goes to the outer Catch.
            If mdrr Is Nothing Then

                ad.Fill(mymdis, "mdis_table")
                printDtMdis = mymdis.Tables("mdis_table")

                myta = mymdis.Tables("mdis_table").Rows(0)
            Else
                ' The print table becomes a copy of dtMdis with the caller's row appended, and
                ' myta refers to that caller-held row.
                printDtMdis = New DataTable
                printDtMdis = dtMdis.Copy
                printDtMdis.ImportRow(mdrr)
                myta = mdrr
            End If



            ' The value 'Y' in canc marks the loaded voucher as cancelled.
            If myta("canc") = "Y" Then isCancel = True

            ' Appending String.Empty turns a DBNull column into an empty string, so Trim and the
            ' comparison work on null columns. The same idiom is used throughout the method.
            If Trim(myta("isbachat") & String.Empty) = "Y" Then
                isWeldaLioInvoice = True
            Else
                isWeldaLioInvoice = False
            End If

            If Trim(myta("cardno") & String.Empty).Length > 0 Then WeldaLioCardno = myta("cardno") Else WeldaLioCardno = String.Empty
            Mycm = New OleDbCommand
            Mycm.Connection = mycon
            ' Payment modes are matched on voucher, unid and vcn. Unlike the header query, unid
            ' must match exactly here, with no null fallback.
            Mycm.CommandText = "select codep,ordno,amount,retamo,netamo,* from paymodes where voucher=? and unid=? and vcn=? "
            Mycm.Parameters.AddWithValue("@voucher", mvch)
            Mycm.Parameters.AddWithValue("@unid", UnId)
            Mycm.Parameters.AddWithValue("@vcn", entryno)
            ad = New OleDbDataAdapter(Mycm)
            myDtPayModes = New DataTable
            ad.Fill(myDtPayModes)

            ' The print table gets its own copy, so changes made for printing do not touch
            ' myDtPayModes.
            printDtPaymodes = myDtPayModes.Copy
            'This Data Filling for MRP Report In Test Company and Also other Fields if Required
            If Setting.TestReportItemWise <> "N" Then
                ' Any setting other than "N" loads the suptDis rows for this voucher. This query
                ' filters on the voucher number alone.
                Dim StrProp As String = "select * from suptDis where voucher=" & mvch
                Mycm = New OleDbCommand
                Mycm.Connection = mycon
                Mycm.CommandText = StrProp
                ad = New OleDbDataAdapter(Mycm)
                testRptDt = New DataTable
                ad.Fill(testRptDt)
            End If

            Mycm = New OleDbCommand
            Mycm.Connection = mycon
            ' The inner join with items adds the item master fields to each line. A line whose
            ' code has no matching item is not returned.
            Mycm.CommandText = "select d.*,i.name as name,i.billname,i.packing,i.schh,i.narco,i.schh1,i.[decimal],i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,i.gcode2,i.gcode3 from dis as d,items as i where d.voucher=? AND i.code=d.code "
            Mycm.Parameters.AddWithValue("@voucher", mvch)
            'Notes As Liabilty Dis Not Show Total in Transaction
            If myta("type") = "L" Then
                'Show All Liabilty Entry Except When Any Item Enter For Purchase Element.
                Mycm.CommandText = Mycm.CommandText & "  AND d.flg<>'D' "
            End If
            ' For account "C", lines are matched on challan, so only the voucher and challan
            ' values are bound. Otherwise unid (or null) and vcn are bound, in the same order as
            ' their placeholders.
            If myta("account") = "C" Then
                Mycm.CommandText = Mycm.CommandText & " and d.challan=? "
                Mycm.Parameters.AddWithValue("@vcn", entryno)
            Else
                Mycm.CommandText = Mycm.CommandText & " and (d.unid=? OR d.unid is null) and d.vcn=? "
                Mycm.Parameters.AddWithValue("@unid", UnId)
                Mycm.Parameters.AddWithValue("@vcn", entryno)

            End If
            ' In the gross-profit view with that setting at "N", lines with a zero lprate are left
            ' out.
            If MyCheckTransaction = "GrossProfit" And Setting.ProfitDontCalCostZero = "N" Then Mycm.CommandText = Mycm.CommandText & " and d.lprate<>0 "
            ' Sorting by misc1 keeps the saved line order, because misc1 is overwritten with the
            ' serials 1, 2, 3 in the copy loop below.
            Mycm.CommandText = Mycm.CommandText & "  ORDER BY d.misc1"
            ad = New OleDbDataAdapter(Mycm)
            mymddismdis = New DataSet

            ad.Fill(mymddismdis, "dis")

            ' rowno is the new serial written into misc1 for each copied line.
            Dim rowno As Integer = 1
            ' Clearing dtDis first keeps lines from a previously loaded voucher out of this one.
            dtDis.Rows.Clear()
            '---------Challan list---------
            Dim ChallanList As String = String.Empty
            ' The header's chlno seeds the challan list, and challans found on item lines are
            ' appended in the loop below.
            If Not IsDBNull(myta("chlno")) Then ChallanList = myta("chlno") & String.Empty
            '---------------------------------------
            Dim dtMain As New DataTable
            ' Builds a comma list of distinct item codes for the IN clause. For codes 12, 12 and
            ' 7, the list grows from "0" to "0,12", the second 12 is found by InStr and skipped,
            ' and the result is "0,12,7". The leading "0" keeps the IN list non-empty when there
            ' are no lines.
            If Setting.PackingFromBatch = "Y" Then
                Dim mycodes As String = "0"
                For Each drrCode As DataRow In mymddismdis.Tables("dis").Rows
                    If InStr(mycodes & ",", "," & drrCode("code") & ",") = 0 Then mycodes += "," & drrCode("code")
                Next

                Mycm = New OleDbCommand
                Mycm.Connection = mycon
                Mycm.CommandText = "select code,batchno,packing from probat where code in(" & mycodes & ") "
                ad = New OleDbDataAdapter(Mycm)
                ad.Fill(dtMain)
            End If

            For Each drr As DataRow In mymddismdis.Tables("dis").Rows
                If Setting.PackingFromBatch = "Y" Then
                    ' Looks up the probat row with the same code and batch. If several rows match,
                    ' the last one's packing is kept; if none match, the packing from items stays.
                    Dim drrMain() As DataRow = dtMain.Select("code=" & drr("code") & " and batchno='" & drr("batch") & "' ")
                    Dim drrBatch As DataRow
                    For Each drrBatch In drrMain
                        drr("packing") = drrBatch("packing")
                    Next
                End If


                ' A blank row is appended and then filled by matching column names. Every dtDis
                ' column except sname and sfrateqty must exist in the query result, or the
                ' assignment throws.
                dtDis.Rows.Add()
                '--------------trasfer data from mymddismdis into TEMPDIS---------------
                For Each clmn As DataColumn In dtDis.Columns
                    If clmn.ColumnName = "sname" Then Continue For
                    If clmn.ColumnName = "sfrateqty" Then
                        ' sfrateqty is computed rather than copied. For example, sfrate 2.5 and
                        ' qty 4 give 10, and Val turns a null sfrate into 0.
                        dtDis.Rows(dtDis.Rows.Count - 1)(clmn.ColumnName) = Val(drr("sfrate") & String.Empty) * drr("qty")
                    Else
                        dtDis.Rows(dtDis.Rows.Count - 1)(clmn.ColumnName) = drr(clmn.ColumnName)
                        ' After the plain copy, misc1, misc2 and misc3 are replaced with the
                        ' serial number, the form index TFindex and the current user ID.
                        If clmn.ColumnName = "misc1" Then
                            dtDis.Rows(dtDis.Rows.Count - 1)(clmn.ColumnName) = rowno
                        ElseIf clmn.ColumnName = "misc2" Then
                            dtDis.Rows(dtDis.Rows.Count - 1)(clmn.ColumnName) = TFindex
                        ElseIf clmn.ColumnName = "misc3" Then
                            dtDis.Rows(dtDis.Rows.Count - 1)(clmn.ColumnName) = Val(currentuserID)
                        End If
                    End If

                Next

                '--------------trasfer data from mymddismdis into TEMPDIS---------------
                ''---------Challan list---------
                If Not IsDBNull(drr("challan")) AndAlso drr("challan").ToString.Length > 0 Then
                    ' A challan already found in the list by InStr is not added again. New entries
                    ' are joined with ", ", so a list "A1" followed by lines carrying A2 and A2
                    ' becomes "A1, A2".
                    If InStr(ChallanList, drr("challan")) = 0 Then
                        If ChallanList.Length > 0 Then
                            ChallanList = ChallanList & ", " & drr("challan")
                        Else
                            ChallanList = ChallanList & drr("challan")
                        End If
                    End If
                End If
                ''----------------------------------------
                rowno = rowno + 1

            Next
            ' The label sits at the top-left corner, 150 pixels narrower than the form, and is
            ' brought to the front so other controls do not cover it.
            If ChallanList.Length > 0 Or (myta("chlno") & String.Empty).ToString.Length > 0 Then
                lblChallanMulit.Width = Me.Width - 150
                lblChallanMulit.Height = 18
                lblChallanMulit.Left = 0
                lblChallanMulit.Top = 0
                lblChallanMulit.Text = "Challan No.:- "
                If ChallanList.Length > 0 Then
                    lblChallanMulit.Text = lblChallanMulit.Text & ChallanList
                End If
                lblChallanMulit.Visible = True
                lblChallanMulit.BringToFront()
            Else
                lblChallanMulit.Visible = False
            End If
            ' And binds tighter than Or in VB, so the P/D voucher-type test applies only to the
            ' "R" option. Bag weight, "Y" and "I" load subDis for any type.
            If Setting.BagWeightInTransaction = "Y" Or (Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or Setting.AskExtraItemDetail = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) Then
                Mycm.Connection = mycon
                Mycm.CommandText = "select * from subDis where voucher=" & mvch
                ad = New OleDbDataAdapter(Mycm)
                dtSubDis = New DataTable
                ad.Fill(dtSubDis)
            End If


            ' A ceby value longer than two characters is decrypted into the entry user, and cedt
            ' is decrypted into the entry date. Shorter values clear both.
            If Len(myta("ceby") & String.Empty) > 2 Then
                myEntryBy = EncryptDecrypt.DecryptData(myta("ceby") & String.Empty)
                myEntryDate = EncryptDecrypt.DecryptData(myta("cedt") & String.Empty)
            Else
                myEntryBy = Nothing : myEntryDate = Nothing
            End If

            ' The previous bill amount is the sum of final, cash, both card amounts and the cheque
            ' amount. For example, final 900, cash 100 and blank card and cheque columns give
            ' 1000.
            oldBillamount = Val(myta("final")) + Val(myta("cash")) + Val(myta("amtCard1") & String.Empty) + Val(myta("amtCard2") & String.Empty) + Val(myta("amtCheque") & String.Empty)
            txtCalculation.Text = myta("ltype")
            txtChlno.Text = myta("chlno") & String.Empty

            MyPartyCode = myta("codep").ToString
            oldMypartyCode = myta("codep")
            ' The address, outstanding balance and bill-to name set below read the MyParty fields
            ' after this ledger call.
            Get_LedgerDetailFromDb(MyPartyCode)
            lblPartyAddress.Text = Trim(MyPartyState & " " & MyPartyCity & " " & MyPartyAdd)
            lblPartyOutStanding.Text = Format(Val(MyPartyBalance), currencyFormat) & " " & MyPartyBalType
            myCustCode = myta("ccode") & String.Empty
            ' The customer and doctor loaders run only when a customer code is present or the
            ' doctor code is above zero.
            If myCustCode.Length > 0 Then myCustomer_LoadinTransactio(False)
            myDoctCode = Val(myta("dcode") & String.Empty)
            If myDoctCode > 0 Then myDoctor_LoadinTransactio(False)
            txtBillToName.Text = MyPartyName
            oldMyPartyName = MyPartyName
            oldMyPartyCity = MyPartyCity

            myCashReceived = Val(myta("amtRcv") & String.Empty)
            myCard1Amount = Val(myta("amtCard1") & String.Empty)
            myCard2Amount = Val(myta("amtCard2") & String.Empty)
            myChequeAmount = Val(myta("amtCheque") & String.Empty)
            MyCashReceivedReturn = Val(myta("amtRtn") & String.Empty)

            Try
                ' misc4 holds a ";;"-separated string whose first part is the extra total, so
                ' "250;;x" gives 250. In the single-line If, both statements after Else belong to
                ' the Else, and any parsing error resets both values.
                myOtherAmtExtraTotalString = Trim(myta("misc4") & String.Empty)
                If myOtherAmtExtraTotalString.Length > 0 Then myOtherAmtExtraTotal = Val(Split(myOtherAmtExtraTotalString, ";;")(0)) Else myOtherAmtExtraTotalString = String.Empty : myOtherAmtExtraTotal = 0
            Catch ex As Exception
                myOtherAmtExtraTotalString = String.Empty : myOtherAmtExtraTotal = 0
            End Try


            ' The GST decision reads txtBillDate as it already stands, since this method does not
            ' set that box. A bill dated on or after the GST start date switches the headings to
            ' GST.
            If Setting.GstApply = "Y" AndAlso Convert.ToDateTime(txtBillDate.Text) >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                meAsGst = "yes"
                lblItemTaxHead.Text = "GST%"
                lblVatTotalHed.Text = "TOTAL GST      :"

            Else
                meAsGst = "no"
                lblItemTaxHead.Text = "TAX%"
                lblVatTotalHed.Text = "TOTAL VAT      :"

            End If

            txtBillEntryNo.Text = myta("entryno") & String.Empty
            txtStatus.Text = myta("status").ToString : oldStatus = myta("status").ToString
            printCopyNumber = Val(myta("prtNo") & String.Empty)

            'start type of sales Under and taxUndertype
            If Not IsDBNull(myta("salun")) Then
                ' A non-empty salun other than LOCAL or CENTRAL is treated as a code and looked up
                ' in supportall. LOCAL or CENTRAL is shown directly, and an empty value falls back
                ' to LOCAL. A null salun skips this block entirely.
                If (myta("salun") <> "" And myta("salun") <> "LOCAL" And myta("salun") <> "CENTRAL") Then
                    mySaleUnder = myta("salun")
                    myTaxUnder = myta("taxun")
                    mySaleTypeTaxPer = myta("tax")
                    Dim Cm As New OleDbCommand
                    Cm.Connection = mycon
                    ' The server branch uses SUBSTRING and the other branch uses MID, matching
                    ' each database's SQL dialect. Both test the first two characters of sgcode.
                    If DataFrom = "server" Then
                        Cm.CommandText = "select parnam,tax,type,form from supportall where scode=? and (substring(sgcode,1,2)='J6' or substring(sgcode,1,2)='J5') "
                    Else
                        Cm.CommandText = "select parnam,tax,type,form from supportall where scode=? and (mid(sgcode,1,2)='J6' or mid(sgcode,1,2)='J5') "
                    End If
                    Cm.Parameters.AddWithValue("@scode", mySaleUnder)
                    Dim adType As New OleDbDataAdapter(Cm)
                    Dim ds As New DataSet
                    adType.Fill(ds, "type")
                    ' When the code is not found, the sale type falls back to LOCAL with an empty
                    ' tax setup.
                    If ds.Tables("type").Rows.Count > 0 Then
                        txtType.Text = ds.Tables("type").Rows(0)("parnam")
                        mySaleTypeTaxPer = ds.Tables("type").Rows(0)("tax")
                        mySaleTypeTax = ds.Tables("type").Rows(0)("type")
                        MyTranOtherDetails.MyForm = ds.Tables("type").Rows(0)("form") & String.Empty
                    Else
                        mySaleUnder = ""
                        myTaxUnder = ""
                        mySaleTypeTaxPer = 0
                        mySaleTypeTax = ""
                        txtType.Text = "LOCAL"
                        MyTranOtherDetails.MyForm = String.Empty
                    End If
                ElseIf myta("salun") = "LOCAL" Or myta("salun") = "CENTRAL" Then
                    mySaleUnder = ""
                    myTaxUnder = ""
                    mySaleTypeTaxPer = 0
                    mySaleTypeTax = ""
                    txtType.Text = myta("SALUN")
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
            'end type of sales Under and taxUndertype
            Try
                ' The excise fields have their own Try block. The first failing column stops the
                ' remaining excise assignments here, but the rest of the load continues.
                txtExciseMrp.Text = Format(myta("bedonp"), "0.000") : myExciseMRP = myta("bedonp")
                myExciseBEDHed = myta("bedhed")
                txtBED.Text = Format(myta("bedp"), "0.000") : myExciseBED = myta("bedp") : myExciseBEDA = myta("beda")
                myExciseECHed = myta("ecesshed")
                txtEC.Text = Format(myta("ecessp"), "0.000") : myExciseEC = myta("ecessp") : myExciseECA = myta("ecessa")
                myExciseHECHed = myta("hecesshed")
                txtHEC.Text = Format(myta("hecessp"), "0.000") : myExciseHEC = myta("hecessp") : myExciseHECA = myta("hecessa")
            Catch ex As Exception

            End Try


            ' Store names are filled in only when neither store setting matches. For type L with
            ' party 165, both the from and to stores are shown; otherwise only the from store is
            ' shown.
            If Not (Setting.Store = "01" Or Setting.StoreAsk = "S") Then
                If myta("type") = "L" And myta("codep") = "165" Then
                    myStoreFrom = myta("godwon")
                    myStoreTo = myta("godwonto")
                    txtStoreFrom.Text = GetStoreName(myta("godwon"))
                    txtStoreTo.Text = GetStoreName(myta("godwonto"))
                    lblStore.Text = "Store : " & txtStoreFrom.Text & "   To : " & txtStoreTo.Text
                Else
                    myStoreFrom = myta("godwon")
                    myStoreTo = myta("godwonto")
                    txtStoreFrom.Text = GetStoreName(myta("godwon"))
                    lblStore.Text = "Store : " & txtStoreFrom.Text
                End If
            End If

            ledgername = MyPartyName
            ledgerid = MyPartyCode
            ledgercode = MyPartyCode
            ' The salesman name is looked up only for a non-empty code.
            MyPartyMr = myta("mr")
            If MyPartyMr <> "" Then txtSalesMan.Text = GetMrName(MyPartyMr)

            ' The general fields come from gene1 to gene6. When a customer row is found further
            ' down, the first three are overwritten with its name, mobile and city.
            txtGeneral1.Text = myta("gene1")
            txtGeneral2.Text = myta("gene2")
            txtGeneral3.Text = myta("gene3")
            txtGeneral4.Text = myta("gene4")
            txtGeneral5.Text = myta("gene5")
            txtGeneral6.Text = myta("gene6")



            ' The othname columns are read with Val as percentages, and the othamt and othcode
            ' columns supply the matching amounts and ledger codes.
            MyTranTotals.Billdis1 = Val(myta("addis").ToString)
            MyTranTotals.Billdis2 = Val(myta("bddis").ToString)
            MyTranTotals.Totalbilldiscount = Val(myta("addisamo").ToString)
            MyTranTotals.Totalbilldiscount2 = Val(myta("bddisamo").ToString)
            MyOtherPer1 = Val(myta("othname1") & String.Empty)
            MyOtherAmt1 = Val(myta("othamt1").ToString)
            MyOtherLedCode1 = myta("othcode1").ToString
            MyOtherPer2 = Val(myta("othname2") & String.Empty)
            MyOtherAmt2 = Val(myta("othamt2").ToString)
            MyOtherLedCode2 = myta("othcode2").ToString
            MyOtherPer3 = Val(myta("othname3") & String.Empty)
            MyOtherAmt3 = Val(myta("othamt3").ToString)
            MyOtherLedCode3 = myta("othcode3").ToString

            MyPartyMr = myta("mr")
            MyPartyArea = myta("area")
            MyPartyRout = myta("rout")
            MyTranOtherDetails.MyFormNo = myta("formno") & String.Empty
            MyTranOtherDetails.MyDueDays = myta("duedays") & String.Empty
            MyTranOtherDetails.MyEWayBillNo = myta("ewaybill") & String.Empty
            ' A value that is not a valid date leaves the e-way bill date empty. The e-invoice
            ' date below follows the same rule.
            If IsDate(myta("ewaybilldate")) = True Then MyTranOtherDetails.MyEWayBillDate = Convert.ToDateTime(myta("ewaybilldate")) Else MyTranOtherDetails.MyEWayBillDate = String.Empty

            MyTranOtherDetails.MyEInvoiceNo = myta("eInvoiceNo") & String.Empty
            If IsDate(myta("eInvoiceDate")) = True Then MyTranOtherDetails.MyEInvoiceDate = Convert.ToDateTime(myta("eInvoiceDate")) Else MyTranOtherDetails.MyEInvoiceDate = String.Empty
            MyTranOtherDetails.MyEInvoiceIRN = myta("IRN") & String.Empty

            MyTranOtherDetails.MyTransposrt = myta("transport")
            MyTranOtherDetails.MyVehicleNo = myta("docu1") & String.Empty
            MyTranOtherDetails.MyDrvMobile = myta("docu2") & String.Empty
            MyTranOtherDetails.MyGrNo = myta("lrno")
            ' A null lorry-receipt date or order date defaults to the bill date, parsed with
            ' DateCulture.
            If Not IsDBNull(myta("lrda")) Then MyTranOtherDetails.MyGrDate = myta("lrda") Else MyTranOtherDetails.MyGrDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            MyTranOtherDetails.MyCases = myta("nocs")
            MyTranOtherDetails.MyPM = myta("pm")
            MyTranOtherDetails.MyOrderBy = myta("book")
            MyTranOtherDetails.MyOrderNo = myta("orn")
            If Not IsDBNull(myta("odate")) Then MyTranOtherDetails.MyOrderDate = myta("odate") Else MyTranOtherDetails.MyOrderDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            MyTranOtherDetails.MyRemark1 = myta("remark1")
            MyTranOtherDetails.MyRemark2 = myta("remark2")
            MyTranOtherDetails.MyRemark3 = myta("remark3")
            MyTranOtherDetails.MyRemark4 = myta("remark4")
            MyTranOtherDetails.MyIssueTime = (myta("isuedate"))
            MyTranOtherDetails.MyDispTime = (myta("remodate"))
            MyTranOtherDetails.MyCrInvoiceNo = Trim(myta("salinvno") & String.Empty)
            ' The credit invoice date is assigned only when the column is non-null and a valid
            ' date.
            If Not IsDBNull(myta("salinvdt")) AndAlso IsDate(myta("salinvdt")) = True Then MyTranOtherDetails.MyCrInvoiceDate = myta("salinvdt")
            MyTranOtherDetails.MyCrReason = Trim(myta("crnorem") & String.Empty)
            MyTranOtherDetails.MyExpPayment = myta("expPayment") & String.Empty
            MyTranOtherDetails.MyExpLCNo = myta("expLCNo") & String.Empty
            MyTranOtherDetails.MyExpOriginCountry = myta("expOriginCountry") & String.Empty
            MyTranOtherDetails.MyExpDestCountry = myta("expDestCountry") & String.Empty
            MyTranOtherDetails.MyExpPortOfLoading = myta("expPortLoading") & String.Empty
            MyTranOtherDetails.MyExpPortOfDischarge = myta("expPortDischarge") & String.Empty
            MyTranOtherDetails.MyExpPreCarriageBy = myta("expPreCariage") & String.Empty
            MyTranOtherDetails.MyExpPlaceOfReceipt = myta("expPlaceReceipt") & String.Empty
            MyTranOtherDetails.MyExpFinalCountry = myta("expFinalDest") & String.Empty
            MyTranOtherDetails.MyExpBLNo = myta("expBLNo") & String.Empty
            MyTranOtherDetails.MyExpGrossWeight = myta("expGrossWgt") & String.Empty
            MyTranOtherDetails.MyExpFlighNo = myta("expFlighNo") & String.Empty
            MyTranOtherDetails.MyExpFob = myta("expFOB") & String.Empty
            MyTranOtherDetails.MyExpInsurance = myta("expInsur") & String.Empty
            MyTranOtherDetails.MyExpRemark5 = myta("expRemark5") & String.Empty


            txtBillDis1Per.Text = Format(Val(myta("addis").ToString), "0.000")
            ' Amounts are formatted with Setting.Deci decimal places, so a Deci of 2 gives "0.00"
            ' and 123.456 displays as 123.46. Percentages use three decimals, except the third
            ' other percentage, which uses two.
            txtBillDis1Amount.Text = Format(Val(myta("addisamo").ToString), "0." + New String("0"c, Setting.Deci))


            txtBillDis2Per.Text = Format(Val(myta("bddis").ToString), "0.000")
            txtBillDis2Amount.Text = Format(Val(myta("bddisamo").ToString), "0." + New String("0"c, Setting.Deci))


            txtOtherAddLess1Per.Text = Format(Val(myta("othname1") & String.Empty), "0.000")
            ' With the negative setting on, the stored amount is displayed with its sign flipped,
            ' so 50 becomes -50.00 when Deci is 2.
            If Setting.OtherAddLess1Negative = "Y" Then txtOther1Amount.Text = Format(Val(myta("othamt1").ToString) * -1, "0." + New String("0"c, Setting.Deci)) Else txtOther1Amount.Text = Format(Val(myta("othamt1").ToString), "0." + New String("0"c, Setting.Deci))
            txtOtherAddLess2Per.Text = Format(Val(myta("othname2") & String.Empty), "0.000")
            If Setting.OtherAddLess2Negative = "Y" Then txtOther2Amount.Text = Format(Val(myta("othamt2").ToString) * -1, "0." + New String("0"c, Setting.Deci)) Else txtOther2Amount.Text = Format(Val(myta("othamt2").ToString), "0." + New String("0"c, Setting.Deci))
            txtOtherAddLess3Per.Text = Format(Val(myta("othname3") & String.Empty), "0.00")
            If Setting.OtherAddLess3Negative = "Y" Then txtOther3Amount.Text = Format(Val(myta("othamt3").ToString) * -1, "0." + New String("0"c, Setting.Deci)) Else txtOther3Amount.Text = Format(Val(myta("othamt3").ToString), "0." + New String("0"c, Setting.Deci))

            txtRoundOff.Text = Format(Val(myta("round").ToString), "0." + New String("0"c, Setting.Deci))

            ' A null rfndexia gives a CashFromJob of 0.
            If Not IsDBNull(myta("rfndexia")) Then CashFromJob = myta("rfndexia") Else CashFromJob = 0
            ' A ledger name is looked up in dtLedger by id only for a non-zero amount. The name
            ' box is cleared first, so a failed or empty lookup leaves it blank, and if several
            ' rows match, the last one wins.
            If MyOtherAmt1 <> 0 Then
                Try
                    txtOther1Name.Text = String.Empty
                    Dim dr1() As DataRow = dtLedger.Select("id='" & Trim(myta("othcode1").ToString) & "'")
                    For Each di As DataRow In dr1
                        txtOther1Name.Text = Trim(di("lname") & String.Empty)
                    Next
                Catch ex As Exception

                End Try
            End If
            If MyOtherAmt2 <> 0 Then
                Try
                    txtOther2Name.Text = String.Empty
                    Dim dr2() As DataRow = dtLedger.Select("id='" & Trim(myta("othcode2").ToString) & "'")
                    For Each di As DataRow In dr2
                        txtOther2Name.Text = Trim(di("lname") & String.Empty)
                    Next
                Catch ex As Exception

                End Try
            End If
            If MyOtherAmt3 <> 0 Then
                Try
                    txtOther3Name.Text = String.Empty
                    Dim dr3() As DataRow = dtLedger.Select("id='" & Trim(myta("othcode3").ToString) & "'")
                    For Each di As DataRow In dr3
                        txtOther3Name.Text = Trim(di("lname") & String.Empty)
                    Next
                Catch ex As Exception

                End Try
            End If

            If myCustCode.Length > 0 Then
                Try
                    ' The customer row's name, mobile and city replace the general fields loaded
                    ' from the header.
                    Dim StrCustomer As String = "select * from Customer where cID=" & myCustCode
                    Mycm = New OleDbCommand
                    Mycm.Connection = mycon
                    Mycm.CommandText = StrCustomer
                    ad = New OleDbDataAdapter(Mycm)
                    Dim dtMainCustomer As New DataTable
                    ad.Fill(dtMainCustomer)
                    If dtMainCustomer.Rows.Count > 0 Then
                        txtGeneral1.Text = dtMainCustomer.Rows(0)("cname") & String.Empty
                        txtGeneral2.Text = dtMainCustomer.Rows(0)("mobile") & String.Empty
                        txtGeneral3.Text = dtMainCustomer.Rows(0)("city") & String.Empty
                    End If
                Catch ex As Exception

                End Try
            End If

            ' All database reads are finished at this point, and the remaining steps work only on
            ' data in memory.
            mycon.Close()

            '-------------REVERSE CHARGE ENTRY OF INPUT-------------
            MySvoucherNo = Val(myta("svoucher") & String.Empty)

            '-------------REVERSE CHARGE ENTRY OF INPUT END----------

            '======OLD ITEMS ARRAY SAVED IN dtDisold for fining changes on saveing=============


            dtDisOld = dtDis.Copy

            '======OLD ITEMS ARRAY SAVED IN dtDisold for fining changes=============

            Bill_Calculations()
            ' remLineAdd reads "yes" only while list1_refresh runs and is set back to "no"
            ' straight afterwards.
            remLineAdd = "yes"
            list1_refresh("ALL")
            remLineAdd = "no"


            'Copy dtMdis into mydtMdis(myDataTable)
            mydtMdis = New DataTable
            ' Clone copies dtMdis's columns without its rows, so mydtMdis holds only this
            ' voucher's header row.
            mydtMdis = dtMdis.Clone
            mydtMdis.ImportRow(myta)

        Catch ex As Exception
            ' Any failure during loading shows this dialog with the exception message, and
            ' execution then continues to the state check below.
            With ErrorInfoForm
                .lblLineNo.Text = "3414"
                .lblOnPage.Text = "Transaction"
                .lblDetail.Text = "Loading Detail" & vbCrLf & ex.Message
                .ShowDialog()
            End With
        End Try

        ' With GST active and a party state known, a party in compstate must not be marked
        ' CENTRAL, and a party in another state must not be marked LOCAL. Either mismatch shows a
        ' warning.
        If (Trim(MyPartyState & String.Empty).Length > 0 And meAsGst = "yes") Then
            If Trim(MyPartyState & String.Empty) = compstate And txtType.Text = "CENTRAL" Then
                MsgBox("Please Select Proper Type" & vbCrLf & "Eg. LOCAL, CENTRAL" & vbCrLf & "As per Party State.")
                Exit Sub
            ElseIf Trim(MyPartyState & String.Empty) <> compstate And txtType.Text = "LOCAL" Then
                MsgBox("Please Select Proper Type" & vbCrLf & "Eg. LOCAL, CENTRAL" & vbCrLf & "As per Party State.")
                Exit Sub
            End If

        End If

    End Sub
End Class

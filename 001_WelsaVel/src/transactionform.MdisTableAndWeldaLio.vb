' Builds one header row for the current transaction and hands item lines to a remote billing
' service. Update_DataTable_Mdis replaces the shared mydtMdis with a one-row table shaped like
' dtMdis, filling it from running totals, payment amounts, dispatch, order and export details, and
' configuration flags held by the form. UpdateInvoiceToWeldaLio reads the item rows of dtDis and
' the bill fields on screen, serialises them to JSON and posts them in one call. BoxNo_Update
' reads the box number stored in the grid's current row and can ask the user to confirm or change
' it.
Imports System.Windows.Forms.Form
Imports System.Data.SqlClient
Imports WelsaVel.common


Imports WelsaVel.SaleTransactionEntry

Imports System.Drawing.Printing
Imports WelsaVel.smsModule

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports WelsaVel.TaxProEWB
Imports WelsaVel.TaxProEWB.Enumerations
Imports WelsaVel.TaxProEWB.Structures

Imports Newtonsoft.Json
Imports WelsaVel.appLoginSer

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Produces the header record in mydtMdis rather than returning it, so a caller must read
    ''' mydtMdis after this runs, and each call discards the previous row. billdt feeds the
    ''' purchase, bill and challan dates, billno is used only for challans, and status decides the
    ''' cash/outstanding split and the third add/less entry.
    ''' </summary>
    Private Sub Update_DataTable_Mdis(ByRef mdistype As String, ByRef billno As String, ByRef billdt As Date, ByRef status As String, ByRef billtotal As Double, ByRef rnd_Renamed As Double)
        mydtMdis = New DataTable
        ' Clone copies the columns of dtMdis but none of its rows, so the row added next is row 0
        ' and is the only row.
        mydtMdis = dtMdis.Clone
        mydtMdis.Rows.Add()
        With mydtMdis.Rows(0)
            .Item("unid") = myUniqueId
            If meAsGst = "yes" Then
                .Item("invtype") = "G"
            Else
                .Item("invtype") = "V"
            End If
            .Item("type") = Trim(mdistype)

            .Item("codep") = Trim(MyPartyCode)
            .Item("ccode") = Trim(myCustCode)
            .Item("dcode") = myDoctCode
            .Item("voucher") = MyVoucherNo
            .Item("svoucher") = MySvoucherNo
            ' Godown from/to are kept only when StoreAsk is "I"; any other setting stores empty
            ' strings.
            If Setting.StoreAsk = "I" Then
                .Item("godwon") = myStoreFrom
                .Item("godwonto") = myStoreTo
            Else
                .Item("godwon") = ""
                .Item("godwonto") = ""
            End If
            .Item("amountp") = MyTranTotals.TotalTAXPAID
            .Item("amounte") = MyTranTotals.TotalEXEMPTED
            .Item("amountt") = MyTranTotals.TotalTAXABLE


            ' A new entry stamps the current user and time as creator and leaves the modifier
            ' empty. An edit keeps the original creator and entry date and stamps the current user
            ' as modifier. Every stamp, empty ones included, goes through
            ' EncryptDecrypt.EncryptData, and the time is formatted as dd-MM-yyyy HH:mm:ss before
            ' it is encrypted.
            If MyCheckTransaction = "new" Then

                .Item("ceby") = EncryptDecrypt.EncryptData(currentuserNAME)
                .Item("cedt") = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                .Item("cmby") = EncryptDecrypt.EncryptData("")
                .Item("cmdt") = EncryptDecrypt.EncryptData("")
            Else
                .Item("ceby") = EncryptDecrypt.EncryptData(myEntryBy)
                .Item("cedt") = EncryptDecrypt.EncryptData(myEntryDate)
                .Item("cmby") = EncryptDecrypt.EncryptData(currentuserNAME)
                .Item("cmdt") = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))

            End If
            .Item("taxamo") = MyTranTotals.Totalvat
            .Item("igstt") = totalIgst
            .Item("sgstt") = totalSgst
            .Item("cgstt") = totalCgst
            .Item("itemdis") = MyTranTotals.Totalitemdisc
            .Item("addis") = MyTranTotals.Billdis1
            .Item("bddis") = MyTranTotals.Billdis2
            .Item("addisamo") = MyTranTotals.Totalbilldiscount
            .Item("bddisamo") = MyTranTotals.Totalbilldiscount2
            ' The combined discount is the sum of both bill-level discount amounts, e.g. 40 + 10
            ' gives 50.
            .Item("discount") = MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2
            .Item("othname1") = txtOtherAddLess1Per.Text
            .Item("othcode1") = MyOtherLedCode1
            .Item("othamt1") = MyOtherAmt1
            .Item("otheffect1") = Setting.OthEffect1
            .Item("othname2") = txtOtherAddLess2Per.Text
            .Item("othcode2") = MyOtherLedCode2
            .Item("othamt2") = MyOtherAmt2
            .Item("otheffect2") = Setting.OthEffect2
            .Item("othname3") = txtOtherAddLess3Per.Text
            ' On a SPLIT bill the third add/less entry keeps its name from the text box but loses
            ' its ledger code, amount and effect.
            If Trim(status) = "SPLIT" Then
                .Item("othcode3") = ""
                .Item("othamt3") = 0
                .Item("otheffect3") = ""
            Else
                .Item("othcode3") = MyOtherLedCode3
                .Item("othamt3") = MyOtherAmt3
                .Item("otheffect3") = Setting.OthEffect3
            End If
            .Item("round") = rnd_Renamed
            ' CASH puts the whole total into cash with nothing outstanding. CREDIT and any
            ' unrecognised status leave the whole total outstanding. SPLIT records cash net of
            ' change and leaves outstanding whatever all tenders, net of change, did not cover.
            ' Example: bill 1000, cash 700, card1 200, card2 and cheque 0, change 50 gives cash
            ' 650 and final 1000 - (900 - 50) = 150.
            If Trim(status) = "CASH" Then
                .Item("cash") = billtotal
                .Item("final") = 0
            ElseIf Trim(status) = "CREDIT" Then

                .Item("cash") = 0
                .Item("final") = billtotal

            ElseIf Trim(status) = "SPLIT" Then

                .Item("cash") = (myCashReceived - MyCashReceivedReturn)
                .Item("final") = billtotal - ((myCashReceived + myCard1Amount + myCard2Amount + myChequeAmount) - MyCashReceivedReturn)

            Else
                .Item("cash") = 0
                .Item("final") = billtotal
            End If

            .Item("ltype") = Trim(txtCalculation.Text)
            ' Challans are stored with account "N" and invoices with "Y".
            If MeAsChallan = True Then
                .Item("account") = "N"
            Else
                .Item("account") = "Y"
            End If
            .Item("status") = Trim(status)
            .Item("mr") = MyPartyMr
            .Item("area") = MyPartyArea
            .Item("rout") = MyPartyRout
            .Item("form") = MyTranOtherDetails.MyForm
            .Item("formno") = MyTranOtherDetails.MyFormNo
            .Item("duedays") = MyTranOtherDetails.MyDueDays
            .Item("ewaybill") = MyTranOtherDetails.MyEWayBillNo
            ' E-way bill and e-invoice dates are stored only when IsDate accepts them; anything
            ' else becomes DBNull rather than an invalid date.
            If IsDate(MyTranOtherDetails.MyEWayBillDate) Then
                .Item("ewaybilldate") = MyTranOtherDetails.MyEWayBillDate
            Else
                .Item("ewaybilldate") = DBNull.Value
            End If
            .Item("eInvoiceNo") = MyTranOtherDetails.MyEInvoiceNo
            If IsDate(MyTranOtherDetails.MyEInvoiceDate) Then
                .Item("eInvoiceDate") = MyTranOtherDetails.MyEInvoiceDate
            Else
                .Item("eInvoiceDate") = DBNull.Value
            End If
            .Item("IRN") = MyTranOtherDetails.MyEInvoiceIRN
            .Item("transport") = MyTranOtherDetails.MyTransposrt
            .Item("docu1") = MyTranOtherDetails.MyVehicleNo
            .Item("docu2") = MyTranOtherDetails.MyDrvMobile
            .Item("lrno") = MyTranOtherDetails.MyGrNo
            ' When no LR date or order date is set, the bill date text is used instead. Both are
            ' parsed with DateCulture, so they must follow that culture's format.
            If MyTranOtherDetails.MyGrDate <> Nothing Then
                .Item("lrda") = Convert.ToDateTime(MyTranOtherDetails.MyGrDate, DateCulture)
            Else
                .Item("lrda") = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If
            .Item("nocs") = MyTranOtherDetails.MyCases
            .Item("pm") = MyTranOtherDetails.MyPM
            ' Mid keeps at most the first 200 or 254 characters. Only the order-by value is
            ' replaced by an empty string when it is Nothing.
            .Item("book") = Mid(If(MyTranOtherDetails.MyOrderBy, ""), 1, 200)
            .Item("orn") = Mid(MyTranOtherDetails.MyOrderNo, 1, 254)
            If MyTranOtherDetails.MyOrderDate <> Nothing Then
                .Item("odate") = Convert.ToDateTime(MyTranOtherDetails.MyOrderDate, DateCulture)
            Else
                .Item("odate") = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If
            .Item("remark1") = Mid(MyTranOtherDetails.MyRemark1, 1, 254)
            .Item("remark2") = Mid(MyTranOtherDetails.MyRemark2, 1, 254)
            .Item("remark3") = Mid(MyTranOtherDetails.MyRemark3, 1, 254)
            .Item("remark4") = Mid(MyTranOtherDetails.MyRemark4, 1, 254)
            ' A new entry always takes the current time of day for issue and dispatch. An edited
            ' entry gets it only when the stored value is empty, so times already recorded are
            ' kept.
            If MyCheckTransaction = "new" Then
                MyTranOtherDetails.MyIssueTime = TimeOfDay
            ElseIf MyTranOtherDetails.MyIssueTime = String.Empty AndAlso MyTranOtherDetails.MyIssueTime.Length = 0 Then
                MyTranOtherDetails.MyIssueTime = TimeOfDay
            End If
            If MyCheckTransaction = "new" Then
                MyTranOtherDetails.MyDispTime = TimeOfDay
            ElseIf MyTranOtherDetails.MyDispTime = String.Empty AndAlso MyTranOtherDetails.MyDispTime.Length = 0 Then
                MyTranOtherDetails.MyDispTime = TimeOfDay
            End If
            .Item("isuedate") = MyTranOtherDetails.MyIssueTime
            .Item("remodate") = MyTranOtherDetails.MyDispTime
            ' With VatWithGST set to "Y", the two export columns hold the bar VAT and VAT cess
            ' totals instead of the export payment and LC number.
            If Setting.VatWithGST = "Y" Then
                .Item("expPayment") = BarVatTotal
                .Item("expLCNo") = BarVatCessTotal
            Else
                .Item("expPayment") = MyTranOtherDetails.MyExpPayment
                .Item("expLCNo") = MyTranOtherDetails.MyExpLCNo
            End If
            .Item("expOriginCountry") = MyTranOtherDetails.MyExpOriginCountry
            .Item("expDestCountry") = MyTranOtherDetails.MyExpDestCountry
            .Item("expPortLoading") = MyTranOtherDetails.MyExpPortOfLoading
            .Item("expPortDischarge") = MyTranOtherDetails.MyExpPortOfDischarge
            .Item("expPreCariage") = MyTranOtherDetails.MyExpPreCarriageBy
            .Item("expPlaceReceipt") = MyTranOtherDetails.MyExpPlaceOfReceipt
            .Item("expFinalDest") = MyTranOtherDetails.MyExpFinalCountry
            .Item("expBLNo") = MyTranOtherDetails.MyExpBLNo
            .Item("expGrossWgt") = MyTranOtherDetails.MyExpGrossWeight
            .Item("expFlighNo") = MyTranOtherDetails.MyExpFlighNo
            .Item("expFOB") = MyTranOtherDetails.MyExpFob
            .Item("expInsur") = MyTranOtherDetails.MyExpInsurance
            .Item("expRemark5") = MyTranOtherDetails.MyExpRemark5


            .Item("gene1") = txtGeneral1.Text
            .Item("gene2") = txtGeneral2.Text
            .Item("gene3") = txtGeneral3.Text
            .Item("gene4") = txtGeneral4.Text
            .Item("gene5") = txtGeneral5.Text
            .Item("gene6") = txtGeneral6.Text

            ' A GST bill whose type box reads LOCAL or CENTRAL stores that word as the sale type.
            ' Other bills store mySaleUnder. Tax head and rate come from the same fields in every
            ' branch.
            If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                If txtType.Text = "LOCAL" Then
                    .Item("salun") = "LOCAL"
                    .Item("taxun") = myTaxUnder
                    .Item("tax") = mySaleTypeTaxPer

                ElseIf txtType.Text = "CENTRAL" Then
                    .Item("salun") = "CENTRAL"
                    .Item("taxun") = myTaxUnder
                    .Item("tax") = mySaleTypeTaxPer

                End If
            Else
                .Item("salun") = mySaleUnder
                .Item("taxun") = myTaxUnder
                .Item("tax") = mySaleTypeTaxPer
            End If


            .Item("rfndexia") = CashFromJob
            .Item("bedonp") = myExciseMRP
            .Item("assval") = myExciseAssTot
            .Item("bedhed") = myExciseBEDHed
            .Item("bedp") = myExciseBED
            .Item("beda") = myExciseBEDTot
            .Item("ecesshed") = myExciseECHed
            .Item("ecessp") = myExciseEC
            .Item("ecessa") = myExciseECTot
            .Item("hecesshed") = myExciseHECHed
            .Item("hecessp") = myExciseHEC
            .Item("hecessa") = myExciseHECTot
            .Item("canc") = "N"

            ' The bill is flagged "U" when MarkCheckBill is "I" and the type is S, B, Q, O or L;
            ' when it is "R" and the type is P, R, W, C or D; or when it is "B" for any type.
            ' Every other case gets "N", e.g. setting "R" with type S.
            If Setting.MarkCheckBill <> "N" Then
                If Setting.MarkCheckBill = "I" And (mdistype = "S" Or mdistype = "B" Or mdistype = "Q" Or mdistype = "O" Or mdistype = "L") Then
                    .Item("uncheck") = "U"
                ElseIf Setting.MarkCheckBill = "R" And (mdistype = "P" Or mdistype = "R" Or mdistype = "W" Or mdistype = "C" Or mdistype = "D") Then
                    .Item("uncheck") = "U"

                ElseIf Setting.MarkCheckBill = "B" Then
                    .Item("uncheck") = "U"
                Else
                    .Item("uncheck") = "N"
                End If
            Else
                .Item("uncheck") = "N"
            End If

            .Item("amtRcv") = myCashReceived
            .Item("amtCard1") = myCard1Amount
            .Item("amtCard2") = myCard2Amount
            .Item("amtCheque") = myChequeAmount
            .Item("amtRtn") = MyCashReceivedReturn
            .Item("PrtNo") = 0
            .Item("sexiamo") = MyTranTotals.TotalExtraSSex
            .Item("syncs") = "N"
            .Item("misc4") = myOtherAmtExtraTotalString
            .Item("entryno") = txtBillEntryNo.Text & String.Empty
            .Item("chlno") = txtChlno.Text
            ' For types P, C and D with StockReceiveDate "Y", the purchase date comes from the
            ' stock-receive box. That box is parsed with the current culture, not DateCulture.
            ' Otherwise the bill date is used.
            If (mdistype = "P" Or mdistype = "C" Or mdistype = "D") And Setting.StockReceiveDate = "Y" Then
                .Item("pDate") = Convert.ToDateTime(txtStockRecDate.Text)
            Else
                .Item("pDate") = billdt
            End If
            ' An invoice fills date and transaction number, and a challan fills challan date and
            ' challan number. The pair not written keeps the cloned column's default.
            If MeAsChallan = False Then
                .Item("date") = billdt
                .Item("vcn") = MyTransNo
            Else
                .Item("chdate") = billdt
                .Item("challan") = billno
            End If
        End With
    End Sub
    ''' <summary>
    ''' Does nothing unless isWeldaLioInvoice is set. Otherwise it sends every item line of
    ''' dtDis not marked DELETE, each carrying the bill header fields, in one call.
    ''' </summary>
    Public Sub UpdateInvoiceToWeldaLio()
        If isWeldaLioInvoice Then
            Dim json As String = String.Empty
            Dim Billdetails As List(Of Dictionary(Of String, Object)) = New List(Of Dictionary(Of String, Object))()
            Dim ItemList As Dictionary(Of String, Object) = Nothing
            Billdetails = New List(Of Dictionary(Of String, Object))()
            For i As Integer = 0 To dtDis.Rows.Count - 1
                Dim row As DataRow = dtDis.Rows(i)
                If row("mfritem") <> "DELETE" Then
                    ItemList = New Dictionary(Of String, Object)()
                    ' Each item entry repeats the same bill-level fields (mobile number from the
                    ' second general box, licence, branch, voucher, bill number and date)
                    ' alongside its own line values.
                    ItemList.Add("mobileno", txtGeneral2.Text)
                    ItemList.Add("licno", CuInfo.licNo)
                    ItemList.Add("branchid", compid)
                    ItemList.Add("voucher", MyVoucherNo)
                    ItemList.Add("billno", txtBillNo.Text)
                    ItemList.Add("billdt", txtBillDate.Text)
                    ItemList.Add("billname", row("billname"))
                    ItemList.Add("batchno", row("batch"))
                    ItemList.Add("mrp", row("mrp"))
                    ItemList.Add("rate", row("rate"))
                    ItemList.Add("qty", row("qty"))
                    ItemList.Add("free", row("free"))
                    ItemList.Add("disc1", row("disc1"))
                    ItemList.Add("rate_qty", row("rate_qty"))
                    ItemList.Add("disc1amo", row("discamo1"))
                    ItemList.Add("netamount", row("rate_qty_dis"))
                    ' The sending machine's name identifies the device, and the entry date is
                    ' today's date formatted as dd-MM-yyyy.
                    ItemList.Add("deviceid", My.Computer.Name)
                    ItemList.Add("mrcode", "")
                    ItemList.Add("edate", Format(Today.Date, "dd-MM-yyyy"))
                    ItemList.Add("dsc", "")
                    ItemList.Add("mobile", "")
                    ItemList.Add("ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    ItemList.Add("cedt", EncryptDecrypt.EncryptData(Now))
                    ItemList.Add("cmby", "")
                    ItemList.Add("cmdt", "")

                    Billdetails.Add(ItemList)
                End If
            Next
            ' JavaScriptSerializer turns the list of dictionaries into a JSON array, and the next
            ' line wraps it as {"details":[...]}. With no live rows the array is empty, and the
            ' call is still made.
            Dim Bill As New System.Web.Script.Serialization.JavaScriptSerializer()
            json = Bill.Serialize(Billdetails)
            json = "{" & """details"":" & json & "}"
            Dim objLoginAppSvr As New appLoginSer.appLoginSer1
            objLoginAppSvr.Update_WeldaLioBilling(json)
        End If
    End Sub
    ''' <summary>
    ''' Returns the box number as a string, starting from "0". The value becomes the grid row's
    ''' "sed" cell when RowIndex lies inside the grid and that cell is not DBNull.
    ''' </summary>
    Private Function BoxNo_Update() As String
        Dim BoxNo As String = "0"
        If DGV.Rows.Count > RowIndex Then
            If Not IsDBNull(DGV.Item("sed", RowIndex).Value) Then
                ' Val parses only the leading numeric part, so a cell holding "12A" yields 12 and
                ' a non-numeric cell yields 0.
                BoxNo = Val(DGV.Item("sed", RowIndex).Value & String.Empty)
            End If
        End If
        ' When box numbers are enabled, the user sees the current value and can change it.
        ' InputBox returns an empty string on Cancel, and that empty string is returned unchanged.
        If Setting.ItemBoxNo = "Y" Then
            BoxNo = InputBox("Item Packed in Box No?", "Tidemark", BoxNo)
        End If
        Return BoxNo
    End Function


End Class

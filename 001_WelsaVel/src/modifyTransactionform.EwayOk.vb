' Handles the E-Way confirmation button on the transaction list. It gathers the checked vouchers
' from the grid, then uses meAsEway to pick one of three actions: export e-way bill JSON, export a
' consolidated trip sheet of existing e-way bill numbers, or pass the selection to EwayBillForm.
' Both export branches run a query with one positional parameter per checked voucher and fill a
' DataSet table named "voucher". They write a file under the application's Exports folder and open
' it through the shell. A computed "prt" column marks rows already written, so each voucher is
' emitted once even though the query returns one row per line item.
Imports System.Data.OleDb
Imports EwayBill_EInvoiceModule
Imports System.IO
Imports System.Web.Script.Serialization

Partial Friend Class modifyTransactionform
   Inherits Form

   ''' <summary>
   ''' Shared entry point for all three modes. Any exception from the query, file writing or form
   ''' set-up ends in a message box and does not propagate.
   ''' </summary>
   Private Sub btnEwayOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
      Try
         Dim oCon As New OleDbConnection
         oCon.ConnectionString = connectionString

         ' The list starts with "0" so the IN clause is never empty. Two checked rows give "0,?,?"
         ' and two values in voucherValues. With none checked it stays "0" and only voucher 0 can
         ' match.
         Dim voucherList As String = "0"
         Dim voucherValues As New List(Of Double)
         For Each row As DataGridViewRow In DGV.Rows
            ' Val turns the voucher cell into a Double, and non-numeric text gives 0. The Double
            ' values are bound to the placeholders below in the same order.
            If row.Cells("check").Value = True Then
               voucherList = voucherList & ",?"
               voucherValues.Add(Val(row.Cells("voucher").Value))
            End If
         Next
         Dim oCmd As New OleDbCommand
         ' Only "eway", "ceway" and "deway" do anything; any other value falls through silently.
         If meAsEway = "eway" Then

            oCmd = New OleDbCommand
            oCmd.Connection = oCon
            ' Joins line items (dis) to ledger, item and master (mdis) rows. The constant 'NO' as
            ' prt gives every returned row a writable flag used to avoid duplicates.
            oCmd.CommandText = "select 'NO' as prt,l.lname,l.gstno,l.[add],l.add1,l.city,l.paradd,l.paradd2,d.voucher,d.misc1,d.vcn,d.date,d.qty,d.free,d.igstp,d.cgstp,d.sgstp,d.bedp,d.ammmount,i.billname,i.unit,i.hsn,m.igstt,m.cgstt,m.sgstt,m.final,m.cash,m.amtcard1,m.amtcard2,m.amtcheque,m.beda,m.sexiamo,m.amountt,m.amounte from dis d,ledgername l,items i,mdis m WHERE l.id=d.codep and i.code=d.code and m.voucher=d.voucher and d.voucher in(" & voucherList & ") "
            ' meChallan chooses between account 'Y' and 'N' vouchers, and the same flag later sets
            ' docType to CHL or INV.
            If meChallan = False Then
               oCmd.CommandText &= " and m.account='Y' "
            Else
               oCmd.CommandText &= "  and m.account='N' "
            End If
            ' Ordering by vcn keeps each document's rows together and writes bills in
            ' document-number order.
            oCmd.CommandText &= " ORDER BY d.vcn"
            ' OleDb parameters are positional, so these must be added in the same order as the "?"
            ' marks. The "?" name itself is ignored.
            For Each voucherValue As Double In voucherValues
               oCmd.Parameters.AddWithValue("?", voucherValue)
            Next
            Dim oDa As New OleDbDataAdapter(oCmd)
            Dim ds As New DataSet
            oCon.Open()
            oDa.Fill(ds, "voucher")
            oCon.Close()
            Dim rndx As New Random()
            ' The name combines today's date with a random non-negative integer. If that file
            ' already exists, writing is skipped below, but the existing file is still opened.
            Dim fileName As String = My.Application.Info.DirectoryPath & "\Exports\EWB_JSON_" & Format(Today.Date, "yyyyMMdd") & rndx.Next & ".json"
            ' An empty result writes and opens nothing.
            If ds.Tables("voucher").Rows.Count > 0 Then
               If Not File.Exists(fileName) Then
                  Dim ewb As EWayBillJson = New EWayBillJson
                  ewb.version = "1.0.0621"

                  ' Every line-item row is visited, but only the first unwritten row of each
                  ' voucher builds a bill, because the loop near the end marks the rest of that
                  ' voucher's rows.
                  For Each r As DataRow In ds.Tables("voucher").Rows
                     If r("prt") = "NO" Then
                        ' mainHsn comes from the hsnDt row whose id equals this row's hsn. If
                        ' several match, the last one wins; if none match, it stays 0.
                        Dim mainHsn As Long = 0
                        For Each r3 As DataRow In item_module.hsnDt.Select("id=" & r("hsn"))
                           mainHsn = Val(r3("code"))
                        Next
                        Dim ItmLst As New List(Of EwayBill_itemList)
                        ' irn holds the current voucher number and is used only to keep this
                        ' voucher's groups from the table-wide grouping.
                        Dim irn As Double = r("voucher")

                        ' itemNo numbers the item lines within this bill, starting at 1.
                        Dim itemNo As Integer = 1
                        ' Group by voucher and sgstp, cgstp, and igstp
                        Dim groupedRows = ds.Tables("voucher").AsEnumerable().GroupBy(Function(r1) New With {
                              Key .sgstp = r1.Field(Of Double)("sgstp"),
                              Key .cgstp = r1.Field(Of Double)("cgstp"),
                              Key .igstp = r1.Field(Of Double)("igstp"),
                              Key .bedp = r1.Field(Of Double)("bedp"),
                              Key .hsn = r1.Field(Of String)("hsn"),
                              Key .unit = r1.Field(Of String)("unit"),
                              Key .voucher = r1.Field(Of Double)("voucher")
                           }, Function(r1) r1, Function(k, rows) New With {
                              Key .sgstp = k.sgstp,
                              Key .cgstp = k.cgstp,
                              Key .igstp = k.igstp,
                              Key .bedp = k.bedp,
                              Key .hsn = k.hsn,
                              Key .unit = k.unit,
                              Key .voucher = k.voucher,
                              Key .g = rows
                           }).Where(Function(grp) grp.voucher = irn)
                        ' Rows sharing voucher, tax rates, cess rate, hsn id and unit collapse
                        ' into one item with summed amount, quantity and free quantity. For
                        ' example, two rows with amounts 100 and 50, qty 2 and 1, and free 0 and 1
                        ' give subtotal 150, qty 3, fqty 1. Because s is typed Object, the member
                        ' accesses below are late-bound.
                        Dim s As Object = groupedRows.OrderBy(Function(grp) grp.hsn).Select(Function(grp) New With {
                              Key .sgstp = grp.sgstp,
                              Key .cgstp = grp.cgstp,
                              Key .igstp = grp.igstp,
                              Key .bedp = grp.bedp,
                              Key .hsn = grp.hsn,
                              Key .unit = grp.unit,
                              Key .subtotal = grp.g.Sum(Function(p) p.Field(Of Double)("ammmount")),
                              Key .qty = grp.g.Sum(Function(p) p.Field(Of Double)("qty")),
                              Key .fqty = grp.g.Sum(Function(p) p.Field(Of Double)("free"))
                           })
                        For Each i As Object In s
                           ' Groups whose amounts sum to zero are skipped and do not consume an
                           ' item number.
                           If i.subtotal <> 0 Then
                              Dim itm As New EwayBill_itemList
                              itm.itemNo = itemNo
                              ' Name, description and numeric HSN code come from the hsnDt row
                              ' with this id. If no row matches, those fields keep their defaults.
                              For Each r2 As DataRow In item_module.hsnDt.Select("id=" & i.hsn)
                                 itm.productName = Trim(r2("details"))
                                 itm.productDesc = Trim(r2("details"))
                                 itm.hsnCode = Val(r2("code"))
                              Next

                              ' Reported quantity is billed plus free, so 3 and 1 give 4, rounded
                              ' to Setting.DeciStock decimals.
                              itm.quantity = Math.Round(Val(i.qty + i.fqty), Setting.DeciStock)
                              ' Appending String.Empty turns a null unit into "", then only the
                              ' first three characters are kept.
                              itm.qtyUnit = Mid(i.unit() & String.Empty, 1, 3)
                              itm.taxableAmount = Math.Round(i.subtotal, Setting.Deci)
                              itm.sgstRate = i.sgstp
                              itm.cgstRate = i.cgstp
                              itm.igstRate = i.igstp
                              itm.cessRate = i.bedp
                              itm.cessNonAdvol = 0.0
                              ItmLst.Add(itm)
                              itemNo += 1
                              r("prt") = "YES"
                           End If
                        Next
                        ' Header fields are read from the voucher's first row. The mdis totals
                        ' repeat on every row of the voucher, so any of its rows would give the
                        ' same values.
                        Dim billLists As billLists = New billLists
                        With billLists
                           .userGstin = Trim(CompGSTno)
                           .supplyType = "O"
                           .subSupplyType = 1
                           .docType = IIf(meChallan = True, "CHL", "INV")
                           .docNo = r("vcn")
                           ' Replace converts any '-' separators that formatting produced into '/'
                           ' so the date reads dd/MM/yyyy.
                           .docDate = Replace(Format(r("date"), "dd/MM/yyyy"), "-", "/")
                           .transType = 1
                           .fromGstin = Trim(CompGSTno)
                           .fromTrdName = compname
                           .fromAddr1 = companyadd
                           .fromAddr2 = companyAdd1
                           .fromPlace = compcity
                           .fromPincode = CompPinCode
                           ' The state code is the first two characters of compstate read by Val.
                           ' A value starting "07" yields 7.
                           .fromStateCode = Val(Mid(compstate, 1, 2))
                           .actualFromStateCode = Val(Mid(compstate, 1, 2))
                           .toGstin = r("gstno")
                           .toTrdName = Trim(r("lname"))
                           .toAddr1 = Trim(r("add") & String.Empty)
                           .toAddr2 = Trim(r("add1") & String.Empty)
                           .toPlace = Trim(r("city") & String.Empty)
                           ' The recipient pincode comes from paradd2, and the recipient state
                           ' code comes from the first two characters of paradd.
                           .toPincode = Val(r("paradd2") & String.Empty)
                           .toStateCode = Val(Mid(Trim(r("paradd") & String.Empty), 1, 2))
                           .actualToStateCode = Val(Mid(Trim(r("paradd") & String.Empty), 1, 2))
                           ' The taxable total is amountt plus amounte, rounded to Setting.Deci
                           ' decimals.
                           .totalValue = Math.Round(Val(r("amountt") + r("amounte")), Setting.Deci)
                           .cgstValue = Math.Round(r("cgstt"), Setting.Deci)
                           .sgstValue = Math.Round(r("sgstt"), Setting.Deci)
                           .igstValue = Math.Round(r("igstt"), Setting.Deci)
                           .cessValue = Math.Round(Val(r("beda") + r("sexiamo")), Setting.Deci)
                           .TotNonAdvolVal = 0.0
                           .OthValue = 0.0
                           ' The invoice value adds final, cash, both card amounts and cheque.
                           .totInvValue = Math.Round(Val(r("final") + r("cash") + r("amtcard1") + r("amtcard2") + r("amtCheque")), Setting.Deci)
                           ' Road, Rail, Air and Ship map to 1 through 4, and any other text
                           ' defaults to 1.
                           .transMode = IIf(EWayControl.TxtMode.Text = "Road", 1, IIf(EWayControl.TxtMode.Text = "Rail", 2, IIf(EWayControl.TxtMode.Text = "Air", 3, IIf(EWayControl.TxtMode.Text = "Ship", 4, 1))))
                           .transDistance = Val(EWayControl.TxtDistance.Texts)
                           .transporterName = ""
                           .transporterId = EWayControl.TxtTranId.Texts
                           .transDocNo = EWayControl.TxtTranDocNo.Texts
                           .transDocDate = EWayControl.TxtTranDocDate.Texts
                           .vehicleNo = EWayControl.TxtVehicle.Texts
                           .vehicleType = "R"
                           .mainHsnCode = mainHsn
                           .itemList = ItmLst
                        End With
                        ewb.billLists.Add(billLists)
                        ' Marks every row of this voucher as written, so the outer loop builds
                        ' exactly one bill per voucher.
                        For Each ds_r In ds.Tables("voucher").Select("voucher=" & r("voucher"))
                           ds_r("prt") = "YES"
                        Next
                     End If

                  Next
                  ' JavaScriptSerializer emits the public members of ewb, including each bill's
                  ' item list, as JSON.
                  Dim objSerialise As New JavaScriptSerializer()
                  Dim str As String = objSerialise.Serialize(ewb)
                  File.WriteAllText(fileName, str.ToString())

               End If

               ' Opens the file with its associated program. This also runs when writing was
               ' skipped because the name already existed.
               System.Diagnostics.Process.Start(fileName)
            End If

         ElseIf meAsEway = "ceway" Then
            oCmd = New OleDbCommand
            oCmd.Connection = oCon
            ' Only vouchers that already carry a non-empty e-way bill number are returned, sorted
            ' by that number.
            oCmd.CommandText = "select 'NO' as prt,m.ewaybill from mdis m WHERE m.voucher in(" & voucherList & ") and ewaybill<>'' ORDER BY m.ewaybill"
            For Each voucherValue As Double In voucherValues
               oCmd.Parameters.AddWithValue("?", voucherValue)
            Next
            Dim oDa As New OleDbDataAdapter(oCmd)
            Dim ds As New DataSet
            oCon.Open()
            oDa.Fill(ds, "voucher")
            oCon.Close()
            Dim rndx As New Random()
            Dim fileName As String = My.Application.Info.DirectoryPath & "\Exports\CEWB_JSON_" & Format(Today.Date, "yyyyMMdd") & rndx.Next & ".json"

            If ds.Tables("voucher").Rows.Count > 0 Then

               If Not File.Exists(fileName) Then
                  ' The JSON is written line by line rather than serialized, and the indentation
                  ' spaces are only cosmetic.
                  Dim objWrite As StreamWriter = File.CreateText(fileName)
                  objWrite.WriteLine("{")
                  objWrite.WriteLine("""version"":""1.0.0123"",")
                  objWrite.WriteLine("""tripSheets"":[{")
                  objWrite.WriteLine(Space(15) & """userGstin"":""" & Trim(CompGSTno) & """,")
                  objWrite.WriteLine(Space(15) & """vehicleNo"":""" & EWayControl.TxtVehicle.Texts & """,")
                  objWrite.WriteLine(Space(15) & """transDocNo"":""" & EWayControl.TxtTranDocNo.Texts & """,")
                  objWrite.WriteLine(Space(15) & """transDocDate"":""" & EWayControl.TxtTranDocDate.Texts & """,")
                  objWrite.WriteLine(Space(15) & """fromPlace"":""" & compcity & """,")
                  objWrite.WriteLine(Space(15) & """transMode"":1,")

                  objWrite.WriteLine(Space(15) & """fromState"":" & Val(Mid(compstate, 1, 2)) & ",")
                  objWrite.WriteLine(Space(15) & """tripSheetEwbBills"":[")
                  ' i acts as a "not first" flag. The first written number only opens an object,
                  ' and later ones close the previous object with "}," before opening a new one.
                  Dim i As Integer = 0
                  For Each r As DataRow In ds.Tables("voucher").Rows
                     If r("prt") = "NO" Then
                        If i = 1 Then
                           objWrite.WriteLine(Space(37) & "},")
                           objWrite.WriteLine("")
                           objWrite.WriteLine("")
                           objWrite.WriteLine(Space(37) & "{")
                        Else
                           objWrite.WriteLine(Space(37) & "{")
                           objWrite.WriteLine("")
                        End If
                        ' The e-way bill number is written unquoted, as a JSON number.
                        objWrite.WriteLine(Space(38) & """ewbno"":" & r("ewaybill"))
                        r("prt") = "YES"
                     End If
                     i = 1
                  Next
                  ' Closes the last bill object, the bill array, the trip-sheet object, the
                  ' trip-sheet array and the root, in that order.
                  objWrite.WriteLine(Space(37) & "}")
                  objWrite.WriteLine("")
                  objWrite.WriteLine(Space(35) & "]")
                  objWrite.WriteLine(Space(15) & "}")
                  objWrite.WriteLine("")
                  objWrite.WriteLine(Space(15) & "]")
                  objWrite.WriteLine("}")
                  ' Flushing and closing before Process.Start ensures the opened file is complete.
                  objWrite.Flush()
                  objWrite.Close()
               End If

               System.Diagnostics.Process.Start(fileName)
            End If
         ElseIf meAsEway = "deway" Then
            Try
               ' This branch builds a comma list of the raw voucher cell values, again prefixed
               ' with "0". It passes the list as text instead of querying here.
               Dim voucher1 As String = "0"
               For Each row As DataGridViewRow In DGV.Rows
                  If row.Cells("check").Value = True Then
                     voucher1 = voucher1 & "," & row.Cells("voucher").Value
                  End If
               Next
               EwayBillForm.meLoadFrom = Me.Name
               EwayBillForm.meAsChallan = meChallan
               EwayBillForm.VoucherNumberS = voucher1
               ' The transport details typed into EWayControl are copied so EwayBillForm can use
               ' them.
               EwayBillForm.tptDetails.dist = Val(EWayControl.TxtDistance.Texts)
               EwayBillForm.tptDetails.vehno = EWayControl.TxtVehicle.Texts
               EwayBillForm.tptDetails.id = EWayControl.TxtTranId.Texts
               EwayBillForm.tptDetails.docno = EWayControl.TxtTranDocNo.Texts
               EwayBillForm.tptDetails.docdate = EWayControl.TxtTranDocDate.Texts
               EwayBillForm.tptDetails.mode = EWayControl.TxtMode.Texts
               EwayBillForm.Show()
               ' This form stays disabled after EwayBillForm opens. meLoadFrom carries this form's
               ' Name to that form.
               Enabled = False

            Catch ex As Exception
               ' Errors while preparing or showing EwayBillForm are reported here with their own
               ' prefix instead of by the outer handler.
               MsgBox("Error at Form Creating " & ex.Message)
            End Try
         End If
      Catch ex As Exception
         MsgBox(ex.Message)
      End Try
   End Sub

End Class

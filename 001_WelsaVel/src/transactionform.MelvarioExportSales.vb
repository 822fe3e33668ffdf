' When the bill number carries a "J-" or "H-" prefix, this builds a transaction from the form's
' company details, customer fields, bill totals, GST rows in dtGst and item rows in dtDis. It then
' serializes the transaction to JSON and hands it to a BackgroundWorker whose handlers live in
' MelvarioModule, so the upload work runs off the UI thread. The form's controls and tables must
' already hold the finished bill when this is called.
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports MaterialSkin.Controls
Imports WelsaVel.transactionmodule

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub MelvarioExportSales()

        ' InStr returns 0 when the text is absent, so "J-105" passes (position 1) while bills with
        ' neither prefix are skipped without any message.
        If InStr(txtBillNo.Text, "J-") > 0 Or InStr(txtBillNo.Text, "H-") > 0 Then
            Try
                Dim Test = New Melvario.Transaction() With {.token = ""}
                ' restID is "L", the licence number and the text before the first "-"; licNo 7
                ' with bill "J-105" gives "L7J". The address parts are joined without separators.
                Test.properties.Restaurant = New Melvario.Transaction.PropertiesClass.RestaurantClass With {.res_name = compname, .address = companyAdd1 + companyAdd2 + compcity, .contact_information = compMobile, .restID = ("L" & CuInfo.licNo & Split(txtBillNo.Text, "-")(0))}
                Test.properties.Customer = New Melvario.Transaction.PropertiesClass.CustomerClass With {.name = txtGeneral1.Text, .address = txtGeneral3.Text, .phone = txtGeneral2.Text}
                ' Initializer members are assigned in order, so core_total can read discount_total
                ' set just before it; sub-total 1000 with item discount 50 and bill discount 30
                ' gives a discount of 80 and a core total of 920.
                Test.properties.Order = New Melvario.Transaction.PropertiesClass.OrderClass With {.orderID = txtBillNo.Text, .payment_type = "Online", .discount_total = Val(lblTotalItemDiscount.Text) + Val(txtBillDis1Amount.Text), .tax_total = Val(txtTotalVat.Text), .round_off = txtRoundOff.Text, .core_total = Val(lblTotalSub.Text) - .discount_total, .total = Val(lblNetAmount.Text), .created_on = Format(Now, "yyyy-MM-dd HH:mm:ss"), .order_from = "POS"}
                ' Only GST rows with a non-empty rowno are read, in rowno order.
                For Each dr As DataRow In dtGst.Select("rowno<>''", "rowno")
                    ' The "%" is stripped so "9%" reads as 9; a CGST rate with a zero SGST rate is
                    ' sent as a single IGST entry.
                    If Val(Replace(dr("cgstp"), "%", "") & String.Empty) > 0 AndAlso Val(Replace(dr("sgstp"), "%", "") & String.Empty) = 0 Then
                        Dim vt As New Melvario.Transaction.PropertiesClass.TaxClass
                        vt.title = "IGST"
                        vt.type = "P"
                        vt.rate = Val(Replace(dr("cgstp"), "%", "") & String.Empty)
                        vt.amount = Val(dr("cgstt") & String.Empty)
                        Test.properties.Tax.Add(vt)
                    Else
                        ' Otherwise each non-zero half is added on its own, SGST before CGST; a
                        ' row with both rates at zero adds no tax entry.
                        If Val(Replace(dr("sgstp"), "%", "") & String.Empty) > 0 Then
                            Dim vt As New Melvario.Transaction.PropertiesClass.TaxClass
                            vt.title = "SGST"
                            vt.type = "P"
                            vt.rate = Val(Replace(dr("sgstp"), "%", "") & String.Empty)
                            vt.amount = Val(dr("sgstt") & String.Empty)
                            Test.properties.Tax.Add(vt)
                        End If
                        If Val(Replace(dr("cgstp"), "%", "") & String.Empty) > 0 Then
                            Dim vt As New Melvario.Transaction.PropertiesClass.TaxClass
                            vt.title = "CGST"
                            vt.type = "P"
                            vt.rate = Val(Replace(dr("cgstp"), "%", "") & String.Empty)
                            vt.amount = Val(dr("cgstt") & String.Empty)
                            Test.properties.Tax.Add(vt)
                        End If
                    End If
                Next
                ' Exactly one discount entry is added, even when its rate and amount are zero; its
                ' amount matches discount_total above.
                Dim VtD As New Melvario.Transaction.PropertiesClass.DiscountClass
                VtD.title = "Special Discount"
                VtD.type = "P"
                VtD.rate = Val(txtBillDis1Per.Text)
                VtD.amount = Val(lblTotalItemDiscount.Text) + Val(txtBillDis1Amount.Text)
                Test.properties.Discount.Add(VtD)
                ' Rows marked DELETE are left out, and the rest are taken in misc1 order.
                For Each dr As DataRow In dtDis.Select("mfritem<>'DELETE'", "misc1")
                    Dim Paramt As String = String.Empty
                    ' The category is the parnam of the matching group row; if several rows match,
                    ' the last one wins, and if none match it stays empty.
                    For Each dr1 As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & dr("gcode") & "'")
                        Paramt = dr1("parnam")
                    Next
                    Dim ot As New Melvario.Transaction.PropertiesClass.OrderItemClass
                    ot.name = dr("billname")
                    ot.itemid = dr("code")
                    ot.itemcode = dr("name")
                    ot.vendoritemcode = ""
                    ot.specialnotes = ""
                    ot.price = dr("rate")
                    ot.quantity = dr("qty")
                    ot.total = dr("rate_qty_dis")
                    ot.category_name = Paramt
                    ot.sap_code = ""
                    ot.discount = dr("addisamo")
                    ' Each item carries one add-on that repeats its own name, price and quantity
                    ' under the same category.
                    Dim otad As New Melvario.Transaction.PropertiesClass.OrderItemClass.AddOnClass
                    otad.Group_name = Paramt
                    otad.Name = dr("billname")
                    otad.Price = dr("rate")
                    otad.Quantity = dr("qty")
                    otad.Sap_code = ""
                    ot.addon.Add(otad)
                    Test.properties.OrderItem.Add(ot)
                Next
                Dim js As New JavaScriptSerializer()
                Dim jsontransaction = js.Serialize(Test)

                Dim mfr = New AlmeviaJson
                mfr.MyJson = jsontransaction
                ' The key is built exactly like restID, so both fields always agree.
                mfr.ApiKey = "L" & CuInfo.licNo & Split(txtBillNo.Text, "-")(0)
                mfr.FileName = My.Application.Info.DirectoryPath & "\Temp\" & mfr.ApiKey & txtBillNo.Text & Format(Now, "dd-MM-yyyy-hhmmss") & ".txt"
                ' Both handlers are attached before RunWorkerAsync, and mfr reaches DoWork as its
                ' argument.
                Dim bgw As New System.ComponentModel.BackgroundWorker
                AddHandler bgw.DoWork, AddressOf MelvarioModule.BgMelvarioAAI_ExportSales_DoWork
                AddHandler bgw.RunWorkerCompleted, AddressOf MelvarioModule.BgMelvarioAAI_ExportSales_RunWorkerCompleted
                bgw.RunWorkerAsync(mfr)

            Catch ex As Exception
                ' Any failure ends the export with a message, and no background job is started.
                MsgBox("Sales export failed for bill " & txtBillNo.Text & ": " & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
        End If
    End Sub

End Class

' Recalculates the tax fields on each line of the form's detail table and sends a finished bill to
' two outside destinations. Update_TypeWise_TaxDetail walks dtDis and looks up each item's tax
' settings by code. It writes either GST percentages or a single rate into the row, plus a tax
' code, and picks sale-side or purchase-side columns from the transaction type at
' transactionmodule.TFindex. PathFinderEntry replaces the bill's row in a separate database inside
' one transaction. AlmeviaMallExportSales builds JSON from the lines that are not deleted and from
' the bill totals, then hands it to a BackgroundWorker. Both export methods swallow every
' exception.
Imports WelsaVel.AI
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Net.Http
Imports Microsoft.AspNetCore.SignalR.Client
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Speech.Synthesis
Imports WavesWhatsApp
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes the rows of dtDis in place and saves nothing. Item lookups happen only when txtType
    ''' is LOCAL or CENTRAL; any other type copies mySaleTypeTaxPer and mySaleTypeTax into every
    ''' row.
    ''' </summary>
    Public Sub Update_TypeWise_TaxDetail()
        Dim msql As String
        Dim salecmd As New OleDbCommand
        Dim saledtr As OleDbDataReader
        Dim my_Connection As New OleDbConnection
        my_Connection.ConnectionString = CompanyModule.connectionString
        Dim Salecmd1 As New OleDbCommand
        Dim saleda1 As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim dr1 As DataRow
        If Me.txtType.Text = "LOCAL" Or Me.txtType.Text = "CENTRAL" Then
            For Each mydr As DataRow In dtDis.Rows
                salecmd = New OleDbCommand
                salecmd.Connection = my_Connection
                ' Runs one query per detail row and opens and closes the shared connection each
                ' time; the Finally closes it even when Fill throws.
                salecmd.CommandText = "select billname,saltax,salinex,taxl,purtax,purinex,taxc ,gsttype,sgst,cgst,igst,sgstinex,pgstinex from items where code=?"
                salecmd.Parameters.AddWithValue("@code", mydr("code"))
                saleda1 = New OleDbDataAdapter(salecmd)
                ds = New DataSet()
                my_Connection.Open()
                Try
                    saleda1.Fill(ds, "items")
                Finally
                    my_Connection.Close()
                End Try
                ' This guard keeps dr1 from being read when no item matched.
                If ds.Tables("items").Rows.Count > 0 Then
                    dr1 = ds.Tables("items").Rows(0)
                End If

                ' Rows whose code has no items record are left unchanged.
                If Not ds.Tables("items").Rows.Count > 0 Then Continue For

                ' Types S, R, W, O, L and V read sale-side settings (saltax, taxl, salinex,
                ' sgstinex); every other type reads purchase-side ones (purtax, taxc, purinex,
                ' pgstinex).
                If transactionmodule.mdistype(transactionmodule.TFindex) = "S" Or transactionmodule.mdistype(transactionmodule.TFindex) = "R" Or transactionmodule.mdistype(transactionmodule.TFindex) = "W" Or transactionmodule.mdistype(transactionmodule.TFindex) = "O" _
                Or transactionmodule.mdistype(transactionmodule.TFindex) = "L" Or transactionmodule.mdistype(transactionmodule.TFindex) = "V" Then
                    ' The outer If already requires LOCAL or CENTRAL, so in practice meAsGst =
                    ' "yes" alone chooses the GST columns over the single-rate columns.
                    If meAsGst = "yes" And (Me.txtType.Text = "LOCAL" Or Me.txtType.Text = "CENTRAL") Then
                        ' LOCAL splits tax into state and central parts and zeroes igst; CENTRAL
                        ' uses only igst and zeroes the other two.
                        If Me.txtType.Text = "LOCAL" Then
                            mydr("igstp") = Format(0, "0.00")
                            ' Appending String.Empty turns a DBNull into empty text, so Val
                            ' returns 0; a stored sgst of 9 becomes "9.00".
                            mydr("sgstp") = Format(Val(dr1("sgst") & String.Empty), "0.00")
                            mydr("cgstp") = Format(Val(dr1("cgst") & String.Empty), "0.00")
                            ' The tax code has two parts. The first is T, P or E from gsttype, and
                            ' any value other than Taxable or Taxpaid, including blank, gives E.
                            ' The second is IS, IM or ES from the inclusive setting, where unknown
                            ' values also give ES. For example, Taxable with Inclusive MRP yields
                            ' "TIM".
                            mydr("tax") = IIf(Trim(dr1("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(dr1("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            mydr("tax") = Trim(mydr("tax")) & IIf(Trim(dr1("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(dr1("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(dr1("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        ElseIf Me.txtType.Text = "CENTRAL" Then
                            mydr("igstp") = Format(Val(dr1("igst") & String.Empty), "0.00")
                            mydr("sgstp") = Format(0, "0.00")
                            mydr("cgstp") = Format(0, "0.00")
                            mydr("tax") = IIf(Trim(dr1("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(dr1("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            ' CENTRAL sales also take the second part of the code from sgstinex.
                            mydr("tax") = Trim(mydr("tax")) & IIf(Trim(dr1("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(dr1("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(dr1("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        End If
                    Else
                        ' Without GST only ssta and tax are written, and igstp, sgstp and cgstp
                        ' keep whatever they held before.
                        mydr("ssta") = Format(dr1("saltax"), "0.00")
                        mydr("tax") = IIf(dr1("taxl") = "Taxable", "T", IIf(dr1("taxl") = "Taxpaid", "P", "E"))
                        mydr("tax") = Trim(mydr("tax")) & IIf(dr1("salinex") = "Inclusive S/R", "IS", IIf(dr1("salinex") = "Inclusive MRP", "IM", IIf(dr1("salinex") = "Exclusive S/R", "ES", "ES")))
                    End If
                Else
                    If meAsGst = "yes" And (Me.txtType.Text = "LOCAL" Or Me.txtType.Text = "CENTRAL") Then
                        If Me.txtType.Text = "LOCAL" Then
                            mydr("igstp") = Format(0, "0.00")
                            mydr("sgstp") = Format(Val(dr1("sgst") & String.Empty), "0.00")
                            mydr("cgstp") = Format(Val(dr1("cgst") & String.Empty), "0.00")
                            mydr("tax") = IIf(Trim(dr1("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(dr1("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            ' Purchase-side GST rows take the inclusive setting from pgstinex,
                            ' while gsttype is shared with sales.
                            mydr("tax") = Trim(mydr("tax")) & IIf(Trim(dr1("pgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(dr1("pgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(dr1("pgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        ElseIf Me.txtType.Text = "CENTRAL" Then
                            mydr("igstp") = Format(Val(dr1("igst") & String.Empty), "0.00")
                            mydr("sgstp") = Format(0, "0.00")
                            mydr("cgstp") = Format(0, "0.00")
                            mydr("tax") = IIf(Trim(dr1("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(dr1("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            mydr("tax") = Trim(mydr("tax")) & IIf(Trim(dr1("pgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(dr1("pgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(dr1("pgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        End If
                    Else
                        ' The single-rate purchase path uses purtax, taxc and purinex in the same
                        ' way as the sale path.
                        mydr("ssta") = Format(dr1("purtax"), "0.00")
                        mydr("tax") = IIf(dr1("taxc") = "Taxable", "T", IIf(dr1("taxc") = "Taxpaid", "P", "E"))
                        mydr("tax") = Trim(mydr("tax")) & IIf(dr1("purinex") = "Inclusive S/R", "IS", IIf(dr1("purinex") = "Inclusive MRP", "IM", IIf(dr1("purinex") = "Exclusive S/R", "ES", "ES")))

                    End If
                End If
            Next

        Else
            ' For types other than LOCAL and CENTRAL, every row receives the same preset rate and
            ' code.
            For Each mydr As DataRow In dtDis.Rows
                mydr("ssta") = mySaleTypeTaxPer
                mydr("tax") = mySaleTypeTax
            Next
        End If
    End Sub


    ''' <summary>
    ''' The delete and the insert share one transaction, so rerunning for the same bill number
    ''' replaces its row rather than adding a second one. Any failure leaves nothing committed, and
    ''' the exception is discarded.
    ''' </summary>
    Public Sub PathFinderEntry()
        Dim dcon As New OleDbConnection
        Dim dtrn As OleDbTransaction = Nothing
        Try
            dcon.ConnectionString = CompanyModule.pathFinderConnectionString
            dcon.Open()
            dtrn = dcon.BeginTransaction()
            Dim dcmd As OleDbCommand
            dcmd = New OleDbCommand
            dcmd.Connection = dcon
            dcmd.Transaction = dtrn
            ' The table name is concatenated in, while values are bound to the ? markers by
            ' position; OleDb ignores the parameter names, so the order of AddWithValue calls must
            ' match the column list.
            dcmd.CommandText = "delete from " & CompanyModule.pathFinderTable & " where rcpt_num=? "
            dcmd.Parameters.AddWithValue("@rcpt", txtBillNo.Text)
            Dim upd As Integer = dcmd.ExecuteNonQuery
            dcmd = New OleDbCommand
            dcmd.Connection = dcon
            dcmd.Transaction = dtrn
            dcmd.CommandText = "insert into " & CompanyModule.pathFinderTable & " (location_code,terminal_id,shift_no,rcpt_num,rcpt_dt,business_dt,rcpt_tm,inv_amt,tax_amt,ret_amt,cust_name,cust_gen,cust_cont,cust_email,payment_name,currency_code,exchange_rate,tender_amount,payment_status) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
            ' Location, terminal and shift are always sent as "01".
            dcmd.Parameters.AddWithValue("@a", "01")
            dcmd.Parameters.AddWithValue("@b", "01")
            dcmd.Parameters.AddWithValue("@c", "01")
            dcmd.Parameters.AddWithValue("@d", txtBillNo.Text)
            ' Convert.ToDateTime throws on an unparseable bill date. The delete has already run by
            ' then, but it is not committed, so the old row stays.
            dcmd.Parameters.AddWithValue("@e", Format(Convert.ToDateTime(txtBillDate.Text), "yyyy-MM-dd"))
            ' The business date is the same as the receipt date.
            dcmd.Parameters.AddWithValue("@f", Format(Convert.ToDateTime(txtBillDate.Text), "yyyy-MM-dd"))
            ' The receipt time is the export time, not a value stored with the bill.
            dcmd.Parameters.AddWithValue("@g", Format(Now, "HH:mm:ss"))
            ' Commas are stripped first because Val stops at the first comma: "1,250.50" would
            ' give 1 instead of 1250.5.
            dcmd.Parameters.AddWithValue("@h", Val(Replace(lblNetAmount.Text, ",", "")))
            dcmd.Parameters.AddWithValue("@i", Val(txtTotalVat.Text))
            ' The return amount and the exchange rate are sent as 0.
            dcmd.Parameters.AddWithValue("@j", 0)
            dcmd.Parameters.AddWithValue("@k", txtGeneral1.Text)
            dcmd.Parameters.AddWithValue("@l", String.Empty)
            dcmd.Parameters.AddWithValue("@m", txtGeneral2.Text)
            dcmd.Parameters.AddWithValue("@n", String.Empty)
            dcmd.Parameters.AddWithValue("@o", txtStatus.Text)
            dcmd.Parameters.AddWithValue("@p", "INR")
            dcmd.Parameters.AddWithValue("@q", 0)
            ' The tender amount repeats the net amount, and payment_status is always SALE.
            dcmd.Parameters.AddWithValue("@r", Val(Replace(lblNetAmount.Text, ",", "")))
            dcmd.Parameters.AddWithValue("@s", "SALE")
            Dim upd1 As Integer = dcmd.ExecuteNonQuery()
            dtrn.Commit()
            dcon.Close()
        Catch ex As Exception

        Finally
            ' Disposing a transaction that was never committed rolls it back, which undoes the
            ' delete after a failure.
            If dtrn IsNot Nothing Then dtrn.Dispose()
            dcon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions raised while building the payload are discarded, and no worker starts in that
    ''' case.
    ''' </summary>
    Public Sub AlmeviaMallExportSales()

        Try
            Dim AlmeviaSalesItemCommonList As New List(Of transactionmodule.AlmeviaSalesItemList)
            ' Lines marked DELETE in mfritem are left out, and the rest are ordered by misc1.
            For Each drMain As DataRow In dtDis.Select("mfritem<>'DELETE'", "misc1")
                ' The item code comes from the name column. GST is the sum of the sgstt and cgstt
                ' values, so 9 and 9 give 18.
                AlmeviaSalesItemCommonList.Add(New transactionmodule.AlmeviaSalesItemList With {.ItemCode = drMain("name"), .ItemName = drMain("billname"), .MRP = drMain("mrp"), .Rate = drMain("rate"), .Quantity = drMain("qty"), .UOM = drMain("unit"), .GST = drMain("sgstt") + drMain("cgstt"), .CESS = drMain("beda"), .DiscountPer = drMain("disc1"), .DiscountAmount = drMain("discamo1"), .TotalAmount = drMain("rate_qty_dis")})
            Next
            'putting together of main object
            Dim AlmeviaSalesJsonRawDataList = New With {.InvoiceNo = txtBillNo.Text, .StoreCode = "L" & CompanyModule.CuInfo.licNo, .InvoiceDate = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MMM-yyyy"), .CustomerName = IIf(txtGeneral1.Text.Trim.Length > 0, txtGeneral1.Text, MyPartyName), .MobileNo = IIf(txtGeneral2.Text.Trim.Length > 0, txtGeneral2.Text, IIf(myPartyMobileNo.Length > 0, myPartyMobileNo, "9999999999")), .Remarks = MyTranOtherDetails.MyRemark1, .CustGSTNo = MyPartyGstNo, .InvRemarks = MyTranOtherDetails.MyRemark2, .CouponNo = MyTranOtherDetails.MyRemark3, .CouponNo2 = MyTranOtherDetails.MyRemark4, .VoucherRefNo = MyVoucherNo, .Discount = MyTranTotals.Totalbilldiscount, .HomeDelivery = "false", .ItemList = AlmeviaSalesItemCommonList}
            'generating the json  from the object
            Dim AlmeviaSalesJsonRawData As String = New JavaScriptSerializer().Serialize(AlmeviaSalesJsonRawDataList)
            'Declaring AlmeviaJson Object and assign vlaue in to Json property 
            Dim AlmeviaSalesJson As New transactionmodule.AlmeviaJson With {.MyJson = AlmeviaSalesJsonRawData}

            ' The AlmeviaJson object travels as the worker argument and is read in DoWork as
            ' e.Argument. An exception in DoWork reaches RunWorkerCompleted as e.Error instead of
            ' the form.
            Dim BwAlmeviaMallSalesPosting As New System.ComponentModel.BackgroundWorker
            AddHandler BwAlmeviaMallSalesPosting.DoWork, AddressOf transactionmodule.BgAlmeviaMallExportSales_DoWork
            AddHandler BwAlmeviaMallSalesPosting.RunWorkerCompleted, AddressOf transactionmodule.BgAlmeviaMallExportSales_RunWorkerCompleted
            BwAlmeviaMallSalesPosting.RunWorkerAsync(AlmeviaSalesJson)
        Catch ex As Exception

        End Try
    End Sub
End Class

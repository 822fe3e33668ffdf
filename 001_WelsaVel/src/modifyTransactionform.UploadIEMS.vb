Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Text
Imports Newtonsoft.Json

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The bills of the list that are not cancelled, with their lines (item, batch/size, quantity,
    ''' rate, amount), for the IEMS and WovvTech uploads. Nothing when the list is empty.
    ''' </summary>
    Private Function Get_UploadLines() As DataTable
        Dim vouchers As New List(Of String)
        For Each r As DataRow In myDt.Rows
            If (r("canc") & String.Empty) <> "Y" Then vouchers.Add(Val(r("voucher") & String.Empty).ToString)
        Next
        If vouchers.Count = 0 Then Return Nothing

        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn
        ' One placeholder per voucher of the list.
        cm.CommandText = "select m.voucher,m.vcn,m.[date],m.final,m.cash,l.lname,d.code,i.billname,d.batch,d.qty,d.free,d.rate,d.amount " _
            & "from ((dis as d inner join mdis as m on m.voucher=d.voucher) left join items as i on i.code=d.code) " _
            & "left join ledgername as l on l.id=m.codep where m.voucher in (" & String.Join(",", vouchers.Select(Function(v) "?")) & ") order by m.voucher,d.id"
        For i As Integer = 0 To vouchers.Count - 1
            cm.Parameters.AddWithValue("@v" & i, Val(vouchers(i)))
        Next
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(cm)
        da.Fill(dt)
        cn.Close()
        Return dt
    End Function

    ''' <summary>
    ''' Sends the listed sale bills of the period to the excise system (IEMS) through the licence
    ''' service, as {"eKyc":{shopCode, dateFrom, dateTo, userName}, "invoices":[...]} with one entry
    ''' per bill and its lines. A reply with Status True marks the period uploaded.
    ''' </summary>
    Sub UploadDataTo_IEMS()
        Try
            Dim dt As DataTable = Get_UploadLines()
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MsgBox("No bill to upload")
                Return
            End If
            Dim invoices As New List(Of Object)
            For Each grp As IGrouping(Of Object, DataRow) In dt.AsEnumerable().GroupBy(Function(r) r("voucher"))
                Dim f As DataRow = grp.First()
                invoices.Add(New With {
                    .Invoice_No = f("vcn") & String.Empty,
                    .Invoice_Date = Format(f("date"), "dd-MMM-yyyy"),
                    .Invoice_Amount = Val(f("final") & String.Empty) + Val(f("cash") & String.Empty),
                    .partyName = f("lname") & String.Empty,
                    .items = grp.Select(Function(r) New With {
                        .brand_code = r("code") & String.Empty,
                        .brand_Name = r("billname") & String.Empty,
                        .batch = r("batch") & String.Empty,
                        .qty = Val(r("qty") & String.Empty) + Val(r("free") & String.Empty),
                        .rate = Val(r("rate") & String.Empty),
                        .amount = Val(r("amount") & String.Empty)}).ToList()})
            Next
            Dim myRequest = New With {
                .eKyc = New With {
                    .shopCode = Setting.ShopCode,
                    .dateFrom = Format(modDateFrom, "dd-MMM-yyyy"),
                    .dateTo = Format(modDateTo, "dd-MMM-yyyy"),
                    .userName = currentuserNAME},
                .invoices = invoices}

            Dim webService As New appLoginSer.appLoginSer1()
            Dim res = JsonConvert.DeserializeObject(Of ResponceClass)(webService.SetInvoiceDetailsTo_EVSANO(JsonConvert.SerializeObject(myRequest)))
            If res.Status Then
                UploadStatus_IEMS = True
                MsgBox(invoices.Count & " Bill(s) Uploaded to IEMS")
            Else
                MsgBox("Not Uploaded: " & res.Message)
            End If
        Catch ex As Exception
            MsgBox("Please check your internet connection" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks IEMS for the bills it holds from this shop for the period of the list. When it holds
    ''' any, UploadStatus_IEMS is set, so a second upload asks for confirmation first.
    ''' </summary>
    Sub GetDateStatusFrom_IEMS()
        Try
            Dim myRequest = New With {
                .eKyc = New With {
                    .shopCode = Setting.ShopCode,
                    .dateFrom = Format(modDateFrom, "dd-MMM-yyyy"),
                    .dateTo = Format(modDateTo, "dd-MMM-yyyy")}}
            Dim webService As New appLoginSer.appLoginSer1()
            Dim ds As DataSet = webService.GetInvoiceDetailsFrom_EVSANO(JsonConvert.SerializeObject(myRequest))
            UploadStatus_IEMS = ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0
        Catch ex As Exception
            ' No answer leaves the flag as it was; the upload itself reports the connection.
        End Try
    End Sub

    ''' <summary>
    ''' Worker of the WovvTech upload: the listed sale lines as CSV (one row per bill line), posted to
    ''' the WovvTech sales address of the settings. e.Result is the parsed reply.
    ''' </summary>
    Private Sub UploadDataTo_WovvTech_CSV_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim dt As DataTable = Get_UploadLines()
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            e.Result = New ResponceClass With {.Message = "No bill to upload"}
            Return
        End If
        Dim csv As New StringBuilder
        csv.AppendLine("invoice_no,invoice_date,customer,item_code,item_name,batch,qty,rate,amount")
        Dim q As Func(Of Object, String) = Function(s As Object) """" & Replace(s & String.Empty, """", """""") & """"
        For Each r As DataRow In dt.Rows
            csv.AppendLine(String.Join(",", q(r("vcn")), q(Format(r("date"), "yyyy-MM-dd")), q(r("lname")), q(r("code")), q(r("billname")), q(r("batch")),
                                       Val(r("qty") & String.Empty) + Val(r("free") & String.Empty), Val(r("rate") & String.Empty), Val(r("amount") & String.Empty)))
        Next
        Using wc As New System.Net.WebClient()
            wc.Headers(System.Net.HttpRequestHeader.ContentType) = "text/csv"
            wc.Encoding = Encoding.UTF8
            e.Result = JsonConvert.DeserializeObject(Of ResponceClass)(wc.UploadString(My.MySettings.Default.WovvTech_SalesUpload & "?shop=" & Uri.EscapeDataString(compname & String.Empty), csv.ToString()))
        End Using
    End Sub

    Private Sub UploadToWovvTech_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        If e.Error IsNot Nothing Then
            MsgBox("Not Uploaded to WovvTech" & vbCrLf & e.Error.Message)
        Else
            Dim res As ResponceClass = e.Result
            MsgBox(IIf(res.Status, "Uploaded to WovvTech: ", "Not Uploaded to WovvTech: ") & res.Message)
        End If
        DGV.Enabled = True
        DGV.Focus()
    End Sub

End Class

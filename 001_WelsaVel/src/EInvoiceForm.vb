' Loading copies the company address into the dispatch-from boxes, then reads the chosen bills and
' their lines once into dtBills and dtLines. Create reads only those two tables. It turns each
' bill row into one IRN request and writes them all as one indented JSON array. Only after that
' write does it insert a dispatch row per bill and hand control back to the bill list. Every query
' runs through Fill, which binds myVouchers in order. Because of that, each SQL string passed to
' Fill must hold exactly one "?" per voucher. Escape closes the form, PageDown runs Create, and
' Enter in a text box moves to the next control.
Imports System.Data.OleDb
Imports System.IO
Imports Newtonsoft.Json

''' <summary>
''' E-invoice of the bills checked in the bill list (modifyTransactionform, "B" of the e-way panel):
''' VoucherNumberS holds their vouchers ("0,12,15"), VoucherType the bill type. The dispatch-from
''' address starts as the company's and can be picked from those used before (table eInvoice).
''' Create writes the bills as the portal's IRN requests (E_InvoiceModule.ReqPlGenIRN) to a JSON file
''' under Exports, for the portal's bulk upload, and notes each bill in eInvoice.
''' </summary>
Public Class EInvoiceForm

    ''' <summary>
    ''' Only "modifyTransactionform" makes Close_Me re-enable and focus the calling bill list.
    ''' </summary>
    Public meLoadFrom As String = String.Empty
    Public meAsChallan As Boolean
    ''' <summary>
    ''' Load_Bills drops zero and non-numeric parts, so the default "0" selects no bill.
    ''' </summary>
    Public VoucherNumberS As String = "0"
    ''' <summary>
    ''' Only "R" changes the output, making each document a credit note (CRN). Every other value
    ''' gives an invoice (INV).
    ''' </summary>
    Public VoucherType As String = String.Empty

    ''' <summary>
    ''' Distinct non-zero voucher numbers, in the order they appear in VoucherNumberS. Fill binds
    ''' one parameter per entry in this order.
    ''' </summary>
    Private myVouchers As New List(Of Double)
    ''' <summary>
    ''' One header row per bill. DGV shows it, and Create, Make_Request and Save_Dispatch loop over
    ''' it.
    ''' </summary>
    Private dtBills As DataTable
    ''' <summary>
    ''' Lines of every chosen bill together. Make_Request picks each bill's own lines with a voucher
    ''' filter.
    ''' </summary>
    Private dtLines As DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub EInvoiceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Color_From_ColorMenu(ColorMenu.Window10)
        Me.BackColor = ColorFormBack
        For Each c As Control In Me.Controls
            c.ForeColor = ColorLableFore
        Next
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Adding String.Empty turns a Nothing company value into empty text before it reaches the
        ' box.
        TxtDispatchFromName.Text = compname & String.Empty
        TxtDispatchFromAdd1.Text = companyadd & String.Empty
        TxtDispatchFromAdd2.Text = companyAdd1 & String.Empty
        TxtDispatchFromCity.Text = compcity & String.Empty
        TxtDispatchFromPincode.Text = CompPinCode & String.Empty
        TxtDispatchFromState.Text = compstate & String.Empty
        Load_Bills()
        TxtDispatchFromName.Focus()
    End Sub

    ''' <summary>The checked bills with their party, and their lines with item, HSN id and taxes.</summary>
    Private Sub Load_Bills()
        ' For "0,12,15,12", Val gives 0, 12, 15, 12. The zero is dropped and the repeat removed,
        ' leaving 12 and 15. A non-numeric part becomes 0 and is dropped too.
        myVouchers = VoucherNumberS.Split(","c).Select(Function(v) Val(v)).Where(Function(v) v <> 0).Distinct().ToList()
        ' One placeholder per voucher, so two vouchers give "?,?".
        Dim marks As String = String.Join(",", myVouchers.Select(Function(v) "?"))
        ' With no vouchers, "in (0)" keeps the SQL valid while Fill binds no parameter. The query
        ' then matches only a voucher numbered 0.
        If marks.Length = 0 Then marks = "0"
        ' The left join keeps a bill whose party is missing from ledgername. Its party columns
        ' come back as DBNull, which the String.Empty concatenations in Make_Request turn into
        ' empty text.
        dtBills = Fill("select m.voucher,m.vcn,m.[date],l.lname,l.gstno,l.[add],l.add1,l.city,l.paradd,l.paradd2,l.mobile,l.email," _
                       & "m.amountt,m.amounte,m.cgstt,m.sgstt,m.igstt,m.beda,m.sexiamo,m.final,m.cash,m.amtcard1,m.amtcard2,m.amtcheque " _
                       & "from mdis as m left join ledgername as l on l.id=m.codep where m.voucher in (" & marks & ") order by m.vcn")
        ' Ordering by voucher and then id keeps each bill's lines in stored order, which gives
        ' Make_Request's serial numbers 1, 2, 3 and so on.
        dtLines = Fill("select d.voucher,d.qty,d.free,d.rate,d.ammmount,d.igstp,d.cgstp,d.sgstp,d.bedp,d.igstt,d.cgstt,d.sgstt,d.beda,d.batch," _
                       & "i.billname,i.unit,i.hsn from dis as d left join items as i on i.code=d.code where d.voucher in (" & marks & ") order by d.voucher,d.id")
        DGV.DataSource = dtBills
        ' Only five columns show. The rest stay in dtBills for Make_Request.
        For Each col As DataGridViewColumn In DGV.Columns
            col.Visible = col.Name = "vcn" Or col.Name = "date" Or col.Name = "lname" Or col.Name = "gstno" Or col.Name = "final"
        Next
        DGV.Columns("lname").Width = 250
    End Sub

    Private Function Fill(sql As String) As DataTable
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim cm As New OleDbCommand(sql, cn)
        ' OleDb binds "?" by position, so the voucher values fill the IN list in myVouchers'
        ' order. The parameter name "?" plays no part.
        For Each v As Double In myVouchers
            cm.Parameters.AddWithValue("?", v)
        Next
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(cm)
        da.Fill(dt)
        cn.Close()
        Return dt
    End Function

    Private Sub EInvoiceForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Close_Me()
        ElseIf e.KeyCode = Keys.PageDown Then
            e.Handled = True
            btnCreate.PerformClick()
        ElseIf e.KeyCode = Keys.Enter AndAlso TypeOf ActiveControl Is TextBox Then
            e.SuppressKeyPress = True
            SelectNextControl(ActiveControl, True, True, False, False)
        End If
    End Sub

    ''' <summary>Space on an empty dispatch name lists the dispatch-from addresses used before.</summary>
    Private Sub TxtDispatchFromName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDispatchFromName.KeyPress
        ' Asc of a space is 32, the same value as Keys.Space, so the two can be compared. The list
        ' opens only while the name box is blank.
        If Asc(e.KeyChar) = Keys.Space AndAlso TxtDispatchFromName.Text.Trim.Length = 0 Then
            ' This form stays disabled while the picker is open. The picker is given this form and
            ' TxtDispatchFromName to return focus to.
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "fromname"
            newSelectionListForm(sltIndex).myExtraFieldName = "fromadd1,fromadd2,fromcity,frompincode,fromstate"
            newSelectionListForm(sltIndex).myTableName = "eInvoice"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = Me.TxtDispatchFromName
            newSelectionListForm(sltIndex).lblTitle.Text = "DISPATCH FROM"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Handled keeps the space itself out of the empty name box.
            e.Handled = True
        End If
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Try
            ' dtBills is filled on load, so a form opened with no valid voucher stops here before
            ' any file is written.
            If dtBills.Rows.Count = 0 Then
                MsgBox("No bill selected", , "E-Invoice")
                Return
            End If
            Dim list As List(Of ReqPlGenIRN) = dtBills.AsEnumerable().Select(Function(b) Make_Request(b)).ToList()
            ' CreateDirectory leaves an existing Exports folder as it is.
            Directory.CreateDirectory(Path.Combine(My.Application.Info.DirectoryPath, "Exports"))
            ' The yyyyMMddHHmmss stamp gives runs in different seconds different file names.
            Dim fileName As String = Path.Combine(My.Application.Info.DirectoryPath, "Exports", "EINV_JSON_" & Format(Now, "yyyyMMddHHmmss") & ".json")
            File.WriteAllText(fileName, JsonConvert.SerializeObject(list, Formatting.Indented))
            ' Dispatch rows are saved only after the file is written. An error before this point
            ' leaves eInvoice unchanged, and the catch shows its message.
            Save_Dispatch()
            MsgBox(list.Count & " Bill(s) written to" & vbCrLf & fileName, , "E-Invoice")
            Close_Me()
        Catch ex As Exception
            MsgBox(ex.Message, , "E-Invoice")
        End Try
    End Sub

    ''' <summary>One IRN request: seller from the company, buyer from the party, lines by HSN id.</summary>
    Private Function Make_Request(b As DataRow) As ReqPlGenIRN
        Dim req As New ReqPlGenIRN
        ' A blank buyer GSTIN is sent as "URP".
        Dim gstin As String = Trim(b("gstno") & String.Empty)
        req.Version = "1.1"
        req.TranDtls = New ReqPlGenIRN.TranDetails With {.TaxSch = "GST", .SupTyp = "B2B", .RegRev = "N", .IgstOnIntra = "N"}
        req.DocDtls = New ReqPlGenIRN.DocSetails With {.Typ = IIf(VoucherType = "R", "CRN", "INV"), .No = Trim(b("vcn") & String.Empty), .Dt = Format(b("date"), "dd/MM/yyyy")}
        ' Each Stcd and Pos takes the first two characters of its state text. The buyer's Pos and
        ' Stcd both come from paradd, and the buyer's Pin from paradd2.
        req.SellerDtls = New ReqPlGenIRN.SellerDetails With {.Gstin = Trim(CompGSTno & String.Empty), .LglNm = compname, .TrdNm = compname,
            .Addr1 = companyadd, .Addr2 = companyAdd1, .Loc = compcity, .Pin = Val(CompPinCode & String.Empty), .Stcd = Mid(compstate & String.Empty, 1, 2)}
        req.BuyerDtls = New ReqPlGenIRN.BuyerDetails With {.Gstin = IIf(gstin.Length > 0, gstin, "URP"), .LglNm = Trim(b("lname") & String.Empty), .TrdNm = Trim(b("lname") & String.Empty),
            .Pos = Mid(Trim(b("paradd") & String.Empty), 1, 2), .Addr1 = Trim(b("add") & String.Empty), .Addr2 = Trim(b("add1") & String.Empty), .Loc = Trim(b("city") & String.Empty),
            .Pin = Val(b("paradd2") & String.Empty), .Stcd = Mid(Trim(b("paradd") & String.Empty), 1, 2), .Ph = Trim(b("mobile") & String.Empty), .Em = Trim(b("email") & String.Empty)}
        req.DispDtls = New ReqPlGenIRN.DispatchedDetails With {.Nm = Trim(TxtDispatchFromName.Text), .Addr1 = Trim(TxtDispatchFromAdd1.Text), .Addr2 = Trim(TxtDispatchFromAdd2.Text),
            .Loc = Trim(TxtDispatchFromCity.Text), .Pin = Val(TxtDispatchFromPincode.Text), .Stcd = Mid(Trim(TxtDispatchFromState.Text), 1, 2)}
        req.ItemList = New List(Of ReqPlGenIRN.ItmList)
        Dim sl As Integer = 1
        ' Val makes the filter a plain number, for example voucher=12.
        For Each d As DataRow In dtLines.Select("voucher=" & Val(b("voucher") & String.Empty))
            Dim hsn As String = String.Empty, desc As String = Trim(d("billname") & String.Empty)
            ' The line's hsn column is an id into item_module.hsnDt, and that table's code column
            ' gives the HSN code. With no table, id 0 or no match, HsnCd stays empty. If several
            ' rows match, the last one wins.
            If item_module.hsnDt IsNot Nothing AndAlso Val(d("hsn") & String.Empty) > 0 Then
                For Each h As DataRow In item_module.hsnDt.Select("id=" & Val(d("hsn") & String.Empty))
                    hsn = Trim(h("code") & String.Empty)
                Next
            End If
            Dim qty As Double = Val(d("qty") & String.Empty)
            ' Each amount is rounded to Setting.Deci places. Math.Round sends exact halves to the
            ' even digit, so with Deci = 0, 2.5 gives 2 and 3.5 gives 4.
            Dim ass As Double = Math.Round(Val(d("ammmount") & String.Empty), Setting.Deci)
            Dim igst As Double = Math.Round(Val(d("igstt") & String.Empty), Setting.Deci)
            Dim cgst As Double = Math.Round(Val(d("cgstt") & String.Empty), Setting.Deci)
            Dim sgst As Double = Math.Round(Val(d("sgstt") & String.Empty), Setting.Deci)
            Dim cess As Double = Math.Round(Val(d("beda") & String.Empty), Setting.Deci)
            ' TotAmt and AssAmt both take the line amount, and GstRt is the sum of the three
            ' rates. For example, 100 with CGST 9 and SGST 9 gives GstRt 18 and TotItemVal 118.
            ' Unit is cut to three characters.
            req.ItemList.Add(New ReqPlGenIRN.ItmList With {.SlNo = sl.ToString, .PrdDesc = desc, .IsServc = "N", .HsnCd = hsn,
                .Qty = qty, .FreeQty = Val(d("free") & String.Empty), .Unit = Mid(d("unit") & String.Empty, 1, 3), .UnitPrice = Val(d("rate") & String.Empty),
                .TotAmt = ass, .AssAmt = ass, .GstRt = Val(d("igstp") & String.Empty) + Val(d("cgstp") & String.Empty) + Val(d("sgstp") & String.Empty),
                .IgstAmt = igst, .CgstAmt = cgst, .SgstAmt = sgst, .CesRt = Val(d("bedp") & String.Empty), .CesAmt = cess,
                .TotItemVal = ass + igst + cgst + sgst + cess,
                .BchDtls = New ReqPlGenIRN.ItmList.BatchDetails With {.Nm = Trim(d("batch") & String.Empty)}})
            sl += 1
        Next
        ' Bill totals are read from the mdis header, not summed from ItemList. CesVal adds beda
        ' and sexiamo. TotInvVal adds the credit amount to each payment column, so 700 final and
        ' 300 cash give 1000.
        req.ValDtls = New ReqPlGenIRN.ValDetails With {
            .AssVal = Math.Round(Val(b("amountt") & String.Empty) + Val(b("amounte") & String.Empty), Setting.Deci),
            .CgstVal = Math.Round(Val(b("cgstt") & String.Empty), Setting.Deci),
            .SgstVal = Math.Round(Val(b("sgstt") & String.Empty), Setting.Deci),
            .IgstVal = Math.Round(Val(b("igstt") & String.Empty), Setting.Deci),
            .CesVal = Math.Round(Val(b("beda") & String.Empty) + Val(b("sexiamo") & String.Empty), Setting.Deci),
            .TotInvVal = Math.Round(Val(b("final") & String.Empty) + Val(b("cash") & String.Empty) + Val(b("amtcard1") & String.Empty) + Val(b("amtcard2") & String.Empty) + Val(b("amtcheque") & String.Empty), Setting.Deci)}
        Return req
    End Function

    ''' <summary>Notes each bill with the dispatch-from address in eInvoice (the list of earlier addresses).</summary>
    Private Sub Save_Dispatch()
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        For Each b As DataRow In dtBills.Rows
            ' Each bill gets a new GUID as unid. Creating the same bills again therefore adds
            ' further rows, which the dispatch picker groups by name.
            Dim cm As New OleDbCommand("insert into eInvoice(unid,voucher,vcn,[date],edate,etype,fromname,fromadd1,fromadd2,fromcity,frompincode,fromstate,ceby,cedt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
            cm.Parameters.AddWithValue("@unid", Guid.NewGuid().ToString)
            cm.Parameters.AddWithValue("@voucher", Val(b("voucher") & String.Empty))
            cm.Parameters.AddWithValue("@vcn", b("vcn") & String.Empty)
            cm.Parameters.AddWithValue("@date", b("date"))
            cm.Parameters.AddWithValue("@edate", Today)
            cm.Parameters.AddWithValue("@etype", "JSON")
            cm.Parameters.AddWithValue("@fromname", Trim(TxtDispatchFromName.Text))
            cm.Parameters.AddWithValue("@fromadd1", Trim(TxtDispatchFromAdd1.Text))
            cm.Parameters.AddWithValue("@fromadd2", Trim(TxtDispatchFromAdd2.Text))
            cm.Parameters.AddWithValue("@fromcity", Trim(TxtDispatchFromCity.Text))
            cm.Parameters.AddWithValue("@frompincode", Trim(TxtDispatchFromPincode.Text))
            cm.Parameters.AddWithValue("@fromstate", Trim(TxtDispatchFromState.Text))
            ' The creator's name and the creation time are stored only in the form
            ' EncryptDecrypt.EncryptData returns.
            cm.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cm.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cm.ExecuteNonQuery()
        Next
        cn.Close()
    End Sub

    ''' <summary>Back to the bill list that opened the form.</summary>
    Private Sub Close_Me()
        Me.Close()
        ' The bill list at modTranForm(mTFind) gets back its enabled state and grid focus only
        ' when it opened this form and still exists.
        If meLoadFrom = "modifyTransactionform" AndAlso modTranForm(mTFind) IsNot Nothing Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).DGV.Enabled = True
            modTranForm(mTFind).DGV.Focus()
        End If
    End Sub

End Class

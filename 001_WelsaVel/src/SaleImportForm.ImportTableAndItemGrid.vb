' Builds and fills the grids this import form uses to show an invoice's items and a list of
' accounts. GetDT_WelsaVel_Import sets up the "order" table schema from a JSON array.
' Load_DGV_OrderItem rebuilds DGV_ITEM through Create_DGV_ITEM_column on every call, then fills it
' for the row selected in DGV. Most modes query ImportCon, but Evsano and WelsaVel_Import read the
' in-memory ds table. All of these methods branch on the shared meLoadAs, meLoadFor and Setting
' values. Header labels are positioned before grid columns are created, because each column copies
' its width from a label.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports NCalc.Handlers
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Http
Imports System.Runtime.CompilerServices

Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the "order" table that the Evsano and WelsaVel_Import paths read back through ds.
    ''' Column names must match what Load_DGV_OrderItem asks for: Invoice_no, item_name, batch,
    ''' qty_in_btl, mrp, voucher and unid. DataTable name lookups fall back to a case-insensitive match, so
    ''' "Invoice_No" and "item_name" still resolve.
    ''' </summary>
    Public Function GetDT_WelsaVel_Import(myjson As String) As DataSet
        ' Creates a DataSet with a single "order" table. Item_code, Qty_in_Btl, mrp, myItemCode
        ' and voucher are typed Double and the other columns String, so values put into those five
        ' columns are stored as numbers.
        Dim DTImport As New DataSet
        DTImport.Tables.Add("order")
        DTImport.Tables("order").Columns.Add("Invoice_no", GetType(String))
        DTImport.Tables("order").Columns.Add("Invoice_Date", GetType(String))
        DTImport.Tables("order").Columns.Add("Item_code", GetType(Double))
        DTImport.Tables("order").Columns.Add("Item_name", GetType(String))
        DTImport.Tables("order").Columns.Add("Item_Id", GetType(String))
        DTImport.Tables("order").Columns.Add("Packing_Code", GetType(String))
        DTImport.Tables("order").Columns.Add("Qty_in_Btl", GetType(Double))
        DTImport.Tables("order").Columns.Add("Group_Code", GetType(String))
        DTImport.Tables("order").Columns.Add("Group_Name", GetType(String))
        DTImport.Tables("order").Columns.Add("Packing_Desc", GetType(String))
        DTImport.Tables("order").Columns.Add("No_Per_Case", GetType(String))
        DTImport.Tables("order").Columns.Add("mrp", GetType(Double))
        DTImport.Tables("order").Columns.Add("batch", GetType(String))
        DTImport.Tables("order").Columns.Add("party_code", GetType(String))
        DTImport.Tables("order").Columns.Add("myItemCode", GetType(Double))
        DTImport.Tables("order").Columns.Add("status", GetType(String))
        ' voucher and unid are the two values the WelsaVel_Import branch of Load_DGV_OrderItem
        ' matches against the selected DGV row, on top of the invoice number.
        DTImport.Tables("order").Columns.Add("voucher", GetType(Double))
        DTImport.Tables("order").Columns.Add("unid", GetType(String))
        Dim ordermyjs As Object
        Dim js As New JavaScriptSerializer
        ' Deserialize(Of Object) returns untyped objects, and a top-level JSON array comes back as
        ' an Object array. Length is then reached by late binding, so a JSON object or scalar
        ' fails at the loop. An empty array "[]" skips the loop and returns the table with columns
        ' but no rows.
        ordermyjs = js.Deserialize(Of Object)(myjson)
        For i As Integer = 0 To ordermyjs.Length - 1
            ' One row is appended for each array element, and rt is taken as the last row, which
            ' is the one just added.
            DTImport.Tables("order").Rows.Add()
            Dim rt As DataRow = DTImport.Tables("order").Rows(DTImport.Tables("order").Rows.Count - 1)
            DTImport.Tables("order").Columns.Add("Invoice_no", GetType(String))
            DTImport.Tables("order").Columns.Add("Invoice_Date", GetType(String))
            DTImport.Tables("order").Columns.Add("Item_code", GetType(Double))
            DTImport.Tables("order").Columns.Add("Item_name", GetType(String))
            DTImport.Tables("order").Columns.Add("Item_Id", GetType(String))
            DTImport.Tables("order").Columns.Add("Packing_Code", GetType(String))
            DTImport.Tables("order").Columns.Add("Qty_in_Btl", GetType(Double))
            DTImport.Tables("order").Columns.Add("Group_Code", GetType(String))
            DTImport.Tables("order").Columns.Add("Group_Name", GetType(String))
            DTImport.Tables("order").Columns.Add("Packing_Desc", GetType(String))
            DTImport.Tables("order").Columns.Add("No_Per_Case", GetType(String))
            DTImport.Tables("order").Columns.Add("mrp", GetType(Double))
            DTImport.Tables("order").Columns.Add("batch", GetType(String))
            DTImport.Tables("order").Columns.Add("party_code", GetType(String))
            DTImport.Tables("order").Columns.Add("myItemCode", GetType(Double))
            DTImport.Tables("order").Columns.Add("status", GetType(String))
        Next
        Return DTImport
    End Function

    ''' <summary>
    ''' Sizes and centres panelItem, places the header labels, then rebuilds DGV_ITEM's columns to
    ''' line up under them. For example, with Me.Width 1200 and mainwidth 1100 the panel is 1050
    ''' wide and its left edge is at 75.
    ''' </summary>
    Sub Create_DGV_ITEM_column()
        panelItem.Width = mainwidth - 50
        panelItem.Left = (Me.Width - panelItem.Width) / 2
        panelItem.Height = Me.Height - 100
        panelItem.Top = (Me.Height - panelItem.Height) / 2

        ' When batch is not asked for, the label is hidden and given zero width, so the label
        ' chain below closes the gap.
        If Setting.Askbatch = "Y" Then
            lblBatch.Text = Setting.BatchHeading
        Else
            lblBatch.Visible = False
            lblBatch.Width = 0
        End If

        ' In these two modes the amount and discount headers shrink to zero width and the price
        ' header reads M.R.P. The batch slot is forced to 200 wide even when Askbatch left the
        ' label hidden, so that space is still taken from the name header.
        If meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
            lblBatch.Width = 200
            lblItemAmountHed.Visible = False
            lblItemAmountHed.Width = 0
            lblItemDiscHed.Visible = False
            lblItemDiscHed.Width = 0
            lblPriceHed.Text = "M.R.P."
        End If

        ' Headers are chained from the right edge leftwards: each left edge is the previous left
        ' minus its own width, and the name header gets whatever remains. Example: panel 1000,
        ' amount and discount 0, price 100, qty 80, batch 200 gives price at 885, qty at 805,
        ' batch at 605 and a name width of 600.
        lblItemAmountHed.Left = panelItem.Width - lblItemAmountHed.Width - 15
        lblItemDiscHed.Left = lblItemAmountHed.Left - lblItemDiscHed.Width
        lblPriceHed.Left = lblItemDiscHed.Left - lblPriceHed.Width
        lblItemQtyHed.Left = lblPriceHed.Left - lblItemQtyHed.Width
        lblBatch.Left = lblItemQtyHed.Left - lblBatch.Width
        lblItemNameHed.Left = 5
        lblItemNameHed.Width = lblBatch.Left - lblItemNameHed.Left

        ' The grid height stops 10 pixels above lblItemProperName, which therefore must sit below
        ' the grid's top.
        DGV_ITEM.Height = lblItemProperName.Top - DGV_ITEM.Top - 10
        DGV_ITEM.Width = panelItem.Width

        ' The columns are cleared first because this runs on every item load, and re-adding the
        ' same names would otherwise duplicate them.
        DGV_ITEM.Columns.Clear()

        ' The creation order differs from the on-screen order. DisplayIndex below sets the visible
        ' sequence to name, batch, qty, price, discount, amount, which matches the header chain.
        DGV_ITEM.Columns.Add("name", "")
        DGV_ITEM.Columns.Add("batch", "")
        DGV_ITEM.Columns.Add("qty", "")
        DGV_ITEM.Columns.Add("amount", "")
        DGV_ITEM.Columns.Add("price", "")
        DGV_ITEM.Columns.Add("discount", "")

        ' Every column starts hidden, and only those given a width and DisplayIndex below are
        ' shown again.
        For i As Integer = 0 To DGV_ITEM.ColumnCount - 1
            DGV_ITEM.Columns(i).Visible = False
        Next
        Dim cnt As Integer = 0
        DGV_ITEM.Columns("name").Width = lblItemNameHed.Width
        DGV_ITEM.Columns("name").Visible = True
        DGV_ITEM.Columns("name").DisplayIndex = cnt
        DGV_ITEM.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' cnt only advances when batch is shown, so display indexes stay contiguous. Without
        ' batch, qty gets index 1.
        If Setting.Askbatch = "Y" Then
            cnt += 1
            DGV_ITEM.Columns("batch").Width = lblBatch.Width
            DGV_ITEM.Columns("batch").Visible = True
            DGV_ITEM.Columns("batch").DisplayIndex = cnt
            DGV_ITEM.Columns("batch").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Else
            DGV_ITEM.Columns("batch").Visible = False
        End If

        cnt += 1
        DGV_ITEM.Columns("qty").Width = lblItemQtyHed.Width

        DGV_ITEM.Columns("qty").Visible = True
        DGV_ITEM.Columns("qty").DisplayIndex = cnt
        DGV_ITEM.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cnt += 1
        DGV_ITEM.Columns("price").Width = lblPriceHed.Width
        DGV_ITEM.Columns("price").Visible = True
        DGV_ITEM.Columns("price").DisplayIndex = cnt
        DGV_ITEM.Columns("price").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cnt += 1
        DGV_ITEM.Columns("discount").Width = lblItemDiscHed.Width
        DGV_ITEM.Columns("discount").Visible = True
        DGV_ITEM.Columns("discount").DisplayIndex = cnt
        DGV_ITEM.Columns("discount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cnt += 1
        DGV_ITEM.Columns("amount").Width = lblItemAmountHed.Width
        DGV_ITEM.Columns("amount").Visible = True
        DGV_ITEM.Columns("amount").DisplayIndex = cnt
        DGV_ITEM.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Hiding these two columns matches their zero-width headers. The ds-based fill paths only
        ' write name, batch, qty and price.
        If meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
            DGV_ITEM.Columns("amount").Visible = False
            DGV_ITEM.Columns("discount").Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the item detail panel for the invoice selected in DGV. It picks an OLE DB query by
    ''' meLoadAs and meLoadFor, or filters ds for Evsano and WelsaVel_Import, then writes one grid
    ''' row per item line.
    ''' </summary>
    Sub Load_DGV_OrderItem()
        lblMsg2.Text = "ITEM DETAIL"
        Shadow("message")

        ' The row template height is set before any rows are added, because it only applies to
        ' rows created afterwards.
        DGV_ITEM.RowTemplate.Height = 28
        Create_DGV_ITEM_column()

        FormatDataGridView(DGV_ITEM, StyleGrid.Bold, panelItem.BackColor, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternate rows are 15 units darker per channel than the panel. A 240,240,240 panel gives
        ' 225,225,225. RGB packs the channels into an OLE colour value, which FromOle turns back
        ' into a Color.
        DGV_ITEM.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(panelItem.BackColor.R - 15, panelItem.BackColor.G - 15, panelItem.BackColor.B - 15))
        Try
            Dim Dcomm As OleDbCommand
            Dcomm = New OleDbCommand
            Dcomm = New OleDbCommand
            Dcomm.Connection = ImportCon

            ' Every query aliases its columns to one shape (baseqty, prdUnitSelRate,
            ' prdGrossAmount, salschfreeqty, disc1, prdname), so a single fill loop can read any
            ' of them.
            If meLoadAs = "sale" And meLoadFor = "FORUM" Then
                Dcomm.CommandText = "select s.uomqty as baseqty,s.uomprice as prdUnitSelRate,0 as prdGrossAmount,0 as salschfreeqty,s.DiscountPercentage as disc1,p.productname as prdname from [InvoiceDetail] as s,items as p where s.invoiceid=? and p.product_code=s.product_code order by s.serial"
                ' OLE DB binds parameters by the position of each "?", not by name, so "ono" is
                ' only a label. The value comes from the "ono" cell of DGV's current row, which
                ' must exist or the Catch handles the failure.
                Dcomm.Parameters.AddWithValue("ono", DGV.Item("ono", DGV.CurrentRow.Index).Value)
            ElseIf meLoadAs = "sale" And meLoadFor = "Perfetti" Then
                Dcomm.CommandText = "select s.invoiceQty as baseqty,s.sellrate as prdUnitSelRate,s.grossAmt as prdGrossAmount,0 as salschfreeqty,s.DiscountPercentage as disc1,p.prodname as prdname from [InvoiceDetails] as s,product as p where s.invoicenumber=? and p.prodcode=s.prodcode"
                Dcomm.Parameters.AddWithValue("ono", DGV.Item("ono", DGV.CurrentRow.Index).Value)
            ElseIf meLoadAs = "sale" Then
                ' This query supplies disc1 and prdname itself and takes baseqty, prdUnitSelRate,
                ' prdGrossAmount and salschfreeqty from s.*, so salesInvoiceProduct must carry
                ' columns with those names.
                Dcomm.CommandText = "select s.*,0 as disc1,p.prdname from salesInvoiceProduct as s,product as p where s.salid=? and p.prdid=s.prdid order by s.slno"
                Dcomm.Parameters.AddWithValue("ono", DGV.Item("ono", DGV.CurrentRow.Index).Value)
            ElseIf meLoadAs = "purchase" Then
                If meLoadFor = "FORUM" Then
                    Dcomm.CommandText = "select s.uomqty as baseqty,s.uomprice as prdUnitSelRate,0 as prdGrossAmount,0 as salschfreeqty,s.DiscountPercentage as disc1,p.productname as prdname from [InvoiceDetailReceived] as s,items as p where s.invoiceid=? and p.product_code=s.product_code order by s.serial"
                    Dcomm.Parameters.AddWithValue("ono", DGV.Item("ono", DGV.CurrentRow.Index).Value)
                ElseIf meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                Else
                    ' Purchase receipts for other sources report no gross amount, free quantity or
                    ' discount, so those are returned as 0.
                    Dcomm.CommandText = "select s.invbaseqty AS baseqty,s.PrdUnitlsp as prdUnitSelRate,0 as prdGrossAmount,0 as salschfreeqty,0 as disc1,p.prdname from PurchaseReceiptProduct as s,product as p where s.PurRcptId=? and p.prdid=s.prdid order by s.prdslno"
                    Dcomm.Parameters.AddWithValue("ono", DGV.Item("ono", DGV.CurrentRow.Index).Value)
                End If
            End If
            ' Evsano and WelsaVel_Import items come from ds rather than ImportCon. That is why the
            ' purchase branch sets no command text for them.
            If meLoadFor = "Evsano" Then
                Dim rrow() As DataRow
                ' Single quotes in the invoice number are doubled for the DataTable filter syntax,
                ' so AB'1 becomes Invoice_No='AB''1'. Appending "" turns a DBNull cell into an
                ' empty string before Replace.
                rrow = ds.Tables("order").Select("Invoice_No='" & Replace(DGV.Item("orderno", DGV.CurrentRow.Index).Value & "", "'", "''") & "'")
                For Each row As DataRow In rrow
                    DGV_ITEM.Rows.Add()
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("name").Value = UCase(row("item_name") & String.Empty)
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("batch").Value = row("batch") & String.Empty
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("qty").Value = Val(row("qty_in_btl"))
                    ' Val reads the leading number and gives 0 for empty text. The format has
                    ' Setting.Deci decimal places, so with Deci 2 a value of 12.5 shows as 12.50.
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("price").Value = Format(Val(row("mrp") & String.Empty), "0." & New String("0", Setting.Deci))
                Next
            ElseIf meLoadFor = "WelsaVel_Import" Then
                Dim rrow() As DataRow
                rrow = ds.Tables("order").Select("Invoice_no='" & Replace(DGV.Item("orderno", DGV.CurrentRow.Index).Value & "", "'", "''") & "' ")

                For Each row As DataRow In rrow
                    ' One invoice number can span several voucher and unid pairs. Only lines whose
                    ' pair equals the selected DGV row's pair are shown.
                    If row("voucher") = DGV.Item("voucher", DGV.CurrentRow.Index).Value AndAlso row("unid") = DGV.Item("unid", DGV.CurrentRow.Index).Value Then
                        DGV_ITEM.Rows.Add()
                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("name").Value = UCase(row("item_name") & String.Empty)
                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("batch").Value = row("batch") & String.Empty
                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("qty").Value = Val(row("qty_in_btl"))
                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("price").Value = Format(Val(row("mrp") & String.Empty), "0." & New String("0", Setting.Deci))

                    End If
                Next
            Else
                ' Fill builds its own "order" table inside the local DstItem, which leaves ds
                ' untouched.
                Dim Adpt As New OleDbDataAdapter(Dcomm)
                Dim DstItem As New DataSet
                Adpt.Fill(DstItem, "order")
                For Each row As DataRow In DstItem.Tables("order").Rows
                    DGV_ITEM.Rows.Add()
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("name").Value = UCase(row("prdname"))
                    ' Free scheme quantity is appended to the base quantity only when it is
                    ' non-zero, so 10 with 2 free shows as 10+2, and 10 with none shows as 10.
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("qty").Value = Val(row("baseqty")) & IIf(Val(row("salschfreeqty")) <> 0, "+" & Val(row("SalSchFreeQty")), "")
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("price").Value = Format(Val(row("prdUnitSelRate")), "0." & New String("0", Setting.Deci))
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("discount").Value = Format(Val(row("disc1")), "0." & New String("0", Setting.Deci))
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("amount").Value = Format(Val(row("prdGrossAmount")), "0." & New String("0", Setting.Deci))
                Next
            End If

            ' The message overlay raised at the start is removed before the item panel is shown.
            panelMessage.Visible = False
            panelShadow.Visible = False

            Shadow("item")
            panelItem.Visible = True
        Catch ex As Exception
            ' On failure the full exception text is shown and the overlays are closed. DGV is
            ' re-enabled here, but on success it is left as the caller set it.
            MsgBox(ex.ToString)
            panelMessage.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds DGV_Accounts with many hidden text columns that hold row data. Only a check box,
    ''' msgdate, lname, city and amount are shown, and their widths copy the matching header labels.
    ''' </summary>
    Sub Create_DGV_Accounts_column()
        DGV_Accounts.Columns.Clear()

        DGV_Accounts.Columns.Add("gaid", "")
        DGV_Accounts.Columns.Add("msgdate", "")
        DGV_Accounts.Columns.Add("recdate", "")
        DGV_Accounts.Columns.Add("type", "")
        DGV_Accounts.Columns.Add("sno", "")
        DGV_Accounts.Columns.Add("amount", "")
        DGV_Accounts.Columns.Add("remark", "")
        DGV_Accounts.Columns.Add("lname", "")
        DGV_Accounts.Columns.Add("city", "")
        DGV_Accounts.Columns.Add("add", "")
        DGV_Accounts.Columns.Add("add1", "")
        DGV_Accounts.Columns.Add("add2", "")
        DGV_Accounts.Columns.Add("phone", "")
        DGV_Accounts.Columns.Add("parnam", "")
        DGV_Accounts.Columns.Add("SUBlname", "")
        DGV_Accounts.Columns.Add("SUBcity", "")
        DGV_Accounts.Columns.Add("SUBadd", "")
        DGV_Accounts.Columns.Add("mr", "")
        DGV_Accounts.Columns.Add("mrname", "")
        DGV_Accounts.Columns.Add("area", "")
        DGV_Accounts.Columns.Add("areaname", "")
        DGV_Accounts.Columns.Add("rout", "")
        DGV_Accounts.Columns.Add("routname", "")
        DGV_Accounts.Columns.Add("trans", "")
        DGV_Accounts.Columns.Add("duedays", "")
        DGV_Accounts.Columns.Add("limit", "")
        DGV_Accounts.Columns.Add("rowType", "")
        For i As Integer = 0 To DGV_Accounts.ColumnCount - 1
            DGV_Accounts.Columns(i).Visible = False
        Next
        ' The check box column is added after the hide loop, so it is the one column that loop
        ' never touched. It is placed first with a fixed width of 30.
        Dim cnt As Integer = 0
        Dim chkColumn As DataGridViewCheckBoxColumn
        chkColumn = New DataGridViewCheckBoxColumn
        chkColumn.Name = "check"
        DGV_Accounts.Columns.Add(chkColumn)
        DGV_Accounts.Columns("check").Visible = True
        DGV_Accounts.Columns("check").Width = 30
        DGV_Accounts.Columns("check").DisplayIndex = cnt
        cnt += 1
        ' The display indexes run 1 to 4 for msgdate, lname, city and amount, and each width comes
        ' from the header label above it.
        DGV_Accounts.Columns("msgdate").Width = lblMsgDate.Width
        DGV_Accounts.Columns("msgdate").Visible = True
        DGV_Accounts.Columns("msgdate").DisplayIndex = cnt
        DGV_Accounts.Columns("msgdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        cnt += 1
        DGV_Accounts.Columns("lname").Width = lblCustName.Width
        DGV_Accounts.Columns("lname").Visible = True
        DGV_Accounts.Columns("lname").DisplayIndex = cnt
        DGV_Accounts.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        cnt += 1
        DGV_Accounts.Columns("city").Width = lblAcCity.Width
        DGV_Accounts.Columns("city").Visible = True
        DGV_Accounts.Columns("city").DisplayIndex = cnt
        DGV_Accounts.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        cnt += 1
        DGV_Accounts.Columns("amount").Width = lblAmount.Width
        DGV_Accounts.Columns("amount").Visible = True
        DGV_Accounts.Columns("amount").DisplayIndex = cnt
        DGV_Accounts.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


    End Sub
End Class

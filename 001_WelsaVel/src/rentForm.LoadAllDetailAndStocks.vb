' Loads a saved rent entry back into the form, and pushes an entry's lines into stock.
' Load_AllDetail reads the mdis header for the current type and entry number, then the dis lines
' under that header's voucher, then its payment vouchers. It fills the header fields, DGV and
' DGV_Payment, and counts issued, received and booked lines in the shared isu, rec and bk fields
' before Calculate_Net runs. rentUpdate_Stocks reads the dis lines of myVoucherNo, negates each
' quantity for a delete, and hands the table to rentupdate_StockDis.
Imports System.Data.OleDb

Partial Public Class rentForm
    Inherits System.Windows.Forms.Form


    Public Sub Load_AllDetail(ByVal entryno As String)
        ''  CALL THIS SUB AFTER ADD_ROW( , ) SUB
        isu = 0 : rec = 0 : bk = 0
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim sql As String, da As OleDbDataAdapter
        Dim ds As DataSet
        ' Nothing is read for a fresh booking: a Booking task loads only when opened from the
        ' modify list. The query takes the type from myMdisType and the number from txtEntryNo,
        ' and joins ledgername for the party name and city.
        If txtTask.Text <> "Booking" Or meLoadAs = "modify" Then
            sql = "select m.*,l.lname,l.city from mdis as m,ledgername as l where m.type=? and m.challan=? and l.id=m.codep "
            da = New OleDbDataAdapter(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("@type", myMdisType & "")
            da.SelectCommand.Parameters.AddWithValue("@challan", txtEntryNo.Text & "")
            ds = New DataSet
            da.Fill(ds, "mdis")
            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim vRow As DataRow = ds.Tables("mdis").Rows(0)
                ' The entry-by and entry-date stamps are stored encrypted and are decrypted before
                ' being kept in the form's fields.
                myEntryby = DecryptData(vRow("ceby") & String.Empty)
                myEntryDate = DecryptData(vRow("cedt") & String.Empty)
                myVoucherNo = vRow("voucher")
                myEntryNo = vRow("challan")
                txtEntryDate.Text = Format(Convert.ToDateTime(vRow("chdate")), "dd-MM-yyyy HH:mm")
                txtStatus.Text = vRow("status")
                myPartyCode = vRow("codep")
                myPartyName = vRow("lname")
                myCustCode = vRow("ccode") & ""
                myPartyCity = vRow("city") & ""
                txtPartyName.Text = myPartyName

                ' The mr column holds an optional ledgername id. When it is empty no lookup runs,
                ' and txtMR shows whatever myMrName already holds.
                myMrCode = vRow("mr") & ""
                If myMrCode.Length > 0 Then
                    Dim cmd As New OleDbCommand
                    cmd.Connection = cn
                    cmd.CommandText = "select lname from ledgername where id=? "
                    cmd.Parameters.AddWithValue("@id", myMrCode)
                    Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                    Dim ds1 As DataSet = New DataSet
                    da1.Fill(ds1, "mr")
                    ' If several ledger rows share the id, the last one read wins. If none match,
                    ' myMrName is left unchanged.
                    For Each row As DataRow In ds1.Tables("mr").Rows
                        myMrName = row("lname")
                    Next
                End If
                txtMR.Text = myMrName & ""
                txtPatName.Text = vRow("gene1")
                txtMobile.Text = vRow("gene2")
                txtAddPat.Text = vRow("gene3")
                txtRemark.Text = vRow("remark2")
                ' The subtotal is taken from the saved amountp only when otheffect1 is Y;
                ' otherwise txtSubTotal keeps its current text.
                If vRow("otheffect1") = "Y" Then
                    checked.Checked = True
                    txtSubTotal.Text = Format(vRow("amountp"), "0.00")
                End If
                txtDisPer.Text = Format(vRow("addis"), "0.00")
                txtDisAmo.Text = Format(vRow("addisamo"), "0.00")
                txtSecurity.Text = Format(vRow("othamt1"), "0.00")

                ' The lines are the dis rows of this type and entry number under the header's
                ' voucher, leaving out rows flagged 5. probat supplies the barcode for the item
                ' code and batch, and items supplies the bill name.
                sql = "select d.*,b.barcode,i.billname from dis as d,probat as b,items as i where d.flg=? and d.flag<>'5' and d.vcn=? and b.code=d.code and b.batchno=d.batch and i.code=d.code AND d.voucher=?"
                Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(sql, cn)
                da2.SelectCommand.Parameters.AddWithValue("@flg", myMdisType & "")
                da2.SelectCommand.Parameters.AddWithValue("@vcn", txtEntryNo.Text & "")
                da2.SelectCommand.Parameters.AddWithValue("@voucher", vRow("voucher"))
                Dim ds2 As DataSet = New DataSet
                da2.Fill(ds2, "dis")
                DGV.Rows.Clear()
                ' i counts the rows added since the clear and picks the row whose style is set.
                Dim i As Integer = 0

                For Each row As DataRow In ds2.Tables("dis").Rows
                    DGV.Rows.Add()
                    DGV.Rows(DGV.Rows.Count - 1).Cells("barcode").Value = row("barcode")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = row("billname")
                    ' clmqty holds the line's state. A value of 3 means issued and received
                    ' (struck through in green), 2 means issued only (italic red), and anything
                    ' else is booked and counted in bk. For example, two lines at 3 and one at 1
                    ' give isu 2, rec 2 and bk 1 before the task ticks below.
                    If row("clmqty") = 3 Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = True
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = True
                        DGV.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                        DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                        isu += 1
                        rec += 1
                    ElseIf row("clmqty") = 2 Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = True
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = False
                        DGV.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Italic)
                        DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                        isu += 1
                    Else
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = False
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = False
                        bk += 1
                    End If
                    DGV.Rows(DGV.Rows.Count - 1).Cells("size").Value = row("batch")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("qty").Value = row("qty")
                    ' The mfd and exp columns fill the delDate and recDate cells, shown as
                    ' day-month-year with hours and minutes.
                    DGV.Rows(DGV.Rows.Count - 1).Cells("delDate").Value = Format(Convert.ToDateTime(row("mfd")), "dd-MM-yyyy HH:mm")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("recDate").Value = Format(Convert.ToDateTime(row("exp")), "dd-MM-yyyy HH:mm")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = Format(row("rate_qty"), "0.00")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("sno").Value = row("misc1")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = row("code")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("mes").Value = row("rem1")
                    ' In an Issue task every loaded item is ticked as issued. In a Receive task
                    ' only items already ticked as issued get the receive tick. An item counted
                    ' above as issued or received is not counted again.
                    If txtTask.Text = "Issue" And DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = False Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = True
                        ' A booked line already counted in bk stays counted there as well.
                        isu += 1
                    ElseIf txtTask.Text = "Receive" And DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = True And DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = False Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = True
                        rec += 1
                    End If
                    i += 1
                Next
                Enable_Disable_All(True)
                txtItemBarcode.Focus()


                ' Payments are the vouchers rows posted to pcode 2001 under this entry's voucher.
                ' DGV_Payment is cleared only when at least one row is found, so an entry with no
                ' payments leaves the grid's earlier rows in place.
                sql = "select e_date,debit,credit,remark1 from vouchers where pcode='2001' and voucher=?"
                da = New OleDbDataAdapter(sql, cn)
                da.SelectCommand.Parameters.AddWithValue("@voucher", myVoucherNo)
                ds = New DataSet
                da.Fill(ds, "voucher")
                If ds.Tables("voucher").Rows.Count > 0 Then
                    DGV_Payment.Rows.Clear()
                    For Each row As DataRow In ds.Tables("voucher").Rows
                        DGV_Payment.Rows.Add()
                        DGV_Payment.Item("pdate", DGV_Payment.Rows.Count - 1).Value = Format(Convert.ToDateTime(row("e_date")), "dd-MMM-yyyy")
                        ' The sides are swapped for display: a credit amount goes into the debit
                        ' column, otherwise the debit amount goes into credit. Setting.Deci sets
                        ' the decimals, so 2 gives the format 0.00 and 1234.5 shows as 1234.50.
                        If Val(row("credit")) > 0 Then
                            DGV_Payment.Item("debit", DGV_Payment.Rows.Count - 1).Value = Format(Val(row("credit")), "0." & New String("0", Setting.Deci))
                        Else
                            DGV_Payment.Item("credit", DGV_Payment.Rows.Count - 1).Value = Format(Val(row("debit")), "0." & New String("0", Setting.Deci))
                        End If
                        ' Moving the current cell to each new row leaves the selection on the last
                        ' payment read.
                        DGV_Payment.CurrentCell = DGV_Payment.Rows(DGV_Payment.Rows.Count - 1).Cells("pdate")
                        DGV_Payment.Item("remark", DGV_Payment.Rows.Count - 1).Value = row("remark1")
                    Next
                End If
                ' The net and the advance follow the lines and payments read; an entry from the modify
                ' list first offers what to do with it.
                Calculate_Net()
                ' From the modify list, the inputs enabled above are disabled again and Shadow is
                ' called with modify before focus goes to btnModifyModify.
                If meLoadAs = "modify" Then
                    Enable_Disable_All(False)
                    Call Shadow("modify")
                    btnModifyModify.Focus()
                End If
            Else
                MsgBox("Entry not found, Please try Again")

            End If
        End If
        ' Reached on every normal return, including a Booking task where nothing was read.
        cn.Close()
    End Sub

    ''' <summary>
    ''' typ selects the direction: del negates each quantity before the lines go to
    ''' rentupdate_StockDis, and any other value passes them as read. The rows are chosen by
    ''' myVoucherNo.
    ''' </summary>
    Private Sub rentUpdate_Stocks(ByVal typ As String, ByVal vch As Double)
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from dis where voucher=?"
        cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim readrows As DataTable = New DataTable
        da.Fill(readrows)
        ' The connection closes once the rows are in the DataTable, so the negation and the stock
        ' call work on the in-memory table.
        cn.Close()
        If typ = "del" Then
            For Each row As DataRow In readrows.Rows
                ' For example, a qty of 3 becomes -3, and 0 stays 0.
                row("qty") = Val(row("qty")) * -1
            Next
        End If
        rentupdate_StockDis(readrows)

    End Sub

End Class

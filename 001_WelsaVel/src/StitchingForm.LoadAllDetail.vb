' Loads a saved stitching entry into the form and prepares stock changes for an entry's voucher.
' Load_AllDetail reads the header row from mdis, joined with ledgername, by entry type and
' challan, and fills the party, patient, remark and discount fields. It then loads the entry's
' dress lines from dis into DGV, tallying lines in the shared counters isu, rec and bk. Next it
' loads payments from vouchers into DGV_Payment and recalculates the net. rentUpdate_Stocks reads
' every dis row of myVoucherNo and hands them to rentupdate_StockDis, with quantities negated for
' a delete.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports MaterialSkin
Imports QuasaVio
Imports CaldaTro
Imports OfficeOpenXml
Partial Public Class StitchingForm
    Inherits System.Windows.Forms.Form

    Public Sub Load_AllDetail(ByVal entryno As String)
        ' The counters restart at zero on each call so the tallies reflect only the lines loaded
        ' now, even when the form is reloaded.
        isu = 0 : rec = 0 : bk = 0
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim sql As String
        ' Loading runs when the task is not a booking, or when the entry is opened for modify;
        ' otherwise only the counters are reset. The challan comes from txtEntryNo.Text.
        If txtTask.Text <> "Booking" Or meLoadAs = "modify" Then
            sql = "select m.*,l.lname,l.city from mdis as m,ledgername as l where m.type=? and m.challan=? and l.id=m.codep "
            Dim da As New OleDbDataAdapter(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("@type", If(myMdisType, ""))
            da.SelectCommand.Parameters.AddWithValue("@challan", If(txtEntryNo.Text, ""))
            Dim ds As New DataSet
            da.Fill(ds, "mdis")
            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables("mdis").Rows(0)
                ' Concatenating String.Empty turns a DBNull column into an empty string before it
                ' is decrypted.
                myEntryby = DecryptData(dr("ceby") & String.Empty)
                myEntryDate = DecryptData(dr("cedt") & String.Empty)
                myVoucherNo = dr("voucher")
                myEntryNo = dr("challan")
                txtEntryDate.Text = Format(Convert.ToDateTime(dr("chdate")), "dd-MM-yyyy HH:mm")
                txtStatus.Text = dr("status")
                myPartyCode = dr("codep")
                myPartyName = dr("lname")
                myCustCode = dr("ccode") & ""
                myPartyCity = dr("city") & ""

                txtPartyName.Text = myPartyName
                myMrCode = dr("mr") & ""
                ' The MR name is looked up only when the entry has an MR code; if several ledger
                ' rows match, the last one read wins.
                If myMrCode.Length > 0 Then

                    Dim cm = New OleDbCommand
                    cm.Connection = cn
                    cm.CommandText = "select lname from ledgername where id=? "
                    cm.Parameters.AddWithValue("@id", myMrCode)
                    Dim ad = New OleDbDataAdapter(cm)
                    Dim dss = New DataSet
                    ad.Fill(dss, "mr")
                    For Each dro As DataRow In dss.Tables("mr").Rows
                        myMrName = dro("lname")
                    Next
                End If
                ' If myMrName is still Nothing, the box is shown empty.
                txtMR.Text = If(myMrName, "")
                txtPatName.Text = dr("gene1")
                txtMobile.Text = dr("gene2")
                txtAddPat.Text = dr("gene3")
                txtRemark.Text = dr("remark2")
                ' When otheffect1 is "Y", the box is ticked and the stored amountp is shown as the
                ' subtotal.
                If dr("otheffect1") = "Y" Then
                    checked.Checked = True
                    txtSubTotal.Text = Format(dr("amountp"), "0.00")
                End If
                txtDisPer.Text = Format(dr("addis"), "0.00")
                txtDisAmo.Text = Format(dr("addisamo"), "0.00")
                txtSecurity.Text = Format(dr("othamt1"), "0.00")
                ' Lines must match the header's type, challan and voucher; lines whose flag is '5'
                ' are left out, and each line picks up its item bill name and its tailor's ledger
                ' name through dsm.
                sql = "select d.*,i.billname,l.lname from dis as d,items as i,ledgername as l where d.flg=? and d.flag<>'5' and d.vcn=? and i.code=d.code and l.id=d.dsm and d.voucher=?"
                Dim de As New OleDbDataAdapter(sql, cn)
                de.SelectCommand.Parameters.AddWithValue("@flg", If(myMdisType, ""))
                de.SelectCommand.Parameters.AddWithValue("@vcn", If(txtEntryNo.Text, ""))
                de.SelectCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
                Dim dnw As New DataSet
                de.Fill(dnw, "dis")
                DGV.Rows.Clear()
                Dim j As Integer = 0
                For Each dkr As DataRow In dnw.Tables("dis").Rows
                    DGV.Rows.Add()
                    DGV.Rows(DGV.Rows.Count - 1).Cells("dress").Value = dkr("billname")
                    ' clmqty 3 marks a dress issued and received, 2 issued only, and any other
                    ' value neither. For example, lines with clmqty 3, 2 and 1 end with isu=2,
                    ' rec=1 and bk=1.
                    If dkr("clmqty") = 3 Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = True
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = True
                        DGV.Rows(j).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Strikeout)
                        DGV.Rows(j).DefaultCellStyle.ForeColor = Color.Green
                        isu += 1 : rec += 1
                    ElseIf dkr("clmqty") = 2 Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = True
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = False
                        DGV.Rows(j).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Italic)
                        DGV.Rows(j).DefaultCellStyle.ForeColor = Color.Red
                        isu += 1
                    Else
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkIssue").Value = False
                        DGV.Rows(DGV.Rows.Count - 1).Cells("chkRec").Value = False
                        bk += 1
                    End If
                    ' Delivery and trial dates are kept with the hour and minute, the amount with
                    ' two decimals.
                    DGV.Rows(DGV.Rows.Count - 1).Cells("qty").Value = dkr("qty")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("delDate").Value = Format(Convert.ToDateTime(dkr("exp")), "dd-MM-yyyy HH:mm")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("trialDate").Value = Format(Convert.ToDateTime(dkr("mfd")), "dd-MM-yyyy HH:mm")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = Format(dkr("rate_qty"), "0.00")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("sno").Value = dkr("misc1")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = dkr("code")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("mes").Value = dkr("rem1")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("dsm").Value = dkr("dsm")
                    DGV.Rows(DGV.Rows.Count - 1).Cells("tailor").Value = dkr("lname")
                    j += 1
                Next
                ' The controls are enabled so the loaded entry can be edited.
                Enable_Disable_All(True)
                txtDress.Focus()
                'Payment fetching
                sql = "select e_date,debit,credit,remark1 from vouchers where pcode='2001' and voucher=?"
                Dim dat As New OleDbDataAdapter(sql, cn)
                dat.SelectCommand.Parameters.AddWithValue("@voucher", myVoucherNo)
                Dim dst As New DataSet
                dat.Fill(dst, "voucher")

                ' The payment grid is cleared only when at least one payment row is found.
                If dst.Tables("voucher").Rows.Count > 0 Then
                    DGV_Payment.Rows.Clear()
                    For Each drv As DataRow In dst.Tables("voucher").Rows
                        DGV_Payment.Rows.Add()

                        DGV_Payment.Item("pdate", DGV_Payment.Rows.Count - 1).Value = Format(Convert.ToDateTime(drv("e_date")), "dd-MMM-yyyy")
                        ' Values are placed in the opposite column: a credit goes under debit and
                        ' a debit under credit. The decimals follow Setting.Deci, so with Deci=2
                        ' the mask is "0.00" and 1500 shows as 1500.00.
                        If Val(drv("credit")) > 0 Then
                            DGV_Payment.Item("debit", DGV_Payment.Rows.Count - 1).Value = Format(Val(drv("credit")), "0." & New String("0", Setting.Deci))
                        Else
                            DGV_Payment.Item("credit", DGV_Payment.Rows.Count - 1).Value = Format(Val(drv("debit")), "0." & New String("0", Setting.Deci))
                        End If
                        ' The current cell moves to the row just added.
                        DGV_Payment.CurrentCell = DGV_Payment.Rows(DGV_Payment.Rows.Count - 1).Cells("pdate")
                        DGV_Payment.Item("remark", DGV_Payment.Rows.Count - 1).Value = drv("remark1")
                    Next
                End If
                ' The net and the advance follow the lines and payments read; an entry from the modify
                ' list first offers what to do with it.
                Calculate_Net()
                If meLoadAs = "modify" Then
                    Enable_Disable_All(False)
                    Call Shadow("modify")
                    btnModifyModify.Focus()
                End If
            Else
                ' The connection is closed before leaving early.
                MsgBox("Entry not found, Please try Again")
                cn.Close() : Exit Sub
            End If
        End If
        cn.Close()
    End Sub
    ''' <summary>
    ''' Reloads the dis rows of myVoucherNo (not vch) and passes them to rentupdate_StockDis. The
    ''' connection is closed before the rows are processed. For typ "del", each quantity is negated
    ''' in memory, so 3 is passed as -3; any other typ passes the rows unchanged.
    ''' </summary>
    Private Sub rentUpdate_Stocks(ByVal typ As String, ByVal vch As Double)
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from dis where voucher=?"
        cmd.Parameters.AddWithValue("@voucher", Me.myVoucherNo)
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        If typ = "del" Then
            For Each dr As DataRow In dt.Rows
                dr("qty") = Val(dr("qty")) * -1
            Next
        End If
        rentupdate_StockDis(dt)
    End Sub

End Class

' Writes the extra detail fields entered on this form back to the mdis row of the current voucher.
' It then replaces that voucher's attech rows with the file names listed in DGV. Last, it copies
' the saved values into the form that opened this one. All statements share one OleDb connection
' that update_Transaction_otherDetail opens and closes itself. The copy to the calling form runs
' only after every database write has finished, and meLoadAs decides which form receives it. Any
' exception stops the sequence where it occurs, closes the connection and shows the exception text
' in a message box.
Imports System.Data.OleDb
Partial Class transaction_OtherDetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public WithEvents text boxes that the update routine reads. WithEvents lets Handles clauses
    ''' in the class bind to their events.
    ''' </summary>
    Public WithEvents txtOriginCountry As TextBox
    Public WithEvents txtPayment As TextBox
    Public WithEvents txtDestCountry As TextBox
    Public WithEvents txtFlighNo As TextBox
    Public WithEvents txtFinalCountry As TextBox
    Public WithEvents txtPortOfDischarge As TextBox
    Public WithEvents txtBLNo As TextBox
    Public WithEvents txtGrossWeight As TextBox
    Public WithEvents txtLCNo As TextBox
    Public WithEvents txtFOB As TextBox
    Public WithEvents txtInsurence As TextBox
    Public WithEvents txtEWAYBillNo As TextBox
    Public WithEvents txtInvoiceNo As TextBox
    Public WithEvents txtInvReason As TextBox
    Public WithEvents TxtDrvMobile As TextBox
    Public WithEvents TxtVehicleNo As TextBox
    Public WithEvents TxtEInvoiceNo As TextBox
    Public WithEvents TxtEInvoiceIRN As TextBox

    ''' <summary>
    ''' The work runs in a fixed order: one UPDATE, then a delete and re-insert of attachments, then
    ''' the copy back to the caller. An exception partway through leaves the statements that already
    ''' ran in place.
    ''' </summary>
    Private Sub update_Transaction_otherDetail()
        Dim gCon As OleDbConnection, ggCmd As OleDbCommand
        Try

            ' gCon is assigned only here, so if construction or Open fails, the Catch sees gCon as
            ' Nothing or as a closed connection.
            gCon = New OleDbConnection With {.ConnectionString = connectionString}
            gCon.Open()
            ggCmd = New OleDbCommand() With {.Connection = gCon}
            ' OleDb binds ? placeholders by position and ignores parameter names. The AddWithValue
            ' calls below must therefore follow this column order exactly, and the final ? comes
            ' from the clause appended next. The voucher value is concatenated into the text
            ' rather than bound.
            ggCmd.CommandText = "Update mdis set form=?,formno=?,duedays=?,ewaybill=?,ewaybillDate=?,eInvoiceNo=?,eInvoiceDate=?,IRN=?,transport=?,docu1=?,docu2=?,lrno=?,lrda=?,nocs=?,pm=?,book=?,orn=?,odate=?,remark1=?,remark2=?,remark3=?,remark4=?,isuedate=?,remodate=?,salinvno=?,salinvdt=?,crnorem=?,expPayment=?, expLCNo=?, expOriginCountry=?, expDestCountry=?, expPortLoading=?, expPortDischarge=?, expPreCariage=?, expPlaceReceipt=?, expFinalDest=?, expBLNo=?, expGrossWgt=?, expFlighNo=?, expFOB=?, expInsur=?, expRemark5=? where voucher=" & myVoucher & " "

            ' meChallan picks whether myEntryno is matched against the challan column or the vcn
            ' column. Either way, the clause adds exactly one more placeholder.
            If meChallan Then
                ggCmd.CommandText = ggCmd.CommandText & " and challan=? "
            Else
                ggCmd.CommandText = ggCmd.CommandText & " and vcn=? "
            End If
            ggCmd.Parameters.AddWithValue("@form", txtForm.Text)
            ggCmd.Parameters.AddWithValue("@formno", txtFormNo.Text)
            ggCmd.Parameters.AddWithValue("@duedays", txtDueDays.Text)
            ggCmd.Parameters.AddWithValue("@ewaybill", txtEWAYBillNo.Text)
            ' A date that does not parse is stored as DBNull instead of raising an error. For
            ' example, an empty box or "31/02/2023" gives NULL in ewaybillDate.
            If IsDate(TxtEWayDate.Text) Then ggCmd.Parameters.AddWithValue("@ewaybilldate", Convert.ToDateTime(TxtEWayDate.Text)) Else ggCmd.Parameters.AddWithValue("@ewaybilldate", DBNull.Value)
            ggCmd.Parameters.AddWithValue("@eInvoiceNo", TxtEInvoiceNo.Text)
            If IsDate(TxtEInvoiceDate.Text) Then ggCmd.Parameters.AddWithValue("@eInvoiceDate", Convert.ToDateTime(TxtEInvoiceDate.Text)) Else ggCmd.Parameters.AddWithValue("@eInvoiceDate", DBNull.Value)
            ggCmd.Parameters.AddWithValue("@IRN", TxtEInvoiceIRN.Text)
            ggCmd.Parameters.AddWithValue("@transport", txtTransport.Text)
            ggCmd.Parameters.AddWithValue("@docu1", TxtVehicleNo.Text)
            ggCmd.Parameters.AddWithValue("@docu2", TxtDrvMobile.Text)
            ggCmd.Parameters.AddWithValue("@lrno", txtGrNo.Text)
            ' Unlike the other dates, the GR date is converted without an IsDate check. Text that
            ' is not a date throws here, before ExecuteNonQuery, so mdis is left unchanged and the
            ' Catch reports the error.
            ggCmd.Parameters.AddWithValue("@lrda", Convert.ToDateTime(txtGrDate.Text))
            ggCmd.Parameters.AddWithValue("@nocs", txtCases.Text)
            ggCmd.Parameters.AddWithValue("@pm", txtPM.Text)
            ggCmd.Parameters.AddWithValue("@book", txtOrderBookBy.Text)
            ggCmd.Parameters.AddWithValue("@orn", txtOrderNo.Text)
            ' An empty order date falls back to myDate rather than NULL. Non-empty text that is
            ' not a date still throws in Convert.ToDateTime.
            If txtOrderDate.TextLength > 0 Then
                ggCmd.Parameters.AddWithValue("@odate", Convert.ToDateTime(txtOrderDate.Text))
            Else
                ggCmd.Parameters.AddWithValue("@odate", myDate)
            End If
            ' These parameter names are not spelled like the column names, which has no effect
            ' because binding is positional.
            ggCmd.Parameters.AddWithValue("@reamrk1", txtRemark1.Text)
            ggCmd.Parameters.AddWithValue("@reamrk2", txtRemark2.Text)
            ggCmd.Parameters.AddWithValue("@reamrk3", txtRemark3.Text)
            ggCmd.Parameters.AddWithValue("@reamrk4", txtRemark4.Text)
            ' Mid keeps at most the first 49 characters. A 60-character issue time is saved as its
            ' first 49, and shorter text is saved whole.
            ggCmd.Parameters.AddWithValue("@isuedate", Mid(txtIssueTime.Text, 1, 49))
            ggCmd.Parameters.AddWithValue("@remodate", Mid(txtDispTime.Text, 1, 49))
            ggCmd.Parameters.AddWithValue("@salinvno", txtInvoiceNo.Text)
            ' As with the other guarded dates, an unparseable sale invoice date becomes NULL in
            ' salinvdt.
            If IsDate(txtInvoiceDate.Text) Then ggCmd.Parameters.AddWithValue("@salinvdt", Convert.ToDateTime(txtInvoiceDate.Text)) Else ggCmd.Parameters.AddWithValue("@salinvdt", DBNull.Value)
            ggCmd.Parameters.AddWithValue("@crnorem", txtInvReason.Text)
            ggCmd.Parameters.AddWithValue("@expPayment", txtPayment.Text)
            ggCmd.Parameters.AddWithValue("@expLCNo", txtLCNo.Text)
            ggCmd.Parameters.AddWithValue("@expOriginCountry", txtOriginCountry.Text)
            ggCmd.Parameters.AddWithValue("@expDestCountry", txtDestCountry.Text)
            ggCmd.Parameters.AddWithValue("@expPortLoading", txtPortOfLoading.Text)
            ggCmd.Parameters.AddWithValue("@expPortDischarge", txtPortOfDischarge.Text)
            ggCmd.Parameters.AddWithValue("@expPreCariage", txtPreCarriageBy.Text)
            ggCmd.Parameters.AddWithValue("@expPlaceReceipt", txtPlaceOfReceipt.Text)
            ggCmd.Parameters.AddWithValue("@expFinalDest", txtFinalCountry.Text)
            ggCmd.Parameters.AddWithValue("@expBLNo", txtBLNo.Text)
            ggCmd.Parameters.AddWithValue("@expGrossWgt", txtGrossWeight.Text)
            ggCmd.Parameters.AddWithValue("@expFlighNo", txtFlighNo.Text)
            ggCmd.Parameters.AddWithValue("@expFOB", txtFOB.Text)
            ggCmd.Parameters.AddWithValue("@expInsur", txtInsurence.Text)
            ggCmd.Parameters.AddWithValue("@expRemark5", txtRemark5.Text)
            ' The last parameter fills the challan or vcn placeholder, so it must stay after every
            ' SET value.
            ggCmd.Parameters.AddWithValue("@no", myEntryno)
            ' The result of ExecuteNonQuery is not checked. If no row matches the voucher and
            ' entry number, the code still goes on to the attachment step.
            ggCmd.ExecuteNonQuery()

            ggCmd = New OleDbCommand With {.Connection = gCon}
            ' The voucher's attachment list is replaced wholesale. Every existing attech row for
            ' it is removed, and one row is inserted per grid row. An empty DGV therefore leaves
            ' the voucher with no attachments.
            ggCmd.CommandText = "delete from attech where voucher=" & myVoucher
            ggCmd.ExecuteNonQuery()
            For Each RR As DataGridViewRow In DGV.Rows
                ' A new command is built for each row, so parameters from the previous row do not
                ' carry over. Each insert binds the voucher and the row's imgName cell value in
                ' the order of the column list.
                ggCmd = New OleDbCommand With {.Connection = gCon}
                ggCmd.CommandText = "insert into attech(voucher,eFile) values(?,?)"
                ggCmd.Parameters.AddWithValue("@voucher", myVoucher)
                ggCmd.Parameters.AddWithValue("@eFile", RR.Cells("imgName").Value)
                ggCmd.ExecuteNonQuery()
            Next
            ' The connection is closed before the calling form is updated, because the remaining
            ' steps touch only in-memory controls and objects.
            gCon.Close()

            ' When opened from the modification list, only five columns of that list's current row
            ' are refreshed, so the grid shows the new values without reloading. The GR date goes
            ' in as raw text here.
            If meLoadAs = "ModifyList" Then
                modTranForm(mTFind).DGV.Item("duedays", modTranForm(mTFind).DGV.CurrentRow.Index).Value = txtDueDays.Text
                modTranForm(mTFind).DGV.Item("transport", modTranForm(mTFind).DGV.CurrentRow.Index).Value = txtTransport.Text
                modTranForm(mTFind).DGV.Item("lrno", modTranForm(mTFind).DGV.CurrentRow.Index).Value = txtGrNo.Text
                modTranForm(mTFind).DGV.Item("lrda", modTranForm(mTFind).DGV.CurrentRow.Index).Value = txtGrDate.Text
                modTranForm(mTFind).DGV.Item("nocs", modTranForm(mTFind).DGV.CurrentRow.Index).Value = txtCases.Text
            ElseIf meLoadAs = "transaction" Then
                newTranForm(TFindex).MyTranOtherDetails.MyFormNo = txtFormNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyDueDays = txtDueDays.Text
                newTranForm(TFindex).MyTranOtherDetails.MyEWayBillNo = txtEWAYBillNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyEWayBillDate = TxtEWayDate.Text
                newTranForm(TFindex).MyTranOtherDetails.MyEInvoiceNo = TxtEInvoiceNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyEInvoiceDate = TxtEInvoiceDate.Text
                newTranForm(TFindex).MyTranOtherDetails.MyEInvoiceIRN = TxtEInvoiceIRN.Text
                newTranForm(TFindex).MyTranOtherDetails.MyTransposrt = txtTransport.Text
                newTranForm(TFindex).MyTranOtherDetails.MyVehicleNo = TxtVehicleNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyDrvMobile = TxtDrvMobile.Text
                newTranForm(TFindex).MyTranOtherDetails.MyGrNo = txtGrNo.Text
                ' The GR date text is converted again here. It already parsed once for the UPDATE,
                ' so it normally succeeds at this point.
                newTranForm(TFindex).MyTranOtherDetails.MyGrDate = Convert.ToDateTime(txtGrDate.Text)
                newTranForm(TFindex).MyTranOtherDetails.MyCases = txtCases.Text
                newTranForm(TFindex).MyTranOtherDetails.MyPM = txtPM.Text
                newTranForm(TFindex).MyTranOtherDetails.MyOrderBy = txtOrderBookBy.Text
                newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = txtOrderNo.Text
                ' This uses the same myDate fallback as the UPDATE, keeping the in-memory order
                ' date consistent with what was saved.
                If txtOrderDate.TextLength > 0 Then newTranForm(TFindex).MyTranOtherDetails.MyOrderDate = Convert.ToDateTime(txtOrderDate.Text) Else newTranForm(TFindex).MyTranOtherDetails.MyOrderDate = myDate
                newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = txtRemark1.Text
                newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = txtRemark2.Text
                newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = txtRemark3.Text
                newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = txtRemark4.Text
                newTranForm(TFindex).MyTranOtherDetails.MyIssueTime = txtIssueTime.Text
                newTranForm(TFindex).MyTranOtherDetails.MyDispTime = txtDispTime.Text
                ' A hidden invoice number box clears MyCrInvoiceNo to an empty string, even though
                ' the UPDATE above still saved the box's text.
                If txtInvoiceNo.Visible = True Then newTranForm(TFindex).MyTranOtherDetails.MyCrInvoiceNo = txtInvoiceNo.Text Else newTranForm(TFindex).MyTranOtherDetails.MyCrInvoiceNo = ""
                ' The invoice date is assigned only when the box is visible and the text parses.
                ' Otherwise MyCrInvoiceDate keeps whatever value it already held.
                If txtInvoiceNo.Visible = True Then
                    If IsDate(txtInvoiceDate.Text) Then newTranForm(TFindex).MyTranOtherDetails.MyCrInvoiceDate = Convert.ToDateTime(txtInvoiceDate.Text)
                End If
                newTranForm(TFindex).MyTranOtherDetails.MyCrReason = txtInvReason.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpPayment = txtPayment.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpLCNo = txtLCNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpOriginCountry = txtOriginCountry.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpDestCountry = txtDestCountry.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpPortOfLoading = txtPortOfLoading.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpPortOfDischarge = txtPortOfDischarge.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpPreCarriageBy = txtPreCarriageBy.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpPlaceOfReceipt = txtPlaceOfReceipt.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpFinalCountry = txtFinalCountry.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpBLNo = txtBLNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpGrossWeight = txtGrossWeight.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpFlighNo = txtFlighNo.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpFob = txtFOB.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpInsurance = txtInsurence.Text
                newTranForm(TFindex).MyTranOtherDetails.MyExpRemark5 = txtRemark5.Text
            End If

        Catch ex As Exception
            ' Closes the connection if it was created, and the full exception text, including the
            ' stack trace, is shown to the user. Writes that ran before the failure are not
            ' undone.
            If gCon IsNot Nothing Then gCon.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class

' Settles a bill when a payment-grid row is double-clicked, choosing amounts by the row's ordno.
' The cash row "C2" pays in full, treats a zero receipt as payment of the net amount, or records a
' short receipt and exits. Any other row pays the pending amount. Each saving path fills pamount,
' retamo and netamo, calls update_Cash, locks PanelPayments behind PanelProgress, sets MyPartyCode
' from codep and awaits SaveBill.
Imports System.Data.SqlClient

Imports System.Web.Script.Serialization
Imports System.Web.Services.Description
Imports Newtonsoft.Json
Imports System.Net.Http
Partial Public Class BillingForm
    Inherits Form

    Private Delegate Sub SetTextCallback(text As String)

#Region "Custom PaymentDGV"


    ''' <summary>
    ''' Every branch reads CurrentRow.Index, so a current row must exist when the grid is
    ''' double-clicked.
    ''' </summary>
    Private Async Sub DGV_pay_DoubleClick(sender As Object, e As EventArgs) Handles DGV_pay.DoubleClick

        If DGV_pay("ordno", DGV_pay.CurrentRow.Index).Value = "C2" Then  'Cash Payment (For Cash Sales)
            If Val(txtRec.Text) > 0 AndAlso Val(txtRec.Text) >= Val(LblBillAmount.Text) Then
                DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(txtRec.Text)
                ' Stores the change label as it stands before it is recomputed just below.
                DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = Val(LblReturn.Text)
                DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(LblBillAmount.Text)
                ' With stp_deci = 2 the format is "0.00", so receiving 500 on a bill of 450 shows
                ' 50.00.
                LblReturn.Text = Format(Val(txtRec.Text) - Val(LblBillAmount.Text), "0." & New String("0", stp_deci))
                update_Cash()

                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                ' Forces a repaint so the progress panel is drawn before SaveBill starts.
                Refresh()
                MyPartyCode = CType(DGV_pay("codep", DGV_pay.CurrentRow.Index).Value, String)
                Await SaveBill()

            ElseIf Val(txtRec.Text) = 0 AndAlso DGV_pay("ordno", DGV_pay.CurrentRow.Index).Value = "C2" Then
                DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(lblNetAmount.Text)
                DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = 0
                DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(LblBillAmount.Text)
                LblReturn.Text = Format(0, "0." & New String("0", stp_deci))
                update_Cash()

                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                Refresh()
                MyPartyCode = CType(DGV_pay("codep", DGV_pay.CurrentRow.Index).Value, String)
                Await SaveBill()
            Else
                ' A receipt that is below the bill amount or negative is recorded as a partial
                ' cash payment, with no change. The handler then exits without saving, leaving the
                ' grid focused for another payment row.
                DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(txtRec.Text)
                DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = 0
                DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(txtRec.Text)
                Panel1.Enabled = False
                DGV_pay.Enabled = True
                DGV_pay.Focus()
                update_Cash()
                Exit Sub
            End If

        ElseIf DGV_pay("ordno", DGV_pay.CurrentRow.Index).Value <> "C2" Then  'Adv. Payments
            DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(LblPendingAmount.Text)
            DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = 0
            DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(LblPendingAmount.Text)
            update_Cash()
            ' Saving needs rows in MyDtDisDGV and a positive net amount. Otherwise the pending
            ' amount is recorded but no bill is saved.
            If MyDtDisDGV.Rows.Count > 0 Then
                If Val(lblNetAmount.Text) > 0 Then
                    PanelPayments.Enabled = False
                    PanelProgress.Visible = True
                    PanelProgress.BringToFront()
                    Refresh()
                    MyPartyCode = CType(DGV_pay("codep", DGV_pay.CurrentRow.Index).Value, String)
                    Await SaveBill()
                End If
            End If
        End If

    End Sub
#End Region
End Class

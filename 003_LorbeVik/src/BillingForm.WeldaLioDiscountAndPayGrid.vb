' Gets a web-service discount for one group of bill rows and builds the payment-mode grid for the
' bill. The discount routine serializes row details to JSON and sends them to the service. It
' writes a positive numeric reply into disc1 for every row in that group, then reruns the bill
' totals and grid refresh. The payment loader rebuilds DGV_pay from ledger rows of type Pay Mode,
' falls back to ledger id 2001, and resets the received amount and the pay-mode table.
Imports System.Web

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    Private Function GetWeldaLio_ItemWiseDiscount(Optional srno As Double = 0) As Boolean
        Dim Success As Boolean = False
        If isWeldaLioInvoice = True AndAlso isWeldaLioCardValid = True AndAlso MyDtDisDGV.Rows.Count > 0 Then
            ' When no srno is passed, the group of the last row in MyDtDisDGV is used.
            If srno = 0 Then srno = MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1).Item("misc1")
            Dim tcx As New Object()
            ' Each pass replaces tcx, so only the last matching non-DELETE row is sent; with no
            ' match, tcx stays a plain Object.
            For Each r As DataRow In MyDtDisDGV.Select("misc1=" & srno & " and mfritem<>'DELETE'", "")
                tcx = New With {.eKyc = New With {.comefrom = "software", .loginid = CuInfo.licNo, .branch = Mid(CompId, 1, 1), .userMobile = CustomerEmail_Label.Text, .billname = r("billname"), .batch = r("batch"), .size = r("pack"), .qty = r("qty")}}
            Next

            Dim JavaScriptSerializer As New Script.Serialization.JavaScriptSerializer
            Dim jsonString As String = JavaScriptSerializer.Serialize(tcx)

            Dim dt As New myWebService.appLoginSer1
            Dim out_ As String = dt.GetDiscountStructureRenrelix_WeldaLio(jsonString)
            ' Val yields 0 for empty or non-numeric text, so such a reply leaves discounts
            ' unchanged and the function returns False.
            If Val(out_) > 0 Then
                If MyDtDisDGV.Rows.Count > 0 Then
                    ' This filter does not exclude DELETE rows, so every row in the group gets the
                    ' new disc1.
                    For Each Row As DataRow In MyDtDisDGV.Select("misc1=" & srno)
                        Row.Item("disc1") = Val(out_)
                    Next
                    ' These calls follow the disc1 writes, so they work on the new discount.
                    Bill_Calculations()
                    UpdateDGV()
                    Update_Netamounts()
                    Success = True
                End If
                TxtBarcode.Focus()
                Me.Refresh()
            End If
        End If
        Return Success
    End Function
    Sub PaymentDGVLoad()
        DGV_pay.AllowUserToAddRows = False
        DGV_pay.Rows.Clear()
        For Each row As DataRow In dtLedger.Select("type='Pay Mode'", "lname")
            DGV_pay.Rows.Add()
            With DGV_pay.Rows(DGV_pay.Rows.Count - 1)
                .Cells("lname").Value = row("lname")
                .Cells("codep").Value = row("id")
                .Cells("ordno").Value = row("ordno")
                .Cells("pamount").Value = 0
                .Cells("retamo").Value = 0
                .Cells("netamo").Value = 0
                If Not IsDBNull(row("Image")) Then

                    ' A blank or whitespace-only path gets the default cash image; any other text
                    ' is loaded as an image file path.
                    If Trim(row("Image") & String.Empty).Length = 0 Then
                        .Cells("image").Value = My.Resources.buttonCash
                    Else
                        .Cells("image").Value = System.Drawing.Image.FromFile(row("Image"))
                    End If
                Else
                    .Cells("image").Value = My.Resources.buttonCash
                End If
            End With
        Next
        ' With no Pay Mode ledgers, rows for ledger id 2001 are added with the cash image.
        If DGV_pay.Rows.Count = 0 Then
            For Each row As DataRow In dtLedger.Select("id='2001'", "lname")
                DGV_pay.Rows.Add()
                With DGV_pay.Rows(DGV_pay.Rows.Count - 1)
                    .Cells("lname").Value = row("lname")
                    .Cells("codep").Value = row("id")
                    .Cells("ordno").Value = row("ordno")
                    .Cells("pamount").Value = 0
                    .Cells("retamo").Value = 0
                    .Cells("netamo").Value = 0
                    .Cells("image").Value = My.Resources.buttonCash
                End With
            Next
        End If
        txtRec.Text = "0.00"

        ' A new empty table replaces myDtPayModes, dropping earlier pay entries; its columns are
        ' untyped.
        myDtPayModes = New DataTable
        myDtPayModes.Columns.Add("unid")
        myDtPayModes.Columns.Add("voucher")
        myDtPayModes.Columns.Add("vcn")
        myDtPayModes.Columns.Add("codep")
        myDtPayModes.Columns.Add("ordno")
        myDtPayModes.Columns.Add("amount")
        myDtPayModes.Columns.Add("retamo")
        myDtPayModes.Columns.Add("netamo")
        myDtPayModes.Columns.Add("mf1")
        myDtPayModes.Columns.Add("mf2")
    End Sub

End Class

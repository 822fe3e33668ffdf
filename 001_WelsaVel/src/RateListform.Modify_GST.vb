Partial Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the GST panel over the list (GST mode, Enter on an item or Insert for every item in
    ''' the list) with the current item's GST type, item type, HSN/SAC and IGST % in its boxes, and
    ''' puts the cursor on the GST type; the row and item are kept for the update.
    ''' </summary>
    Private Sub Modify_GST()
        If DGV.CurrentRow Is Nothing Then
            DGV.Enabled = True
            Exit Sub
        End If
        Dim r As Integer = DGV.CurrentRow.Index
        myWork = "update"
        DgvSrno = r
        If Not IsDBNull(DGV.Item("code", r).Value) Then myItemCode = DGV.Item("code", r).Value
        txtGstType.Text = DGV.Item("gsttype", r).Value & String.Empty
        txtItemType.Text = DGV.Item("itemtype", r).Value & String.Empty
        txtHSNSAC.Text = DGV.Item("hsn", r).Value & String.Empty
        txtIGSt.Text = Format(Val(DGV.Item("igst", r).Value & String.Empty), "0." & New String("0", Setting.Deci))
        shado("gst")
        txtGstType.Focus()
    End Sub

    ''' <summary>
    ''' Reads the current item's optical power details (secondType, secondName and sec1 to sec9 in
    ''' itemDt) into the fields CreatePower uses, as the party price list does. With no match the
    ''' fields keep the previous item's values.
    ''' </summary>
    Public Sub Get_SecondryDetail()
        Try
            For Each ro As DataRow In itemDt.Select("code=" & Val(DGV.Item("code", DGV.CurrentRow.Index).Value & String.Empty))
                txtPowerReq = ro.Item("secondType") & String.Empty
                txtPowerType = ro.Item("secondName") & String.Empty
                txtSphFrom = ro.Item("sec1") & String.Empty
                txtSphTo = ro.Item("sec2") & String.Empty
                txtCylFrom = ro.Item("sec3") & String.Empty
                txtCylTo = ro.Item("sec4") & String.Empty
                txtAxisFrom = ro.Item("sec5") & String.Empty
                txtAxisTo = ro.Item("sec6") & String.Empty
                txtAddFrom = ro.Item("sec7") & String.Empty
                txtAddTo = ro.Item("sec8") & String.Empty
                txtEye = ro.Item("sec9") & String.Empty
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class

' Copies one ledger row's name, city, contact, price list and discounts into the form's party
' fields. When fcs is set, it then moves the focus on: to the salesman box if shown, else to the
' right lens item if one is named. With neither, it opens the item list for the right lens at the
' party's price list and disables this form.
Partial Class OpticalDetailForm

    ''' <summary>
    ''' Fills the party fields from the ledger PCODE, as OpticalToolCalcForm does, and with fcs moves
    ''' on to the salesman, the right lens, or the item list for the right lens.
    ''' </summary>
    Public Sub Load_PartyDetail(ByVal PCODE As String, Optional ByVal fcs As Boolean = True)
        ' With no matching id nothing is copied, so the party fields keep the values of the last
        ' party loaded; with several rows the last one wins.
        Dim ldrow() As DataRow = ledgermodule.dtLedger.Select("id='" & PCODE & "' ")
        For Each ledgerRow As DataRow In ldrow
            txtPartyName.Text = ledgerRow!lname & ""
            lblCity.Text = ledgerRow!city & ""
            myPartyMobileNo = ledgerRow!mobile & ""
            myPartyCode = ledgerRow!id
            ' The price list name, such as "B-Rate" or "M.R.P.", picks the probat rate column in
            ' Get_RatesFromBatch.
            myPartyRate = ledgerRow!price & ""
            myPartyDisc1 = ledgerRow!disc1 & ""
            myPartyDisc2 = ledgerRow!disc2 & ""
            myPartyRate = ledgerRow!price & ""
            myPartyEmail = ledgerRow!email & ""
            myPartyCCEmail = ledgerRow!email2 & ""
            myPartyBCCEmail = ledgerRow!email3 & ""
        Next
        If fcs = True Then
            If TxtSalMan.Visible = True Then
                TxtSalMan.Focus()
            ElseIf txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()


                newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                ' The item list gets the party's price list as its rate.
                newItemListForm(ifIndex).myLoadRate = myPartyRate

                ShadowForm.Show()
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
                Me.Enabled = False
            End If
        End If
    End Sub

End Class

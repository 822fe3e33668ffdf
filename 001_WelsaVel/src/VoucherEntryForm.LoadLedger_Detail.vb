Partial Class VoucherEntryForm

    ''' <summary>
    ''' Reads the ledger myPartyCode from dtLedger into the party fields of the line being entered
    ''' (as ledgerform hands a pick to the single-entry form) and shows its name and balance. An
    ''' unknown code changes nothing.
    ''' </summary>
    Public Sub LoadLedger_Detail()
        For Each dr As DataRow In dtLedger.Select("id='" & Replace(myPartyCode & String.Empty, "'", "''") & "'")
            myPartyScode = dr("scode") & String.Empty
            myPartyName = dr("lname") & String.Empty
            myPartyGroup = dr("ordno") & String.Empty
            myPartyMr = dr("mr") & String.Empty
            myPartyArea = dr("area") & String.Empty
            myPartyRout = dr("rout") & String.Empty
            myPartyLedgerType = dr("type") & String.Empty
            myPartyBalance = Val(dr("balance") & String.Empty)
            myPartyBalType = dr("baltype") & String.Empty
            myPartyBalancingMethod = dr("ref") & String.Empty
            myPartyAddress = dr("add") & " " & dr("add1") & " " & dr("add2") & String.Empty
            myPartyCity = dr("city") & String.Empty
            myPartyContact = dr("confir") & String.Empty
            myPartyMobile = dr("mobile") & String.Empty
            myPartyPhone = dr("mobile") & "," & dr("phone") & String.Empty
            myPartyBankN = dr("bankn") & String.Empty
            myPartyBankB = dr("bankb") & String.Empty
            myPartyBankChqSer = dr("bankChqSer") & String.Empty
            myPartySendSMS = dr("sendsms") & String.Empty
            txtParty.Visible = True
            txtParty.Text = myPartyName
            lblBalance.Text = Format(myPartyBalance, "0." & New String("0"c, Setting.Deci)) & " " & myPartyBalType
            lblBalance.Visible = True
        Next
    End Sub

End Class

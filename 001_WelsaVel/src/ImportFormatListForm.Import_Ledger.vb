Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ledger import without an account-group column: the rows go through the group-code import,
    ''' and Variable_List_Ledger gives a LEDGER format's ledgers the Sundry Debtors group (D31).
    ''' </summary>
    Private Sub Import_Ledger()
        Import_Ledger_WithGroupCode()
    End Sub

    ''' <summary>
    ''' A fresh map of every ledger field the ledger imports read; a column the format does not
    ''' map keeps its default here.
    ''' </summary>
    Private Sub Variable_List_Ledger()
        arr = New Dictionary(Of String, String)
        For Each k As String In {"BH_PARTYCODE", "BH_PARTYN", "BH_PARTYA1", "BH_PARTYA2", "BH_PARTYCT", "BH_PARTYSTATE", "BH_PARTYAREA", "BH_PARTYROUT",
                                 "BH_PARTYPHO", "BH_PARTYPHO2", "BH_PARTYPHM", "BH_PARTYPHR", "BH_PARTYEMAIL", "BH_PARTYWEB", "BH_PARTYCONT", "BH_PARTYCONTDESIG",
                                 "BH_PARTYGSTIN", "BH_PARTYTIN", "BH_PARTYCST", "BH_PARTYDL", "BH_PARTYBANKNAME", "BH_PARTYBANKACNO", "BH_PARTYBANKIFSC", "BH_PARTYBANKBRANCH"}
            arr.Add(k, "")
        Next
        arr.Add("BH_PARTYOP", "0")
        arr.Add("BH_PARTYOPT", "Dr")
        arr.Add("BH_PARTYACGR", If(myFormatFor = "LEDGER", "D31", ""))
    End Sub

End Class

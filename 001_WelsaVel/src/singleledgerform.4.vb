Imports System.Data.OleDb

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    Sub Load_LedgerDetails()
        ' Any failing read, such as a DBNull cast to Double, is skipped and leaves that field
        ' holding the previous account's value.
        On Error Resume Next
        Dim result() As DataRow
        Dim row As DataRow
        result = dtLedger.Select("id='" & MyPartyCode & "'")
        ' No match leaves every field and label untouched; several matches leave the last row's
        ' values.
        For Each row In result
            myOpType = row("optype")
            myOpening = row("opening")
            myDebit = row("debit")
            myCredit = row("credit")
            myBalance = row("balance")
            myBalType = row("baltype")
            myPartyOrdno = row("ordno")
            MyPartyName = row!Lname
            ' Appending String.Empty turns DBNull into "" so these reads never fail; the reads
            ' above lack it.
            MyPartyAdd = row("add") & String.Empty
            MyPartyAdd2 = row("add1") & String.Empty
            MyPartyCity = row("city") & String.Empty
            MyPartyState = row("paradd") & String.Empty
            MyPartyPincode = row("paradd2") & String.Empty
            MyPartyCont = row("confir") & String.Empty
            MyPartyPhone1 = row("mobile") & String.Empty
            MyPartyPhone2 = row("phone") & String.Empty
            MyPartyTin = row("stno") & String.Empty
            myPartyGSTIN = row("gstno") & String.Empty
            myPartyGSTHead = row("gsthead") & String.Empty
            single_ledgerMobile = row("mobile") & String.Empty
            single_ledgerEmail = row("email") & String.Empty
            ' Labels treat "&" as a mnemonic prefix, so each "&" is doubled to display literally.
            lblTitle.Text = Trim(Replace(MyPartyName, "&", "&&"))
            If myGene1 IsNot Nothing Then
                If myGene1.Length > 0 Then lblTitle.Text &= " (" & myGene1 & ")"
            End If
            lblLedgerAddress.Text = Trim(Replace(MyPartyAdd, "&", "&&") & " " & Replace(MyPartyAdd2, "&", "&&") & " " & Replace(MyPartyCity, "&", "&&"))
            LblPhone.Text = Trim(MyPartyPhone1 & " " & MyPartyPhone4) & "     "
            ' A blank or whitespace GSTIN hides the label text entirely.
            LblGstNo.Text = IIf(Trim(myPartyGSTIN).Length > 0, myPartyGSTHead & ": " & myPartyGSTIN, "")
        Next
    End Sub

    Sub Load_LedgerDetails_Crm()
        Dim conStr As OleDbConnection
        conStr = New OleDbConnection
        conStr.ConnectionString = connectionString
        conStr.Open()
        Dim cmd As String = "select * from customer where Cid=?"
        Dim ad As OleDbDataAdapter = New OleDbDataAdapter(cmd, conStr)
        ' OleDb binds "?" by position, so parameters must follow placeholder order.
        ad.SelectCommand.Parameters.AddWithValue("?", MyPartyCode)
        Dim ds As DataSet = New DataSet
        ad.Fill(ds, "led")
        conStr.Close()
        If ds.Tables("led").Rows.Count > 0 Then
            Dim row As DataRow
            row = ds.Tables("led").Rows(0)
            ' Placed after Fill, so connection and query errors still raise; only field reads are
            ' suppressed.
            On Error Resume Next
            myOpType = row("optype")
            myOpening = row("opening")
            ' A customer record carries no movements, so these are zeroed instead of kept from an
            ' earlier account.
            myDebit = 0
            myCredit = 0
            myBalance = 0
            myBalType = row("baltype")
            myPartyOrdno = ""
            MyPartyName = row!Cname
            ' Without String.Empty, a null column fails and keeps the earlier value.
            MyPartyAdd = row("add1")
            MyPartyAdd2 = row("add2")
            MyPartyCity = row("city")
            MyPartyCont = ""
            MyPartyPhone1 = row("mobile")
            MyPartyTin = ""
            single_ledgerMobile = row("mobile")
            single_ledgerEmail = row("email")
            lblTitle.Text = Trim(Replace(MyPartyName, "&", "&&"))
            If myGene1 IsNot Nothing Then
                If myGene1.Length > 0 Then lblTitle.Text &= " (" & myGene1 & ")"
            End If
            lblLedgerAddress.Text = Trim(Replace(MyPartyAdd, "&", "&&") & " " & Replace(MyPartyCity, "&", "&&"))
            LblPhone.Text = Trim(MyPartyPhone1 & " " & MyPartyPhone4) & "     "

        End If
    End Sub

End Class

' Loads one party's details into form-level fields and the header labels, from one of two sources.
' Load_LedgerDetails reads the in-memory table dtLedger, and Load_LedgerDetails_Crm queries the
' customer table over OleDb. Both look up the record by MyPartyCode and fill the same fields, then
' build the title, address, phone and GST labels. Under On Error Resume Next, a statement that
' fails is skipped and its field keeps its earlier value.
Imports System.Data.OleDb

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    Sub Load_LedgerDetails()
        On Error Resume Next
        Dim result() As DataRow
        Dim row As DataRow
        ' If no row has this id, the loop never runs and the fields and labels stay unchanged. If
        ' several rows match, the last one wins.
        result = dtLedger.Select("id='" & MyPartyCode & "'")
        For Each row In result
            myOpType = row("optype")
            ' A DBNull amount reads as 0.
            myOpening = If(IsDBNull(row("opening")), 0, row("opening"))
            myDebit = If(IsDBNull(row("debit")), 0, row("debit"))
            myCredit = If(IsDBNull(row("credit")), 0, row("credit"))
            myBalance = If(IsDBNull(row("balance")), 0, row("balance"))
            myBalType = row("baltype")
            myPartyOrdno = row("ordno")
            MyPartyName = row!Lname & String.Empty
            ' Appending String.Empty turns DBNull into "" so these reads never fail.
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
            ' Doubling "&" stops the Label from treating it as a mnemonic prefix, so "A & B" shows
            ' literally.
            lblTitle.Text = Trim(Replace(MyPartyName, "&", "&&"))
            If myGene1 IsNot Nothing Then
                ' For example, a name "A & B" with myGene1 "X" becomes "A && B (X)" and displays
                ' as "A & B (X)".
                If myGene1.Length > 0 Then lblTitle.Text &= " (" & myGene1 & ")"
            End If
            lblLedgerAddress.Text = Trim(Replace(MyPartyAdd, "&", "&&") & " " & Replace(MyPartyAdd2, "&", "&&") & " " & Replace(MyPartyCity, "&", "&&"))
            ' MyPartyPhone4 is used as already set. Trim drops the joining space when one phone is
            ' empty, so "98" and "" give "98" plus five trailing spaces.
            LblPhone.Text = Trim(MyPartyPhone1 & " " & MyPartyPhone4) & "     "
            LblGstNo.Text = IIf(Trim(myPartyGSTIN).Length > 0, myPartyGSTHead & ": " & myPartyGSTIN, "")
        Next
    End Sub

    Sub Load_LedgerDetails_Crm()
        Dim conStr As OleDbConnection
        conStr = New OleDbConnection
        conStr.ConnectionString = connectionString
        ' OleDb binds "?" placeholders by position, so the name given to AddWithValue does not
        ' matter.
        Dim cmd As String = "select * from customer where Cid=?"
        Dim ad As OleDbDataAdapter = New OleDbDataAdapter(cmd, conStr)
        ad.SelectCommand.Parameters.AddWithValue("?", MyPartyCode)
        Dim ds As DataSet = New DataSet
        ' Fill opens the closed connection and closes it again, also when it fails (On Error
        ' below rules out a Try in this Sub).
        ad.Fill(ds, "led")
        ' Only the first matching customer is used. With no match, nothing is changed.
        If ds.Tables("led").Rows.Count > 0 Then
            Dim row As DataRow
            row = ds.Tables("led").Rows(0)
            ' Because this comes after Fill, an error from Fill still reaches the caller.
            On Error Resume Next
            myOpType = row("optype")
            myOpening = row("opening")
            ' Debit, credit, balance and ordno are reset rather than read, so values from an
            ' earlier ledger do not remain.
            myDebit = 0
            myCredit = 0
            myBalance = 0
            myBalType = row("baltype")
            myPartyOrdno = ""
            MyPartyName = row!Cname
            ' Appending String.Empty turns DBNull into "" so these reads never fail.
            MyPartyAdd = row("add1") & String.Empty
            MyPartyAdd2 = row("add2") & String.Empty
            MyPartyCity = row("city") & String.Empty
            MyPartyCont = ""
            MyPartyPhone1 = row("mobile") & String.Empty
            MyPartyTin = ""
            myPartyGSTIN = ""
            myPartyGSTHead = ""
            single_ledgerMobile = row("mobile") & String.Empty
            single_ledgerEmail = row("email") & String.Empty
            lblTitle.Text = Trim(Replace(MyPartyName, "&", "&&"))
            If myGene1 IsNot Nothing Then
                If myGene1.Length > 0 Then lblTitle.Text &= " (" & myGene1 & ")"
            End If
            ' Only the first address line and the city are shown here.
            lblLedgerAddress.Text = Trim(Replace(MyPartyAdd, "&", "&&") & " " & Replace(MyPartyCity, "&", "&&"))
            LblPhone.Text = Trim(MyPartyPhone1 & " " & MyPartyPhone4) & "     "
            LblGstNo.Text = ""

        End If
    End Sub

End Class

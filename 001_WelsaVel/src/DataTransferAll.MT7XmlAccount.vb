' Imports accounting vouchers from an XML export into the database by filling a voucher entry form
' line by line and pressing its save button in code, as a user would. A progress form is set up
' first, then the XML is loaded into a DataSet and a single VoucherEntryForm is opened in the next
' newVchForm slot and reused for every voucher. Each selected, non-cancelled VOUCHER row is
' checked against VOUCHERS by number and book. Rows already present are skipped; the rest get
' date, number, ledger lines and narration before saving. The slot is released in a Finally, and
' the connection is closed at the end.
Imports WelsaVel.DataTransferA
Imports WelsaVel.Transaction

Partial Module DataTransferAll
    Public Sub MT7XML_Account()
        With IndexUpdateForm
            .BringToFront()
            .lblTop.TextAlign = ContentAlignment.TopLeft
            ' A monospaced font keeps the "Transfer", "File Name" and "Data From" labels lined up
            ' on their colons.
            .lblTop.Font = New Font("Courier New", 14.0!, FontStyle.Regular)
            .lblTop.Text = "Transfer  : ACCOUNTING RECORDS" + vbCrLf + "File Name : XML" + vbCrLf + "Data From : " + pathFrom
            mainform.Refresh()
            .Refresh()
            .ProgressBar1.Value = 0
        End With


        Dim cmd As New OleDb.OleDbCommand, adp As New OleDb.OleDbDataAdapter
        Dim AccountingCon As OleDb.OleDbConnection
        AccountingCon = New OleDb.OleDbConnection
        AccountingCon.ConnectionString = connectionString
        ' The connection is opened before the outer Try, so a failure here goes straight to the
        ' caller without a message box.
        AccountingCon.Open()


        Try
            Dim oDataSetXML As DataSet = New DataSet
            Dim reader As Xml.XmlReader = Nothing
            Try
                reader = Xml.XmlReader.Create(pathFromExt)
                oDataSetXML.ReadXml(reader)
                reader.Close()
            Catch ex As Exception
                If reader IsNot Nothing Then reader.Close()
                reader = Xml.XmlReader.Create(pathFromExt)
                Try
                    oDataSetXML.ReadXml(reader)
                Finally
                    reader.Close()
                End Try
            End Try

            With IndexUpdateForm
                ' The maximum counts every VOUCHER row, including types and cancelled rows that
                ' the loop below filters out.
                .ProgressBar1.Maximum = oDataSetXML.Tables("VOUCHER").Rows.Count
                .lblLeft.Text = "Total Records " + vbCrLf + CStr(oDataSetXML.Tables("VOUCHER").Rows.Count)
            End With
            Dim dsx As New DataSet
            Dim I As Integer = 0


            ' VFindex is raised to claim a new slot in newVchForm; the Finally below closes this
            ' form and lowers VFindex again even when the loop throws.
            VFindex += 1
            newVchForm(VFindex) = New VoucherEntryForm
            newVchForm(VFindex).meCallFrom = mainform
            newVchForm(VFindex).meFocusTo = mainform
            newVchForm(VFindex).meNewModify = "new"
            newVchForm(VFindex).meLoadAs = "MainForm"
            newVchForm(VFindex).meVoucherBook = "RECEIPT"
            newVchForm(VFindex).Show()

            Try
            ' Only Receipt, Payment, Journal and Contra vouchers are taken, and any row whose
            ' action is 'Cancel' is dropped.
            For Each row As DataRow In oDataSetXML.Tables("VOUCHER").Select("(vchtype='Receipt' or vchtype='Payment' or vchtype='Journal' or vchtype='Contra') AND action<>'Cancel'")
                Dim Book As String = String.Empty
                Dim Type As String = String.Empty
                ' Book is the one-letter code stored in VOUCHERS.book; Type is only set for Sales
                ' and Purchase and then narrows the duplicate check below.
                If Trim(row("vchtype")) = "Receipt" Then
                    Book = "R"
                ElseIf Trim(row("vchtype")) = "Payment" Then
                    Book = "P"
                ElseIf Trim(row("vchtype")) = "Journal" Then
                    Book = "J"
                ElseIf Trim(row("vchtype")) = "Contra" Then
                    Book = "C"
                ElseIf Trim(row("vchtype")) = "Sales" Then
                    Book = "S" : Type = " A"
                ElseIf Trim(row("vchtype")) = "Purchase" Then
                    Book = "A" : Type = " E"
                Else
                    Book = "R"
                End If

                Dim isTax As Boolean = False

                If Book = "A" Then
                    Try
                        ' A Purchase voucher counts as taxed if any of its ledger entries has a
                        ' tax classification or a nonzero VAT assessable value.
                        For Each row1 In oDataSetXML.Tables("allledgerEntries.List").Select("voucher_id='" & row("voucher_id") & "'")
                            If Trim(row1("taxClassificationName") & String.Empty).Length > 0 Or Val(row1("vatAssessableValue") & String.Empty) <> 0 Then
                                isTax = True
                            End If
                        Next
                    Catch ex As Exception
                        For Each row1 In oDataSetXML.Tables("allledgerEntries.List").Select("voucher_id='" & row("voucher_id") & "'")
                            If Trim(row1("taxClassificationName") & String.Empty).Length > 0 Then
                                isTax = True
                            End If
                        Next
                    End Try
                End If

                If Book = "S" Then
                    isTax = True
                    ' isTax is reset to False on each entry, so the result depends only on the
                    ' last ledger entry; a voucher with no entries keeps True and is not imported.
                    For Each row1 In oDataSetXML.Tables("allledgerEntries.List").Select("voucher_id='" & row("voucher_id") & "'")
                        isTax = False
                        Try
                            If Trim(row1("taxClassificationName") & String.Empty).Length > 0 Or Val(row1("vatAssessableValue") & String.Empty) <> 0 Then
                                isTax = True
                            End If
                        Catch ex As Exception
                            If Trim(row1("taxClassificationName") & String.Empty).Length > 0 Then
                                isTax = True
                            End If
                        End Try
                    Next
                End If

                If isTax = False Then

                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = AccountingCon
                    ' The voucher number is passed as a parameter, while book and type are built
                    ' into the SQL text.
                    cmd.CommandText = "select VOUCHER from VOUCHERS where vchno=? and book='" & Book & "' " & IIf(Type.Length > 0, " and [type]='" & Type & "' ", "")
                    ' The voucher number falls back to voucher_id when vouchernumber is blank; the
                    ' same rule fills txtVchNo further down.
                    cmd.Parameters.AddWithValue("@vchno", IIf(Trim(row("vouchernumber") & String.Empty).Length > 0, row("vouchernumber"), row("voucher_id")))

                    adp = New OleDb.OleDbDataAdapter(cmd)
                    dsx = New DataSet
                    adp.Fill(dsx, "ledger")

                    Dim MeLedgerIx As Integer = 1
                    ' A voucher is created only when no VOUCHERS row matches; an existing one is
                    ' skipped but still advances the progress count.
                    If dsx.Tables("ledger").Rows.Count = 0 Then
                        If Trim(row("vchtype")) = "Receipt" Then
                            newVchForm(VFindex).meVoucherBook = "RECEIPT"
                        ElseIf Trim(row("vchtype")) = "Payment" Then
                            newVchForm(VFindex).meVoucherBook = "PAYMENT"
                        ElseIf Trim(row("vchtype")) = "Journal" Then
                            newVchForm(VFindex).meVoucherBook = "JOURNAL"
                        ElseIf Trim(row("vchtype")) = "Contra" Then
                            newVchForm(VFindex).meVoucherBook = "CONTRA"
                        ElseIf Trim(row("vchtype")) = "Sales" Then
                            newVchForm(VFindex).meVoucherBook = "SALES"
                        ElseIf Trim(row("vchtype")) = "Purchase" Then
                            newVchForm(VFindex).meVoucherBook = "PURCHASE"
                        Else : newVchForm(VFindex).meVoucherBook = "RECEIPT"
                        End If

                        newVchForm(VFindex).align()
                        newVchForm(VFindex).DGV_Load()
                        newVchForm(VFindex).DGV_SelectionChanged()

                        newVchForm(VFindex).myDt = New DataTable
                        ' myDt gets an empty table with the same columns as
                        ' Outstanding_Adjust_TableStructure.
                        newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone()

                        newVchForm(VFindex).meAutoResave = "yes"
                        ' The XML date is read as year in characters 1–4, month in 5–6 and day in
                        ' 7–8, then reordered and parsed as dd-MM-yyyy.
                        newVchForm(VFindex).txtDate.Text = Format(DateTime.ParseExact(Mid(row("date"), 7, 2) + "-" + Mid(row("date"), 5, 2) + "-" + Mid(row("date"), 1, 4), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture), "dd-MM-yyyy")
                        If Trim(row("vouchernumber") & String.Empty).Length > 0 Then newVchForm(VFindex).txtVchNo.Text = row("vouchernumber") Else newVchForm(VFindex).txtVchNo.Text = row("voucher_id")
                        newVchForm(VFindex).myVchChange = True
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()

                        Dim G As Integer = 0
                        For Each row1 In oDataSetXML.Tables("allledgerEntries.List").Select("voucher_id='" & row("voucher_id") & "'")
                            ' CreateLedger is called with the entry's ledger name, and Lid is then
                            ' used as the party code for that line.
                            CreateLedger(row1("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            newVchForm(VFindex).myPartyCode = Lid
                            newVchForm(VFindex).LoadLedger_Detail()
                            ' di is the grid row being edited; G counts entries from 0, so each
                            ' ledger entry fills its own line.
                            newVchForm(VFindex).di = G
                            newVchForm(VFindex).rep = False
                            ' A positive amount becomes a credit; zero or negative becomes a
                            ' debit, and the absolute value goes into the box that is shown.
                            If Val(row1("amount")) > 0 Then newVchForm(VFindex).txtCD.Text = "Cr" Else newVchForm(VFindex).txtCD.Text = "Dr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            If newVchForm(VFindex).myCurDrCr = "Dr" Then
                                newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(row1("amount")))
                                newVchForm(VFindex).txtDebit.Visible = True
                                newVchForm(VFindex).txtCredit.Visible = False
                                newVchForm(VFindex).txtDebit.Focus()
                            Else
                                newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(row1("amount")))
                                newVchForm(VFindex).txtDebit.Visible = False
                                newVchForm(VFindex).txtCredit.Visible = True
                                newVchForm(VFindex).txtCredit.Focus()
                            End If
                            newVchForm(VFindex).Refresh()
                            ' funUpdate is called once per entry, after the amount is in place.
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()
                            G += 1
                            MeLedgerIx += 1
                        Next

                        ' The narration is split: characters 1–249 go to the first remark and
                        ' 250–489 to the second; anything longer is dropped.
                        newVchForm(VFindex).txtRemark1.Text = Mid(row("narration") & String.Empty, 1, 249)
                        newVchForm(VFindex).txtRemark2.Text = Mid(row("narration") & String.Empty, 250, 240)
                        ' The save handler is called directly, as if btnSaveYes had been clicked.
                        newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New EventArgs)

                    End If
                End If
                I += 1
                With IndexUpdateForm
                    .ProgressBar1.Value = I
                    ' Math.Round uses banker's rounding here; e.g. 25 of 200 gives 12.5, which is
                    ' shown as "12 %".
                    .lblCentre.Text = CStr(Math.Round(((I) / .ProgressBar1.Maximum) * 100, 0)) + " %"
                    .lblRight.Text = "Records Update" + vbCrLf + CStr(I)
                    .Refresh()
                End With
            Next
            Finally
                newVchForm(VFindex).Close()
                VFindex -= 1
            End Try

            MessageBox.Show("Accounts import is complete!")

        Catch ex As Exception
            ' Any error from reading, querying or saving ends the whole import; vouchers saved
            ' before it stay saved.
            MsgBox(ex.ToString)
            MsgBox("Error found at Voucher Transfer")
        End Try
        ' Close runs after both the success and the error paths of the outer Try.
        AccountingCon.Close()
    End Sub

End Module

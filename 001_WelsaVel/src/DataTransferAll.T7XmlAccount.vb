' Reads an accounting export XML file into a DataSet and replays each qualifying voucher through
' one reused VoucherEntryForm, filling it line by line as a user would and then saving it. Only
' non-cancelled, non-invoice Receipt, Payment, Journal, Contra, Sales and Purchase vouchers are
' taken. Sales and Purchase vouchers are further screened on the tax fields of their ledger
' entries. A voucher whose number already exists in VOUCHERS for the same book is skipped. The
' form holds slot VFindex of newVchForm for the whole run, and IndexUpdateForm shows the progress.
Partial Module DataTransferAll

    Public Sub T7XML_Account()
        IndexUpdateForm.BringToFront()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ACCOUNTING RECORDS" & vbCrLf & "File Name : XML" & vbCrLf & "Data From : " & pathFrom
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0

        Dim cmd As New OleDb.OleDbCommand
        Dim da As New OleDb.OleDbDataAdapter
        Dim con As New OleDb.OleDbConnection

        con.ConnectionString = connectionString
        ' The connection is opened outside the Try, so the Catch does not cover a failure to open.
        ' Because the Catch swallows errors, the Close at the end runs after both success and
        ' failure.
        con.Open()
        ' Lets the Catch give back the VFindex slot only when this method has actually claimed it.
        Dim vchFormOpened As Boolean = False


        Try

            Dim ds As New DataSet
            Dim xtr As Xml.XmlReader = Nothing
            ' If the first read throws, the reader is closed and the file is read once more into
            ' the same DataSet. A second failure escapes to the outer Catch and ends the run.
            Try
                xtr = Xml.XmlReader.Create(pathFromExt)
                ds.ReadXml(xtr)
            Catch ex As Exception
                If xtr IsNot Nothing Then xtr.Close()
                xtr = Xml.XmlReader.Create(pathFromExt)
                ds.ReadXml(xtr)
            Finally
                If xtr IsNot Nothing Then xtr.Close()
            End Try
            ' A file without a VOUCHER table throws here. Maximum counts every VOUCHER row, but
            ' the loop advances the bar only for the filtered rows.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("VOUCHER").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("VOUCHER").Rows.Count

            Dim dsCN As New DataSet
            Dim RecordCount As Integer = 0

            ' Claims a new slot and opens the form in "new" mode. The book set here is only a
            ' starting value; it is replaced for each voucher before the form is filled.
            VFindex = VFindex + 1
            vchFormOpened = True
            newVchForm(VFindex) = New VoucherEntryForm
            newVchForm(VFindex).meCallFrom = mainform
            newVchForm(VFindex).meFocusTo = mainform
            newVchForm(VFindex).meNewModify = "new"
            newVchForm(VFindex).meLoadAs = "MainForm"
            newVchForm(VFindex).meVoucherBook = "RECEIPT"
            newVchForm(VFindex).Show()

            For Each dr As DataRow In ds.Tables("VOUCHER").Select("iscancelled='NO' and isinvoice='NO' and (vchtype='Receipt' or vchtype='Payment' or vchtype='Journal' or vchtype='Contra' or vchtype='Sales' or vchtype='Purchase')")
                Dim vchno As String = String.Empty
                Dim vchBook As String = String.Empty
                Dim vchType As String = String.Empty
                ' Each type maps to a one-letter book. Sales and Purchase also get a type code,
                ' with its leading space, which narrows the duplicate query below.
                If Trim(dr.Item("vchtype")) = "Receipt" Then
                    vchBook = "R"
                ElseIf Trim(dr.Item("vchtype")) = "Payment" Then
                    vchBook = "P"
                ElseIf Trim(dr.Item("vchtype")) = "Journal" Then
                    vchBook = "J"
                ElseIf Trim(dr.Item("vchtype")) = "Contra" Then
                    vchBook = "C"
                ElseIf Trim(dr.Item("vchtype")) = "Sales" Then
                    vchBook = "S"
                    vchType = " A"
                ElseIf Trim(dr.Item("vchtype")) = "Purchase" Then
                    vchBook = "A"
                    vchType = " E"
                Else
                    vchBook = "R"
                End If

                ' True means the voucher is skipped; only vouchers left at False are imported. A
                ' Purchase voucher is skipped when any of its ledger entries has a tax
                ' classification name or a nonzero VAT assessable value.
                Dim isGoodToImport As Boolean = False
                If vchBook = "A" Then
                    Try
                        For Each dl As DataRow In ds.Tables("allledgerEntries.List").Select("voucher_id='" & dr.Item("voucher_id") & "'")
                            If Trim(dl.Item("taxClassificationName") & String.Empty).Length > 0 Or Val(dl.Item("vatAssessableValue") & String.Empty) <> 0 Then
                                isGoodToImport = True
                            End If
                        Next
                    Catch ex As Exception
                        ' Reached when vatAssessableValue is missing, since Or evaluates both
                        ' operands on the first entry. The scan is then repeated on
                        ' taxClassificationName alone.
                        For Each dl As DataRow In ds.Tables("allledgerEntries.List").Select("voucher_id='" & dr.Item("voucher_id") & "'")
                            If Trim(dl.Item("taxClassificationName") & String.Empty).Length > 0 Then
                                isGoodToImport = True
                            End If
                        Next
                    End Try
                ElseIf vchBook = "S" Then
                    ' A sales voucher with no ledger entries stays skipped; one with entries is
                    ' skipped when any entry carries tax data.
                    isGoodToImport = ds.Tables("allledgerEntries.List").Select("voucher_id='" & dr.Item("voucher_id") & "'").Length = 0
                    For Each dl As DataRow In ds.Tables("allledgerEntries.List").Select("voucher_id='" & dr.Item("voucher_id") & "'")
                        Try
                            If Trim(dl.Item("taxClassificationName") & String.Empty).Length > 0 Or Val(dl.Item("vatAssessableValue") & String.Empty) <> 0 Then
                                isGoodToImport = True
                            End If
                        Catch ex As Exception
                            ' The fallback is per entry, so when the VAT column is missing, each
                            ' entry is judged on its tax classification name only.
                            If Trim(dl.Item("taxClassificationName") & String.Empty).Length > 0 Then
                                isGoodToImport = True
                            End If
                        End Try
                    Next
                End If
                If Not isGoodToImport Then
                    ' The XML voucher_id serves as the voucher number, both for the duplicate
                    ' check and as the number entered into the form.
                    vchno = dr.Item("voucher_id")
                    Dim vchCmd As New OleDb.OleDbCommand
                    vchCmd.Connection = con
                    vchCmd.CommandText = "select VOUCHER from VOUCHERS where vchno=? and book='" & vchBook & "' " & IIf(vchType.Length > 0, " and [type]='" & vchType & "' ", "")
                    ' OleDb parameters are positional, so this value fills the single ? whatever
                    ' its name.
                    vchCmd.Parameters.AddWithValue("@vchno", vchno)
                    Dim vchDa As New OleDb.OleDbDataAdapter(vchCmd)
                    dsCN = New DataSet
                    vchDa.Fill(dsCN, "ledger")
                    Dim uType As Integer = 1
                    ' Only numbers not yet in VOUCHERS for this book and type are entered.
                    If (dsCN.Tables("ledger").Rows.Count = 0) Then
                        If Trim(dr.Item("vchtype")) = "Receipt" Then
                            newVchForm(VFindex).meVoucherBook = "RECEIPT"
                        ElseIf Trim(dr.Item("vchtype")) = "Payment" Then
                            newVchForm(VFindex).meVoucherBook = "PAYMENT"
                        ElseIf Trim(dr.Item("vchtype")) = "Journal" Then
                            newVchForm(VFindex).meVoucherBook = "JOURNAL"
                        ElseIf Trim(dr.Item("vchtype")) = "Contra" Then
                            newVchForm(VFindex).meVoucherBook = "CONTRA"
                        ElseIf Trim(dr.Item("vchtype")) = "Sales" Then
                            newVchForm(VFindex).meVoucherBook = "SALES"
                        ElseIf Trim(dr.Item("vchtype")) = "Purchase" Then
                            newVchForm(VFindex).meVoucherBook = "PURCHASE"
                        Else
                            newVchForm(VFindex).meVoucherBook = "RECEIPT"
                        End If
                        newVchForm(VFindex).align()

                        newVchForm(VFindex).DGV_Load()
                        newVchForm(VFindex).DGV_SelectionChanged()
                        newVchForm(VFindex).myDt = New DataTable
                        ' Clone copies only the columns, so each voucher starts with an empty
                        ' table of that structure.
                        newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone
                        newVchForm(VFindex).meAutoResave = "yes"

                        ' The first eight characters are parsed as yyyyMMdd with the invariant
                        ' culture. A shorter or non-numeric date throws and ends the run in the
                        ' outer Catch.
                        newVchForm(VFindex).txtDate.Text = Format(DateTime.ParseExact(Mid(dr.Item("date"), 1, 8), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture), "dd-MM-yyyy")
                        newVchForm(VFindex).txtVchNo.Text = vchno
                        newVchForm(VFindex).myVchChange = True
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()
                        ' di is the grid row of the current ledger entry, counting from 0 in file
                        ' order.
                        Dim di As Integer = 0
                        For Each drMst As DataRow In ds.Tables("allledgerEntries.List").Select("voucher_id='" & dr.Item("voucher_id") & "'")

                            ' Lid is read straight after as the party code, so CreateLedger must
                            ' leave that ledger's code there.
                            CreateLedger(drMst.Item("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            newVchForm(VFindex).myPartyCode = Lid
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = di
                            newVchForm(VFindex).rep = False
                            ' A positive amount is entered as a credit and a zero or negative
                            ' amount as a debit. The box gets the absolute value, so -500 becomes
                            ' a debit of 500.
                            If Val(drMst.Item("amount")) > 0 Then
                                newVchForm(VFindex).txtCD.Text = "Cr"
                            Else
                                newVchForm(VFindex).txtCD.Text = "Dr"
                            End If
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            ' Each line is filled in a fixed order: party, side, row edit, amount
                            ' box, then funUpdate. The amount is placed only after
                            ' modifyvoucherentry has run for row di.
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)

                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            If newVchForm(VFindex).myCurDrCr = "Dr" Then
                                newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(drMst.Item("amount")))
                                newVchForm(VFindex).txtDebit.Visible = True
                                newVchForm(VFindex).txtCredit.Visible = False
                                newVchForm(VFindex).txtDebit.Focus()
                            Else
                                newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(drMst.Item("amount")))
                                newVchForm(VFindex).txtDebit.Visible = False
                                newVchForm(VFindex).txtCredit.Visible = True
                                newVchForm(VFindex).txtCredit.Focus()
                            End If
                            newVchForm(VFindex).Refresh()
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()
                            di = di + 1
                            uType = uType + 1
                        Next

                        ' The narration is split across two remark boxes: characters 1–249 go to
                        ' the first and 250–489 to the second. A 300-character narration gives 249
                        ' and 51; anything past 489 is dropped.
                        newVchForm(VFindex).txtRemark1.Text = Mid(dr.Item("narration") & String.Empty, 1, 249)
                        newVchForm(VFindex).txtRemark2.Text = Mid(dr.Item("narration") & String.Empty, 250, 240)
                        ' The same form is refilled for the next voucher as soon as this handler
                        ' returns.
                        newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)

                    End If
                End If
                ' Every filtered voucher advances the count, whether it was imported or skipped.
                RecordCount = RecordCount + 1
                IndexUpdateForm.ProgressBar1.Value = RecordCount
                ' Math.Round uses banker's rounding here: 45 of 200 gives 22.5, which is shown as
                ' "22 %".
                IndexUpdateForm.lblCentre.Text = Math.Round((RecordCount) / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & RecordCount
                IndexUpdateForm.Refresh()
            Next

            ' Reached only when the loop finishes; the form is closed and its slot given back.
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            vchFormOpened = False
            MessageBox.Show("Accounts import is complete!")

        Catch ex As Exception
            ' Any exception stops the run at the current voucher, and later vouchers are not
            ' processed.
            MsgBox(ex.ToString)
            MsgBox("Error found at Voucher Transfer")
            If vchFormOpened Then
                If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                VFindex = VFindex - 1
            End If
        End Try

        con.Close()

    End Sub
End Module

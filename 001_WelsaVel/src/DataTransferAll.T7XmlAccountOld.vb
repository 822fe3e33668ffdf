' Imports accounting vouchers from an XML export into the VOUCHERS table, skipping any voucher
' whose number already exists in the matching book. The XML is loaded into a DataSet, and each
' VOUCHER row is joined to its ledger lines in allledgerEntries.List through voucher_id. A first
' pass sends every non-cancelled voucher of the six handled types through one VoucherEntryForm,
' filling its controls and calling its save handler. Later passes insert Payment, Journal, Contra,
' Sales and Purchase lines directly with SQL, and each pass ends with an update that links every
' first line to its second line's ledger code. CreateLedger is relied on to leave the resolved
' ledger code in the shared Lid, and progress shows on IndexUpdateForm throughout.
Imports System.Data.OleDb
Imports System.Xml
Partial Module DataTransferAll


    ''' <summary>
    ''' Runs the whole transfer in one call, reading pathFromExt as the XML source and showing
    ''' pathFrom only in the caption. The connection opens before the Try, so a failure to open
    ''' reaches the caller. Any later error shows two message boxes and stops the remaining passes.
    ''' Rows already written stay in place, because no transaction wraps the inserts.
    ''' </summary>
    Sub T7XML_Account_Old()
        IndexUpdateForm.BringToFront()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        ' A fixed-pitch font keeps the "Transfer  :", "File Name :" and "Data From :" labels lined
        ' up in columns.
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ACCOUNTING RECORDS" & vbCrLf & "File Name : XML" & vbCrLf & "Data From : " & pathFrom

        ' The import runs synchronously on the UI thread, so explicit Refresh calls are what
        ' repaint the forms, labels and bar while it works.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0

        Dim myCmd As New OleDbCommand()
        Dim da As New OleDbDataAdapter()
        ' Counts processed VOUCHER rows across every pass, not per pass, and drives the progress
        ' display.
        Dim rec As Integer = 0

        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Dim dataset1, dataset2 As DataSet
        Dim reader As XmlReader
        ' Holds the voucher_id of the last VOUCHER row handled and carries over from one pass to
        ' the next. Starting at -1 means the first row compared never matches.
        Dim myvoucherid As Integer = -1
        ' Voucher number from GetVoucherNo, shared by every inserted line of one voucher and
        ' replaced only when voucher_id changes.
        Dim vno As Double
        ' Ledger code of the first line of the voucher being inserted, written as pcode1 on each
        ' later line of that voucher.
        Dim myParty As String = String.Empty

        Try

            dataset1 = New DataSet()

            ' A failed read is retried once with a fresh reader on the same file. A second failure
            ' falls through to the outer Catch.
            Try
                reader = XmlReader.Create(pathFromExt)
                dataset1.ReadXml(reader)
            Catch ex As Exception
                reader = XmlReader.Create(pathFromExt)
                dataset1.ReadXml(reader)
            End Try


            ' Maximum counts every VOUCHER row, including cancelled rows and other types. If the
            ' XML has no VOUCHER table, Tables returns Nothing and the resulting exception ends
            ' the transfer through the outer Catch.
            IndexUpdateForm.ProgressBar1.Maximum = dataset1.Tables("VOUCHER").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dataset1.Tables("VOUCHER").Rows.Count
            myvoucherid = -1
            myParty = String.Empty

            Dim myDataset As New DataSet
            ' VFindex is a shared counter into the newVchForm array. One new slot is used per run,
            ' and that single form is reused for every voucher in the first pass.
            VFindex += 1
            newVchForm(VFindex) = New VoucherEntryForm
            newVchForm(VFindex).meCallFrom = mainform
            newVchForm(VFindex).meFocusTo = mainform
            newVchForm(VFindex).meNewModify = "new"
            newVchForm(VFindex).meLoadAs = "MainForm"
            newVchForm(VFindex).meVoucherBook = "RECEIPT"

            ' The form is shown once and stays open. Each imported voucher below refills it and
            ' saves it.
            newVchForm(VFindex).Show()

            Dim dr3 As DataRow()
            ' Only non-cancelled rows of these six types are taken. Any row passing this filter
            ' but matching none of the If branches below falls to the Else and is handled as a
            ' Receipt.
            dr3 = dataset1.Tables("VOUCHER").Select("iscancelled='NO' and (vchtype='Receipt' or vchtype='Payment' or vchtype='Journal' or vchtype='Contra' or vchtype='Sales' or vchtype='Purchase')")
            For Each drow4 As DataRow In dr3
                Dim myEno As String = String.Empty
                Dim myEtype As String = String.Empty

                ' Maps the type to the one-letter book code used in VOUCHERS. Sales and Purchase
                ' also get a type code that has a leading space (" A", " E"), and the SQL matches
                ' that text exactly, space included.
                If Trim(drow4("vchtype")) = "Receipt" Then
                    myEno = "R"
                ElseIf Trim(drow4("vchtype")) = "Payment" Then
                    myEno = "P"
                ElseIf Trim(drow4("vchtype")) = "Journal" Then
                    myEno = "J"
                ElseIf Trim(drow4("vchtype")) = "Contra" Then
                    myEno = "C"
                ElseIf Trim(drow4("vchtype")) = "Sales" Then
                    myEno = "S"
                    myEtype = " A"
                ElseIf Trim(drow4("vchtype")) = "Purchase" Then
                    myEno = "A"
                    myEtype = " E"
                Else
                    myEno = "R"
                End If

                Dim myCmd1 As OleDbCommand
                Dim myDA1 As OleDbDataAdapter

                myCmd1 = New OleDbCommand
                myCmd1.Connection = connection

                ' A [type] condition is appended only when myEtype is set, which means only for
                ' Sales and Purchase. For Sales the text ends "book='S'  and [type]=' A' ". The
                ' voucher number goes in through the positional ? marker.
                myCmd1.CommandText = "select VOUCHER from VOUCHERS where vchno=? and book='" & myEno & "' " & IIf(myEtype.Length > 0, " and [type]='" & myEtype & "' ", "")
                myCmd1.Parameters.AddWithValue("@vchno", drow4("vouchernumber"))

                myDA1 = New OleDbDataAdapter(myCmd1)
                myDataset = New DataSet
                myDA1.Fill(myDataset, "ledger")

                Dim i1 As Integer = 1
                ' A voucher is imported only when no row with its number exists in that book, so
                ' running the transfer again skips vouchers already present.
                If myDataset.Tables("ledger").Rows.Count = 0 Then

                    ' Sets the form's book name. This mapping must stay in step with the letter
                    ' mapping above, or the duplicate check and the saved book would disagree.
                    If Trim(drow4("vchtype")) = "Receipt" Then
                        newVchForm(VFindex).meVoucherBook = "RECEIPT"
                    ElseIf Trim(drow4("vchtype")) = "Payment" Then
                        newVchForm(VFindex).meVoucherBook = "PAYMENT"
                    ElseIf Trim(drow4("vchtype")) = "Journal" Then
                        newVchForm(VFindex).meVoucherBook = "JOURNAL"
                    ElseIf Trim(drow4("vchtype")) = "Contra" Then
                        newVchForm(VFindex).meVoucherBook = "CONTRA"
                    ElseIf Trim(drow4("vchtype")) = "Sales" Then
                        newVchForm(VFindex).meVoucherBook = "SALES"
                    ElseIf Trim(drow4("vchtype")) = "Purchase" Then
                        newVchForm(VFindex).meVoucherBook = "PURCHASE"
                    Else
                        newVchForm(VFindex).meVoucherBook = "RECEIPT"
                    End If
                    ' Runs for every imported voucher, because the book can change from one
                    ' voucher to the next on the same form instance.
                    newVchForm(VFindex).align()
                    newVchForm(VFindex).DGV_Load()
                    newVchForm(VFindex).DGV_SelectionChanged()

                    newVchForm(VFindex).myDt = New DataTable
                    ' Clone copies only the schema, so each voucher starts with an empty table of
                    ' that shape. The New DataTable on the line before is replaced at once.
                    newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone()
                    newVchForm(VFindex).meAutoResave = "yes"

                    ' Rebuilds the source date from character positions: 7–8 as day, 5–6 as month
                    ' and 1–4 as year. An eight-digit year-month-day value becomes day-month-year
                    ' text, which Convert.ToDateTime parses with the current culture before Format
                    ' writes it back as dd-MM-yyyy.
                    newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(Mid(drow4("date"), 7, 2) & "-" & Mid(drow4("date"), 5, 2) & "-" & Mid(drow4("date"), 1, 4)), "dd-MM-yyyy")
                    ' Appending String.Empty turns a DBNull into empty text. A blank or missing
                    ' voucher number therefore falls back to voucher_id.
                    If Trim(drow4("vouchernumber") & String.Empty).Length > 0 Then
                        newVchForm(VFindex).txtVchNo.Text = drow4("vouchernumber")
                    Else
                        newVchForm(VFindex).txtVchNo.Text = drow4("voucher_id")
                    End If
                    newVchForm(VFindex).myVchChange = True
                    newVchForm(VFindex).txtDate.Focus()

                    newVchForm(VFindex).Refresh()
                    MainMdi.Refresh()

                    Dim i As Integer = 0
                    ' Visits this voucher's ledger lines in table order. i is the zero-based line
                    ' index handed to the form as di.
                    For Each ddroww As DataRow In dataset1.Tables("allledgerEntries.List").Select("voucher_id='" & drow4("voucher_id") & "'")

                        ' The next line reads Lid straight after this call, so it depends on
                        ' CreateLedger leaving the code of the named ledger in Lid.
                        CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                        newVchForm(VFindex).myPartyCode = Lid
                        newVchForm(VFindex).LoadLedger_Detail()
                        newVchForm(VFindex).di = i
                        newVchForm(VFindex).rep = False

                        ' Positive amounts become Cr, and zero, negative or non-numeric amounts
                        ' (Val gives 0) become Dr. "-1500" goes to Dr with 1500 in txtDebit, and
                        ' "2500" goes to Cr with 2500 in txtCredit.
                        If Val(ddroww("amount")) > 0 Then
                            newVchForm(VFindex).txtCD.Text = "Cr"
                        Else
                            newVchForm(VFindex).txtCD.Text = "Dr"
                        End If
                        ' myCurDrCr is copied from txtCD so that modifyvoucherentry and the branch
                        ' below use the same side.
                        newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                        newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)

                        newVchForm(VFindex).txtParty.Visible = True
                        newVchForm(VFindex).lblBalance.Visible = True
                        ' Only the box for the chosen side is shown, and it receives the absolute
                        ' amount.
                        If newVchForm(VFindex).myCurDrCr = "Dr" Then
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(ddroww("amount")))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                        Else
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(ddroww("amount")))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                        End If
                        ' Repainting on both sides of funUpdate keeps the form visibly current
                        ' while the loop holds the UI thread.
                        newVchForm(VFindex).Refresh()
                        newVchForm(VFindex).funUpdate()
                        newVchForm(VFindex).Refresh()
                        i = i + 1
                        ' Marks the ledger row in the in-memory XML DataSet. The
                        ' allledgerEntries.List table must have a myFld column, or this indexer
                        ' throws and the outer Catch ends the transfer.
                        ddroww("myFld") = "YES"
                        i1 = i1 + 1
                    Next

                    ' Splits the narration: characters 1–249 go to Remark1 and characters 250–489
                    ' go to Remark2. A 300-character narration gives 249 and 51 characters, and
                    ' text past 489 is dropped.
                    newVchForm(VFindex).txtRemark1.Text = Mid(drow4("narration") & String.Empty, 1, 249)
                    newVchForm(VFindex).txtRemark2.Text = Mid(drow4("narration") & String.Empty, 250, 240)
                    ' Calls the save button's Click handler directly, passing the button as
                    ' sender, so the form's own save path writes the voucher.
                    newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                End If

                ' Recorded for every row, whether imported or skipped, so the first Payment row
                ' below compares against the last row of this pass.
                myvoucherid = Val(drow4("voucher_id"))
                ' rec is read before it is incremented, so the bar lags one row behind. Math.Min
                ' holds Value at or below Maximum while rec keeps growing through later passes.
                ' The percentage text is not clamped: with 10 VOUCHER rows and rec at 15 it reads
                ' "150 %".
                IndexUpdateForm.ProgressBar1.Value = Math.Min(rec, IndexUpdateForm.ProgressBar1.Maximum)
                IndexUpdateForm.lblCentre.Text = Math.Round(rec / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rec
                IndexUpdateForm.Refresh()
                rec = rec + 1

            Next

            Dim cmd As OleDbCommand
            Dim da1 As OleDbDataAdapter
            Dim ds1 As DataSet

            cmd = New OleDbCommand
            cmd.Connection = connection
            cmd.CommandText = "SELECT voucher,pcode from vouchers where eno=2 and book='R' and [type]=' C'"
            da1 = New OleDbDataAdapter(cmd)
            ds1 = New DataSet
            da1.Fill(ds1, "ledger")

            For Each dr2 As DataRow In ds1.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "update vouchers set pcode1=? where voucher=? and eno=1"

                cmd.Parameters.AddWithValue("@pcode1", dr2("pcode"))
                cmd.Parameters.AddWithValue("@voucher", dr2("voucher"))

                cmd.ExecuteNonQuery()
            Next

            ' Payment pass. This selection has no iscancelled condition, unlike the first pass,
            ' and its lookup checks book P without a [type] condition.
            For Each drow4 As DataRow In dataset1.Tables("VOUCHER").Select("vchtype='Payment'")
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "SELECT voucher from vouchers where vchno=? and book='P' "
                cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber"))
                da1 = New OleDbDataAdapter(cmd)
                ' When consecutive rows share a voucher_id, the lookup is skipped and the previous
                ' result in myDataset is reused. Only adjacent rows are grouped this way, so row
                ' order in the XML matters.
                If Val(myvoucherid) <> Val(drow4("voucher_id")) Then
                    myDataset = New DataSet
                    da1.Fill(myDataset, "ledger")
                End If
                Dim i As Integer = 1
                If myDataset.Tables("ledger").Rows.Count = 0 Then
                    ' A fresh number is drawn only when voucher_id changes, so every line of one
                    ' voucher shares vno.
                    If Val(myvoucherid) <> Val(drow4("voucher_id")) Then vno = GetVoucherNo()
                    For Each ddroww As DataRow In dataset1.Tables("allledgerEntries.List").Select("voucher_id='" & drow4("voucher_id") & "'")
                        cmd = New OleDbCommand
                        cmd.Connection = connection

                        ' OleDb binds ? markers by position and ignores parameter names. The
                        ' AddWithValue calls must follow the column list's order, and both
                        ' branches of each If below add their values in the same order.
                        cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,ordno,pcode,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Mid(drow4("date"), 7, 2) & "-" & Mid(drow4("date"), 5, 2) & "-" & Mid(drow4("date"), 1, 4)))
                        cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber").ToString.Trim)
                        cmd.Parameters.AddWithValue("@voucher", vno)
                        cmd.Parameters.AddWithValue("@ordno", "")
                        If i = 1 Then
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            myParty = Lid
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        Else
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            cmd.Parameters.AddWithValue("@pcode1", myParty)
                        End If
                        cmd.Parameters.AddWithValue("@book", "P")
                        cmd.Parameters.AddWithValue("@type", " G")
                        ' cd is Dr only for a negative amount. A zero amount is stored as Cr, with
                        ' debit and credit both 0, because the debit/credit split below sends zero
                        ' to its Else branch with Abs(0).
                        cmd.Parameters.AddWithValue("@cd", IIf(Val(ddroww("amount") & String.Empty) < 0, "Dr", "Cr"))
                        cmd.Parameters.AddWithValue("@remark", drow4("narration") & String.Empty)
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@chqno", "")
                        ' eno and e_no both hold the one-based line number within the voucher. The
                        ' update after each pass relies on the first two lines carrying 1 and 2.
                        cmd.Parameters.AddWithValue("@eno", i)
                        cmd.Parameters.AddWithValue("@e_no", i)
                        ' Audit fields go through EncryptData: the current user, the current time
                        ' as dd-MM-yyyy HH:mm:ss, and empty text for the modifier fields.
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                        ' Positive amounts are stored as credit, and everything else as debit,
                        ' using the absolute value. "-750.50" gives debit 750.5 and credit 0.
                        If Val(ddroww("amount") & String.Empty) > 0 Then
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                        Else
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If

                        cmd.ExecuteNonQuery()
                        i = i + 1
                    Next
                End If

                ' Updated after every row, so the next row can tell whether it continues the same
                ' voucher.
                myvoucherid = Val(drow4("voucher_id"))
                IndexUpdateForm.ProgressBar1.Value = Math.Min(rec, IndexUpdateForm.ProgressBar1.Maximum)
                IndexUpdateForm.lblCentre.Text = Math.Round(rec / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rec
                IndexUpdateForm.Refresh()
                rec = rec + 1

            Next
            cmd = New OleDbCommand
            cmd.Connection = connection
            cmd.CommandText = "SELECT voucher,pcode from vouchers where eno=2 and book='P' and [type]=' G' "
            da1 = New OleDbDataAdapter(cmd)
            ds1 = New DataSet
            da1.Fill(ds1, "ledger")

            For Each dr2 As DataRow In ds1.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "update vouchers set pcode1=? where voucher=? and eno=1"

                cmd.Parameters.AddWithValue("@pcode1", dr2("pcode"))
                cmd.Parameters.AddWithValue("@voucher", dr2("voucher"))

                cmd.ExecuteNonQuery()
            Next

            ' Journal pass, inserting with book J and type ' Z'. Here the duplicate lookup
            ' includes the [type] condition.
            For Each drow4 As DataRow In dataset1.Tables("VOUCHER").Select("vchtype='Journal'")
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "SELECT voucher from vouchers where vchno=? and book='J' and [type]=' Z' "
                cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber"))
                da1 = New OleDbDataAdapter(cmd)
                If Val(myvoucherid) <> Val(drow4("voucher_id")) Then
                    myDataset = New DataSet
                    da1.Fill(myDataset, "ledger")
                End If
                ' i restarts at 1 for every VOUCHER row, so line numbering and the first-line
                ' party rule apply per row.
                Dim i As Integer = 1
                If myDataset.Tables("ledger").Rows.Count = 0 Then
                    If Val(myvoucherid) <> Val(drow4("voucher_id")) Then vno = GetVoucherNo()
                    For Each ddroww As DataRow In dataset1.Tables("allledgerEntries.List").Select("voucher_id='" & drow4("voucher_id") & "'")

                        cmd = New OleDbCommand
                        cmd.Connection = connection

                        cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,ordno,pcode,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Mid(drow4("date"), 7, 2) & "-" & Mid(drow4("date"), 5, 2) & "-" & Mid(drow4("date"), 1, 4)))
                        cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber").ToString.Trim)
                        cmd.Parameters.AddWithValue("@voucher", vno)
                        cmd.Parameters.AddWithValue("@ordno", "")
                        If i = 1 Then
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            myParty = Lid
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        Else
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            cmd.Parameters.AddWithValue("@pcode1", myParty)
                        End If
                        cmd.Parameters.AddWithValue("@book", "J")
                        cmd.Parameters.AddWithValue("@type", " Z")
                        cmd.Parameters.AddWithValue("@cd", IIf(Val(ddroww("amount") & String.Empty) < 0, "Dr", "Cr"))
                        cmd.Parameters.AddWithValue("@remark", drow4("narration") & String.Empty)
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@chqno", "")
                        cmd.Parameters.AddWithValue("@eno", i)
                        cmd.Parameters.AddWithValue("@e_no", i)
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                        If Val(ddroww("amount") & String.Empty) > 0 Then
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                        Else
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If
                        cmd.ExecuteNonQuery()
                        i = i + 1
                    Next
                End If

                myvoucherid = Val(drow4("voucher_id"))
                IndexUpdateForm.ProgressBar1.Value = Math.Min(rec, IndexUpdateForm.ProgressBar1.Maximum)
                IndexUpdateForm.lblCentre.Text = Math.Round(rec / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rec
                IndexUpdateForm.Refresh()
                rec = rec + 1

            Next
            cmd = New OleDbCommand
            cmd.Connection = connection
            cmd.CommandText = "SELECT voucher,pcode from vouchers where eno=2 and book='J' and [type]=' Z' "
            da1 = New OleDbDataAdapter(cmd)
            ds1 = New DataSet
            da1.Fill(ds1, "ledger")

            For Each dr2 As DataRow In ds1.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "update vouchers set pcode1=? where voucher=? and eno=1"

                cmd.Parameters.AddWithValue("@pcode1", dr2("pcode"))
                cmd.Parameters.AddWithValue("@voucher", dr2("voucher"))

                cmd.ExecuteNonQuery()
            Next

            ' Contra pass, inserting with book C and type ' D'. The lookup matches the same pair.
            For Each drow4 As DataRow In dataset1.Tables("VOUCHER").Select("vchtype='Contra'")
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "SELECT voucher from vouchers where vchno=? and book='C' and [type]=' D' "
                cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber"))
                da1 = New OleDbDataAdapter(cmd)
                If Val(myvoucherid) <> Val(drow4("voucher_id")) Then
                    myDataset = New DataSet
                    da1.Fill(myDataset, "ledger")
                End If
                Dim i As Integer = 1
                If myDataset.Tables("ledger").Rows.Count = 0 Then
                    If Val(myvoucherid) <> Val(drow4("voucher_id")) Then vno = GetVoucherNo()

                    For Each ddroww As DataRow In dataset1.Tables("allledgerEntries.List").Select("voucher_id='" & drow4("voucher_id") & "'")
                        cmd = New OleDbCommand
                        cmd.Connection = connection

                        cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,ordno,pcode,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Mid(drow4("date"), 7, 2) & "-" & Mid(drow4("date"), 5, 2) & "-" & Mid(drow4("date"), 1, 4)))
                        cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber").ToString.Trim)
                        cmd.Parameters.AddWithValue("@voucher", vno)
                        cmd.Parameters.AddWithValue("@ordno", "")
                        If i = 1 Then
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            myParty = Lid
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        Else
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            cmd.Parameters.AddWithValue("@pcode1", myParty)
                        End If
                        cmd.Parameters.AddWithValue("@book", "C")
                        cmd.Parameters.AddWithValue("@type", " D")
                        cmd.Parameters.AddWithValue("@cd", IIf(Val(ddroww("amount") & String.Empty) < 0, "Dr", "Cr"))
                        cmd.Parameters.AddWithValue("@remark", drow4("narration") & String.Empty)
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@chqno", "")
                        cmd.Parameters.AddWithValue("@eno", i)
                        cmd.Parameters.AddWithValue("@e_no", i)
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                        If Val(ddroww("amount") & String.Empty) > 0 Then
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                        Else
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If

                        cmd.ExecuteNonQuery()
                        i = i + 1
                    Next
                End If

                myvoucherid = Val(drow4("voucher_id"))
                IndexUpdateForm.ProgressBar1.Value = Math.Min(rec, IndexUpdateForm.ProgressBar1.Maximum)
                IndexUpdateForm.lblCentre.Text = Math.Round(rec / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rec
                IndexUpdateForm.Refresh()
                rec = rec + 1

            Next
            cmd = New OleDbCommand
            cmd.Connection = connection
            cmd.CommandText = "SELECT voucher,pcode from vouchers where eno=2 and book='C' and [type]=' D' "
            da1 = New OleDbDataAdapter(cmd)
            ds1 = New DataSet
            da1.Fill(ds1, "ledger")

            For Each dr2 As DataRow In ds1.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "update vouchers set pcode1=? where voucher=? and eno=1"

                cmd.Parameters.AddWithValue("@pcode1", dr2("pcode"))
                cmd.Parameters.AddWithValue("@voucher", dr2("voucher"))

                cmd.ExecuteNonQuery()
            Next

            ' Sales pass, inserting with book S and type ' A'. These are the same codes the first
            ' pass used in its Sales lookup.
            For Each drow4 As DataRow In dataset1.Tables("VOUCHER").Select("vchtype='Sales'")
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "SELECT voucher from vouchers where vchno=? and book='S' and [type]=' A' "
                cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber"))
                da1 = New OleDbDataAdapter(cmd)
                If Val(myvoucherid) <> Val(drow4("voucher_id")) Then
                    myDataset = New DataSet
                    da1.Fill(myDataset, "ledger")
                End If
                Dim i As Integer = 1
                If myDataset.Tables("ledger").Rows.Count = 0 Then
                    If Val(myvoucherid) <> Val(drow4("voucher_id")) Then vno = GetVoucherNo()

                    For Each ddroww As DataRow In dataset1.Tables("allledgerEntries.List").Select("voucher_id='" & drow4("voucher_id") & "'")
                        cmd = New OleDbCommand
                        cmd.Connection = connection

                        cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,ordno,pcode,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Mid(drow4("date"), 7, 2) & "-" & Mid(drow4("date"), 5, 2) & "-" & Mid(drow4("date"), 1, 4)))
                        cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber").ToString.Trim)
                        cmd.Parameters.AddWithValue("@voucher", vno)
                        cmd.Parameters.AddWithValue("@ordno", "")
                        If i = 1 Then
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            myParty = Lid
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        Else
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            cmd.Parameters.AddWithValue("@pcode1", myParty)
                        End If
                        cmd.Parameters.AddWithValue("@book", "S")
                        cmd.Parameters.AddWithValue("@type", " A")
                        cmd.Parameters.AddWithValue("@cd", IIf(Val(ddroww("amount") & String.Empty) < 0, "Dr", "Cr"))
                        ' If the XML has no reference column, the row indexer throws before
                        ' AddWithValue runs. The Catch then adds @remark once, from the narration,
                        ' and the positional count stays at twenty.
                        Try
                            cmd.Parameters.AddWithValue("@remark", drow4("reference") & String.Empty)
                        Catch ex As Exception
                            cmd.Parameters.AddWithValue("@remark", drow4("narration") & String.Empty)
                        End Try
                        ' For Sales and Purchase the narration goes to remark1, while the other
                        ' passes leave remark1 empty.
                        cmd.Parameters.AddWithValue("@remark1", drow4("narration") & String.Empty)
                        cmd.Parameters.AddWithValue("@chqno", "")
                        cmd.Parameters.AddWithValue("@eno", i)
                        cmd.Parameters.AddWithValue("@e_no", i)
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                        If Val(ddroww("amount") & String.Empty) > 0 Then
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                        Else
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If

                        cmd.ExecuteNonQuery()
                        i = i + 1
                    Next
                End If

                myvoucherid = Val(drow4("voucher_id"))
                IndexUpdateForm.ProgressBar1.Value = Math.Min(rec, IndexUpdateForm.ProgressBar1.Maximum)
                IndexUpdateForm.lblCentre.Text = Math.Round(rec / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rec
                IndexUpdateForm.Refresh()
                rec = rec + 1

            Next

            'sales
            cmd = New OleDbCommand
            cmd.Connection = connection
            cmd.CommandText = "SELECT voucher,pcode from vouchers where eno=2 and book='S' and [type]=' A' "
            da1 = New OleDbDataAdapter(cmd)
            ds1 = New DataSet
            da1.Fill(ds1, "ledger")

            For Each dr2 As DataRow In ds1.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "update vouchers set pcode1=? where voucher=? and eno=1"

                cmd.Parameters.AddWithValue("@pcode1", dr2("pcode"))
                cmd.Parameters.AddWithValue("@voucher", dr2("voucher"))

                cmd.ExecuteNonQuery()
            Next

            ' Purchase pass, inserting with book A and type ' E'. These are the same codes the
            ' first pass used in its Purchase lookup.
            For Each drow4 As DataRow In dataset1.Tables("VOUCHER").Select("vchtype='Purchase'")
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "SELECT voucher from vouchers where vchno=? and book='A' and [type]=' E' "
                cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber"))
                da1 = New OleDbDataAdapter(cmd)
                If Val(myvoucherid) <> Val(drow4("voucher_id")) Then
                    myDataset = New DataSet
                    da1.Fill(myDataset, "ledger")
                End If
                Dim i As Integer = 1
                If myDataset.Tables("ledger").Rows.Count = 0 Then
                    If Val(myvoucherid) <> Val(drow4("voucher_id")) Then vno = GetVoucherNo()
                    For Each ddroww As DataRow In dataset1.Tables("allledgerEntries.List").Select("voucher_id='" & drow4("voucher_id") & "'")

                        cmd = New OleDbCommand
                        cmd.Connection = connection

                        cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,ordno,pcode,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Mid(drow4("date"), 7, 2) & "-" & Mid(drow4("date"), 5, 2) & "-" & Mid(drow4("date"), 1, 4)))
                        cmd.Parameters.AddWithValue("@vchno", drow4("vouchernumber").ToString.Trim)
                        cmd.Parameters.AddWithValue("@voucher", vno)
                        cmd.Parameters.AddWithValue("@ordno", "")
                        If i = 1 Then
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            myParty = Lid
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        Else
                            CreateLedger(ddroww("LEDGERNAME"), "", "", "", "", "AcName", "", "", "", "")
                            cmd.Parameters.AddWithValue("@pcode", Lid)
                            cmd.Parameters.AddWithValue("@pcode1", myParty)
                        End If
                        cmd.Parameters.AddWithValue("@book", "A")
                        cmd.Parameters.AddWithValue("@type", " E")
                        cmd.Parameters.AddWithValue("@cd", IIf(Val(ddroww("amount") & String.Empty) < 0, "Dr", "Cr"))
                        ' The same fallback as Sales: a missing reference column gives a remark
                        ' taken from the narration.
                        Try
                            cmd.Parameters.AddWithValue("@remark", drow4("reference") & String.Empty)
                        Catch ex As Exception
                            cmd.Parameters.AddWithValue("@remark", drow4("narration") & String.Empty)
                        End Try
                        cmd.Parameters.AddWithValue("@remark1", drow4("narration") & String.Empty)
                        cmd.Parameters.AddWithValue("@chqno", "")
                        cmd.Parameters.AddWithValue("@eno", i)
                        cmd.Parameters.AddWithValue("@e_no", i)
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                        If Val(ddroww("amount") & String.Empty) > 0 Then
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                        Else
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Val(ddroww("amount") & String.Empty)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If

                        cmd.ExecuteNonQuery()
                        i = i + 1
                    Next
                End If

                myvoucherid = Val(drow4("voucher_id"))
                IndexUpdateForm.ProgressBar1.Value = Math.Min(rec, IndexUpdateForm.ProgressBar1.Maximum)
                IndexUpdateForm.lblCentre.Text = Math.Round(rec / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rec
                IndexUpdateForm.Refresh()
                rec = rec + 1

            Next
            cmd = New OleDbCommand
            cmd.Connection = connection
            ' Last linking update, for purchase lines with book A and type ' E', run before the
            ' connection closes.
            cmd.CommandText = "SELECT voucher,pcode from vouchers where eno=2 and book='A' and [type]=' E' "
            da1 = New OleDbDataAdapter(cmd)
            ds1 = New DataSet
            da1.Fill(ds1, "ledger")

            For Each dr2 As DataRow In ds1.Tables("ledger").Rows
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "update vouchers set pcode1=? where voucher=? and eno=1"

                cmd.Parameters.AddWithValue("@pcode1", dr2("pcode"))
                cmd.Parameters.AddWithValue("@voucher", dr2("voucher"))

                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ' Shows the full exception text first, then a general message. Passes not yet reached
            ' are skipped, and nothing already written is undone.
            MsgBox(ex.ToString)
            MsgBox("Error found at Voucher Transfer")
        End Try

        ' Reached after success or after a caught error. It is not reached when the earlier Open
        ' call throws.
        connection.Close()
    End Sub
End Module

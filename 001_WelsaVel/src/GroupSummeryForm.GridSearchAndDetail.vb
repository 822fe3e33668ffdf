' Handles incremental search, row selection and ledger drill-down for the form's two grids, DGV
' and DGV_Trial. Typed characters build an upper-cased prefix in lblSearch, which colours the
' glname rows that match it and selects the first match. A row change in DGV stores the row's
' grordno in acGroupModule.acgrOrdno, and getundergroup reads that value to show the parent group.
' getdetail then fills the four amount labels from acgroup or ledgername, and both selection
' handlers refresh the "More" counters. btnLedger_Click opens a single-ledger window for the
' current row and date range, and getDiffInOpening totals Dr minus Cr openings into OpeningDiff.
Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both grids share this handler, and sender is late-bound so the same code reads either grid's
    ''' Rows and glname column. JetLoad_KeyPress receives every key before any of the early exits
    ''' below.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_Trial.KeyPress, DGV.KeyPress
        Dim KeyAscii0 As Integer = Asc(e.KeyChar)
        ' flag stays 0 until the first matching row is made current and is then set to 1, so only
        ' one row is selected per key press.
        Dim flag As Object = 0
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        ' Ctrl+P arrives as character 16, triggers printing and leaves the search text unchanged.
        If KeyAscii0 = 16 Then
            pbPrint_Click(pbPrint, New System.EventArgs())
            Exit Sub
        End If


        ' Enter and Escape return here, so they change neither the search text nor the row
        ' colours.
        If Asc(e.KeyChar) = 13 Then Exit Sub
        If Asc(e.KeyChar) = 27 Then Exit Sub

        ' Backspace removes the last character, and an already empty search text stays empty.
        If Asc(e.KeyChar) = 8 Then
            Dim ln As Int16 = Len(lblSearch.Text)
            If ln > 0 Then
                lblSearch.Text = Strings.Left(lblSearch.Text, ln - 1)
            End If
        ElseIf Asc(e.KeyChar) <> 27 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 18 Then
            ' Every other key except character 18 is upper-cased as it is appended, so typing "ca"
            ' gives "CA".
            lblSearch.Text = UCase(lblSearch.Text & Chr(Asc(e.KeyChar)))
        End If



        ' Matching needs a non-empty prefix here because of ln > 0, so when lblSearch is empty no
        ' row is recoloured by this pass.
        For i As Integer = 0 To sender.Rows.Count - 1
            Dim ln As Object = Len(Trim(lblSearch.Text))
            If Strings.Left(Trim(sender.Item("glname", i).Value), ln) = Trim(lblSearch.Text) And ln > 0 Then
                sender.Rows(i).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
            End If
        Next


        ' Backspace also reaches this block, so deleting a character reselects using the shorter
        ' prefix.
        If Asc(e.KeyChar) <> 27 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 18 Then


            Dim ln As Object = Len(Trim(lblSearch.Text))
            For i As Integer = 0 To sender.Rows.Count - 1
                ' With an empty prefix, Left(name, 0) is "", which matches row 0, so clearing the
                ' search selects the first row. For "CA" over BANK, CASH, CAPITAL, CASH at index 1
                ' becomes current with scroll top 0. A match at index 12 would scroll to 7,
                ' leaving five rows above it visible.
                If Strings.Left(Trim(sender.Item("glname", i).Value), ln) = Trim(lblSearch.Text) And flag = 0 Then
                    sender.Rows(i).Selected = True
                    sender.CurrentCell = sender.Rows(i).Cells("glname")
                    sender.FirstDisplayedScrollingRowIndex = IIf(i > 5, i - 5, 0)
                    sender.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                    flag = 1
                End If

                ' Every later row that matches also gets the selected colour; only the first match
                ' gets selection and focus.
                If Strings.Left(Trim(sender.Item("glname", i).Value), ln) = Trim(lblSearch.Text) And ln > 0 Then
                    sender.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                End If
            Next
            ' When nothing matches, the last character is dropped again after the message, so
            ' "CAX" reverts to "CA" and typing can continue from the last prefix that matched.
            If flag <> 1 And ln > 0 Then
                MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", vbCritical, "Not Found")
                Dim ln1 As Int16 = Len(lblSearch.Text)
                If ln1 > 0 Then
                    lblSearch.Text = Strings.Left(lblSearch.Text, ln1 - 1)
                End If
            End If
        End If
    End Sub
    Private Sub DGV_KeyUp(sender As Object, e As KeyEventArgs) Handles DGV.KeyUp
        If ordnoArrayGS(arrnoGS) = "groupsummery" Then
        End If
    End Sub
    ''' <summary>
    ''' acgrOrdno must be set before getundergroup, which reads it. If any step throws, for example
    ''' when there is no current row, the remaining steps are skipped silently.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            acGroupModule.acgrOrdno = DGV.Item("grordno", DGV.CurrentRow.Index).Value
            getundergroup()
            getdetail()

            ' With 40 rows, top index 10 and 15 displayed rows, the top label reads " More 10 "
            ' and the bottom label reads " More 15 ". Passing True also counts a partly visible
            ' row as displayed.
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                lblTop.Text = " More " & DGV.FirstDisplayedScrollingRowIndex & " "
            Else
                lblTop.Text = ""
            End If

            If (DGV.Rows.Count - (DGV.FirstDisplayedScrollingRowIndex + DGV.DisplayedRowCount(True))) > 0 Then
                lblBott.Text = " More " & DGV.Rows.Count - (DGV.FirstDisplayedScrollingRowIndex + DGV.DisplayedRowCount(True)) & " "
            Else
                lblBott.Text = ""
            End If

            Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the scroll counters are updated for DGV_Trial; the under-group and amount labels are
    ''' not refreshed from this grid.
    ''' </summary>
    Private Sub DGV_Trial_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Trial.SelectionChanged
        Try


            If DGV_Trial.FirstDisplayedScrollingRowIndex > 0 Then
                lblTop.Text = " More " & DGV_Trial.FirstDisplayedScrollingRowIndex & " "
            Else
                lblTop.Text = ""
            End If

            If (DGV_Trial.Rows.Count - (DGV_Trial.FirstDisplayedScrollingRowIndex + DGV_Trial.DisplayedRowCount(True))) > 0 Then
                lblBott.Text = " More " & DGV_Trial.Rows.Count - (DGV_Trial.FirstDisplayedScrollingRowIndex + DGV_Trial.DisplayedRowCount(True)) & " "
            Else
                lblBott.Text = ""
            End If

            Refresh()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Looks up the group whose ordno equals the trimmed acgrOrdno and shows its parnam. A missing
    ''' row or a null parnam blanks the label, and any error is swallowed.
    ''' </summary>
    Private Sub getundergroup()
        Dim ConnectionSt As New OleDb.OleDbConnection()
        Try
            ConnectionSt.ConnectionString = connectionString
            ConnectionSt.Open()
            Dim SQLString As String = String.Empty

            Dim ds As New DataSet
            ' The server form and the local StrComp form both require an exact match. StrComp with
            ' compare mode 0 is a binary comparison, so case matters there.
            If DataFrom = "server" Then
                SQLString = "select * from acgroup where (case when ordno=? then 0 else 1 end)=0  "
            Else
                SQLString = "select * from acgroup where strcomp(ordno,?,0)=0"
            End If
            Dim dataAdapter As New OleDb.OleDbDataAdapter(SQLString, ConnectionSt)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@ordno", Trim(acGroupModule.acgrOrdno))
            dataAdapter.Fill(ds, "acgroup")
            ConnectionSt.Close()

            If ds.Tables("acgroup").Rows.Count > 0 Then
                Dim row1 As DataRow = ds.Tables("acgroup").Rows(0)
                If IsDBNull(row1("parnam")) Then
                    lblUnderGroup.Text = ""
                Else
                    lblUnderGroup.Text = Trim(row1("parnam"))
                End If
            Else
                lblUnderGroup.Text = ""
            End If
        Catch ex As Exception

        Finally
            ' Runs even when the connection was already closed after Fill, or when Open failed.
            ConnectionSt.Close()
        End Try
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, an empty result makes Rows(0) fail and the label lines that
    ''' follow fail too, so the labels keep their previous values.
    ''' </summary>
    Private Sub getdetail()
        On Error Resume Next
        Dim SQLString As String = String.Empty
        ' For "groups" rows the current row's ordno cell is matched against acgroup.ordno, and the
        ' opening amount is read from the opning column. For other rows it is matched against
        ' ledgername.id, and the opening is read from the opening column.
        If DGV.Item("typ", DGV.CurrentRow.Index).Value = "groups" Then
            SQLString = "select * from acgroup where ordno=?  order by parnam "
            Dim dataAdapter As OleDb.OleDbDataAdapter
            Dim ConnectionSt As New OleDb.OleDbConnection()
            ConnectionSt.ConnectionString = connectionString
            ConnectionSt.Open()
            dataAdapter = New OleDb.OleDbDataAdapter(SQLString, ConnectionSt)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@ordno", Convert.ToString(DGV.Item("ordno", DGV.CurrentRow.Index).Value))
            Dim ds As New DataSet
            dataAdapter.Fill(ds, "acgroup")
            Dim row As DataRow = ds.Tables("acgroup").Rows(0)
            ' The "0.00" format gives two decimals, so 1234.5 followed by Dr shows as "1234.50
            ' Dr".
            Label15.Text = Format(Val(row("opning")), "0.00") & " " & Trim(row("optype"))
            Label16.Text = Format(Val(row("debit")), "0.00") & "   "
            Label17.Text = Format(Val(row("credit")), "0.00") & "   "
            Label19.Text = Format(Val(row("balance")), "0.00") & " " & Trim(row("baltype"))
            ConnectionSt.Close()
        Else
            SQLString = "select * from ledgername where id = ?  order by lname "
            Dim dataAdapter As OleDb.OleDbDataAdapter
            Dim ConnectionSt As New OleDb.OleDbConnection()
            ConnectionSt.ConnectionString = connectionString
            ConnectionSt.Open()
            dataAdapter = New OleDb.OleDbDataAdapter(SQLString, ConnectionSt)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@id", Convert.ToString(DGV.Item("ordno", DGV.CurrentRow.Index).Value))
            Dim ds As New DataSet
            dataAdapter.Fill(ds, "ledger")
            Dim row As DataRow = ds.Tables("ledger").Rows(0)
            Label15.Text = Format(Val(row("opening")), "0.00") & " " & Trim(row("optype"))
            Label16.Text = Format(Val(row("debit")), "0.00") & "   "
            Label17.Text = Format(Val(row("credit")), "0.00") & "   "
            Label19.Text = Format(Val(row("balance")), "0.00") & " " & Trim(row("baltype"))
            ConnectionSt.Close()
        End If

    End Sub
    ''' <summary>
    ''' Loads every ledger and sums openings by optype; rows whose optype is neither "Dr" nor "Cr"
    ''' are ignored.
    ''' </summary>
    Private Sub getDiffInOpening()

        Dim ConnectionSt As New OleDb.OleDbConnection()
        ConnectionSt.ConnectionString = connectionString
        ConnectionSt.Open()
        Dim SQLString As String = "select * from ledgername order by id"

        Dim dataAdapter As New OleDb.OleDbDataAdapter(SQLString, ConnectionSt)
        Dim dataSet As New DataSet
        dataAdapter.Fill(dataSet, "ledger")
        ConnectionSt.Close()
        Dim openingDiffdr As Object
        Dim openingDiffCr As Double
        openingDiffdr = 0
        openingDiffCr = 0
        For Each row As DataRow In dataSet.Tables("ledger").Rows
            If row("optype") = "Dr" Then
                openingDiffdr = openingDiffdr + row("opening")
            ElseIf row("optype") = "Cr" Then
                openingDiffCr = openingDiffCr + row("opening")
            End If
        Next
        ' Dr openings of 500 and 300 with a Cr opening of 600 give OpeningDiff = 200, so a
        ' positive value means debit openings exceed credit openings.
        OpeningDiff = Val(openingDiffdr - openingDiffCr)


    End Sub

    Private Sub btnLedger_Click(eventSender As Object, eventArgs As EventArgs) Handles btnLedger.Click
        Try

            ' slIndex is advanced before the window is created so it gets its own slot, and it is
            ' stepped back below when no vouchers are found.
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform()
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            If DGV_Trial.Visible = True Then
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV_Trial

            Else
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV

            End If

            newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"
            Dim myFromDate As Date
            Dim myToDate As Date

            ' The return value is ignored, so text that does not parse as dd-MM-yyyy leaves the
            ' date at Date.MinValue.
            Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myFromDate)
            Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myToDate)
            newSingleLedgerDisplayForm(slIndex).myFromDate = myFromDate
            newSingleLedgerDisplayForm(slIndex).myToDate = myToDate

            ' myPos, not grid visibility, decides which grid supplies the party code and name.
            ' Focus, by contrast, returns to whichever grid is visible.
            If myPos = "ledger" Then
                newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value)
                newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV.Item("glname", DGV.CurrentRow.Index).Value)
            Else
                newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value)
                newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV_Trial.Item("glname", DGV_Trial.CurrentRow.Index).Value)
            End If
            ' Vouchers must be loaded before the row count below decides whether to show the
            ' window or close it.
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()


            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then

                ' Disabling this form keeps input on the ledger window while it is shown.
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()

            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                slIndex = slIndex - 1

                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                If myPos = "ledger" Then
                    DGV.Enabled = True
                    DGV.Focus()
                Else

                    DGV_Trial.Enabled = True
                    DGV_Trial.Focus()
                End If

            End If
        Catch ex As Exception
            ' Any failure is reported with the exception's full text.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class

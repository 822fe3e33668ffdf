' Expands and collapses group rows of the trial balance grid and runs the period-selection panel
' that opens a ledger's voucher view. InsertRow reads the ledgers and sub-groups filed under a
' group's ordno from the ledgername and acgroup tables and inserts them as indented rows beneath
' it, tagging each with seno, eno and oind so InsertedRow_Remove can later find and delete them.
' btnLedger and btnMonthly build a singleledgerform in the next slot of
' newSingleLedgerDisplayForm, hand it the period from txtDateFrom and txtDateTo and the selected
' row's code, and keep it only if it loads rows. The date textboxes' key, validating and validated
' handlers share the dateValidated flag to decide whether Enter may move focus forward.
Imports System.Data.OleDb
Imports TaxProEInvoice
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WavesControlsLib
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Text
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

#Region "Inserting row in grid"
    ''' <summary>
    ''' Expands group row dr by inserting, directly below it, first its ledgers and then its child
    ''' groups, each as a new grid row. dr must be DGV_Trial's current row, because the indent level
    ''' is read from CurrentRow rather than from dr.
    ''' </summary>
    Sub InsertRow(ByVal _DGV As DataGridView, ByVal dr As DataGridViewRow)
        Dim myFind_seno As String = dr.Cells("seno").Value
        Dim myinx As Integer = dr.Index
        Dim myFind_eno As String = dr.Cells("eno").Value
        ' The children sit one level deeper than the current row. For example, a parent with oind
        ' 0 gives myOindVal 1.
        Dim myOindVal As Integer = DGV_Trial.Item("oind", DGV_Trial.CurrentRow.Index).Value + 1
        Dim ledstr As String = String.Empty
        Dim leddrs As New OleDbDataAdapter
        Dim leddts As New DataSet
        _DGV.Rows(myinx).Cells("expanded").Value = "YES"

        Dim led_connection As New OleDbConnection
        led_connection.ConnectionString = connectionString
        led_connection.Open()
        Try
        ' Both branches match ordno exactly against the parameter. strcomp with mode 0 is a
        ' binary, case-sensitive comparison. When txtFiltBal holds "YES", only rows with a
        ' positive balance are read.
        If DataFrom = "server" Then
            ledstr = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 " & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by lname"
        Else
            ledstr = "select * from ledgername where strcomp(ordno,?,0)=0 " & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by lname"
        End If

        Dim tmpcmdled As New OleDbDataAdapter(ledstr, led_connection)
        ' OleDb binds ? placeholders by position, so the parameter name is ignored and only its
        ' order matters.
        tmpcmdled.SelectCommand.Parameters.AddWithValue("@ordno", Convert.ToString(dr.Cells("ordno").Value))
        leddts = New DataSet
        tmpcmdled.Fill(leddts, "led")

        _DGV.Rows(myinx).Cells("expanded").Value = "YES"

        ' myinx moves forward one row per ledger, so the inserted rows keep the lname order of the
        ' query.
        For Each drled As DataRow In leddts.Tables("led").Rows
            myinx += 1
            _DGV.Rows.Insert(myinx, 1)
            With _DGV.Rows(myinx)
                ' Ledgers are indented two spaces deeper than sibling groups. With myOindVal 1,
                ' the name gets 4 leading spaces.
                .Cells("glname").Value = Space(myOindVal * 2 + 2) & drled.Item("Lname")
                If drled.Item("baltype") = "Dr" And drled.Item("balance") <> 0 Then
                    ' Amounts show Setting.Deci decimals and are padded on the right by the
                    ' indent. With Deci 2 and myOindVal 1, a Dr balance of 1234.5 shows as
                    ' "1234.50" plus 2 spaces, and credit shows "-".
                    .Cells("debit").Value = Format(drled.Item("balance"), "0." & StrDup(Setting.Deci, "0")) & Space(myOindVal * 2)
                Else
                    .Cells("debit").Value = "-"
                End If

                If drled.Item("baltype") = "Cr" And drled.Item("balance") <> 0 Then
                    .Cells("credit").Value = Format(drled.Item("balance"), "0." & StrDup(Setting.Deci, "0")) & Space(myOindVal * 2)
                Else
                    .Cells("credit").Value = "-"
                End If

                ' The tag columns are what InsertedRow_Remove matches on. A ledger keeps the
                ' parent's eno and seno, and canExpanded NO marks it as a leaf.
                .Cells("typ").Value = "led"
                .Cells("ordno").Value = drled.Item("id")
                .DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                .Cells("eno").Value = myFind_eno
                .Cells("canExpanded").Value = "NO"
                .Cells("expanded").Value = "NO"
                .Cells("seno").Value = myFind_seno
                .Cells("oind").Value = myOindVal

                ' The O columns keep the unformatted source values next to the padded display
                ' text.
                .Cells("Oope").Value = drled.Item("opening")
                .Cells("OopType").Value = drled.Item("optype")
                .Cells("Odebit").Value = drled.Item("debit")
                .Cells("Ocredit").Value = drled.Item("credit")
                .Cells("Obal").Value = drled.Item("balance")
                .Cells("ObalType").Value = drled.Item("baltype")

            End With
        Next

        If DataFrom = "server" Then
            ' PRN is a constant 'NO' column added to every selected row. Child groups are those
            ' whose group column equals this row's ordno.
            ledstr = "select *,'NO' AS PRN from acgroup where (case when [group]=? then 0 else 1 end)=0 " & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", "")
        Else
            ledstr = "select *,'NO' AS PRN from acgroup where strcomp(group,?,0)=0 " & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", "")
        End If
        Debug.Print(ledstr)
        Dim DrsAc As New OleDbDataAdapter(ledstr, led_connection)
        DrsAc.SelectCommand.Parameters.AddWithValue("@group", Convert.ToString(dr.Cells("ordno").Value))
        Dim dtsAC As New DataSet

        ' The result table is named after the level, for example "ac1" for myOindVal 1.
        DrsAc.Fill(dtsAC, "ac" & myOindVal)
        If dtsAC.Tables("ac" & myOindVal).Rows.Count > 0 Then
            For Each drAc As DataRow In dtsAC.Tables("ac" & myOindVal).Rows
                ' Only rows whose prn reads "NO" become grid rows.
                If drAc("prn") = "NO" Then
                    myinx += 1
                    _DGV.Rows.Insert(myinx, 1)
                    With _DGV.Rows(myinx)
                        ' Child groups come after all ledgers and are indented two spaces less
                        ' than the ledgers.
                        .Cells("glname").Value = Space(myOindVal * 2) & drAc.Item("parnam")
                        If drAc.Item("baltype") = "Dr" And drAc.Item("balance") <> 0 Then
                            .Cells("debit").Value = Format(drAc.Item("balance"), "0." & StrDup(Setting.Deci, "0")) & Space(myOindVal * 2)
                        Else
                            .Cells("debit").Value = "-"
                        End If

                        If drAc.Item("baltype") = "Cr" And drAc.Item("balance") <> 0 Then
                            .Cells("credit").Value = Format(drAc.Item("balance"), "0." & StrDup(Setting.Deci, "0")) & Space(myOindVal * 2)
                        Else
                            .Cells("credit").Value = "-"
                        End If

                        .Cells("typ").Value = "groups"
                        .Cells("ordno").Value = drAc.Item("ordno")

                        .DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                        ' A child group's eno is its own ordno, so rows later expanded under it
                        ' carry that value, while seno still carries the top-level value.
                        .Cells("eno").Value = drAc.Item("ordno")

                        .Cells("canExpanded").Value = "YES"
                        .Cells("expanded").Value = "NO"
                        .Cells("seno").Value = myFind_seno
                        .Cells("oind").Value = myOindVal

                        ' acgroup's opening amount is read from the column named opning.
                        .Cells("Oope").Value = drAc.Item("opning")
                        .Cells("OopType").Value = drAc.Item("optype")
                        .Cells("Odebit").Value = drAc.Item("debit")
                        .Cells("Ocredit").Value = drAc.Item("credit")
                        .Cells("Obal").Value = drAc.Item("balance")
                        .Cells("ObalType").Value = drAc.Item("baltype")

                    End With
                End If
            Next
        End If

        Finally
            ' Runs even when a query or Fill throws. With no Catch, the exception still reaches
            ' the caller.
            led_connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Collapses the current row of DGV_Trial by deleting the rows below it that InsertRow tagged
    ''' as its descendants, then marks it not expanded.
    ''' </summary>
    Sub InsertedRow_Remove()
        ' myCurseno holds the current row's eno and myCureno holds its seno, despite the names.
        Dim myCurseno As String = DGV_Trial.Item("eno", DGV_Trial.CurrentRow.Index).Value
        Dim myCureno As String = DGV_Trial.Item("seno", DGV_Trial.CurrentRow.Index).Value
        Dim myCurInd As Integer = DGV_Trial.CurrentRow.Index
        ' The To bound is evaluated once, before rows are removed, so later passes can index past
        ' the shrinking grid.
        For myIndex As Integer = myCurInd + 1 To DGV_Trial.Rows.Count - 1
            Try
                ' When eno equals seno, every later row sharing that seno is removed, wherever it
                ' sits below. Otherwise a row must match both eno and seno.
                If myCurseno = myCureno Then
                    If DGV_Trial.Item("seno", myIndex).Value = myCurseno Then
                        DGV_Trial.Rows.RemoveAt(myIndex)
                        ' Stepping back makes the next pass re-read the row that moved up into the
                        ' freed index.
                        myIndex = myIndex - 1
                    End If
                Else
                    If DGV_Trial.Item("eno", myIndex).Value = myCurseno And DGV_Trial.Item("seno", myIndex).Value = myCureno Then
                        DGV_Trial.Rows.RemoveAt(myIndex)
                        myIndex = myIndex - 1
                    End If
                End If
            Catch exp As Exception
                ' An out-of-range index after removals throws here, and that is what ends the
                ' scan.
                Exit For
            End Try
        Next

        DGV_Trial.Rows(myCurInd).Cells("expanded").Value = "NO"
    End Sub
#End Region

    ''' <summary>
    ''' Opens a date-wise ledger view for the selected row over the chosen period. Every slot of
    ''' newSingleLedgerDisplayForm up to slIndex holds one open ledger form.
    ''' </summary>
    Private Sub btnLedger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLedger.Click
        Try
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            ' meFocusTo records whichever grid is showing, so the ledger form knows where to
            ' return focus.
            If DGV_Trial.Visible = True Then
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV_Trial
            Else
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV
            End If
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"
            Dim mydate As Date
            ' If the text does not match dd-MM-yyyy exactly, TryParseExact leaves the date at
            ' Date.MinValue and no error is raised.
            Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy",
                           Nothing,
                           Globalization.DateTimeStyles.AdjustToUniversal, mydate)
            Dim todate As Date
            Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy",
                           Nothing,
                           Globalization.DateTimeStyles.AdjustToUniversal, todate)
            newSingleLedgerDisplayForm(slIndex).myFromDate = mydate
            newSingleLedgerDisplayForm(slIndex).myToDate = todate
            ' myPos decides which grid supplies the party code and name. Leading and trailing
            ' spaces added for indenting are trimmed off.
            If myPos = "group" Then
                newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value)
                newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV.Item("glname", DGV.CurrentRow.Index).Value)
            Else
                newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value)
                newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV_Trial.Item("glname", DGV_Trial.CurrentRow.Index).Value)
            End If

            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()

            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            ' The form is kept only when the load produced rows. In that case this trial balance
            ' form (slot tbInd) stays disabled until the ledger form is dealt with.
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                newTrialBalanceForm(tbInd).Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                ' Closing the empty form and stepping slIndex back lets the next open reuse the
                ' same slot.
                slIndex = slIndex - 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                If myPos = "group" Then
                    DGV.Enabled = True
                    DGV.Focus()
                Else
                    DGV_Trial.Enabled = True
                    DGV_Trial.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Month-wise counterpart of btnLedger_Click. It differs in the load call, in reading the party
    ''' only from DGV, and in disabling Me.
    ''' </summary>
    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        Try
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            If DGV_Trial.Visible = True Then
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV_Trial
            Else
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV
            End If

            newSingleLedgerDisplayForm(slIndex).meDate_Month = "monthly"
            ' The parsed dates are written through the singleledgerform type name, not through the
            ' slot instance.
            Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy",
                               Nothing,
                               Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myFromDate)


            Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy",
                               Nothing,
                               Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myToDate)


            ' The party code and name always come from DGV, whatever myPos holds.
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV.Item("glname", DGV.CurrentRow.Index).Value)

            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_Monthly()

            panelSelectPeriod.Visible = False
            panelShadow.Visible = False

            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                slIndex = slIndex - 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")

                If myPos = "group" Then
                    DGV.Enabled = True
                    DGV.Focus()
                Else
                    DGV_Trial.Enabled = True
                    DGV_Trial.Focus()
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the period panel and its shadow and returns input to the grid that opened it, chosen
    ''' by myPos.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False

        If myPos = "group" Then
            DGV.Enabled = True
            DGV.Focus()
        Else
            DGV_Trial.Enabled = True
            DGV_Trial.Focus()
        End If

    End Sub

    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = myColor.colorMybaseSelectedBack
        sender.ForeColor = myColor.colorMybaseSelectedFore
        If DGV.Enabled = False Then
            ' A disabled DGV means the period panel is open, so Home puts the caret at the start
            ' of the date text.
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = myColor.colorMybaseBack
        sender.ForeColor = myColor.colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Escape abandons the panel. Up arrow moves back with Shift+Tab.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False

            If myPos = "group" Then
                DGV.Enabled = True
                DGV.Focus()
            Else
                DGV_Trial.Enabled = True
                DGV_Trial.Focus()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            ' Moving focus triggers txtDateFrom's Validating event. If the date is valid,
            ' Validated sets dateValidated before the check below. If validation is cancelled,
            ' focus stays put.
            txtDateTo.Focus()
            If dateValidated = True Then
                txtDateTo.Focus()
                ' The flag is cleared so a later Enter must pass validation again.
                dateValidated = False
            Else
                txtDateFrom.Focus()
            End If

        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")


        End If
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If myPos = "group" Then
                DGV.Enabled = True
                DGV.Focus()
            Else
                DGV_Trial.Enabled = True
                DGV_Trial.Focus()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            ' As with the From box, focus stays on btnLedger only while dateValidated is True.
            ' Otherwise it goes back to txtDateTo.
            btnLedger.Focus()
            If dateValidated = True Then
                btnLedger.Focus()
            Else
                txtDateTo.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub


    Private Sub btnAccept_Enter(sender As Object, e As EventArgs) Handles btnLedger.Enter, btnCancel.Enter, btnMonthly.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAccept_Leave(sender As Object, e As EventArgs) Handles btnLedger.Leave, btnCancel.Leave, btnMonthly.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Escape on any of the three panel buttons behaves exactly like clicking Cancel.
    ''' </summary>
    Private Sub btnSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLedger.KeyDown, btnCancel.KeyDown, btnMonthly.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, New System.EventArgs)
        End If

    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        ' The pickers write in the dd-MM-yyyy form that every parser here expects, then move focus
        ' to the next step.
        txtDateTo.Text = Format(DateTimePicker2.Value, "dd-MM-yyyy")
        btnLedger.Focus()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")
        txtDateTo.Focus()
    End Sub
    ''' <summary>
    ''' Rejects text that IsDate cannot read. It then pulls a parsed date that falls outside
    ''' financialyearfrom to financialyearto back into range by rewriting its year.
    ''' </summary>
    Private Sub txtDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating
        Debug.Print(txtDateFrom.Text)
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
        Else
            Dim mydate As Date
            Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy",
                       Nothing,
                       Globalization.DateTimeStyles.AdjustToUniversal, mydate)
            ' Each pass rewrites and re-parses the text until the date is in range or parsing
            ' fails.
            While Not (mydate >= financialyearfrom And mydate <= financialyearto)
                If mydate < financialyearfrom Then
                    ' Dates before the year's start take the end year, and dates after its end
                    ' take the start year. This suits a financial year spanning two calendar
                    ' years.
                    txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
                ElseIf mydate > financialyearto Then
                    txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
                End If
                ' If the rebuilt text does not parse, the user is told, focus is held by
                ' cancelling, and the loop stops.
                If Not Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy",
                               Nothing,
                               Globalization.DateTimeStyles.AdjustToUniversal, mydate) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    e.Cancel = True
                    Exit While
                End If
            End While

        End If

    End Sub

    ''' <summary>
    ''' Only successful validation of txtDateFrom sets the flag that the Enter handlers read.
    ''' </summary>
    Private Sub txtDateFrom_Validated(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub


End Class

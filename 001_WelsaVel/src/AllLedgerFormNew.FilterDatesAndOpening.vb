' Manages the filter panel of a form that lists ledgers with their balances, and rebuilds those
' balances for the chosen period. The From and To date boxes are validated into dd-MM-yyyy and
' moved into the financial year. Balance_Upto then sums each ledger's vouchers for the period into
' tempDt. When the opening box reads "YES", it first sets myOpening and myOpType and calls
' GetOpening, which rolls earlier vouchers into Old_Opening and Old_Opntype. These class-level
' fields, along with BAL and i, carry state between the two methods, so they must be set in that
' order. The grid handlers cover seeking a row, toggling check marks and opening a period form for
' a ledger.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports WelsaVel.AccountEntryModule
Imports WelsaVel.CompanyModule
Imports WelsaVel.acGroupModule
Imports WelsaVel.ledgermodule
Imports WelsaVel.Module1

Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared Leave handler for both filter buttons; sender is late-bound under Option Strict Off,
    ''' so BackColor and ForeColor resolve at run time.
    ''' </summary>
    Private Sub btnFilt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltCancel.Leave, btnFiltOk.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape on either filter button closes the filter panel and its shadow without applying it,
    ''' then hands focus back to the grid.
    ''' </summary>
    Private Sub btnFilt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnFiltCancel.KeyDown, btnFiltOk.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelFilter.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' DateTimePicker3 feeds the To box and DateTimePicker4 the From box; each moves focus to the
    ''' next field in entry order.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged
        txtFiltTo.Text = Format(DateTimePicker3.Value, "dd-MM-yyyy")
        txtFiltOpe.Focus()
    End Sub

    Private Sub DateTimePicker4_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker4.ValueChanged
        txtFiltFrom.Text = Format(DateTimePicker4.Value, "dd-MM-yyyy")
        txtFiltTo.Focus()
    End Sub

    Private Sub txtFiltFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFiltFrom.Validating
        Dim MyDate1 As Date
        ' Text of three or fewer trimmed characters skips every check, so an empty From box passes
        ' validation unchanged.
        If Trim(txtFiltFrom.Text).Length > 3 Then
            If IsDate(txtFiltFrom.Text) = False Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                txtFiltFrom.Focus()
                Exit Sub
            End If
            ' Text not already in exact dd-MM-yyyy form is reformatted through CDate and parsed
            ' again, so the box text and MyDate1 agree before the year check.
            If Not Date.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, MyDate1) Then
                txtFiltFrom.Text = Format(CDate(txtFiltFrom.Text), "dd-MM-yyyy")
                Date.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, MyDate1)
            End If
            ' Only the year is replaced, keeping the first five characters "dd-MM-". With a year
            ' from 01-04-2023 to 31-03-2024, "15-02-2023" is before the start and becomes
            ' "15-02-2024", while "15-05-2024" is after the end and becomes "15-05-2023". A text
            ' that no longer parses cancels validation and leaves the loop.
            Do While Not ((MyDate1 >= financialyearfrom) And (MyDate1 <= financialyearto))
                If MyDate1 < financialyearfrom Then
                    txtFiltFrom.Text = Mid(txtFiltFrom.Text, 1, 5) & Year(financialyearto)
                ElseIf MyDate1 > financialyearto Then
                    txtFiltFrom.Text = Mid(txtFiltFrom.Text, 1, 5) & Year(financialyearfrom)
                End If
                If Not Date.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, MyDate1) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    e.Cancel = True
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Records in the shared dateValidated flag that the box passed validation.
    ''' </summary>
    Private Sub txtFiltFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltFrom.Validated
        dateValidated = True
    End Sub

    Private Sub txtFiltTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFiltTo.Validating
        Dim MyDate1 As Date
        ' Unlike the From box, the To box has no length guard: text that DateCulture cannot parse,
        ' including an empty box, cancels validation and keeps focus here.
        If Not Date.TryParse(txtFiltTo.Text, DateCulture, Globalization.DateTimeStyles.None, MyDate1) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltTo.Focus()
            Exit Sub
        End If
        ' Parses with DateCulture, writes the result back as dd-MM-yyyy, then reparses exactly, so
        ' later Convert.ToDateTime calls read a normalised string.
        If Not Date.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, MyDate1) Then
            Date.TryParse(txtFiltTo.Text, DateCulture, Globalization.DateTimeStyles.None, MyDate1)
            txtFiltTo.Text = Format(MyDate1, "dd-MM-yyyy")
            Date.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, MyDate1)
        End If
        ' Uses the same year-swapping rule as the From box: a date before the year start takes the
        ' end year, and a date after the year end takes the start year.
        Do While Not ((MyDate1 >= financialyearfrom) And (MyDate1 <= financialyearto))
            If MyDate1 < financialyearfrom Then
                txtFiltTo.Text = Mid(txtFiltTo.Text, 1, 5) & Year(financialyearto)
            ElseIf MyDate1 > financialyearto Then
                txtFiltTo.Text = Mid(txtFiltTo.Text, 1, 5) & Year(financialyearfrom)
            End If
            If Not Date.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, MyDate1) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                Exit Do
            End If
        Loop
    End Sub

    Private Sub txtFiltTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltTo.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Totals all vouchers dated strictly before myFromDate for one party, starting from the
    ''' myOpening and myOpType set by the caller. The result goes into Old_Opening and Old_Opntype.
    ''' The ? placeholders are positional in OleDb, so the parameters must be added in pcode, date
    ''' order.
    ''' </summary>
    Public Sub GetOpening(ByVal myPartyCode As String, ByVal myFromDate As Date)
        Dim mycn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim rs As DataRow

        mycn = New OleDbConnection
        mycn.ConnectionString = connectionString

        mycn.Open()
        cmd = New OleDbCommand

        cmd.Connection = mycn
        cmd.CommandText = "select v.pcode,v.pcode1," & "v.e_date,v.voucher,v.book,v.Remark," &
            "v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cedt,v.cmby,v.cmbdt" &
            " from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) " &
                          "ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark"
        cmd.Parameters.AddWithValue("@pcode", myPartyCode)
        cmd.Parameters.AddWithValue("@fd", myFromDate)
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds, "vouchers_table")
        mycn.Close()

        ' i marks the first row, which starts from Old_Opening; later rows continue from BAL. Each
        ' step adds amounts in the direction of the current type, and a negative result flips it.
        ' Example: 100 Dr, then credit 150, gives -50, which becomes Cr. A following debit of 20
        ' then gives 50 - 20 = 30 Cr.
        i = 1
        Old_Opening = myOpening
        Old_Opntype = myOpType
        For Each rs In ds.Tables("vouchers_table").Rows
            If Old_Opntype = "Dr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(rs("debit").ToString) - Val(rs("credit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(rs("credit").ToString) - Val(rs("debit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            Else
                If Old_Opntype = "Dr" Then
                    BAL = Math.Abs(BAL) + Val(rs("debit").ToString) - Val(rs("credit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else
                    BAL = Math.Abs(BAL) + Val(rs("credit").ToString) - Val(rs("debit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If
            End If
            i = i + 1
        Next

        ' Only when earlier vouchers exist is Old_Opening replaced, by the absolute BAL rounded to
        ' Setting.Deci. With no rows it keeps myOpening and its type.
        If ds.Tables("vouchers_table").Rows.Count > 0 Then
            Old_Opening = Math.Round(Math.Abs(BAL), setupmodule.Setting.Deci)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes opening, debit, credit and closing balance for every ledger row in tempDt over
    ''' the filter dates, and updates the title text.
    ''' </summary>
    Public Sub Balance_Upto()
        Dim mynewbalance As Double
        Dim mycn As OleDbConnection = Nothing
        Dim cmd As OleDbCommand

        Try
            myLblTitle = myTitle & " From " & txtFiltFrom.Text & "  UpTo " & txtFiltTo.Text
            LblTitle.Text = myLblTitle
            myDateUpTo = Convert.ToDateTime(txtFiltTo.Text)

            ' Clears every tempDt row first, so a row with no matching ledger in the query shows
            ' zeros rather than figures from an earlier period.
            For Each rs As DataRow In tempDt.Rows
                rs("opening") = 0
                rs("debit") = 0
                rs("credit") = 0
                rs("balance") = 0
                rs("datefrom") = txtFiltFrom.Text
                rs("dateto") = txtFiltTo.Text
            Next
            mycn = New OleDbConnection
            mycn.ConnectionString = connectionString
            mycn.Open()
            cmd = New OleDbCommand

            cmd.Connection = mycn
            ' The LEFT JOIN keeps ledgers without vouchers, which get null sums. The join
            ' conditions drop ledger '101', vouchers with no5 other than 0, and those flagged pdc
            ' 'Y'. Both dates are inclusive.
            cmd.CommandText = "select l.ordno,l.id,L.lname,l.opening,l.optype,sum(v.debit)as debit" _
                & ",sum(v.credit)as credit from ledgername as l LEFT JOIN vouchers as v" _
                & " ON (v.pcode=l.id AND l.id<>'101' AND v.e_date>=? and v.e_date<=? and v.no5=0 and (v.pdc is null or v.pdc<>'Y')" _
                & ") group by l.id,l.optype,l.ordno,L.opening,l.lname ORDER by l.lname"

            cmd.Parameters.AddWithValue("@df", Convert.ToDateTime(txtFiltFrom.Text))
            cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtFiltTo.Text))
            Dim da = New OleDbDataAdapter(cmd)
            Dim dt = New DataTable
            da.Fill(dt)

            mycn.Close()

            For Each rs As DataRow In dt.Rows
                ' The opening figure counts only when the box reads exactly "YES". Otherwise
                ' Old_Opening stays 0 with the ledger's own optype, and GetOpening is skipped.
                If txtFiltOpe.Text = "YES" Then
                    myOpening = rs("opening")
                Else
                    myOpening = 0
                End If
                myOpType = rs("optype")
                Old_Opening = 0
                Old_Opntype = rs("optype")
                If txtFiltOpe.Text = "YES" Then
                    GetOpening(rs("id"), Convert.ToDateTime(txtFiltFrom.Text))
                End If
                Dim foundRows() As DataRow
                ' The ledger id is placed inside the filter text in quotes, and every tempDt row
                ' with that id is updated.
                foundRows = tempDt.Select("id='" & rs("id") & "' ")
                For Each row1 As DataRow In foundRows
                    mynewbalance = 0
                    row1("opening") = Old_Opening
                    row1("optype") = Old_Opntype
                    ' Appending String.Empty turns a DBNull sum into an empty string, which Val
                    ' reads as 0.
                    row1("debit") = Val(rs("debit") & String.Empty)
                    row1("credit") = Val(rs("credit") & String.Empty)
                    ' The closing balance is the opening plus the movement, taken in the direction
                    ' of the opening type. Example: 200 Cr with debit 500 and credit 100 gives 200
                    ' + 100 - 500 = -200, stored as 200 Dr.
                    If Trim(Old_Opntype) = "Cr" Then
                        mynewbalance = Val(Old_Opening) + Val(rs("credit") & String.Empty) - Val(rs("debit") & String.Empty)
                        If mynewbalance < 0 Then
                            row1("baltype") = "Dr"
                        Else
                            row1("baltype") = "Cr"
                        End If
                        mynewbalance = Math.Abs(mynewbalance)
                        row1("balance") = mynewbalance
                    Else
                        mynewbalance = Val(Old_Opening) + Val(rs("debit") & String.Empty) - Val(rs("credit") & String.Empty)
                        If mynewbalance < 0 Then
                            row1("baltype") = "Cr"
                        Else
                            row1("baltype") = "Dr"
                        End If
                        mynewbalance = Math.Abs(mynewbalance)
                        row1("balance") = mynewbalance
                    End If
                Next
            Next
        Catch ex As Exception
            ' Any failure closes the connection and shows the message; tempDt rows handled before
            ' the error keep their new values.
            If mycn IsNot Nothing Then mycn.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the Group of the acgrOrdno record. It reads Rows(0) directly, so an ordno with no
    ''' match raises an exception.
    ''' </summary>
    Private Sub getundergroupOLD()
        Dim mycn As OleDbConnection
        Dim sqlstr As String
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim myParentGroup As String
        Dim parentCmd As OleDbCommand
        Dim parentDa As OleDbDataAdapter
        Dim parentDs As DataSet

        mycn = New OleDbConnection
        mycn.ConnectionString = connectionString
        mycn.Open()
        sqlstr = "select Group from acgroup where trim(ordno) = ? order by ordno"
        cmd = New OleDbCommand(sqlstr, mycn)
        cmd.Parameters.AddWithValue("@ordno", Trim(acgrOrdno))
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet()
        da.Fill(ds, "acgroup_table")
        If Trim(ds.Tables("acgroup_table").Rows(0).Item("Group").ToString) <> "" Then
            myParentGroup = Trim(ds.Tables("acgroup_table").Rows(0).Item("Group").ToString)
            sqlstr = String.Empty
            sqlstr = "select parnam from acgroup where trim(ordno) = ? order by ordno"
            parentCmd = New OleDbCommand(sqlstr, mycn)
            parentCmd.Parameters.AddWithValue("@ordno", Trim(myParentGroup))
            parentDa = New OleDbDataAdapter(parentCmd)
            parentDs = New DataSet()
            da.Fill(ds, "acgroup1_table")
        End If
        mycn.Close()

    End Sub


    ''' <summary>
    ''' Walks tempDt with the shared sql filter, sorted by lname, and selects the grid row at the
    ''' same position as the first match on fldname. This assumes the grid shows those rows in that
    ''' order. With no match, the current cell moves to row 0, which must exist.
    ''' </summary>
    Public Sub DGV_DirectSeek(ByVal strs As String, ByVal fldname As String)
        Dim myRows As DataRow()
        Dim i As Integer = 0
        Dim found As Boolean = False

        myRows = tempDt.Select(sql, "lname")
        For Each row1 As DataRow In myRows
            If row1(fldname) = strs Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("lname")
                found = True
                Exit For
            End If
            i = i + 1
        Next
        If Not found Then
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
        End If
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' Shows the key help in the main status bar. The salesman heading is added when
        ' AskSalesman is "Y", and the ISP hint when comptype contains "INTERNET".
        MainMdi.ssCommand.Text = "F2-New, F3-Modify, F4-Ledger,  F5-Refresh,  F6-O/S, F8=City Area Rout" & IIf(setupmodule.Setting.AskSalesman = "Y", " " & setupmodule.Setting.SalManHeading, "") & ", F9=Ac.Group, F10=Balance, F11=History, Ctrl+P=Print, Ctrl+F=Search  " & IIf(InStr(CompanyModule.comptype, "INTERNET") > 0, ", Ctrl+Y= ISP Detail", "")
    End Sub

    Private Sub DGV_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseClick
        ' Clicking column 0 toggles the check cell of the current row; a DBNull value counts as
        ' unchecked and becomes True.
        If e.ColumnIndex = 0 Then
            If Not IsDBNull(DGV("check", DGV.CurrentRow.Index).Value) AndAlso DGV("check", DGV.CurrentRow.Index).Value = True Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub

    Private Sub DGV_DoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseDoubleClick
        ' Users whose LedgerView is "N" get the stop form over a wait shadow, with this form
        ' disabled; DGV is passed to StopForm as the control to focus afterwards.
        If UserPower.LedgerView = "N" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        lblSearch.Text = ""
        If DGV.Rows.Count = 0 Then
            MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Stores the selected position and ledger id in shared fields before disabling this form.
        AllLedgerIDX = DGV.CurrentRow.Index
        LedgerIdSearch = DGV("id", DGV.CurrentRow.Index).Value
        Single_ledgerid = DGV("id", DGV.CurrentRow.Index).Value
        Me.Enabled = False

        ' Each opening takes the next slot in the shared form arrays; a new shadow form is aligned
        ' with the period form. The current filter dates are copied into it before Check_Dates is
        ' called.
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).myWork = "ledger"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        newSelectPeriodForm(spIndex).meFocusTo = DGV
        newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
        newSelectPeriodForm(spIndex).myLedgerName = DGV("lname", DGV.CurrentRow.Index).Value
        newSelectPeriodForm(spIndex).myLedgerCity = DGV("city", DGV.CurrentRow.Index).Value
        newSelectPeriodForm(spIndex).myLedgerLoadAs = "All"
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Text = txtFiltFrom.Text
        newSelectPeriodForm(spIndex).txtDateTo.Text = txtFiltTo.Text
        newSelectPeriodForm(spIndex).Check_Dates()
    End Sub

End Class

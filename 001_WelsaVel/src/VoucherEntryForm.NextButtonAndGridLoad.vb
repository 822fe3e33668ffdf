' Moves a voucher entry screen to the next voucher of the list it was opened from, either the day
' book grid or a single ledger display, and rebuilds its own voucher grid each time. btnNext_Click
' checks that a row follows the current one and shows a wait overlay. It then calls DGV_Load,
' moves the source grid down one row, reads that row's voucher number and book, and passes them to
' VoucherModify, VoucherModify_LoadList and VoucherModify_GridUpdate in that order. DGV_Load sizes
' the grid, reads the column layout from the database, and creates matching grid columns and
' dtVoucher columns. The other handlers colour the command buttons and map keys.
Imports System.Data.OleDb

Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' meLoadAs picks the source grid; any value other than "DayBook" or "Ledger" makes the
        ' button do nothing.
        If meLoadAs = "DayBook" Then
            ' This test checks that a row follows the current one. With 5 rows and the current row
            ' at index 3, 4 > 3, so row 4 loads; at index 4 the test fails and the form exits.
            If Entrybookform.DGV.Rows.Count - 1 > Entrybookform.DGV.CurrentRow.Index Then
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Loading Next"
                ' The refreshes paint the overlay and message before the loading work below holds
                ' the UI thread.
                WaitShadow.Refresh()
                pleasewaitform.Refresh()
                DGV_Load()
                ' The current cell must move first, because the next three lines read
                ' CurrentRow.Index to get the voucher and book.
                Entrybookform.DGV.CurrentCell = Entrybookform.DGV.Rows(Entrybookform.DGV.CurrentRow.Index + 1).Cells("colDate")
                ' Val turns non-numeric text into 0.
                myVoucherNo = Val(Entrybookform.DGV("colVoucher", Entrybookform.DGV.CurrentRow.Index).Value)
                VoucherModify(myVoucherNo, Entrybookform.DGV("colbook", Entrybookform.DGV.CurrentRow.Index).Value)
                VoucherModify_LoadList(myVoucherNo, Entrybookform.DGV("colbook", Entrybookform.DGV.CurrentRow.Index).Value, "")
                VoucherModify_GridUpdate()

                ' Afterwards the form stays in browse state, with the code box hidden, the buttons
                ' shown and focus back on Next.
                controldisable()
                txtCD.Visible = False
                panelButtons.Visible = True
                WaitShadow.Close()
                pleasewaitform.Close()
                btnNext.Focus()
            Else
                ' When no row follows, the form closes through the exit handler, as if Exit were
                ' pressed.
                Me.butExit_Click(btnExit, New System.EventArgs)
            End If
        ElseIf meLoadAs = "Ledger" Then
            ' This is the same flow as the day book branch, but against the ledger display at
            ' slIndex.
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count - 1 > newSingleLedgerDisplayForm(slIndex).DGV.CurrentRow.Index Then
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Loading Next"
                WaitShadow.Refresh()
                pleasewaitform.Refresh()
                DGV_Load()
                newSingleLedgerDisplayForm(slIndex).DGV.CurrentCell = newSingleLedgerDisplayForm(slIndex).DGV.Rows(newSingleLedgerDisplayForm(slIndex).DGV.CurrentRow.Index + 1).Cells("colDate")
                myVoucherNo = Val(newSingleLedgerDisplayForm(slIndex).DGV("colVoucher", newSingleLedgerDisplayForm(slIndex).DGV.CurrentRow.Index).Value)
                VoucherModify(myVoucherNo, newSingleLedgerDisplayForm(slIndex).DGV("colbook", newSingleLedgerDisplayForm(slIndex).DGV.CurrentRow.Index).Value)
                VoucherModify_LoadList(myVoucherNo, newSingleLedgerDisplayForm(slIndex).DGV("colbook", newSingleLedgerDisplayForm(slIndex).DGV.CurrentRow.Index).Value, "")
                VoucherModify_GridUpdate()

                controldisable()
                txtCD.Visible = False
                panelButtons.Visible = True
                WaitShadow.Close()
                pleasewaitform.Close()
                btnNext.Focus()
            Else
                Me.butExit_Click(btnExit, New System.EventArgs)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This handler is shared by every command button. sender is late-bound, so it works on
    ''' whichever button gained focus, highlights it and shows the paging hint.
    ''' </summary>
    Private Sub btnDelete_Enter(sender As Object, e As EventArgs) Handles btnNext.Enter, btnDelete.Enter, btnExit.Enter, btnModify.Enter, btnPrintVoucher.Enter, btnPrintAdvise.Enter, btnPrintReceipt.Enter, btnDeleteYes.Enter, btnDeleteNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
        MainMdi.ssCommand.Text = "Page Up = Go To Previous,    Page Down = Go To Next"
    End Sub

    ''' <summary>
    ''' This restores the normal colours that the Enter handler swapped.
    ''' </summary>
    Private Sub btnDelete_Leave(sender As Object, e As EventArgs) Handles btnNext.Leave, btnDelete.Leave, btnExit.Leave, btnModify.Leave, btnPrintVoucher.Leave, btnPrintAdvise.Leave, btnPrintReceipt.Leave, btnDeleteYes.Leave, btnDeleteNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape exits from any of these buttons.
    ''' </summary>
    Private Sub but_KeyDown(sender As Object, e As KeyEventArgs) Handles btnNext.KeyDown, btnDelete.KeyDown, btnExit.KeyDown, btnModify.KeyDown, btnPrintVoucher.KeyDown, btnPrintAdvise.KeyDown, btnPrintReceipt.KeyDown
        If e.KeyCode = Keys.Escape Then butExit_Click(btnExit, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' This handles the same KeyDown events as but_KeyDown, so both run. Page Up and Page Down act
    ''' only in Ledger mode, where the ledger display moves its own entry.
    ''' </summary>
    Private Sub btnModifyExitTransaction_KeyDown(sender As Object, e As KeyEventArgs) Handles btnNext.KeyDown, btnDelete.KeyDown, btnExit.KeyDown, btnModify.KeyDown, btnPrintVoucher.KeyDown, btnPrintAdvise.KeyDown, btnPrintReceipt.KeyDown
        If meLoadAs = "Ledger" And e.KeyCode = Keys.PageUp Then
            newSingleLedgerDisplayForm(slIndex).GoTo_NextPreviousEntry("pgup")
        ElseIf meLoadAs = "Ledger" And e.KeyCode = Keys.PageDown Then
            newSingleLedgerDisplayForm(slIndex).GoTo_NextPreviousEntry("pgdn")
        End If
    End Sub

    Sub DGV_Load()
        Try
            DGV.Columns.Clear()


            ' The height is rounded down to whole 22-pixel rows. For example, if panelRemark.Top
            ' is 400, panelHeader.Top is 50 and its Height is 60, then 280 / 22 = 12.7, which
            ' becomes 12 rows and 264 pixels.
            Dim Ps As Integer = Int((panelRemark.Top - panelHeader.Top - panelHeader.Height - 10) / 22)
            Ps = Ps * 22
            With DGV
                .Left = 15
                .Top = panelHeader.Top + panelHeader.Height + 5
                .Width = Me.Width
                .Height = Ps
                .RowTemplate.Height = 22
            End With
            Dim myConn As New OleDbConnection
            myConn.ConnectionString = CompanyModule.connectionString
            myConn.Open()
            ' Only the column layout of this result is used below: v.* plus the chosen ledger
            ' fields, with l.[type] renamed ltype. The filled rows themselves are not read.
            Dim SQL1 As String = "select v.*,l.scode,l.balance,l.baltype,l.mobile,l.confir,l.[type] AS ltype from vouchers as v,ledgername as l WHERE " & _
                                 "v.voucher=0 and l.id=v.pcode"
            Dim da As New OleDb.OleDbDataAdapter(SQL1, myConn)
            Dim dsName As New DataSet
            Try
                da.Fill(dsName, "dis")
            Finally
                myConn.Close()
            End Try
            ' GST details are fetched only for new vouchers whose book and type match a listed
            ' pair. The strings must match exactly, including the leading space in " S" and " P".
            If meNewModify = "new" Then
                If ((myBook = "I" Or myBook = "O") AndAlso myType = "K") Or
                                           ((myBook = "DS" Or myBook = "CS") AndAlso myType = " S") Or
                                           ((myBook = "DP" Or myBook = "CP") AndAlso myType = " P") Or
                                       ((myBook = "RC" Or myBook = "RV") AndAlso myType = "Y") Then
                    get_GSTdetails()
                End If
            End If

            ' dtVoucher is recreated on every call. Its columns follow the grid's order: the four
            ' helper columns first, then each query column with its data type.
            dtVoucher = New DataTable
            ' These helper columns exist in both the grid and the table; city is made visible
            ' further down.
            DGV.Columns.Add("lbal", "")
            DGV.Columns.Add("lbalt", "")
            DGV.Columns.Add("byb", "")
            DGV.Columns.Add("city", "")
            DGV.Columns("lbal").Visible = False
            DGV.Columns("lbalt").Visible = False
            DGV.Columns("byb").Visible = False
            DGV.Columns("city").Visible = False
            dtVoucher.Columns.Add("lbal", GetType(Double))
            dtVoucher.Columns.Add("lbalt", GetType(String))
            dtVoucher.Columns.Add("byb", GetType(String))
            dtVoucher.Columns.Add("city", GetType(String))
            ' Each query column starts hidden, and then a chosen set is shown in a fixed display
            ' order.
            Dim [single] As DataColumn
            For Each [single] In dsName.Tables("dis").Columns
                DGV.Columns.Add([single].ColumnName, [single].ColumnName)
                dtVoucher.Columns.Add([single].ColumnName, [single].DataType)
                DGV.Columns([single].ColumnName).Visible = False
            Next
            ' cd, pname, balance, baltype, debit and credit must be in the query result. If one is
            ' missing, Columns returns Nothing and the error is reported by the Catch.
            DGV.Columns("cd").Visible = True
            DGV.Columns("cd").Width = 50
            DGV.Columns("cd").DisplayIndex = 0

            DGV.Columns("pname").Visible = True
            ' The column widths follow the header labels so that the cells line up under them.
            DGV.Columns("pname").Width = lblPartiCulars.Width - 150
            DGV.Columns("pname").DisplayIndex = 1

            DGV.Columns("city").Visible = True
            DGV.Columns("city").Width = 100
            DGV.Columns("city").DisplayIndex = 2

            DGV.Columns("balance").Visible = True
            DGV.Columns("balance").Width = lblBalanceHed.Width - 35
            DGV.Columns("balance").DisplayIndex = 3
            DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("balance").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Italic)

            DGV.Columns("baltype").Visible = True
            DGV.Columns("baltype").Width = 35
            DGV.Columns("baltype").DisplayIndex = 4
            DGV.Columns("baltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("baltype").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Italic)

            DGV.Columns("debit").Visible = True
            DGV.Columns("debit").Width = lblDebit.Width
            DGV.Columns("debit").DisplayIndex = 5
            DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns("credit").Visible = True
            DGV.Columns("credit").Width = lblCredit.Width
            DGV.Columns("credit").DisplayIndex = 6
            DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' This adds one empty row to enter the first line.
            DGV.Rows.Add()

        Catch ex As Exception
            ' Any failure is shown in a message box, and the grid may be left partly built.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class

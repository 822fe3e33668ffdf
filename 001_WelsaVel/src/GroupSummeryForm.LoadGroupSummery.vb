' Fills the form's grids with account balances read from the company database through OleDb.
' load_accountGroupList drills into the group keyed by FinalBooksModule.ordnoArrayGS(arrnoGS),
' listing its child groups and then its ledgers in DGV. Load_GroupSummery lists every group in
' DGV_Trial and balances the totals against OpeningDiff, while TrialBalance_WithDetail_old lists
' fixed top-level groups, each followed by its sub-groups. All three clear their grid and then add
' rows through the shared counter i, storing each row's kind in typ and its keys in ordno and
' grordno beside the name and amounts. The first two set myPos to "ledger" or "group" and finish
' by calling their grid's SelectionChanged handler.
Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the contents of the group keyed by FinalBooksModule.ordnoArrayGS(arrnoGS): child
    ''' groups first in bold, then that group's ledgers indented in italic, with running Dr and Cr
    ''' sums written to the total labels. Errors are shown in a message box rather than thrown, and
    ''' Finally closes the connection whether or not the load succeeds.
    ''' </summary>
    Public Sub load_accountGroupList()
        Dim dbcon1 As New OleDb.OleDbConnection
        Try
            myPos = "ledger"
            Dim my_Debit As Double = 0
            Dim my_Credit As Double = 0

            DGV_Design()
            Dim sql = String.Empty
            dbcon1.ConnectionString = CompanyModule.connectionString
            dbcon1.Open()

            sql = "select * from acgroup where [group]=? or [ordno]=?  order by parnam "
            Dim da As New OleDb.OleDbDataAdapter(sql, dbcon1)
            ' The same trimmed key fills both placeholders because OleDb binds ? by position, not
            ' by the @ names. The query returns the group's own row (ordno = key) plus every row
            ' whose parent group is the key.
            da.SelectCommand.Parameters.AddWithValue("@group", Trim(FinalBooksModule.ordnoArrayGS(arrnoGS)))
            da.SelectCommand.Parameters.AddWithValue("@ordno", Trim(FinalBooksModule.ordnoArrayGS(arrnoGS)))
            dtLed = New DataTable
            da.Fill(dtLed)


            ' i is a form-level counter used as the index of the row just added. It matches that
            ' row only because the grid is cleared right after, so it must be reset whenever the
            ' rows are cleared.
            i = 0
            DGV.Rows.Clear()
            Dim row As DataRow()
            ' Drops the group's own row and keeps only its children, sorted by name. Single quotes
            ' in the key are doubled so the filter expression stays valid, e.g. key O'X becomes
            ' 'O''X'.
            row = dtLed.Select("ordno<>'" & Replace(Trim(FinalBooksModule.ordnoArrayGS(arrnoGS)), "'", "''") & "'", "parnam")
            For Each r In row
                ' Only Dr and Cr feed the totals. Any other baltype adds nothing and shows '-' in
                ' both columns.
                If r.Item("baltype") = "Cr" Then
                    my_Credit += r.Item("balance")
                ElseIf r.Item("baltype") = "Dr" Then
                    my_Debit += r.Item("balance")
                End If

                DGV.Rows.Add()
                DGV.Rows(i).Cells("glname").Value = r.Item("parnam")
                ' A zero balance shows '-' on both sides. The format string has Setting.Deci
                ' zeros, e.g. Deci = 2 gives "0.00", so 1234.5 becomes "1234.50".
                If r.Item("baltype") = "Dr" And r.Item("balance") <> 0 Then
                    DGV.Rows(i).Cells("debit").Value = Format(r.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV.Rows(i).Cells("debit").Value = "-"
                End If

                If r.Item("baltype") = "Cr" And r.Item("balance") <> 0 Then
                    DGV.Rows(i).Cells("credit").Value = Format(r.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV.Rows(i).Cells("credit").Value = "-"
                End If
                ' Group rows keep their own key in ordno and their parent key in grordno.
                DGV.Rows(i).Cells("typ").Value = "groups"
                DGV.Rows(i).Cells("ordno").Value = r.Item("ordno")
                DGV.Rows(i).Cells("grordno").Value = r.Item("group")
                DGV.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                i = i + 1
            Next

            sql = "select * from ledgername where ordno=?  order by lname "
            Dim da1 As New OleDb.OleDbDataAdapter(sql, dbcon1)
            da1.SelectCommand.Parameters.AddWithValue("@ordno", Trim(FinalBooksModule.ordnoArrayGS(arrnoGS)))
            Dim ds As New DataSet
            da1.Fill(ds, "ledger")


            ' Fill named the table "ledger", and the lookup by "Ledger" still finds it because
            ' DataTableCollection matches names case-insensitively when only one table differs in
            ' case.
            If ds.Tables("Ledger").Rows.Count > 0 Then
                For Each r1 As DataRow In ds.Tables("Ledger").Rows
                    If r1.Item("baltype") = "Cr" Then
                        my_Credit += r1.Item("balance")
                    ElseIf r1.Item("baltype") = "Dr" Then
                        my_Debit += r1.Item("balance")
                    End If
                    DGV.Rows.Add()
                    ' Ledger rows are indented four spaces under the groups. Unlike group rows,
                    ' their ordno cell holds the ledger id and grordno holds the group key.
                    DGV.Rows(i).Cells("glname").Value = "    " & r1.Item("Lname")
                    If r1.Item("baltype") = "Dr" And r1.Item("balance") <> 0 Then
                        DGV.Rows(i).Cells("debit").Value = Format(r1.Item("balance"), "0." & New String("0", Setting.Deci))
                    Else
                        DGV.Rows(i).Cells("debit").Value = "-"
                    End If

                    If r1.Item("baltype") = "Cr" And r1.Item("balance") <> 0 Then
                        DGV.Rows(i).Cells("credit").Value = Format(r1.Item("balance"), "0." & New String("0", Setting.Deci))
                    Else
                        DGV.Rows(i).Cells("credit").Value = "-"
                    End If
                    DGV.Rows(i).Cells("typ").Value = "ledger"
                    DGV.Rows(i).Cells("ordno").Value = r1.Item("id")
                    DGV.Rows(i).Cells("grordno").Value = r1.Item("ordno")
                    DGV.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                    i = i + 1
                Next
            End If

            ' The totals cover child groups and ledgers together, e.g. a child group Cr 500 plus a
            ' ledger Cr 250 gives 750.00.
            lblCreditTotal.Text = Format(my_Credit, "0." & New String("0", Setting.Deci))
            lblDebitTotal.Text = Format(my_Debit, "0." & New String("0", Setting.Deci))
            dbcon1.Close()

            ' Calling the handler directly runs the same selection logic as a user click, once the
            ' grid is full and the connection is closed.
            Call DGV_SelectionChanged(DGV, New EventArgs())
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            dbcon1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the group-level summary in DGV_Trial, dated up to the last accounts transaction, and
    ''' shows any opening-balance difference as an extra line added to one side's total. The grid is
    ''' rebuilt only when the current key is "groupsummery". Otherwise both totals start from zero
    ''' and only the OpeningDiff handling applies.
    ''' </summary>
    Public Sub Load_GroupSummery()
        Try
            myPos = "group"

            trialUptoDate = myLastTransactionDateAccounts
            lblUpto.Text = Format(trialUptoDate, "dd-MMM-yyyy")
            Dim my_Debit As Double = 0
            Dim my_Credit As Double = 0

            DGV_Trial_Design()
            Dim sql = String.Empty

            If FinalBooksModule.ordnoArrayGS(arrnoGS) = "groupsummery" Then
                MainMdi.ssCommand.Text = "F3-Profit and Loss A/c   F4-Detail"
                DGV_Trial.Rows.Clear()
                i = 0

                Dim dbcon1 As New OleDb.OleDbConnection
                dbcon1.ConnectionString = CompanyModule.connectionString
                dbcon1.Open()

                sql = "select * from acgroup order by parnam "
                Dim da As New OleDb.OleDbDataAdapter(sql, dbcon1)
                dtGroup = New DataTable
                da.Fill(dtGroup)
                dbcon1.Close()


                For Each r As DataRow In dtGroup.Rows
                    ' The variable names are crossed here: my_Credit collects Dr balances and
                    ' my_Debit collects Cr balances. The labels below swap them back, so
                    ' lblDebitTotal still shows the Dr sum and lblCreditTotal the Cr sum.
                    If r.Item("baltype") = "Dr" Then
                        my_Credit += r.Item("balance")
                    ElseIf r.Item("baltype") = "Cr" Then
                        my_Debit += r.Item("balance")
                    End If

                    DGV_Trial.Rows.Add()
                    DGV_Trial.Rows(i).Cells("glname").Value = r.Item("parnam")
                    If r.Item("baltype") = "Dr" And r.Item("balance") <> 0 Then
                        DGV_Trial.Rows(i).Cells("debit").Value = Format(r.Item("balance"), "0." & New String("0", Setting.Deci))
                    Else
                        DGV_Trial.Rows(i).Cells("debit").Value = "-"
                    End If

                    If r.Item("baltype") = "Cr" And r.Item("balance") <> 0 Then
                        DGV_Trial.Rows(i).Cells("credit").Value = Format(r.Item("balance"), "0." & New String("0", Setting.Deci))
                    Else
                        DGV_Trial.Rows(i).Cells("credit").Value = "-"
                    End If
                    DGV_Trial.Rows(i).Cells("typ").Value = "groups"
                    DGV_Trial.Rows(i).Cells("ordno").Value = r.Item("ordno")
                    DGV_Trial.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                    i = i + 1
                Next
            End If

            lblCreditTotal.Text = Format(my_Debit, "0." & New String("0", Setting.Deci))
            lblDebitTotal.Text = Format(my_Credit, "0." & New String("0", Setting.Deci))

            ' A positive OpeningDiff is added to the credit total, e.g. a Cr sum of 900 and
            ' OpeningDiff 100 show 1000.00. The amount label stretches from panelDebit's left edge
            ' to 5 px short of the form's width, and the heading ends exactly at panelDebit.Left.
            If OpeningDiff > 0 Then
                lblNetProfitLossAmt.Visible = True
                lblNetProfitLossHed.Visible = True
                lblNetProfitLossAmt.Width = Me.Width - panelDebit.Left - 5
                lblNetProfitLossAmt.Left = panelDebit.Left
                lblNetProfitLossAmt.Text = Format(Math.Abs(OpeningDiff), "0." & New String("0", Setting.Deci))

                lblNetProfitLossHed.Left = panelCredit.Left - 400
                lblNetProfitLossHed.Width = 400 + (panelDebit.Left - panelCredit.Left)
                lblNetProfitLossHed.Text = "Diffrence in Opening Balance "

                lblCreditTotal.Text = Format(my_Debit + OpeningDiff, "0." & New String("0", Setting.Deci))

            ElseIf OpeningDiff < 0 Then
                ' A negative OpeningDiff adds its absolute value to the debit total, e.g. a Dr sum
                ' of 800 and OpeningDiff -50 show 850.00. The amount sits between panelCredit and
                ' panelDebit, with the 400-px heading ending at panelCredit.Left.
                lblNetProfitLossAmt.Visible = True
                lblNetProfitLossHed.Visible = True
                lblNetProfitLossAmt.Width = panelDebit.Left - panelCredit.Left
                lblNetProfitLossAmt.Left = panelCredit.Left
                lblNetProfitLossAmt.Text = Format(Math.Abs(OpeningDiff), "0." & New String("0", Setting.Deci))

                lblNetProfitLossHed.Left = panelCredit.Left - 400
                lblNetProfitLossHed.Width = 400
                lblNetProfitLossHed.Text = "Diffrence in Opening Balance "

                lblDebitTotal.Text = Format(my_Credit + Math.Abs(OpeningDiff), "0." & New String("0", Setting.Deci))
            Else
                ' With no difference, both lines are hidden and the totals stay as plain sums.
                lblNetProfitLossAmt.Visible = False
                lblNetProfitLossHed.Visible = False
            End If

            ' Refreshes the selection-dependent state once the grid has been rebuilt, as
            ' load_accountGroupList does.
            Call DGV_Trial_SelectionChanged(DGV_Trial, New EventArgs())

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-level trial balance in DGV_Trial: each top-level group whose trimmed ordno is
    ''' one of the ten listed codes, each followed by its sub-groups. The connection opens before
    ''' Try, so an Open failure reaches the caller. Errors inside Try also propagate because only
    ''' Finally is present, and Finally closes the connection.
    ''' </summary>
    Public Sub TrialBalance_WithDetail_old()
        Dim credit As Double = 0
        Dim debit As Double = 0
        Dim sql = String.Empty
        ' Reconfigures the layout for this view: the header line runs from the debit column across
        ' the form's width, and only the totals footer stays visible.
        panelHeaderLine.Left = panelDebit.Left
        panelHeaderLine.Width = Me.Width
        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True
        lblNetProfitLossAmt.Visible = True

        Dim dbcon1 As New OleDb.OleDbConnection
        dbcon1.ConnectionString = CompanyModule.connectionString
        dbcon1.Open()
        Try

        ' TRIM in the SQL lets codes stored with padding still match the single-letter values.
        sql = "select * from acgroup where TRIM(ordno) = 'A' OR TRIM(ordno) = 'B' OR TRIM(ordno) = 'C' OR TRIM(ordno) = 'D' OR TRIM(ordno) = 'E' OR TRIM(ordno) = 'F' OR TRIM(ordno) = 'G' OR TRIM(ordno) = 'H' OR TRIM(ordno) = 'I' OR TRIM(ordno) = 'K' order by parnam "
        Dim da As New OleDb.OleDbDataAdapter(sql, dbcon1)
        Dim ds As New DataSet
        da.Fill(ds, "acgroup")

        DGV_Trial.Rows.Clear()

        i = 0

        ' Each top-level row is followed directly by its sub-group rows. i therefore keeps
        ' advancing across both loops and always equals the index of the row just added.
        For Each r As DataRow In ds.Tables("acgroup").Rows
            If r.Item("baltype") = "Dr" Then
                debit = debit + r.Item("balance")
            ElseIf r.Item("baltype") = "Cr" Then
                credit = credit + r.Item("balance")
            End If
            DGV_Trial.Rows.Add()
            DGV_Trial.Rows(i).Cells("glname").Value = r.Item("parnam")
            If r.Item("baltype") = "Dr" And r.Item("balance") <> 0 Then
                DGV_Trial.Rows(i).Cells("debit").Value = Format(r.Item("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_Trial.Rows(i).Cells("debit").Value = "-"
            End If

            If r.Item("baltype") = "Cr" And r.Item("balance") <> 0 Then
                DGV_Trial.Rows(i).Cells("credit").Value = Format(r.Item("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_Trial.Rows(i).Cells("credit").Value = "-"
            End If
            DGV_Trial.Rows(i).Cells("typ").Value = "groups"
            DGV_Trial.Rows(i).Cells("ordno").Value = r.Item("ordno")
            DGV_Trial.Rows(i).Cells("grordno").Value = r.Item("group")
            DGV_Trial.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 18, FontStyle.Bold)
            i = i + 1

            ' Runs one query per top-level group on the same open connection. The group column is
            ' trimmed in SQL, and the parameter is trimmed too.
            sql = "select * from acgroup where TRIM([group]) = ?  order by parnam "
            Dim da1 As New OleDb.OleDbDataAdapter(sql, dbcon1)
            da1.SelectCommand.Parameters.AddWithValue("@group", Trim(r.Item("ordno").ToString()))
            Dim ds1 As New DataSet
            da1.Fill(ds1, "acgroup")

            ' Sub-group rows are indented two spaces, use a 15-pt italic font and are also marked
            ' typ "groups". Their balances go into the same debit and credit sums as the parent
            ' rows.
            For Each r1 As DataRow In ds1.Tables("acgroup").Rows
                If r1.Item("baltype") = "Dr" Then
                    debit = debit + r1.Item("balance")
                ElseIf r1.Item("baltype") = "Cr" Then
                    credit = credit + r1.Item("balance")
                End If
                DGV_Trial.Rows.Add()
                DGV_Trial.Rows(i).Cells("glname").Value = "  " & r1.Item("parnam")
                If r1.Item("baltype") = "Dr" And r1.Item("balance") <> 0 Then
                    DGV_Trial.Rows(i).Cells("debit").Value = Format(r1.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_Trial.Rows(i).Cells("debit").Value = "-"
                End If

                If r1.Item("baltype") = "Cr" And r1.Item("balance") <> 0 Then
                    DGV_Trial.Rows(i).Cells("credit").Value = Format(r1.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_Trial.Rows(i).Cells("credit").Value = "-"
                End If
                DGV_Trial.Rows(i).Cells("typ").Value = "groups"
                DGV_Trial.Rows(i).Cells("ordno").Value = r1.Item("ordno")
                DGV_Trial.Rows(i).Cells("grordno").Value = r1.Item("group")
                DGV_Trial.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 15, FontStyle.Italic)
                i = i + 1
            Next
        Next
        Finally
            dbcon1.Close()
        End Try
    End Sub

End Class

' Computes opening, debit, credit and closing figures for each account group in the form's dtGroup
' table, merges in group balances from a second company database, and styles the report grids by
' row kind. Balance_Upto_Groups first totals the dtLed ledger rows into their own group by ordno.
' It then rolls each group's figures up through child groups linked by the [group] column, and
' finally folds the C5 opening into group C. Openings count only when txtFiltOpe reads "YES".
' MergeBalanceSheet reads acGroup from the other database, copies its balances onto dtGroup rows
' with the same parnam and sets MergedWithOther on success, while the RowPostPaint handlers pick
' fonts and colours from each row's typ cell.
Imports System.Data.OleDb

Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in three passes over dtGroup, each depending on the one before: own-ledger totals,
    ''' then the roll-up through children, then the C5-to-C adjustment. Amounts are signed while
    ''' summed (Dr positive, Cr negative) and stored unsigned, with a Dr/Cr type column beside them.
    ''' </summary>
    Sub Balance_Upto_Groups()
        Try
            Dim balance_amount As Double = 0 : Dim balance_type As String = String.Empty
            Dim balchild_amount As Double = 0 : Dim balchild_type As String = String.Empty
            Dim debit As Double = 0 : Dim credit As Double = 0
            Dim goby As String = String.Empty


            ' Clears the figures before they are rebuilt. The C5 row keeps its debit, credit and
            ' balance, and the next loop rewrites only its opening and type.
            For Each dr As DataRow In dtGroup.Select("ordno<>'C5'")
                dr("opning") = 0
                dr("debit") = 0
                dr("credit") = 0
                dr("balance") = 0
            Next


            For Each drr As DataRow In dtGroup.Rows
                balance_amount = 0
                debit = 0
                credit = 0
                balchild_amount = 0
                ' Sums only the ledgers posted directly under this group; sub-groups are added in
                ' the next loop.
                For Each ldr As DataRow In dtLed.Select("ordno='" & drr("ordno") & "'")
                    ' With the opening filter off, balance_amount stays 0, so the group's opening
                    ' is stored as Cr 0.
                    If txtFiltOpe.Text = "YES" Then
                        If ldr("optype") = "Dr" Then
                            balance_amount = balance_amount + ldr("opening")
                        Else
                            balance_amount = balance_amount - ldr("opening")
                        End If
                    End If

                    debit = debit + ldr("debit")
                    credit = credit + ldr("credit")
                Next
                If balance_amount > 0 Then
                    balance_type = "Dr"
                    balchild_amount = balance_amount + debit - credit
                Else
                    balance_type = "Cr"
                    balchild_amount = (Math.Abs(balance_amount) + credit - debit) * -1
                End If

                If balchild_amount > 0 Then
                    balchild_type = "Dr"
                Else
                    balchild_type = "Cr"
                End If

                ' For C5 only the opening is written here, so its debit and credit keep the values
                ' they held before this method ran.
                If drr("ordno") = "C5" Then
                    drr("opning") = Math.Abs(balance_amount)
                    drr("optype") = balance_type
                Else
                    drr("opning") = Math.Abs(balance_amount)
                    drr("optype") = balance_type

                    drr("debit") = debit
                    drr("credit") = credit
                End If
            Next


            ' Visits groups in descending order of their parent code ([group]). Child rows are
            ' read from dtGroup as they currently stand, so a child contributes rolled-up figures
            ' only when it was visited earlier in this order, that is when its own [group] sorts
            ' above the parent's.
            For Each drr As DataRow In dtGroup.Select("", "[group] desc")
                If drr("ordno") = "D31" Then X = 0
                ' Selects the direct children of this row. C5 is kept out of every parent's
                ' totals, except when the row itself is C5, where no exclusion applies; C5's
                ' opening is applied to group C by the block at the end instead.
                goby = "[group]='" & drr("ordno") & "' " & IIf(drr("ordno") = "C5", "", " AND ordno<>'C5' ")


                ' The row's own opening from the first pass is the signed starting point; without
                ' the opening filter it starts at 0.
                If txtFiltOpe.Text = "YES" Then
                    If drr("optype") = "Cr" Then
                        balance_amount = Val(drr("opning")) * -1
                    Else
                        balance_amount = Val(drr("opning"))
                    End If
                Else
                    balance_amount = 0
                End If


                optype = drr("optype")
                ' Own debit and credit from the first pass are the base to which the children's
                ' totals are added.
                debit = Val(drr("debit")) : credit = Val(drr("credit"))
                balchild_amount = 0
                For Each ldr As DataRow In dtGroup.Select(goby)
                    If ldr("optype") = "Dr" Then
                        balance_amount = balance_amount + ldr("opning")
                    Else
                        balance_amount = balance_amount - ldr("opning")
                    End If

                    debit = debit + ldr("debit")
                    credit = credit + ldr("credit")
                Next

                ' Closing balance is the signed opening plus debit minus credit. Example: opening
                ' Cr 100, debit 30, credit 10 gives (100 + 10 - 30) * -1 = -80, stored as Cr 80. A
                ' zero opening takes this Cr path, where the formula reduces to debit minus
                ' credit, the same as the Dr path, though optype becomes Cr.
                If balance_amount > 0 Then
                    balance_type = "Dr"
                    balchild_amount = balance_amount + debit - credit
                Else
                    balance_type = "Cr"
                    balchild_amount = (Math.Abs(balance_amount) + credit - debit) * -1
                End If


                ' A closing of exactly zero is labelled Cr.
                If balchild_amount > 0 Then
                    balchild_type = "Dr"
                Else
                    balchild_type = "Cr"
                End If

                ' Overwrites the row with its rolled-up figures, so parents visited later read
                ' these totals rather than the row's own-ledger ones.
                drr("opning") = Math.Abs(balance_amount)
                drr("optype") = balance_type

                drr("debit") = debit
                drr("credit") = credit
                drr("balance") = Math.Abs(balchild_amount)
                drr("baltype") = balchild_type

            Next


            ' Folds the C5 opening into the C balance. The same side adds and the opposite side
            ' subtracts. For example, C at Dr 500 with a C5 opening of Cr 200 gives 300. A result
            ' below zero is stored unsigned and baltype switches to the other side.
            If txtFiltOpe.Text = "YES" Then
                For Each dr As DataRow In dtGroup.Select("ordno='C'")
                    ' Each C5 row is applied in turn to each C row, so with several C5 rows the
                    ' adjustments accumulate.
                    For Each opr As DataRow In dtGroup.Select("ordno='C5'")
                        If dr("baltype") = "Dr" Then
                            If opr("optype") = "Dr" Then
                                dr("balance") = Val(dr("balance")) + Val(opr("opning"))
                            Else
                                dr("balance") = Val(dr("balance")) - Val(opr("opning"))
                            End If
                        Else
                            If opr("optype") = "Dr" Then
                                dr("balance") = Val(dr("balance")) - Val(opr("opning"))
                            Else
                                dr("balance") = Val(dr("balance")) + Val(opr("opning"))
                            End If
                        End If
                        If Val(dr("balance")) < 0 Then
                            dr("balance") = Math.Abs(Val(dr("balance")))
                            dr("baltype") = IIf(dr("baltype") = "Dr", "Cr", "Dr")
                        End If
                    Next

                Next
            End If

        Catch ex As Exception
            ' Any failure shows the full exception text and leaves dtGroup with whatever the
            ' earlier passes had already written.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Pulls group balances from a second company's database and copies them into extra X columns
    ''' of dtGroup, matching rows by parnam.
    ''' </summary>
    Sub MergeBalanceSheet()
        Dim dt1 As New DataTable
        Dim dt2 As New DataTable
        ' Points at the other company by replacing the text of compid with B01 in the current
        ' connection string. Open sits outside the Try, so a failed connection raises to the
        ' caller before dtGroup is touched.
        Dim conn1 As New OleDbConnection() : conn1.ConnectionString = Replace(connectionString, compid, "B01")

        conn1.Open()
        Try
        Dim scmd As New OleDbCommand
        scmd.Connection = conn1
        scmd.CommandText = "select * from acGroup "
        Dim inv As New OleDbDataAdapter(scmd)
        ' acGroup is read whole; its balance and baltype columns supply the merged figures below.
        dt1 = New DataTable() : inv.Fill(dt1)


        scmd = New OleDbCommand
        scmd.Connection = conn1
        scmd.CommandText = "select * from ledgername"
        Dim inv1 As New OleDbDataAdapter(scmd)
        dt2 = New DataTable() : inv1.Fill(dt2)
        Finally
            ' The connection is closed whether or not the reads succeed.
            conn1.Close()
        End Try

        Try
            ' Drops the X columns left by an earlier merge so the Add block can recreate them
            ' empty. One Try covers all the removals, so the first name not present ends the block
            ' silently.
            dtGroup.Columns.Remove("openingX")
            dtGroup.Columns.Remove("optypeX")
            dtGroup.Columns.Remove("debitX")
            dtGroup.Columns.Remove("creditX")
            dtGroup.Columns.Remove("ldebitX")
            dtGroup.Columns.Remove("lcreditX")
            dtGroup.Columns.Remove("balanceX")
            dtGroup.Columns.Remove("baltypeX")

            dtGroup.Columns.Remove("Tot_openingX")
            dtGroup.Columns.Remove("Tot_optypeX")
            dtGroup.Columns.Remove("Tot_debitX")
            dtGroup.Columns.Remove("Tot_creditX")
            dtGroup.Columns.Remove("Tot_ldebitX")
            dtGroup.Columns.Remove("Tot_lcreditX")
            dtGroup.Columns.Remove("Tot_balanceX")
            dtGroup.Columns.Remove("Tot_baltypeX")
        Catch ex As Exception
        End Try

        Try
            ' Re-adds the merge columns. As with the removals, a name that still exists throws and
            ' the rest of the block is skipped without notice.
            dtGroup.Columns.Add("openingX", GetType(Double))
            dtGroup.Columns.Add("optypeX", GetType(String))
            dtGroup.Columns.Add("debitX", GetType(Double))
            dtGroup.Columns.Add("creditX", GetType(Double))
            dtGroup.Columns.Add("ldebitX", GetType(Double))
            dtGroup.Columns.Add("lcreditX", GetType(Double))
            dtGroup.Columns.Add("balanceX", GetType(Double))
            dtGroup.Columns.Add("baltypeX", GetType(String))

            dtGroup.Columns.Add("Tot_openingX", GetType(Double))
            dtGroup.Columns.Add("Tot_optypeX", GetType(String))
            dtGroup.Columns.Add("Tot_debitX", GetType(Double))
            dtGroup.Columns.Add("Tot_creditX", GetType(Double))
            dtGroup.Columns.Add("Tot_ldebitX", GetType(Double))
            dtGroup.Columns.Add("Tot_lcreditX", GetType(Double))
            dtGroup.Columns.Add("Tot_balanceX", GetType(Double))
            dtGroup.Columns.Add("Tot_baltypeX", GetType(String))
        Catch ex As Exception
        End Try

        Try
            For Each drD As DataRow In dt1.Rows
                ' Apostrophes in the name are doubled so the Select filter string stays valid, and
                ' a null parnam becomes an empty string through the concatenation.
                For Each dr As DataRow In dtGroup.Select("parnam='" & (drD("parnam") & String.Empty).Replace("'", "''") & "'")
                    dr("balanceX") = Val(drD("balance"))
                    dr("baltypeX") = drD("baltype") & String.Empty
                    ' Adds the two unsigned balances: 300 from the other company and 200 here give
                    ' 500, with totalTypeX taken from the other company's side. totalbalX and
                    ' totalTypeX are not among the columns added above, so they must already exist
                    ' in dtGroup or this write throws.
                    dr("totalbalX") = Val(drD("balance")) + Val(dr("balance"))
                    dr("totalTypeX") = drD("baltype") & String.Empty
                Next
            Next

            ' Reached only when every matching row was copied. Any exception in the loop is
            ' swallowed and leaves the flag unchanged.
            MergedWithOther = True

        Catch ex As Exception
        End Try

    End Sub

    Private Sub pbReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Queues an Escape keystroke to the active window, so the button follows whatever path the
        ' Esc key already has.
        SendKeys.Send("{Esc}")
    End Sub


    ''' <summary>
    ''' Styles each row from its typ cell. Main groups are 11pt black, groups are 10pt italic grey
    ''' with the lamt amount underlined, and ledgers (led) are 10pt italic dark blue. Rows with
    ''' other typ values keep their current style; RGB builds an OLE colour value that FromOle turns
    ''' into a Color.
    ''' </summary>
    Private Sub DGV_GL_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV_GL.RowPostPaint
        If DGV_GL.Rows(e.RowIndex).Cells("typ").Value = "maingroups" Then
            DGV_GL.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Regular)
            DGV_GL.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
        ElseIf DGV_GL.Rows(e.RowIndex).Cells("typ").Value = "groups" Then
            DGV_GL.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)
            DGV_GL.Item("lamt", e.RowIndex).Style.Font = New Font("Arial", 10, FontStyle.Italic Or FontStyle.Underline)
            DGV_GL.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 50, 50))
        ElseIf DGV_GL.Rows(e.RowIndex).Cells("typ").Value = "led" Then
            DGV_GL.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)
            DGV_GL.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 170))
        End If
    End Sub

    ''' <summary>
    ''' Applies the same styling to DGV_GP, keyed on the same typ values.
    ''' </summary>
    Private Sub DGV_GP_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV_GP.RowPostPaint
        If DGV_GP.Rows(e.RowIndex).Cells("typ").Value = "maingroups" Then
            DGV_GP.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Regular)
            DGV_GP.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
        ElseIf DGV_GP.Rows(e.RowIndex).Cells("typ").Value = "groups" Then
            DGV_GP.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)
            DGV_GP.Item("lamt", e.RowIndex).Style.Font = New Font("Arial", 10, FontStyle.Italic Or FontStyle.Underline)
            DGV_GP.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 50, 50))
        ElseIf DGV_GP.Rows(e.RowIndex).Cells("typ").Value = "led" Then
            DGV_GP.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)
            DGV_GP.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 170))
        End If
    End Sub

    ''' <summary>
    ''' Follows the same scheme for DGV_VERT, except that group rows underline both the ldebit and
    ''' lcredit columns instead of lamt.
    ''' </summary>
    Private Sub DGV_VERT_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV_VERT.RowPostPaint
        If DGV_VERT.Rows(e.RowIndex).Cells("typ").Value = "maingroups" Then
            DGV_VERT.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Regular)
            DGV_VERT.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
        ElseIf DGV_VERT.Rows(e.RowIndex).Cells("typ").Value = "groups" Then
            DGV_VERT.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)
            DGV_VERT.Item("ldebit", e.RowIndex).Style.Font = New Font("Arial", 10, FontStyle.Italic Or FontStyle.Underline)
            DGV_VERT.Item("lcredit", e.RowIndex).Style.Font = New Font("Arial", 10, FontStyle.Italic Or FontStyle.Underline)
            DGV_VERT.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(50, 50, 50))
        ElseIf DGV_VERT.Rows(e.RowIndex).Cells("typ").Value = "led" Then
            DGV_VERT.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)
            DGV_VERT.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 170))
        End If
    End Sub
    ''' <summary>
    ''' Only the text colour changes here, in three shades of grey, and ledger rows are matched on
    ''' "ledger" rather than "led".
    ''' </summary>
    Private Sub DGV_RowPostPaint(sender As System.Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If DGV.Rows(e.RowIndex).Cells("typ").Value = "maingroups" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(20, 20, 20))
        ElseIf DGV.Rows(e.RowIndex).Cells("typ").Value = "groups" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(40, 40, 40))
        ElseIf DGV.Rows(e.RowIndex).Cells("typ").Value = "ledger" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(70, 70, 70))
        End If
    End Sub
End Class

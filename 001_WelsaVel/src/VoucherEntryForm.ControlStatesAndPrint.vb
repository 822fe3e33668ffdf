' Manages the voucher entry form's control states, its ledger lookups, the placement of its row
' editors and its voucher numbering. It locks panels and retitles the form for modify mode, and it
' re-enables a form's top-level controls. It opens a new ledgerform loaded with a filter code that
' depends on the voucher book, the Dr/Cr side and the grid row. It keeps the floating editor
' controls aligned with the grid's current row and writes the next voucher number into supportall.
' The shared field meVoucherBook drives the titles, the filter codes and the number series, while
' real, ledIndex and newLedgerForm carry state from CallLedgerForm into each new ledger form.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Locks the top, remark and footer panels and retitles the form for modify mode. The title
    ''' changes only for RECEIPT, PAYMENT, JOURNAL, FEES and SALE, so any other voucher book keeps
    ''' whatever title it already had.
    ''' </summary>
    Sub controldisable()
        panelTop.Enabled = False
        panelRemark.Enabled = False
        panelFooter.Enabled = False
        If meVoucherBook = "RECEIPT" Then
            lblTitle.Text = "MODIFY RECEIPT VOUCHER"
        ElseIf meVoucherBook = "PAYMENT" Then
            lblTitle.Text = "MODIFY PAYMENT VOUCHER"
        ElseIf meVoucherBook = "JOURNAL" Then
            lblTitle.Text = "MODIFY JOURNAL VOUCHER"
        ElseIf meVoucherBook = "FEES" Then
            lblTitle.Text = "MODIFY FEES VOUCHER"
        ElseIf meVoucherBook = "SALE" Then
            lblTitle.Text = "MODIFY SALE VOUCHER"
        End If
    End Sub
    ''' <summary>
    ''' Loops only over the direct children of the given form. Nested controls keep their own
    ''' Enabled value but become usable again once their parent is enabled.
    ''' </summary>
    Sub controlEnabled(ByRef currentForm As Form)
        Dim control As System.Windows.Forms.Control

        For Each control In currentForm.Controls
            control.Enabled = True
        Next
    End Sub

    Private Sub funPrint()

    End Sub

    ''' <summary>
    ''' Every branch follows the same sequence: disable this form, choose a filter code in real,
    ''' take the next slot in newLedgerForm, tag it with meLoadAs "voucherentry", close and reshow
    ''' ShadowForm, align it to the new form, load the form with the trimmed code, and focus its
    ''' grid. Only the choice of code differs between branches.
    ''' </summary>
    Private Sub CallLedgerForm(tp As String, row As Integer)
        ' tp is trimmed before comparison, so " Cr " matches. Any book and side combination not
        ' listed below falls to the final Else and loads "All".
        If Trim(tp) = "Cr" And meVoucherBook = "RECEIPT" Then
            Me.Enabled = False
            Me.Focus()

            ' Only the first grid row gets a restricted code. For example, a RECEIPT Cr on row 0
            ' with comptype "SCHOOL" loads "C62"; the same case with any other comptype loads
            ' "C6".
            If row = 0 Then
                If comptype = "SCHOOL" Then
                    real = "C62"
                Else
                    real = "C6"
                End If

            Else
                real = "All"
            End If

            ' ledIndex is only ever incremented here, so each call creates its ledgerform in a
            ' fresh array slot and leaves earlier slots in place.
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"

            ' ShadowForm is closed before Show so that it is reshown before being aligned to the
            ' new ledger form.
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

        ElseIf Trim(tp) = "Dr" And meVoucherBook = "RECEIPT" Then
            Me.Enabled = False
            Me.Focus()

            ' On the receipt debit side, only row 1 gets "CB"; rows 0, 2 and higher get "All".
            If row = 1 Then
                real = "CB"
            Else
                real = "All"
            End If

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

        ElseIf Trim(tp) = "Dr" And meVoucherBook = "PAYMENT" Then
            Me.Enabled = False
            Me.Focus()
            real = "All"
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

        ElseIf Trim(tp) = "Cr" And meVoucherBook = "PAYMENT" Then
            Me.Enabled = False
            Me.Focus()
            If row = 1 Then
                real = "CB"
            Else
                real = "All"
            End If

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

        ElseIf (Trim(tp) = "Cr" Or Trim(tp) = "Dr") And meVoucherBook = "CONTRA" Then
            Me.Enabled = False
            Me.Focus()
            real = "CB"
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

        ElseIf Trim(tp) = "Dr" And meVoucherBook = "SALES" Then
            Me.Enabled = False
            Me.Focus()
            If row = 0 Then
                real = "C6"
            Else
                real = "All"
            End If

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

        ElseIf Trim(tp) = "Cr" And meVoucherBook = "SALES" Then
            Me.Enabled = False
            Me.Focus()

            ' For SALES Cr, row 1 loads "J62", row 2 loads "D12", and every other row loads "All".
            ' PURCHASE Dr below follows the same pattern with "J52" on row 1.
            If row = 1 Then
                real = "J62"
            ElseIf row = 2 Then
                real = "D12"
            Else
                real = "All"
            End If
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf Trim(tp) = "Cr" And meVoucherBook = "PURCHASE" Then
            Me.Enabled = False
            Me.Focus()
            If row = 0 Then
                real = "D31"
            Else
                real = "All"
            End If

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf Trim(tp) = "Dr" And meVoucherBook = "PURCHASE" Then
            Me.Enabled = False
            Me.Focus()

            If row = 1 Then
                real = "J52"
            ElseIf row = 2 Then
                real = "D12"
            Else
                real = "All"
            End If
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        Else
            Me.Enabled = False
            Me.Focus()
            real = "All"
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "voucherentry"
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Snaps the current cell to column "cd" of row di, then moves txtCD, txtDebit, txtCredit,
    ''' txtParty and lblBalance vertically onto the current row. Each is placed at DGV.Top plus 22
    ''' for every row between the first displayed row and the current row. For example, with current
    ''' row 5 and first displayed row 2, each editor's Top becomes DGV.Top + 66.
    ''' </summary>
    Public Sub DGV_SelectionChanged()

        If Not DGV.CurrentRow Is Nothing Then
            Me.DGV.CurrentCell = Me.DGV.Rows(di).Cells("cd")

            ' When the grid is scrolled, the editors are repositioned only if the previously
            ' stored index xx is at least the current index. Otherwise they are left where they
            ' were.
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If xx >= Me.DGV.CurrentRow.Index Then
                    txtCD.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtDebit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtCredit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtParty.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    lblBalance.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                End If
            Else
                ' When the grid is not scrolled, the first two branches apply the same formula.
                ' The final branch is reached only when the current row is 0 and xx is below 0,
                ' and it pins the editors to DGV.Top, which the formula would also give.
                If xx >= Me.DGV.CurrentRow.Index Then
                    txtCD.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtDebit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtCredit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtParty.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    lblBalance.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                ElseIf Me.DGV.CurrentRow.Index >= 1 Then
                    txtCD.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtDebit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtCredit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtParty.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    lblBalance.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                Else
                    txtCD.Top = DGV.Top
                    txtDebit.Top = DGV.Top
                    txtCredit.Top = DGV.Top
                    txtParty.Top = DGV.Top
                    lblBalance.Top = DGV.Top
                End If
            End If
            ' The stored index is saved so the next call can compare against it.
            xx = Me.DGV.CurrentRow.Index
        End If
    End Sub
    ''' <summary>
    ''' Reserves a voucher number by inserting a row into supportall under a series code. RECEIPT
    ''' uses RECSER, PAYMENT uses PAYSER and JOURNAL uses JOUSER; any other book uses an empty
    ''' series code. The result is returned as a string.
    ''' </summary>
    Private Function GetVchNo_VoucherType() As String
        Dim Out As String = String.Empty
        Dim con As New OleDbConnection
        ' The connection is opened outside the Try, so a failure to open propagates to the caller
        ' instead of showing a message box.
        con.ConnectionString = connectionString
        con.Open()
        Try
            Dim sg As String = IIf(meVoucherBook = "RECEIPT", "RECSER", IIf(meVoucherBook = "PAYMENT", "PAYSER", IIf(meVoucherBook = "JOURNAL", "JOUSER", "")))
            Dim Str = "select  from supportall WHERE sgcode=?"
            Dim Dap As New OleDbDataAdapter(Str, con)
            ' OleDb binds ? placeholders by position, not by name, so the order of the
            ' AddWithValue calls must match the order of the ? marks.
            Dap.SelectCommand.Parameters.AddWithValue("@sgcode", sg)
            Dim Ds As New DataSet
            Dap.Fill(Ds, "support")
            If Ds.Tables("support").Rows.Count > 0 Then
                If meVoucherBook = "RECEIPT" Then
                    Out = Val(Ds.Tables("support").Rows(0).Item("code").ToString)
                ElseIf meVoucherBook = "PAYMENT" Then
                    Out = Val(Ds.Tables("support").Rows(0).Item("code").ToString)
                ElseIf meVoucherBook = "JOURNAL" Then
                    Out = Val(Ds.Tables("support").Rows(0).Item("code").ToString)
                End If

                ' Out holds the numeric text from Val, and adding 1 gives the next number. For
                ' example, a stored code "41" becomes "42", which is inserted and returned.
                Out = Out + 1
                Str = "insert into supportall(sgcode,parnam,sname,code) values(?,'1',?,?)"
                Dim cmd As New OleDbCommand(Str, con)
                cmd.Parameters.AddWithValue("@sgcode", sg)
                ' If(x, "") substitutes an empty string when the value is Nothing.
                cmd.Parameters.AddWithValue("@sname", If(meVoucherBook, ""))
                cmd.Parameters.AddWithValue("@code", If(Out, ""))
                cmd.ExecuteNonQuery()
            Else
                Dim cd As String = String.Empty
                ' The server query sorts codes as integers with cast, and the other branch sorts
                ' them with Access's val, so that "10" ranks above "9" rather than sorting as
                ' text.
                If DataFrom = "server" Then
                    Str = "select top 1 code from supportall WHERE sgcode=? order by cast(code as int) desc"
                Else
                    Str = "select top 1 code from supportall WHERE sgcode=? order by val(code) desc"
                End If
                Dap = New OleDbDataAdapter(Str, con)
                Dap.SelectCommand.Parameters.AddWithValue("@sgcode", sg)
                Ds = New DataSet
                Dap.Fill(Ds, "support")
                If Ds.Tables("support").Rows.Count > 0 Then
                    ' The new code is the highest existing code plus 1, or "1" when the series has
                    ' no rows. For example, existing codes 7 and 12 give 13.
                    cd = Val(Ds.Tables("support").Rows(0).Item("code").ToString) + 1
                Else
                    cd = "1"
                End If
                Str = "insert into supportall(sgcode,parnam,sname,code) values(?,'1',?,?)"
                Dim cmd As New OleDbCommand(Str, con)
                cmd.Parameters.AddWithValue("@sgcode", sg)
                cmd.Parameters.AddWithValue("@sname", If(meVoucherBook, ""))
                cmd.Parameters.AddWithValue("@code", If(cd, ""))
                cmd.ExecuteNonQuery()
                ' On this path the inserted code is cd, but the function returns "1".
                Out = "1"
            End If

        Catch ex As Exception
            ' On any error the full exception is shown. Out keeps whatever it held at that point,
            ' either empty or an already computed number, and the connection is still closed
            ' below.
            MsgBox(ex.ToString)
        End Try
        con.Close()
        Return Out
    End Function

End Class

Imports System.Data.Common
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' Jobs G, H, I (vouchers, books and ledgers, final accounts), run from mainform's menu on ledgers
' and vouchers made here (names start with "G ").
<Collection("program")>
Public Class JobsAccountsTests

    ''' <summary>A typed character: the control's KeyPress handlers run as for the user's key.</summary>
    Private Shared Sub TypeKey(target As Control, ch As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {New KeyPressEventArgs(ch)})
    End Sub

    ''' <summary>Rows of a query on the company's database.</summary>
    Private Shared Function Query(sql As String, ParamArray values() As Object) As DataTable
        Return JetTestDb.Table(connectionString, sql, values)
    End Function

    ''' <summary>Runs work on the window thread under the Indian locale in which the program reads its dd-MM-yyyy dates.</summary>
    Private Shared Sub RunIndian(work As Action)
        ProgramHost.Run(Sub()
                            Dim saved = Threading.Thread.CurrentThread.CurrentCulture
                            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-IN")
                            Try
                                work()
                            Finally
                                Threading.Thread.CurrentThread.CurrentCulture = saved
                            End Try
                        End Sub)
    End Sub

    ''' <summary>
    ''' In the open ledger picker: the ledger's row, or a new ledger (F2, name, group, on-account
    ''' balancing, PageDown, Yes, Esc), then Enter on it.
    ''' </summary>
    Private Shared Sub PickLedger(name As String, ordno As String, groupName As String)
        Dim picker = newLedgerForm(ledIndex)
        Dim row = picker.DGV.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells("lname").Value) = name)
        If row Is Nothing Then
            ProgramHost.PressKey(picker.DGV, Keys.F2)
            Dim a = ProgramHost.Forms.addledgerform
            a.txtLName.Text = name
            a.MyOrdno = ordno
            a.txtAcGroup.Text = groupName
            a.txtMethod.Text = "On Account"
            ProgramHost.PressKey(a.txtNote, Keys.PageDown)
            a.btnSaveYes.PerformClick()
            TypeKey(a.txtNote, ChrW(27))
        Else
            picker.DGV.CurrentCell = row.Cells("lname")
        End If
        Assert.Equal(name, CStr(picker.DGV.CurrentRow.Cells("lname").Value))
        ProgramHost.PressKey(picker.DGV, Keys.Enter)
    End Sub

    ''' <summary>One voucher line: the side in the Dr/Cr box, Enter (the picker), the ledger, the amount and Enter.</summary>
    Private Shared Sub EnterLine(f As VoucherEntryForm, side As String, name As String, ordno As String, groupName As String, amount As String)
        f.txtCD.Text = side
        ProgramHost.PressKey(f.txtCD, Keys.Enter)
        PickLedger(name, ordno, groupName)
        Assert.Equal(name, f.txtParty.Text)
        Dim box = If(side = "Dr", f.txtDebit, f.txtCredit)
        box.Text = amount
        TypeKey(box, ChrW(13))
    End Sub

    ''' <summary>The journal voucher from the Accounts menu, its date and number taken with Enter.</summary>
    Private Shared Function OpenJournal() As VoucherEntryForm
        ProgramHost.ClickMenu("menujournal")
        Dim f = newVchForm(VFindex)
        ProgramHost.PressKey(f.txtDate, Keys.Enter)
        TypeKey(f.txtVchNo, ChrW(13))
        Assert.True(f.txtCD.Visible)
        Return f
    End Function

    ''' <summary>A balanced journal (debit to the first ledger, credit to the second) saved with Enter and Yes; returns its number.</summary>
    Private Shared Function SaveJournal(amount As String) As String
        Dim f = OpenJournal()
        Dim no = f.txtVchNo.Text
        EnterLine(f, "Dr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", amount)
        EnterLine(f, "Cr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS", amount)
        TypeKey(f.txtRemark1, ChrW(13))
        ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
        Assert.True(f.panelSave.Visible)
        f.btnSaveYes.PerformClick()
        ' The save goes on (ledger balances) after the voucher rows, until its wait box closes.
        ProgramHost.WaitFor(Function() Query("select voucher from vouchers where vchno=?", no).Rows.Count = 2 AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the saved voucher", 30)
        ' The entry form stays open for the next voucher; Esc on its date leaves it.
        ProgramHost.PressKey(f.txtDate, Keys.Escape)
        Return no
    End Function

    <Fact>
    Public Sub Journal_IsSavedToBothLedgers()
        RunIndian(Sub()
                      Dim before = Query("select balance, baltype from ledgername where lname='G RAM TRADERS'")
                      Dim no = SaveJournal("1000")
                      Dim saved = Query("select l.lname, v.book, v.cd, v.debit, v.credit from vouchers v, ledgername l where l.id=v.pcode and v.vchno=? order by v.e_no", no)
                      Assert.Equal({"G RAM TRADERS", "J", "Dr", "1000", "0"}, saved.Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
                      Assert.Equal({"G SHYAM SUPPLIERS", "J", "Cr", "0", "1000"}, saved.Rows(1).ItemArray.Select(Function(v) CStr(v)).ToArray())
                      Dim opening As Double = If(before.Rows.Count = 0, 0, If(CStr(before.Rows(0)("baltype")) = "Dr", 1, -1) * CDbl(before.Rows(0)("balance")))
                      Dim after = Query("select balance, baltype from ledgername where lname='G RAM TRADERS'").Rows(0)
                      Assert.Equal(opening + 1000, If(CStr(after("baltype")) = "Dr", 1, -1) * CDbl(after("balance")))
                  End Sub)
    End Sub

    <Fact>
    Public Sub UnbalancedJournal_IsNotOfferedForSaving()
        RunIndian(Sub()
                      Dim f = OpenJournal()
                      EnterLine(f, "Dr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "500")
                      EnterLine(f, "Cr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS", "300")
                      ' The form adds a third line on the short side and keeps the entry in the grid.
                      Assert.Equal(3, f.DGV.Rows.Count)
                      Assert.True(f.txtCD.Visible)
                      ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                      Assert.False(f.panelSave.Visible)
                      ' Esc leaves the lines (the exit question answered Yes), then the voucher.
                      ProgramHost.PressKey(f.txtCD, Keys.Escape)
                      If f.panelExit.Visible Then f.btnExitYes.PerformClick()
                      ProgramHost.PressKey(f.txtDate, Keys.Escape)
                  End Sub)
    End Sub

    <Fact>
    Public Sub TrialBalance_OpensFromTheMenuWithEqualTotals()
        RunIndian(Sub()
                      SaveJournal("100")
                      Dim shown = ProgramHost.Dialogs.Count
                      ProgramHost.ClickMenu("menuTrialBalance")
                      Dim tb = newTrialBalanceForm(tbInd)
                      Assert.True(tb.Visible)
                      Assert.Empty(ProgramHost.Dialogs.Skip(shown))
                      Assert.Equal(tb.lblDebitTotal.Text, tb.lblCreditTotal.Text)
                      tb.Close()
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub DebtorsLedgers_ListTheDebtorWithItsBalance()
        RunIndian(Sub()
                      SaveJournal("100")
                      ProgramHost.ClickMenu("menuDebtorsLedgers")
                      Dim al = newAllLedgerForm(alIndex)
                      Assert.True(al.Visible)
                      Dim row = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G RAM TRADERS")
                      Dim balance = Query("select balance from ledgername where lname='G RAM TRADERS'").Rows(0)(0)
                      Assert.Equal(CDbl(balance), Val(CStr(row.Cells("balance").Value).Replace(",", "")))
                      al.Close()
                      alIndex -= 1
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

End Class

' Drives a timber merchant's sale bill through the program's own forms, inside a company switched
' to the TIMBER MERCHANT type and switched back afterwards. The test creates the debtor ledger and
' the item, sets the settings, keys the bill date, and picks the party from the ledger list and
' the item from the item list. It keys the sizes, checks the size list, saves with Ctrl+S and
' reads the saved line back from the database. Its Finally step closes the transaction form and
' re-enables the main form even when an assertion fails.
Imports System.Windows.Forms
Imports WelsaVel

' A sale bill in a timber merchant's company, its line keyed by size.
<Collection("program")>
Public Class JobsTimberTests

    ' With batch entry on, the item's line asks width, height and length (both in feet, keyed F)
    ' and pieces, which give the quantity 1 x 2 x 10 x 3 = 60; F10 lists the sizes; the bill is saved
    ' with them. The item has no stock: negative stock is allowed (with it not allowed, the list hides it).
    <Fact>
    Public Sub Timber_SaleBillKeyedBySize()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("TIMBER MERCHANT",
                                        Sub()
                                            JobsMastersTests.AddLedger("V18 WOOD WORKS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                            CreateItem("V18 TEAK", "V18 TEAK", 0, 500, 400, "T", 5, "V18 WOOD", "4407")
                                            ' The items are read again so that the new item shows
                                            ' in the item list opened by Space.
                                            DataTable_Items(0, "")
                                            ' These are set inside the work, after the type change
                                            ' has reloaded Setting; AsCompanyType puts the earlier
                                            ' settings object back when the work ends.
                                            Setting.SaveAccounts = "Y" : Setting.Askbatch = "Y" : Setting.StockNegative = "Y"
                                            ' Cleared so that the messages joined into the failure
                                            ' texts below come only from this bill.
                                            ProgramHost.Dialogs.Clear()
                                            ProgramHost.ClickMenu("newsalesmenu")
                                            Dim f = newTranForm(TFindex)
                                            Try
                                                ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                                Dim l = newLedgerForm(ledIndex)
                                                l.lblSearch.Text = "V18 WOOD WORKS" : l.DirectSerch()
                                                ProgramHost.PressKey(l.DGV, Keys.Enter)
                                                JobsTransactionTests.EnterToGrid(f, "")
                                                ProgramHost.PressKey(f.DGV, Keys.Space)
                                                Dim il = newItemListForm(ifIndex)
                                                JobsMastersTests.SeekRow(il.DGV, "billname", "V18 TEAK")
                                                ProgramHost.PressKey(il.DGV, Keys.Enter)
                                                ' Focus landing on the width box shows that batch
                                                ' entry opened the size boxes for the chosen item.
                                                Assert.True(f.txtWidth.Focused, String.Join(" | ", ProgramHost.Dialogs))
                                                ProgramHost.PressKey(f.txtHeight, Keys.F) : ProgramHost.PressKey(f.txtLength, Keys.F)
                                                f.txtWidth.Text = "1" : f.txtHeight.Text = "2" : f.txtLength.Text = "10" : f.txtPcs.Text = "3"
                                                JobsTransactionTests.EnterToGrid(f, "")
                                                ProgramHost.PressKey(f.DGV, Keys.F10)
                                                Dim t = ProgramHost.Forms.TimberDetailForm
                                                ' The listed quantity is width times height times
                                                ' length times pieces: 1 x 2 x 10 x 3 = 60.
                                                Assert.Equal({"V18 TEAK", "1 X 2", "10", "3", "60"}, t.DGV.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
                                                ProgramHost.PressKey(t.DGV, Keys.Escape)
                                                ' ChrW(19) is Ctrl+S, which brings up the save
                                                ' panel.
                                                ProgramHost.TypeKey(f.DGV, ChrW(19))
                                                Assert.True(f.panelSave.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                                f.btnSaveBill.PerformClick()
                                                ' The save runs while the form is disabled and the
                                                ' please-wait form is shown, so the query waits
                                                ' until both have ended.
                                                ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the save")
                                                Dim sql = "select d.wtQty, d.htQty, d.lnQty, d.pcsQty, d.qty, d.amount, m.final from mdis m, dis d, ledgername p where d.voucher=m.voucher and p.id=m.codep and p.lname=?"
                                                ' The party is created by this test, so its first
                                                ' joined row is this bill's line.
                                                Dim r = JetTestDb.Table(connectionString, sql, "V18 WOOD WORKS")
                                                Assert.Equal("1 2 10 3 60 31500 31500", String.Join(" ", r.Rows(0).ItemArray))
                                            Finally
                                                ' After a save the print panel may be showing; it is
                                                ' quit before the form is closed.
                                                If f.panelPrint.Visible Then f.But_Quit.PerformClick()
                                                f.Close() : TFindex -= 1
                                                ' Re-enabled so that later tests find the main form
                                                ' usable.
                                                ProgramHost.Forms.mainform.Enabled = True
                                            End Try
                                        End Sub)
                                End Sub)
    End Sub
End Class

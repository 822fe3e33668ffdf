Imports System.Windows.Forms
Imports WelsaVel

' Group F: sale, purchase and inventory entry (transactionform and its neighbours), run from
' mainform's menu behind the licence check (ProgramHost).
<Collection("program")>
Public Class JobsTransactionTests

    ' F1: Transaction > Sale > New Bill opens the entry on today's date with the next bill number.
    ' Closes an entry the test opened and gives the desktop back, as Escape on its date does but
    ' without reloading the desktop (mainform.loginload), which the host has loaded once.
    Private Shared Sub CloseEntry(f As transactionform)
        f.Close()
        TFindex -= 1
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    <Fact>
    Public Sub NewSaleBill_OpensFromTheMenuOnTodayWithTheNextNumber()
        ProgramHost.Run(Sub()
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("newsalesmenu")
                            Dim f = newTranForm(TFindex)
                            Try
                                Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                Assert.Equal("S", mdistype(TFindex))
                                Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtBillDate.Text)
                                ' Other groups' tests may have saved sale bills already: a number is offered, not a fixed one.
                                Assert.NotEqual("", f.txtBillNo.Text.Trim())
                                Assert.DoesNotContain(ProgramHost.Dialogs, Function(d) d.Contains("DateTime"))
                                ' The grid's layout from the setups ran to its end (its last column is there).
                                Assert.True(f.DGV.Columns.Contains("sstatax"), ProgramHost.Forms.ErrorInfoForm.lblDetail.Text)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' Clicks a "new" menu item and returns the entry it opened, checked open with no error notice.
    Private Shared Function OpenEntry(menu As String, type As String) As transactionform
        ProgramHost.Dialogs.Clear()
        ProgramHost.ClickMenu(menu)
        Dim f = newTranForm(TFindex)
        If Not f.Visible OrElse mdistype(TFindex) <> type Then
            CloseEntry(f)
            Assert.Fail(menu & " did not open a " & type & " entry: " & String.Join(" | ", ProgramHost.Dialogs))
        End If
        Return f
    End Function

    ' F4: Purchase > New Bill opens a purchase invoice whose number the user types.
    <Fact>
    Public Sub NewPurchaseBill_OpensWithAnEditableBillNumber()
        ProgramHost.Run(Sub()
                            Dim f = OpenEntry("newPurchaseMenu", "P")
                            Try
                                Assert.Equal("PURCHASE INVOICE ENTRY", f.MyTransTitle)
                                Assert.False(f.MeAsChallan)
                                Assert.False(f.txtBillNo.ReadOnly)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' F5: Sales Return (credit note) opens its own entry on today's date.
    <Fact>
    Public Sub NewSalesReturn_OpensAsACreditNote()
        ProgramHost.Run(Sub()
                            Dim f = OpenEntry("newSalesReturnMenu", "R")
                            Try
                                Assert.Equal(" SALE RETURN(CREDIT NOTE) ENTRY", f.MyTransTitle)
                                Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtBillDate.Text)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' F6 and F7: Other Issue and Sale Order open as challans (no accounts posting).
    <Fact>
    Public Sub OtherIssueAndSaleOrder_OpenAsChallans()
        ProgramHost.Run(Sub()
                            For Each m In {({"newIssueMenu", "L"}), ({"newSalOrdermenu", "V"})}
                                Dim f = OpenEntry(m(0), m(1))
                                Try
                                    Assert.True(f.MeAsChallan, m(0))
                                Finally
                                    CloseEntry(f)
                                End Try
                            Next
                        End Sub)
    End Sub

    ' The party for the bills, made through the ledger master's own save (addledgerform.ledadd, as
    ' the ledger imports call it): the row lands under Sundry Debtors with its city.
    <Fact>
    Public Sub Party_SavedThroughTheLedgerMaster()
        ProgramHost.Run(Sub()
                            With ProgramHost.Forms.addledgerform
                                .txtLName.Text = "F PARTY ONE" : .txtCity.Text = "PUNE"
                                .MyOrdno = "C6" : .txtAcGroup.Text = "SUNDRY DEBTORS"
                                .ledadd()
                                .Close()
                            End With
                            Dim t = Rows("select ordno, city, baltype from ledgername where lname=?", "F PARTY ONE")
                            Assert.Equal(1, t.Rows.Count)
                            Assert.Equal("C6", t.Rows(0)("ordno").ToString())
                            Assert.Equal("PUNE", t.Rows(0)("city").ToString())
                            Assert.Equal("Dr", t.Rows(0)("baltype").ToString())
                        End Sub)
    End Sub

    ' A new company's settings as its start leaves them: update_newSetups_atDataUpdateOnly writes the
    ' built-in defaults into slipno, so the loader reads row 1 to its end and row 2 too.
    <Fact>
    Public Sub NewCompany_SettingsAreLoadedWhole()
        ProgramHost.Run(Sub()
                            Dim s = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
                            Assert.Equal("N", s.Itmcode)
                            Assert.Equal(2S, s.Deci)
                            Assert.Equal(2S, s.DeciStock)
                            Assert.Equal("30", s.ExpDaySales)
                            Assert.Equal("1020", s.WidthTransactionForm)
                            ' Row 2: an empty item limit reads as 999.
                            Assert.Equal("999", s.HowManyItemsInSales)
                        End Sub)
    End Sub

    ' The company's database through the program's own OleDb (its provider factory).
    Private Shared Function Rows(sql As String, ParamArray values() As Object) As DataTable
        Return JetTestDb.Table(connectionString, sql, values)
    End Function

End Class

Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports OfficeOpenXml
Imports WelsaVel

' Jobs C, D and E of the program (account masters, inventory masters, rates), run from mainform's
' menu behind the licence check, on data named "C1 ...", "D2 ..." and so on.
<Collection("program")>
Public Class JobsMastersTests

    ''' <summary>A typed character: the control's KeyPress handlers run as they do for the user's key.</summary>

    Private Shared Function Scalar(sql As String, ParamArray values As Object()) As Object
        Return ScalarIn(connectionString, sql, values)
    End Function

    Private Shared Function ScalarIn(database As String, sql As String, ParamArray values As Object()) As Object
        Return JetTestDb.Scalar(database, sql, values)
    End Function

    ''' <summary>Ledger add as the user does it: the name, Enter, the group picked in the list, PageDown, Yes.</summary>
    Friend Shared Sub AddLedger(name As String, group As String, Optional fill As Action(Of addledgerform) = Nothing)
        ProgramHost.ClickMenu("ledadd")
        Dim f = ProgramHost.Forms.addledgerform
        f.txtLName.Text = name
        ProgramHost.TypeKey(f.txtLName, ChrW(13))
        Dim g = ProgramHost.Forms.AcGroupListSimpleForm
        g.lblSearch.Text = group
        g.DirectSearch()
        ProgramHost.PressKey(g.DGV, Keys.Enter)
        If fill IsNot Nothing Then fill(f)
        ProgramHost.PressKey(f.txtCity, Keys.PageDown)
        f.btnSaveYes.PerformClick()
        ' Esc leaves the form (ExitFromMe), which reloads the ledgers after a save.
        ProgramHost.TypeKey(f.txtLName, ChrW(27))
    End Sub

    ''' <summary>Puts the grid's current cell on the row whose column holds the value, as the arrow keys do.</summary>
    Friend Shared Sub SeekRow(dgv As DataGridView, column As String, value As String)
        For Each r As DataGridViewRow In dgv.Rows
            If CStr(r.Cells(column).Value & "") = value Then
                dgv.CurrentCell = r.Cells(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
                Return
            End If
        Next
        Throw New Exception(value & " is not listed in " & dgv.FindForm().Name)
    End Sub

    <Fact>
    Public Sub C1_LedgerAdd_WithGstNumber_IsSaved()
        ProgramHost.Run(Sub()
                            AddLedger("C1 RAM TRADERS", "SUNDRY DEBTORS", Sub(f)
                                                                              f.txtCity.Text = "PUNE"
                                                                              f.txtState.Text = "27-MAHARASHTRA"
                                                                              f.txtGstin.Text = "27AAACR1234A1Z5"
                                                                          End Sub)
                            AddLedger("C1 SITA STORES", "SUNDRY CREDITORS", Sub(f) f.txtCity.Text = "NASIK")
                            Assert.Equal("27AAACR1234A1Z5", Scalar("select gstno from ledgername where lname=?", "C1 RAM TRADERS"))
                            Assert.Equal("NASIK", Scalar("select city from ledgername where lname=?", "C1 SITA STORES"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub C1_LedgerAdd_RefusesAnEmptyName()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("ledadd")
                            Dim f = ProgramHost.Forms.addledgerform
                            f.txtLName.Text = ""
                            ProgramHost.TypeKey(f.txtLName, ChrW(13))
                            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("Ledger name blank not allowed"), "the refusal")
                            Assert.False(ProgramHost.Forms.AcGroupListSimpleForm.Visible)
                            ProgramHost.TypeKey(f.txtLName, ChrW(27))
                        End Sub)
    End Sub

    <Fact>
    Public Sub C1_LedgerEdit_SavesTheChangedCity()
        ProgramHost.Run(Sub()
                            AddLedger("C1 EDIT TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                            ProgramHost.ClickMenu("lededit")
                            Dim list = newLedgerForm(ledIndex)
                            SeekRow(list.DGV, "lname", "C1 EDIT TRADERS")
                            ProgramHost.PressKey(list.DGV, Keys.Enter)
                            Dim f = ProgramHost.Forms.addledgerform
                            Assert.Equal("C1 EDIT TRADERS", f.txtLName.Text)
                            f.txtCity.Text = "SATARA"
                            ProgramHost.PressKey(f.txtCity, Keys.PageDown)
                            f.btnSaveYes.PerformClick()
                            Assert.Equal("SATARA", Scalar("select city from ledgername where lname=?", "C1 EDIT TRADERS"))
                            ProgramHost.PressKey(list.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ''' <summary>Opening Balances > Ledger: Enter on the ledger, the amount, Enter, Dr or Cr, Enter.</summary>
    Private Shared Sub GiveOpening(f As ledgeropeningbalanceform, name As String, amount As String, type As String)
        SeekRow(f.DGV, "lname", name)
        ProgramHost.PressKey(f.DGV, Keys.Enter)
        f.txtOpening.Text = amount
        ProgramHost.TypeKey(f.txtOpening, ChrW(13))
        f.txtOpType.Text = type
        ProgramHost.TypeKey(f.txtOpType, ChrW(13))
    End Sub

    <Fact>
    Public Sub C4_LedgerOpenings_AreSavedAndListed()
        ProgramHost.Run(Sub()
                            AddLedger("C4 OPENING TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtGstin.Text = "27AAACO1234A1Z5")
                            AddLedger("C4 OPENING STORES", "SUNDRY CREDITORS")
                            ProgramHost.ClickMenu("menuLedgerOpening")
                            Dim f = ProgramHost.Forms.ledgeropeningbalanceform
                            GiveOpening(f, "C4 OPENING TRADERS", "1500", "Dr")
                            GiveOpening(f, "C4 OPENING STORES", "400", "Cr")
                            Assert.Equal(1500.0, CDbl(Scalar("select opening from ledgername where lname=?", "C4 OPENING TRADERS")))
                            Assert.Equal("Dr", Scalar("select optype from ledgername where lname=?", "C4 OPENING TRADERS"))
                            Assert.Equal(400.0, CDbl(Scalar("select opening from ledgername where lname=?", "C4 OPENING STORES")))
                            Assert.Equal("Cr", Scalar("select optype from ledgername where lname=?", "C4 OPENING STORES"))
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            ' The ledger list (Edit Ledger) shows both with their balances.
                            ProgramHost.ClickMenu("lededit")
                            Dim list = newLedgerForm(ledIndex)
                            SeekRow(list.DGV, "lname", "C4 OPENING TRADERS")
                            Assert.Equal(1500.0, CDbl(list.DGV.CurrentRow.Cells("balance1").Value))
                            Assert.Equal("Dr", list.DGV.CurrentRow.Cells("baltype1").Value & "")
                            SeekRow(list.DGV, "lname", "C4 OPENING STORES")
                            Assert.Equal(400.0, CDbl(list.DGV.CurrentRow.Cells("balance1").Value))
                            Assert.Equal("Cr", list.DGV.CurrentRow.Cells("baltype1").Value & "")
                            ProgramHost.PressKey(list.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ''' <summary>Item group add: the name, the HSN/SAC code, Enter and the "Save Group" question (Yes).</summary>
    Friend Shared Sub AddItemGroup(name As String)
        ProgramHost.ClickMenu("groupaddmenu")
        Dim g = ProgramHost.Forms.newgroupform
        g.txtGroupName.Text = name
        g.txtHSNSAC.Text = "1701"
        ProgramHost.TypeKey(g.txtHSNSAC, ChrW(13))
        ProgramHost.PressKey(g.txtGroupName, Keys.Escape)
    End Sub

    ''' <summary>Item add: the boxes, the group picked in its list, Enter on the last box and Yes.</summary>
    Private Shared Sub AddItem(name As String, group As String, mrp As String)
        ProgramHost.ClickMenu("itemadd")
        Dim f = ProgramHost.Forms.itemeditform
        f.txtItemName.Text = name
        f.txtPacking.Text = "1KG"
        f.txtMRP.Text = mrp
        f.txtPRate.Text = "40"
        f.txtGroup.Focus()
        ProgramHost.PressKey(f, Keys.Enter)
        Dim list = ProgramHost.Forms.ItemGroupListForm
        SeekRow(list.DGV, "sname", group)
        ProgramHost.PressKey(list.DGV, Keys.Enter)
        f.txtRemark2.Focus()
        ProgramHost.PressKey(f, Keys.Enter)
        Assert.True(f.panelSave.Visible)
        f.btnSaveYes.PerformClick()
        f.Close()
    End Sub

    <Fact>
    Public Sub D2_ItemGroupAdd_IsSaved()
        ProgramHost.Run(Sub()
                            AddItemGroup("D2 SWEETS")
                            Assert.Equal(1, CInt(Scalar("select count(*) from supportall where sgcode='GROUP' and sname=?", "D2 SWEETS")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub D1_ItemAdd_IsSavedUnderItsGroup()
        ProgramHost.Run(Sub()
                            AddItemGroup("D1 GROCERY")
                            AddItem("D1 SUGAR 1KG", "D1 GROCERY", "45")
                            Assert.Equal(45.0, CDbl(Scalar("select mrp from items where billname=?", "D1 SUGAR 1KG")))
                            Assert.Equal(Scalar("select code from supportall where sgcode='GROUP' and sname=?", "D1 GROCERY") & "",
                                         Scalar("select gcode from items where billname=?", "D1 SUGAR 1KG") & "")
                        End Sub)
    End Sub

    <Fact>
    Public Sub E1_PriceList_IsShownAndExported()
        ProgramHost.RunDayFirst(Sub()
                                    AddItemGroup("E1 BEVERAGES")
                                    AddItem("E1 TEA 250G", "E1 BEVERAGES", "120")
                                    Grant(10)
                                    ProgramHost.ClickMenu("menuPriceListAllItem")
                                    Dim f = ProgramHost.Forms.RateListform
                                    SeekRow(f.DGV, "billname", "E1 TEA 250G")
                                    ' Every row starts ticked; Ctrl+P opens the lists' menu, A the company-wise list, then Export.
                                    ProgramHost.TypeKey(f.DGV, ChrW(16))
                                    ProgramHost.PressKey(f.DGV_Print, Keys.A)
                                    Dim reports = Path.Combine(My.Application.Info.DirectoryPath, "Reports")
                                    Dim before = Directory.GetFiles(reports)
                                    f.btnExport.PerformClick()
                                    Dim book = Directory.GetFiles(reports, "Ledger_PriceList_*.xls").Except(before).Single()
                                    Using pkg As New ExcelPackage(New FileInfo(book))
                                        Dim sheet = pkg.Workbook.Worksheets(1)
                                        Dim row = Enumerable.Range(1, sheet.Dimension.End.Row).Single(Function(r) CStr(sheet.Cells(r, 2).Value) = "E1 TEA 250G")
                                        ' The item's group heads it; then packing, M.R.P. and rate.
                                        Assert.Equal("E1 BEVERAGES", CStr(sheet.Cells(row - 1, 2).Value))
                                        Assert.Equal(120.0, CDbl(sheet.Cells(row, 4).Value))
                                    End Using
                                    f.Close()
                                    ProgramHost.Forms.mainform.Enabled = True
                                End Sub)
    End Sub

    ''' <summary>Opening Balances > Stock Opening with one store (Setups > GENERAL "Store" 01: no store list) and
    ''' stock kept in batches or not (Setups > BATCH "Askbatch"); both settings are put back after. The user's powers
    ''' are read again as the next login reads them: the first login of a new install reads them before the structure
    ''' update writes their defaults, and a new batch is then refused (no Item Add right).</summary>
    Friend Shared Sub StockOpening(askBatch As String, work As Action(Of ItemOpeningBalanceForm))
        UserPowerModule.power()
        Dim was = {setupmodule.Setting.Store, setupmodule.Setting.Askbatch}
        setupmodule.Setting.Store = "01"
        setupmodule.Setting.Askbatch = askBatch
        Try
            ProgramHost.ClickMenu("menuStockOpening")
            work(ProgramHost.Forms.ItemOpeningBalanceForm)
        Finally
            setupmodule.Setting.Store = was(0)
            setupmodule.Setting.Askbatch = was(1)
        End Try
    End Sub

    <Fact>
    Public Sub D4_StockOpening_IsSavedForTheItemEntered()
        ProgramHost.Run(Sub()
                            AddItemGroup("D4 OILS")
                            AddItem("D4 OIL 1L", "D4 OILS", "150")
                            AddItem("D4 OIL 5L", "D4 OILS", "700")
                            StockOpening("N", Sub(f)
                                                  SeekRow(f.DGV, "billname", "D4 OIL 1L")
                                                  ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                  ProgramHost.WaitFor(Function() CStr(f.DGV.CurrentRow.Cells("billname").Value) = "D4 OIL 1L", "the row Enter was pressed on")
                                                  f.txtStock.Text = "25"
                                                  ProgramHost.PressKey(f.txtStock, Keys.Enter)
                                                  Assert.Equal(25.0, CDbl(Scalar("select opening from items where billname=?", "D4 OIL 1L")))
                                                  Assert.Equal(0.0, Val(Scalar("select opening from items where billname=?", "D4 OIL 5L") & ""))
                                                  Assert.Equal("25.00", CStr(f.DGV.CurrentRow.Cells("balance").Value))
                                                  ProgramHost.PressKey(f.DGV, Keys.Escape)
                                              End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub D5_BatchStockOpening_IsSavedInItsBatch()
        ProgramHost.Run(Sub()
                            AddItemGroup("D5 MEDICINES")
                            AddItem("D5 SYRUP 100ML", "D5 MEDICINES", "90")
                            StockOpening("Y", Sub(f)
                                                  SeekRow(f.DGV, "billname", "D5 SYRUP 100ML")
                                                  ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                  ' The item's batches and, current, a blank last row for a new one.
                                                  Dim b = ProgramHost.Forms.Batchform
                                                  ProgramHost.PressKey(b.DGV, Keys.Enter)
                                                  Dim a = ProgramHost.Forms.batchaddform
                                                  a.txtBatch.Text = "D5 B001"
                                                  a.txtStock.Text = "12"
                                                  ProgramHost.PressKey(a.txtStock, Keys.Enter)
                                                  Assert.Equal(12.0, CDbl(Scalar("select opening from probat where batchno=?", "D5 B001")))
                                                  Assert.Equal(12.0, CDbl(Scalar("select opening from items where billname=?", "D5 SYRUP 100ML")))
                                                  SeekRow(b.DGV, "batchno", "D5 B001")
                                                  ProgramHost.PressKey(b.DGV, Keys.Escape)
                                                  ProgramHost.PressKey(f.DGV, Keys.Escape)
                                              End Sub)
                        End Sub)
    End Sub

    ''' <summary>A right the powers screen grants: place n of the user's pow1 set to "Y", and the powers read again.</summary>
    Private Shared Sub Grant(place As Integer)
        Dim pow1 As String = CStr(ScalarIn(connectionStringLogin, "select pow1 from powers where userid=?", currentuserID) & "").PadRight(50)
        ScalarIn(connectionStringLogin, "update powers set pow1=? where userid=?", pow1.Substring(0, place - 1) & "Y" & pow1.Substring(place), currentuserID)
        UserPowerModule.power()
    End Sub

    ''' <summary>A group picked in the list a key on the box opens: its name searched, Enter.</summary>
    Private Shared Sub PickGroup(box As Control, group As String)
        ProgramHost.TypeKey(box, "x"c)
        Dim g = ProgramHost.Forms.AcGroupListSimpleForm
        g.lblSearch.Text = group
        g.DirectSearch()
        Assert.Equal(group, CStr(g.DGV.CurrentRow.Cells("parnam").Value))
        ProgramHost.PressKey(g.DGV, Keys.Enter)
    End Sub

    <Fact>
    Public Sub C2_SaleLedgerAdd_IsSavedUnderItsGroup()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuSalesAdd")
                            Dim f = ProgramHost.Forms.SalePurchaseLedgerAddForm
                            f.txtShortName.Text = "C2 GST 5"
                            f.txtTax.Text = "5"
                            ProgramHost.TypeKey(f.txtBillHead, ChrW(13))
                            Assert.Contains(ProgramHost.Dialogs, Function(d) d.StartsWith("Sale Under") AndAlso d.EndsWith("Blank not allowed"))
                            ' The sale groups under J6 and the tax groups under D1 are offered.
                            PickGroup(f.txtUnder, "SALES (LOCAL)")
                            Assert.Equal("SALES (LOCAL) 5 %", f.txtLedger.Text)
                            f.txtLedger.Text = "C2 SALES 5%"
                            PickGroup(f.txtTaxUnder, "DUTIES & TAXES (LOCAL)")
                            f.txtTaxLedger.Text = "C2 OUTPUT TAX 5%"
                            ProgramHost.TypeKey(f.txtBillHead, ChrW(13))
                            Assert.Equal("J62", Scalar("select ordno from ledgername where lname=?", "C2 SALES 5%"))
                            Assert.Equal("D12", Scalar("select ordno from ledgername where lname=?", "C2 OUTPUT TAX 5%"))
                            Assert.Equal("J62", Scalar("select sgcode from supportall where parnam=?", "C2 GST 5"))
                            f.Close()
                            ProgramHost.Forms.ShadowForm1.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub C3_AccountGroupRename_IsSaved()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuaccountgroupedit")
                            Dim f = ProgramHost.Forms.accountgrouplistform
                            SeekRow(f.DGV, "colName", "BANK ACCOUNTS")
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            f.Text1.Text = "C3 BANK ACCOUNTS"
                            ProgramHost.TypeKey(f.Text1, ChrW(13))
                            Assert.Equal("C3 BANK ACCOUNTS", Scalar("select parnam from acgroup where ordno='C1'"))
                            SeekRow(f.DGV, "colName", "C3 BANK ACCOUNTS")
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            f.Text1.Text = "BANK ACCOUNTS"
                            ProgramHost.TypeKey(f.Text1, ChrW(13))
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    <Fact>
    Public Sub D3_HsnSacList_IsShown()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuHSNSACcodeList")
                            Dim f = newHSNSACList(hsnIndex)
                            Assert.True(f.Visible)
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    <Fact>
    Public Sub E2_PartyPriceList_OpensForTheChosenParty()
        ProgramHost.Run(Sub()
                            AddLedger("E2 PARTY TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                            Grant(12)
                            ProgramHost.ClickMenu("PartyWisePriceListMenu")
                            SeekRow(newLedgerForm(ledIndex).DGV, "lname", "E2 PARTY TRADERS")
                            ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                            Dim f = ProgramHost.Forms.partyPriceListForm
                            Assert.True(f.Enabled)
                            Assert.Equal("E2 PARTY TRADERS", f.MyPartyName)
                            f.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub E3_QtyWisePriceList_IsShown()
        ProgramHost.Run(Sub()
                            Grant(13)
                            ProgramHost.ClickMenu("QtyWisePriceListMenu")
                            Assert.True(ProgramHost.Forms.PriceListQtyWise.Visible)
                            ProgramHost.Forms.PriceListQtyWise.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub E4_FormulaList_IsShown()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuSetOfItems")
                            Assert.True(ProgramHost.Forms.setofItemsForm.Visible)
                            ProgramHost.Forms.setofItemsForm.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub E1_DateWisePriceList_IsShown()
        ProgramHost.Run(Sub()
                            Grant(11)
                            ProgramHost.ClickMenu("menuRateListDate")
                            Assert.True(ProgramHost.Forms.RateListform.DGV.Columns("datefrom").Visible)
                            ProgramHost.Forms.RateListform.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

End Class

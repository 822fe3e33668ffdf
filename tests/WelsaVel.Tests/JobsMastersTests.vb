Imports System.Data.Common
Imports System.Reflection
Imports System.Windows.Forms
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

    <Fact>
    Public Sub C4_LedgerOpening_IsSaved()
        ProgramHost.Run(Sub()
                            AddLedger("C4 OPENING TRADERS", "SUNDRY DEBTORS")
                            ProgramHost.ClickMenu("menuLedgerOpening")
                            Dim f = ProgramHost.Forms.ledgeropeningbalanceform
                            SeekRow(f.DGV, "lname", "C4 OPENING TRADERS")
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            f.txtOpening.Text = "1500"
                            ProgramHost.TypeKey(f.txtOpening, ChrW(13))
                            f.txtOpType.Text = "Cr"
                            ProgramHost.TypeKey(f.txtOpType, ChrW(13))
                            Assert.Equal(1500.0, CDbl(Scalar("select opening from ledgername where lname=?", "C4 OPENING TRADERS")))
                            Assert.Equal("Cr", Scalar("select optype from ledgername where lname=?", "C4 OPENING TRADERS"))
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ''' <summary>Item group add: the name, the HSN/SAC code, Enter and the "Save Group" question (Yes).</summary>
    Private Shared Sub AddItemGroup(name As String)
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
    Public Sub E1_PriceList_ListsTheItem()
        ProgramHost.Run(Sub()
                            AddItemGroup("E1 BEVERAGES")
                            AddItem("E1 TEA 250G", "E1 BEVERAGES", "120")
                            Grant(10)
                            ProgramHost.ClickMenu("menuPriceListAllItem")
                            Dim f = ProgramHost.Forms.RateListform
                            SeekRow(f.DGV, "billname", "E1 TEA 250G")
                            f.Close()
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

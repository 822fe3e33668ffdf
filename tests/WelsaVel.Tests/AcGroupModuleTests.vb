Imports WelsaVel

' Stock in hand on the balance sheet: for each stock ledger (ordno C5) the glmonth row with the
' highest rough1 is read from the company database, and its debit less credit moves the Current
' Assets group (ordno C) balance, keeping the balance unsigned with its side in baltype.
Public Class AcGroupModuleTests

    Private Shared Function GroupTable(side As String, balance As Double) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("ordno", GetType(String))
        dt.Columns.Add("balance", GetType(Double))
        dt.Columns.Add("baltype", GetType(String))
        dt.Rows.Add("C", balance, side)
        dt.Rows.Add("C5", 0.0, "")
        Return dt
    End Function

    Private Shared Function StockLedger() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("ordno", GetType(String))
        dt.Columns.Add("id", GetType(String))
        dt.Columns.Add("balance", GetType(Double))
        dt.Columns.Add("baltype", GetType(String))
        dt.Rows.Add("C5", "L1", 0.0, "")
        Return dt
    End Function

    Private Shared Function CompanyWithGlmonth() As String
        Dim cs = JetTestDb.Create("hms-A01")
        JetTestDb.Run(cs, "create table glmonth (code text(10), rough1 double, debit double, credit double)")
        JetTestDb.Run(cs, "insert into glmonth (code, rough1, debit, credit) values (?, ?, ?, ?)", "L1", 1, 500, 100)
        ' Jet compares text without regard to case, so this row belongs to ledger L1 too
        JetTestDb.Run(cs, "insert into glmonth (code, rough1, debit, credit) values (?, ?, ?, ?)", "l1", 2, 300, 50)
        JetTestDb.Run(cs, "insert into glmonth (code, rough1, debit, credit) values (?, ?, ?, ?)", "L2", 9, 999, 0)
        Return cs
    End Function

    <Fact>
    Public Sub BalanceSheet_StockInHand_AddsTheLatestGlmonthRowToADebitGroup()
        Dim groups = GroupTable("Dr", 100)
        Dim ledgers = StockLedger()
        acGroupModule.BalanceSheet_StockInHand(ledgers, groups, CompanyWithGlmonth())
        Assert.Equal(350.0, CDbl(groups.Rows(0)("balance")))
        Assert.Equal("Dr", groups.Rows(0)("baltype"))
        Assert.Equal(250.0, CDbl(ledgers.Rows(0)("balance")))
        Assert.Equal("Dr", ledgers.Rows(0)("baltype"))
        Assert.Equal(250.0, CDbl(groups.Rows(1)("balance")))
        Assert.Equal("Dr", groups.Rows(1)("baltype"))

        ' Two stock ledgers, L1 (250) and L2 (999): STOCK IN HAND (C5) shows their sum, 1249, and
        ' Current Assets gets both (before the mend C5 showed only the last ledger's 999).
        groups = GroupTable("Dr", 100)
        ledgers = StockLedger()
        ledgers.Rows.Add("C5", "L2", 0.0, "")
        acGroupModule.BalanceSheet_StockInHand(ledgers, groups, CompanyWithGlmonth())
        Assert.Equal(1349.0, CDbl(groups.Rows(0)("balance")))
        Assert.Equal(1249.0, CDbl(groups.Rows(1)("balance")))
    End Sub

    <Fact>
    Public Sub BalanceSheet_StockInHand_FlipsACreditGroupThatTheStockOutweighs()
        Dim groups = GroupTable("Cr", 100)
        acGroupModule.BalanceSheet_StockInHand(StockLedger(), groups, CompanyWithGlmonth())
        ' 100 - 300 + 50 = -150: shown as 150 on the debit side
        Assert.Equal(150.0, CDbl(groups.Rows(0)("balance")))
        Assert.Equal("Dr", groups.Rows(0)("baltype"))
    End Sub

End Class

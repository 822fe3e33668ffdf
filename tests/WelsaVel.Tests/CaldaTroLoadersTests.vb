Imports System.Data.Common
Imports System.IO
Imports CaldaTro.Models
Imports CaldaTro.Services

' The setups and powers loaders read a company or login database through the provider registered
' as "System.Data.OleDb" (in the programs, the OleDb stand-in). The test project's App.config points
' that name at Mono's SQLite provider, and the slipno and powers rows sit in a SQLite file.
Public Class CaldaTroLoadersTests
    Implements IDisposable

    Private ReadOnly dbFile As String = Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(dbFile)
    End Sub

    Private Sub Exec(sql As String, ParamArray values() As Object)
        Using conn = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection()
            conn.ConnectionString = "Data Source=" & dbFile
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = sql
                For Each v In values
                    Dim p = cmd.CreateParameter()
                    p.Value = v
                    cmd.Parameters.Add(p)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' slipno with every column Load_Setups reads, as text defaulting to empty.
    Private Sub MakeSlipno(mf1 As String)
        Dim cols = "amtW batchW bedonp bedp codeW creditW currencyN currencyPf currencySn debitW ecessp expdayp expdays footi1 footi2 footi3 hecessp hedaddd hedaxis hedcyl hedsph iFont lFont mf10 mf12 mf2 mf3 mf4 mf5 mf6 mf7 mf8 misc10 misc11 misc12 misc13 misc15 misc16 misc17 misc18 misc19 misc3 misc4 misc5 misc6 misc7 misc8 misc9 mtranVcnW numAlpha packingW pwdkiler qtyFW qtyW qtyW1 rateW sman smsPort smsSign taxW tranW".Split(" "c)
        Exec("create table slipno (srno integer, mf1 text default ''," & String.Join(",", cols.Select(Function(c) c & " text default ''")) & ")")
        Exec("insert into slipno (srno, mf1, mf12, mf8, codeW, tranW, currencyN) values (1, ?, '02', ?, '80', '1020', 'Rupees')", mf1, New String("N"c, 228) & "Y")
        Exec("insert into slipno (srno, mf6, tranW, footi1, misc18) values (2, '2.5', '0', ' SHOP7 ', '')")
    End Sub

    ' mf1 flags by position: 1 Itmcode, 3 Askbatch, 5 Deci, 25-26 DaysOfDelv, 30 DeciStock.
    Private Function Mf1(deci As Char) As String
        Dim f = New String("N"c, 240).ToCharArray()
        f(0) = "Y"c : f(2) = "Y"c : f(4) = deci : f(24) = "0"c : f(25) = "7"c : f(29) = "3"c
        Return New String(f)
    End Function

    <Fact>
    Public Sub LoadSetups_ReadsSlipnoRowsIntoSettings()
        MakeSlipno(Mf1("3"c))
        Dim s As Settings = SettingsDataLoader.LoadSetups("Data Source=" & dbFile)
        Assert.Equal("Y", s.Itmcode)
        Assert.Equal("Y", s.Askbatch)
        Assert.Equal(CShort(3), s.Deci)
        Assert.Equal(CShort(7), s.DaysOfDelv)
        Assert.Equal("02", s.Theme)
        Assert.Equal("80", s.WidthCodeInTransaction)
        Assert.Equal("Courier New", s.FontLedger)
        Assert.Equal("Y", s.PurchaseCostWithGST)
        Assert.Equal("##,##,##,##,##,##0.000", s.CurrencyFormat)
        ' Row 2: a zero item limit means 999, no freeze date means MinValue, the shop code is trimmed.
        Assert.Equal("999", s.HowManyItemsInSales)
        Assert.Equal(DateTime.MinValue, s.FreezeSalesPurchaseDate)
        Assert.Equal("SHOP7", s.ShopCode)
        Assert.Equal("2.5", s.PointCalculateOnAmount)
    End Sub

    <Fact>
    Public Sub LoadSetups_StopsAtAValueThatDoesNotConvert()
        ' A letter where Deci's digit belongs stops the parse there, as in Load_Setups: the flags
        ' before it are kept, Deci and everything after it (row 2 too) keep their defaults.
        MakeSlipno(Mf1("X"c))
        Dim s As Settings = SettingsDataLoader.LoadSetups("Data Source=" & dbFile)
        Assert.Equal("Y", s.Askbatch)
        Assert.Equal(CShort(2), s.Deci)
        Assert.Equal(CShort(0), s.DaysOfDelv)
        Assert.Equal("", s.ShopCode)
    End Sub

    <Fact>
    Public Sub GetUserPower_ReadsTheUsersPowersRow()
        Exec("create table powers (userid integer, username text default '', pow1 text default '', pow7 text default '', pow8 text default '', pow9 text default '', godwon text default '', sstime text default '', ssptime text default '', sbDay text default '', scDay text default '', sjDay text default '', pbDay text default '', pcDay text default '', srbDay text default '', srcDay text default '', prbDay text default '', prcDay text default '', srebDay text default '', srecDay text default '', prebDay text default '', precDay text default '', ribDay text default '', ricDay text default '', rrbDay text default '', rrcDay text default '', oiDay text default '', orDay text default '', soDay text default '', poDay text default '', recDay text default '', payDay text default '', jrnDay text default '', conDay text default '', dbnDay text default '', crnDay text default '', slaDay text default '', praDay text default '', intDay text default '', tdsDay text default '', slPrnDays text default '')")
        Dim pow1 = New String("N"c, 177).ToCharArray()
        pow1(0) = "H"c : pow1(132) = "0"c : pow1(133) = "3"c
        Exec("insert into powers (userid, username, pow1, pow9, godwon, sstime, ssptime, sbDay) values (7, ' 9876543210 ', ?, '12.5', 'Y1', '15', '5', '3650')", New String(pow1))
        Exec("insert into powers (userid, pow1, sstime, ssptime) values (8, 'YYYY', '0', '0')")

        Dim p As UserPowersClass = UserPowersService.GetUserPower(7, True, "Data Source=" & dbFile)
        Assert.Equal("9876543210", p.UserMobileNo)
        Assert.Equal("H", p.MasterMenu.ItemAdd)
        Assert.Equal("03", p.UserWiseSeries)
        Assert.Equal("365", p.SaleBillModifyUptoDays)
        Assert.Equal("Y", p.Godwon)
        Assert.Equal(12.5, p.MaximumDiscount)
        Assert.Equal(15.0, p.LogOff)
        ' A user with no powers row gets the defaults.
        Assert.Equal("", UserPowersService.GetUserPower(9, True, "Data Source=" & dbFile).MasterMenu.ItemAdd)
    End Sub

End Class

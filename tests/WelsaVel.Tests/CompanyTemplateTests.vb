Imports System.Data.Common
Imports System.IO
Imports WelsaVel

' A company database starts as a copy of gnxd.dll, which the build writes next to the program (and
' to this project's output). Its tables are read through the program's Jet connection strings.
Public Class CompanyTemplateTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "i05-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly dbFile As String = Path.Combine(folder, "data", "hms-A01.MDB")

    Public Sub New()
        Directory.CreateDirectory(Path.GetDirectoryName(dbFile))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gnxd.dll"), dbFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    ' CompanyModule.Compdata's connection string for a company in the data folder.
    Private Function ConnectionString(password As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & folder & "\data\hms-A01.MDB;" &
               If(password Is Nothing, "Mode=Share Deny Read|Share Deny Write;", "Jet OLEDB:Database Password=" & password & ";")
    End Function

    <Fact>
    Public Sub NewCompanyDatabase_OpensWithTheProgramsPasswordAndReadsGlmonth()
        ' Compdata ends the program when the file opens without a password ("Database Damaged").
        Dim probe As Object = Activator.CreateInstance(Type.GetType("System.Data.OleDb.OleDbConnection, WelsaVel"), ConnectionString(Nothing))
        Assert.ThrowsAny(Of Exception)(Sub() probe.Open())

        Using conn = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection(), cmd = conn.CreateCommand()
            conn.ConnectionString = "Data Source=" & dbFile
            conn.Open()
            cmd.CommandText = "insert into glmonth (code, debit, credit, rough1) values ('L7', 50, 20, '03')"
            cmd.ExecuteNonQuery()
        End Using
        Dim groups As New DataTable, ledgers As New DataTable
        For Each t In {groups, ledgers}
            t.Columns.Add("ordno") : t.Columns.Add("balance", GetType(Double)) : t.Columns.Add("baltype") : t.Columns.Add("id")
        Next
        groups.Rows.Add("C", 100, "Dr")
        groups.Rows.Add("C5", 0, "Dr")
        ledgers.Rows.Add("C5", 0, "Dr", "L7")

        acGroupModule.BalanceSheet_StockInHand(ledgers, groups, ConnectionString("YOUR_DB_PASSWORD"))

        Assert.Equal(130.0, groups.Rows(0)("balance"))
        Assert.Equal(30.0, ledgers.Rows(0)("balance"))
        Assert.Equal("Dr", groups.Rows(1)("baltype"))
    End Sub

    <Fact>
    Public Sub ANewUserGetsUser1sDesktopButtons()
        ' ProcessForm's printer-setup loader: a user with fewer than five buttons gets a copy of
        ' user 1's set, which the template holds (A-R, unassigned).
        CompanyModule.connectionString = ConnectionString("YOUR_DB_PASSWORD")
        Module1.currentuserID = 2
        modBillFormatVariables.DataTable_ButPath()
        Assert.Equal(18, dtButPath.Rows.Count)
        Assert.All(dtButPath.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(2.0, CDbl(r("usid"))))
    End Sub

End Class

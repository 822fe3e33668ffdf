Imports Microsoft.Data.Sqlite

''' <summary>
''' Saving a POS bill (BillingForm's SaveBill path, Transactionfunctions.BillUpdate): the bill's
''' header goes to mdis and each line to dis of the company database, a copy of gnxd.dll.
''' </summary>
Public Class BillSaveTests

    <Fact>
    Public Sub ABillOfTwoItemsIsWrittenToMdisAndDis()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "posbill-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim db As String = IO.Path.Combine(dir, "hms-A01.MDB")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gnxd.dll"), db)
        LorbeVik.MainModule.connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        ' The line table's layout, as 001's structure check leaves it beside dis.
        Using cn As New SqliteConnection("Data Source=" & db)
            cn.Open()
            Call New SqliteCommand("create table slhssktt as select * from dis where 1=0", cn).ExecuteNonQuery()
        End Using
        LorbeVik.TransactionsModule.DataTable_Mdis()
        LorbeVik.TransactionsModule.DataTable_Dis()

        Dim mdis As DataTable = LorbeVik.TransactionsModule.dtMdis.Clone
        mdis.Rows.Add()
        mdis.Rows(0)("unid") = "U1" : mdis.Rows(0)("voucher") = 7 : mdis.Rows(0)("vcn") = "7" : mdis.Rows(0)("codep") = "CASH"
        mdis.Rows(0)("date") = Today
        Dim dis As DataTable = LorbeVik.TransactionsModule.dtDisDGV.Clone
        For Each line In {New Object() {1, 1.0, 2.0, 55.0}, New Object() {2, 2.0, 1.0, 110.0}}
            Dim r As DataRow = dis.Rows.Add()
            r("misc1") = line(0) : r("code") = line(1) : r("qty") = line(2) : r("rate") = line(3)
            r("amount") = line(2) * line(3) : r("flg") = "S" : r("mfritem") = "" : r("date") = Today
        Next

        Dim saved = LorbeVik.Transactionfunctions.BillUpdate("U1", 7, "7", "S", mdis, dis, "", Today)

        Assert.Equal(2, saved.Count)
        Using cn As New SqliteConnection("Data Source=" & db)
            cn.Open()
            Assert.Equal(1L, New SqliteCommand("select count(*) from mdis where unid='U1' and codep='CASH'", cn).ExecuteScalar())
            Assert.Equal(2L, New SqliteCommand("select count(*) from dis where unid='U1' and voucher=7 and vcn='7'", cn).ExecuteScalar())
            Assert.Equal(220.0, New SqliteCommand("select sum(amount) from dis where unid='U1'", cn).ExecuteScalar())
        End Using
    End Sub
End Class

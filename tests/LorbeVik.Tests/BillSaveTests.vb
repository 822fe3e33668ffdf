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

    ' A bill line whose item is not in the item table (empty here) on the laser format: its field is filled and the
    ' call returns (before the mend the item lookup went round for ever and printing hung).
    <Fact>
    Public Sub LaserPrint_ALineWhoseItemIsMissing_Returns()
        LorbeVik.ItemModule.itemDt = New DataTable
        LorbeVik.ItemModule.itemDt.Columns.Add("code", GetType(Double))
        Dim dis As New DataTable
        For Each c In {"code", "qty", "free", "rate_qty", "sstaamo", "discamo1", "discamo2", "addisamo", "bddisamo", "pack", "flag", "sgstt", "cgstt", "igstt", "name", "billname"}
            dis.Columns.Add(c, If(c = "flag", GetType(String), GetType(Double)))
        Next
        dis.Rows.Add(99, 2, 0, 2, 0, 0, 0, 0, 0, 1, "")
        LorbeVik.PrintingModule.disDs = dis
        LorbeVik.DmpPrintingModule.rowno = 0
        LorbeVik.SetupsModule.ftp_MergeOn = "ITEM"
        LorbeVik.DmpPrintingModule.Vari_Name = "SPACE"
        Dim print = Task.Run(Sub() LorbeVik.PrintingModule.get_Variables_value_ITEMS_LASER(0, 0))
        Assert.True(print.Wait(TimeSpan.FromSeconds(20)))
        Assert.Equal(" ", LorbeVik.DmpPrintingModule.Print_Text)
    End Sub

    ' A user's powers row with no screen-saver times (sstime, ssptime), as a row added with its user id alone has
    ' them: the rights after them load too, the store (godwon) and the bill printing among them (before the mend the
    ' load stopped at sstime and left them empty).
    <Fact>
    Public Sub PowerLoad_NoScreenSaverTime_StillLoadsTheLaterRights()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "pospow-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim db As String = IO.Path.Combine(dir, "gnx.dll")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gnx.dll"), db)
        LorbeVik.MainModule.connectionStringLogin = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        Using cn As New SqliteConnection("Data Source=" & db)
            cn.Open()
            ' Every text column (pow1, godwon, the day limits) holds 1s.
            Dim cols As New List(Of String)
            Using r = New SqliteCommand("select name from pragma_table_info('powers') where type like 'text%'", cn).ExecuteReader()
                While r.Read()
                    cols.Add(r.GetString(0))
                End While
            End Using
            Call New SqliteCommand("insert into powers(userid," & String.Join(",", cols) & ") values(7" & String.Concat(cols.Select(Function(c) ",'" & New String("1"c, 200) & "'")) & ")", cn).ExecuteNonQuery()
        End Using
        LorbeVik.MainModule.currentuserId = "7"
        LorbeVik.PowerModule.PowerLoad()
        Assert.Equal("1|1", LorbeVik.PowerModule.pwd_Godwon & "|" & LorbeVik.PowerModule.pwd_UserPrintBill)
    End Sub

    ' The POS settings dialog (the billing screen's cog) opens the port picked in it to test it; Cancel gives it back
    ' (before the mend it stayed open after the dialog closed, held from the billing screen's weighing scale).
    <Fact>
    Public Sub Settings_CancelReleasesTheTestedPort()
        Dim sf As New LorbeVik.SettingForm With {.MeCallFrom = New Form}
        sf.Show()
        ' The first port is picked on load; its TextChanged, as the pick raises it.
        GetType(Control).GetMethod("OnTextChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(sf.CmbComPort, {EventArgs.Empty})
        Dim port = CType(GetType(LorbeVik.SettingForm).GetProperty("serialPort1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(sf), IO.Ports.SerialPort)
        sf.BtnCancel.PerformClick()
        Assert.False(port.IsOpen)
    End Sub
End Class

Imports System.Diagnostics
Imports System.IO
Imports Microsoft.Data.Sqlite
Imports WelsaVel

' Utilities > Upload Data to Server just behind its add-on check (the syncApp add-on stays refused, see
' JobsExportsTests): the sync screen opened as the menu's pass branch opens it, Sync, and the server
' database read back through Utilities > Convert Database > Download Data From Server.
' The licence's server database is a SQL Server catalog of the OleDb stand-in, which the program opens
' directly and the web-service stand-in (its own instance here, started with --server-folder) writes.
<Collection("program")>
Public Class JobsSyncTests

    Private Const Catalog As String = "W30SYNC"

    ''' <summary>The web stand-in with this licence's server registered (an OFFLINE server, as the sync is for).</summary>
    Private Shared Function StartService(dataDir As String, serverFolder As String, ByRef url As String) As Process
        Directory.CreateDirectory(dataDir)
        Using con As New SqliteConnection("Data Source=" & Path.Combine(dataDir, "store.sqlite"))
            con.Open()
            Dim cmd = con.CreateCommand()
            cmd.CommandText = "create table docs (kind text, licno text, branch text, k text, data text, stamp text);" &
                              "insert into docs values ('server', $lic, $branch, '1', $data, '')"
            cmd.Parameters.AddWithValue("$lic", CuInfo.licNo.ToString())
            cmd.Parameters.AddWithValue("$branch", compid)
            cmd.Parameters.AddWithValue("$data", "{""ip"":""" & EncryptData("127.0.0.1") & """,""db"":""" & EncryptData(Catalog) & """,""us"":""" & EncryptData("w30") &
                                        """,""ps"":""" & EncryptData("w30") & """,""ftpHost"":"""",""ftpUser"":"""",""ftpPass"":"""",""ftpPort"":"""",""imgUpload"":"""",""imgDown"":"""",""dType"":""OFFLINE""}")
            cmd.ExecuteNonQuery()
        End Using
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, "stubs", "AppLoginSer", "appLoginSer_standin.py"))
            dir = dir.Parent
        Loop
        Dim psi As New ProcessStartInfo("python3", "-u """ & Path.Combine(dir.FullName, "stubs", "AppLoginSer", "appLoginSer_standin.py") & """ --port 0 --data """ & dataDir & """ --server-folder """ & serverFolder & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim p = Process.Start(psi)
        url = p.StandardOutput.ReadLine().Split(" "c)(2)
        Return p
    End Function

    <Fact>
    Public Sub T1_SyncStoresTheDataAndTheDownloadReturnsIt()
        Dim folder = My.Application.Info.DirectoryPath
        Dim serverFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer")
        Dim dataDir = Path.Combine(folder, "Temp", "w30-appLoginSer")
        Dim server = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=" & Catalog & ";uid=w30;password=w30"
        Dim service As Process = Nothing
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    CreateLedger("W30 SYNC PARTY", "3 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000030")
                    ' The customer's server database, empty.
                    Directory.CreateDirectory(serverFolder)
                    File.Delete(Path.Combine(serverFolder, Catalog & ".db"))
                    JetTestDb.Run(server.Replace(Catalog, "master"), "create database " & Catalog)
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    Dim url As String = Nothing
                    service = StartService(dataDir, serverFolder, url)
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url

                    ' menuSync_Click past AddOnn_VariFication("syncApp", "customer"): what its pass runs.
                    ProgramHost.Forms.mainform.Enabled = False
                    unloadframe()
                    ProgramHost.Forms.ShadowForm.Close()
                    ProgramHost.Forms.ShadowForm.Show()
                    Dim f = ProgramHost.Forms.WavesSyncForm
                    f.meLoadAs = "carry"
                    ProgramHost.Forms.ShadowForm.ShadoAlign(f)
                    f.txtInventory.Focus()
                    Assert.Equal("YES", f.txtInventory.Text)
                    f.btnSync.PerformClick()
                    ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("Sync Completed"), "the sync", 120)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)

                    ' What the server database holds now.
                    Dim pre = "l" & CuInfo.licNo & "_" & compid & "_"
                    Assert.Equal("PUNE", JetTestDb.Scalar(server, "select city from " & pre & "ledgername where lname=?", "W30 SYNC PARTY"))
                    Dim bill = JetTestDb.Table(server, "select voucher, final from " & pre & "mdis where vcn=?", "JS1")
                    Assert.Equal(630.0, CDbl(bill.Rows(0)("final")))
                    Assert.True(CInt(JetTestDb.Scalar(server, "select count(*) from " & pre & "vouchers where voucher=?", bill.Rows(0)("voucher"))) > 0)

                    ' Utilities > Convert Database > Download Data From Server: Converted\hms-<compid>.mdb.
                    ProgramHost.ClickMenu("menuDownloadDataFromServer")
                    Dim copy = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(folder, "Converted", "hms-" & compid & ".mdb").Replace("/", "\") & ";Jet OLEDB:Database Password=" & dbPass
                    Assert.Equal("9800000030", JetTestDb.Scalar(copy, "select mobile from ledgername where lname=?", "W30 SYNC PARTY"))
                    Assert.Equal(630.0, CDbl(JetTestDb.Scalar(copy, "select final from mdis where vcn=?", "JS1")))
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ServInfo = New ServInfoClass
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

End Class

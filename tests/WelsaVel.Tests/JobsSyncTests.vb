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
        Using con As New SqliteConnection("Data Source=" & Path.Combine(dataDir, "store.sqlite") & ";Pooling=False")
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

    Private Shared serverMade As Boolean
    Private Shared ReadOnly Server As String = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=" & Catalog & ";uid=w30;password=w30"

    ''' <summary>
    ''' The data, an empty server database and its service, then the sync screen opened as menuSync_Click's pass
    ''' (past AddOnn_VariFication("syncApp", "customer")) opens it; choose sets its boxes, Sync, then check.
    ''' </summary>
    Private Shared Sub Sync(choose As Action(Of WavesSyncForm), check As Action)
        Dim serverFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer")
        Dim dataDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "w30-appLoginSer")
        Dim service As Process = Nothing
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    CreateLedger("W30 SYNC PARTY", "3 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000030")
                    If Not serverMade Then
                        ' The customer's server database, empty at this run's first sync (the program's rows are new).
                        Directory.CreateDirectory(serverFolder)
                        File.Delete(Path.Combine(serverFolder, Catalog & ".db"))
                        JetTestDb.Run(Server.Replace(Catalog, "master"), "create database " & Catalog)
                        serverMade = True
                    End If
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    Dim url As String = Nothing
                    service = StartService(dataDir, serverFolder, url)
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url

                    ProgramHost.Forms.mainform.Enabled = False
                    unloadframe()
                    ProgramHost.Forms.ShadowForm.Close()
                    ProgramHost.Forms.ShadowForm.Show()
                    Dim f = ProgramHost.Forms.WavesSyncForm
                    f.meLoadAs = "carry"
                    ProgramHost.Forms.ShadowForm.ShadoAlign(f)
                    f.txtInventory.Focus()
                    choose(f)
                    f.btnSync.PerformClick()
                    ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("Sync Completed"), "the sync", 120)
                    ProgramHost.Dialogs.Clear()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                    check()
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ServInfo = New ServInfoClass
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

    Private Shared Function Pre() As String
        Return "l" & CuInfo.licNo & "_" & compid & "_"
    End Function

    <Fact>
    Public Sub T1_SyncStoresTheDataAndTheDownloadReturnsIt()
        Sync(Sub(f) Assert.Equal("YES", f.txtInventory.Text),
             Sub()
                 ' What the server database holds now.
                 Assert.Equal("PUNE", JetTestDb.Scalar(Server, "select city from " & Pre() & "ledgername where lname=?", "W30 SYNC PARTY"))
                 Dim bill = JetTestDb.Table(Server, "select voucher, final from " & Pre() & "mdis where vcn=?", "JS1")
                 Assert.Equal(630.0, CDbl(bill.Rows(0)("final")))
                 Assert.True(CInt(JetTestDb.Scalar(Server, "select count(*) from " & Pre() & "vouchers where voucher=?", bill.Rows(0)("voucher"))) > 0)

                 ' Utilities > Convert Database > Download Data From Server: Converted\hms-<compid>.mdb.
                 ProgramHost.ClickMenu("menuDownloadDataFromServer")
                 Dim copy = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(My.Application.Info.DirectoryPath, "Converted", "hms-" & compid & ".mdb").Replace("/", "\") & ";Jet OLEDB:Database Password=" & dbPass
                 Assert.Equal("9800000030", JetTestDb.Scalar(copy, "select mobile from ledgername where lname=?", "W30 SYNC PARTY"))
                 Assert.Equal(630.0, CDbl(JetTestDb.Scalar(copy, "select final from mdis where vcn=?", "JS1")))
                 Assert.Equal("J SOAP", JetTestDb.Scalar(copy, "select name from items where code=?", JobsReportsTests.ItemCode))
             End Sub)
    End Sub

    <Fact>
    Public Sub T1_AMasterAnsweredNo_IsNotSentAndTheSyncStillCompletes()
        ' N in the Accounts Master box (its KeyPress: YES,NO): a new ledger is not sent; the company details are.
        Sync(Sub(f)
                 CreateLedger("W30 NOT SENT", "4 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000031")
                 ProgramHost.TypeKey(f.txtAccount, "N"c)
                 Assert.Equal("NO", f.txtAccount.Text)
             End Sub,
             Sub()
                 Dim sent As Object = 0
                 Try
                     sent = JetTestDb.Scalar(Server, "select count(*) from " & Pre() & "ledgername where lname=?", "W30 NOT SENT")
                 Catch ex As Exception
                     ' No ledger table yet: this run's first sync.
                 End Try
                 Assert.Equal(0, CInt(sent))
                 Assert.Equal("TEST TRADERS", JetTestDb.Scalar(Server, "select compname from " & Pre() & "company"))
             End Sub)
    End Sub

End Class

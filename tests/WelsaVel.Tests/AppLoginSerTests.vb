Imports System.Diagnostics
Imports System.IO
Imports WelsaVel.appLoginSer

' The program's own SOAP proxy (appLoginSer1) against the local stand-in of the appLoginSer1 service
' (stubs/AppLoginSer), started on a free port on 127.0.0.1 for these tests with an empty store.
Public Class AppLoginSerTests
    Implements IDisposable

    Private ReadOnly standin As Process
    Private ReadOnly dataDir As String
    Private ReadOnly url As String

    Public Sub New()
        dataDir = Path.Combine(Path.GetTempPath(), "appLoginSerTests-" & Guid.NewGuid().ToString("N"))
        standin = ProgramHost.StartWebStandIn(dataDir, url)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        standin.Kill()
        standin.WaitForExit()
        Directory.Delete(dataDir, True)
    End Sub

    Private Function Service() As appLoginSer.appLoginSer1
        Dim ws As New appLoginSer.appLoginSer1()
        ws.Url = url
        Return ws
    End Function

    <Fact>
    Public Sub UploadedRowsComeBackFromTheServerDatabase()
        ' The shape WavesSyncForm sends: an insert with @a parameters, the column types, then rows.
        Dim ws = Service()
        Dim insert = "insert into l0_A01_mdis([voucher],[vcn],[date],[final]) Values(@a0,@a1,@a2,@a3)"
        Dim types = "System.Double;c0;System.String;c1;System.DateTime;c2;System.Double;c3;"
        Dim rows = "7;m0;S-7;m1;4/1/2024;m2;1180.5;m3;;;mdrow;;8;m0;S-8;m1;4/2/2024;m2;90;m3;;;mdrow;;"
        Assert.Equal("Submited Succesfuly!", ws.UploadDataToServer("", "cloud1", "", "", "0", "A01", insert, types, rows))
        ' A resent bill is first deleted, as WavesSyncForm does before inserting it again.
        ws.UploadDataToServer_QueryExecution("", "cloud1", "", "", "0", "A01", "delete from l0_A01_mdis where voucher=8 and vcn='S-8' ;;del;;")

        Dim ds = ws.getDataFromServer_QueryExecution("", "cloud1", "", "", "0", "A01", "select voucher, vcn, final from l0_A01_mdis")

        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Assert.Equal("S-7", ds.Tables(0).Rows(0)("vcn"))
        Assert.Equal(1180.5, CDbl(ds.Tables(0).Rows(0)("final")))
    End Sub

    <Fact>
    Public Sub BillSentToAPartyIsImportedByThatShopOnly()
        ' transactionform.UploadMyTrans: ShopCode is the receiving party's code.
        Dim ws = Service()
        Dim bill = "[{""Invoice_No"":""S-12"",""Invoice_Date"":""05-04-2024"",""Invoice_Amount"":250,""Brand_Code"":""101"",""Brand_Name"":""Tea 1kg"",""Qty_in_Btl"":2,""ShopCode"":""SHOP9"",""FromName"":""Seller & Co"",""FromCity"":""Pune"",""Licno"":""0"",""Branch"":""A01"",""UNID"":""u1"",""VOUCHER"":12,""INVTYPE"":""S""}]"
        Assert.Contains("""Status"": true", ws.UploadMyTrans_WelsaVel(bill))

        Dim ask = "{""eKyc"":{""shopCode"":""SHOP9"",""dateFrom"":""01-Apr-2024"",""dateTo"":""30-Apr-2024""}}"
        Dim order = ws.GetPurchaseFrom_WelsaVel(ask).Tables("order")
        Assert.Equal(1, order.Rows.Count)
        Assert.Equal("Tea 1kg", order.Rows(0)("brand_Name"))
        Assert.Equal("Seller & Co", order.Rows(0)("partyName"))

        Dim other = ws.GetPurchaseFrom_WelsaVel(ask.Replace("SHOP9", "SHOP1")).Tables("order")
        Assert.Equal(0, other.Rows.Count)
    End Sub

    <Fact>
    Public Sub DeviceOtpAndAddOnChecksAreRefused()
        Dim ws = Service()
        Dim device = "{""eKyc"":{""mobileno"":""9000000000"",""loginid"":""0"",""branch"":""A01""}}"
        ' ProcessForm.CheckOtpStatus and OtpValidationForm treat "NO" as refused.
        Assert.Equal("NO", ws.WOTPVerifyDevice(device))
        Assert.Equal("NO", ws.WOTPSendNorriRel(device))
        ' Module1.AddOnn_VariFication reads eKyc.chk as the number of add-ons bought.
        Assert.Contains("""chk"": 0", ws.GetAddOnn_VariFication("{""eKyc"":{""typ"":""syncApp"",""appfor"":""customer"",""licno"":""0"",""compid"":""A01""}}"))
    End Sub

End Class

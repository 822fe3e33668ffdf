Imports System.Windows.Forms
Imports WelsaVel

' Group O: a bill sent by SMS and WhatsApp from the bill's own print panel
' (Transaction > Modify Sale Bills, the bill, Print), to the message-gateway stand-in
' (stubs/MessageGateway, HTTP on 127.0.0.1:8082). The bill and its party are JobsReportsTests.MakeData's.
<Collection("program")>
Public Class JobsCommTests
    Implements IClassFixture(Of JobsPrintCommTests.Gateway)

    Private ReadOnly gw As JobsPrintCommTests.Gateway

    Public Sub New(gateway As JobsPrintCommTests.Gateway)
        gw = gateway
    End Sub

    ''' <summary>Transaction > Modify Sale Bills for today, JS1 opened (double click), then Print: the bill's print panel.</summary>
    Private Shared Function OpenBillPrintPanel() As transactionform
        Setting.WidthNumberModifyTran = "256"
        ' The bill's calculation type (mdis.ltype), "P" as the entry writes it for a new bill
        ' (MakeData's writer leaves it empty, and the bill then totals its taxes only).
        JetTestDb.Run(connectionString, "update mdis set ltype='P' where vcn='JS1' and type='S'")
        ProgramHost.ClickMenu("modifysalesmenu")
        Dim l = modTranForm(mTFind)
        l.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : l.txtDateTo.Text = l.txtDateFrom.Text
        l.btnAccept.PerformClick()
        ProgramHost.WaitFor(Function() l.Enabled, "the bill list")
        l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("vcn").Value) = "JS1").Cells("vcn")
        ProgramHost.Raise(l.DGV, "OnDoubleClick", EventArgs.Empty)
        Dim f = newTranForm(TFindex)
        Assert.Equal({"JS1", "630.00", ""}, {f.txtBillNo.Text, f.lblNetAmount.Text, f.lblOldBillAmountAmt.Text})
        f.btnPrintTransation.PerformClick()
        Assert.True(f.panelPrint.Visible)
        Return f
    End Function

    <Fact>
    Public Sub Bill_IsSentBySmsAndWhatsApp()
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    JobsPrintCommTests.PointSmsAtGateway()
                                    Dim viaWhatsApp = Setting.SendSmsUsingWhatsApp, helper = Setting.WhatsAppUsing3PartyApp
                                    Setting.SendSmsUsingWhatsApp = "N"
                                    Try
                                        Dim f = OpenBillPrintPanel()
                                        ' SMS: the bill's message for the party's mobile, reviewed, then Send.
                                        f.btnPrint_Msg.PerformClick()
                                        Dim s = ProgramHost.Forms.WavesSMSForm
                                        Assert.Equal("9800000001", s.txtTo.Text)
                                        s.btnSendSms.PerformClick()
                                        ProgramHost.WaitFor(Function() gw.Arrived().Contains("/messageapi.asp"), "the bill's SMS")
                                        ' WhatsApp: SetUps' "send SMS by WhatsApp" through the WhatsApp helper (127.0.0.1:8082).
                                        Setting.SendSmsUsingWhatsApp = "Y" : Setting.WhatsAppUsing3PartyApp = "P"
                                        f.btnPrint_Msg.PerformClick()
                                        ProgramHost.WaitFor(Function() gw.Arrived().Contains("""/send"""), "the bill's WhatsApp message")
                                        Dim arrived = gw.Arrived()
                                        Assert.Contains("""path"": ""/messageapi.asp"", ""query"": {""username"": """", ""password"": """", ""sender"": """", ""mobile"": ""9800000001"", ""message"": ""Thanks for Shopping, Hope you had a good Experience", arrived)
                                        Assert.Contains("""path"": ""/send"", ""query"": {""mobile"": ""9800000001"", ""message"": ""Thanks for Shopping,\r\nHope you had a good Experience", arrived)
                                    Finally
                                        Setting.SendSmsUsingWhatsApp = viaWhatsApp : Setting.WhatsAppUsing3PartyApp = helper
                                    End Try
                                End Sub)
    End Sub
End Class

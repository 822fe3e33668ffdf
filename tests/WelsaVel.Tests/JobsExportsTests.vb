Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports OfficeOpenXml
Imports WelsaVel

' Exports and outside services, each from its menu: a report to Excel and PDF (the Excel stand-in),
' the GST template unpacked from GST_NEW.ZIP (the Shell.Application stand-in), an e-way bill
' generated against the local portal (the TaxProEWB stand-in) and Upload Data to Server up to its
' add-on check (the appLoginSer stand-in refuses it). The bills are those of the reports' tests
' (JobsReportsTests.MakeData: purchase JP1, credit sale JS1 to J RAM TRADERS), written through
' the program's own writers.
<Collection("program")>
Public Class JobsExportsTests

    Private Shared ReadOnly Folder As String = My.Application.Info.DirectoryPath

    ''' <summary>Runs a job on the window thread with the bills made, dates read day first as the program's users' machines read them.</summary>
    Private Shared Sub Job(work As Action)
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    work()
                                End Sub)
    End Sub

    ''' <summary>The files of a folder that a job wrote (those not there before).</summary>
    Private Shared Function NewFiles(dir As String, pattern As String, before As String()) As String()
        Return Directory.GetFiles(dir, pattern).Except(before).ToArray()
    End Function

    ''' <summary>Daily Analysis > Party Summary for today (the credit sale JS1).</summary>
    Private Shared Function PartySummary() As DailyPartyReportForm
        ProgramHost.ClickMenu("menuPartySalesSummary")
        Dim f = ProgramHost.Forms.DailyPartyReportForm
        f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        f.txtDateTo.Text = f.txtDateFrom.Text
        Return f
    End Function

    <Fact>
    Public Sub M2_PartySummary_ExportsAWorkbookWithItsRows()
        Job(Sub()
            Dim reports = Path.Combine(Folder, "Reports")
            Dim before = Directory.GetFiles(reports)
            Dim f = PartySummary()
            f.btnExport.PerformClick()
            Dim book = NewFiles(reports, "PartySummary_*.xls", before).Single()
            Using pkg As New ExcelPackage(New FileInfo(book))
                Dim sheet = pkg.Workbook.Worksheets(1)
                Dim row = Enumerable.Range(1, sheet.Dimension.End.Row).Single(Function(r) CStr(sheet.Cells(r, 2).Value) = "J RAM TRADERS")
                ' Credit and total: the text "630.00" that the report writes, which Excel keeps as the number.
                Assert.Equal(630.0, CDbl(sheet.Cells(row, 5).Value))
                Assert.Equal(630.0, CDbl(sheet.Cells(row, 6).Value))
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub M3_PartySummary_ExportsAPdf()
        Job(Sub()
            Dim reports = Path.Combine(Folder, "Reports")
            Dim before = Directory.GetFiles(reports)
            Dim f = PartySummary()
            ' The report's rows (its preview), then its export's PDF branch, which no button of this form reaches.
            f.btnPreviewReport.PerformClick()
            ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            f.ReportExport_Summary("pdf")
            Dim pdf = NewFiles(reports, "PartySummary_*.pdf", before).Single()
            Using doc = PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                Assert.Equal(1, doc.PageCount)
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub J2_Gstr3bTemplate_UnpacksGstNewZip()
        Job(Sub()
            ' GST_NEW.ZIP is a product file: a small one holding the GSTR-3B template LSKJgt.DLL (a workbook with Sheet1).
            Dim template = Path.Combine(Folder, "LSKJgt.DLL"), zip = Path.Combine(Folder, "GST_NEW.ZIP")
            File.Delete(template) : File.Delete(zip)
            Dim made = Path.Combine(Path.GetTempPath(), "LSKJgt.DLL")
            Using pkg As New ExcelPackage()
                pkg.Workbook.Worksheets.Add("Sheet1").Cells(1, 1).Value = "GSTR-3B"
                pkg.SaveAs(New FileInfo(made))
            End Using
            Using z As New Ionic.Zip.ZipFile()
                z.AddFile(made, "")
                z.Save(zip)
            End Using
            Dim exports = Path.Combine(Folder, "Exports")
            Directory.CreateDirectory(exports)
            Dim before = Directory.GetFiles(exports)
            ' GSTR-3B's template export (Ctrl+T on GST-R3-B runs it on a worker, which then leaves the
            ' screen behind its wait window): its unpack of GST_NEW.ZIP and the workbook it fills.
            Using g As New GstR1R2Form
                g.myDateFrom = Today : g.myDateTo = Today
                g.gstr3b_NEW_Export("excel")
            End Using
            Assert.True(File.Exists(template))
            Using pkg As New ExcelPackage(New FileInfo(NewFiles(exports, "GSTR3B_NEW_*.xlsx", before).Single()))
                Assert.Equal("TEST TRADERS", CStr(pkg.Workbook.Worksheets("Sheet1").Cells(9, 4).Value))
            End Using
        End Sub)
    End Sub

    ''' <summary>Raises a control's protected On... event method, as the user's action does.</summary>
    Private Shared Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' The e-way bill screen for the sale JS1, opened as the modify screen's e-way panel opens it
    ''' (that screen has a Chart, which Mono lacks): the checked vouchers and the transport details.
    ''' The e-way bill login comes first (SetUps > GST LOGIN SETUPS > E-Way Bill), and what the
    ''' portal checks is entered as the masters hold it: the party's state, pincode and GSTIN (whose
    ''' check character the reports' data gets wrong) and the item's HSN.
    ''' </summary>
    Private Shared Function EwayBillForSale() As EwayBillForm
        ProgramHost.ClickMenu("menuEWBloginSetup")
        Dim login = ProgramHost.Forms.EwayBillUserSettingForm
        login.txtName.Text = "N EWBUSER" : login.txtPassword.Text = "N PASS1" : login.txtRePass.Text = "N PASS1"
        login.btnSave.PerformClick()
        JetTestDb.Run(connectionString, "update ledgername set gstno=?, paradd=?, paradd2=? where lname=?", "27AAAPJ1234C1ZG", "27-MAHARASHTRA", "411001", "J RAM TRADERS")
        If CInt(JetTestDb.Scalar(connectionString, "select count(*) from hsnmst where nid=9401")) = 0 Then
            JetTestDb.Run(connectionString, "insert into hsnmst (nid, code, details, codetype, gst) values (9401, '3401', 'SOAP', 'HSN', '5')")
        End If
        JetTestDb.Run(connectionString, "update items set hsn='9401' where billname=?", "J SOAP")
        Dim f = ProgramHost.Forms.EwayBillForm
        f.meLoadFrom = "modifyTransactionform"
        f.meAsChallan = False
        f.VoucherNumberS = "0," & JetTestDb.Scalar(connectionString, "select voucher from mdis where vcn=? and type='S'", "JS1").ToString
        f.tptDetails.dist = "120" : f.tptDetails.vehno = "MH12AB1234" : f.tptDetails.mode = "Road"
        f.tptDetails.id = "" : f.tptDetails.docno = "" : f.tptDetails.docdate = ""
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub N2_EwayBill_IsGeneratedAndItsNumberSaved()
        Job(Sub()
            ' The company's GSTIN, as its master holds it (the test company has none).
            Dim gstin = CompGSTno
            CompGSTno = "27AAACT1234A1Z1"
            ' The local portal keeps its bills beside the program; those of earlier runs' companies go.
            If Directory.Exists(Path.Combine(Folder, "EWBPortal")) Then Directory.Delete(Path.Combine(Folder, "EWBPortal"), True)
            Try
                Dim f = EwayBillForSale()
                ' LoadSession asks the portal for a token (no stored one yet).
                ProgramHost.WaitFor(Function() f.EWBSession.EwbApiLoginDetails.EwbAuthToken IsNot Nothing, "the portal's token")
                Raise(f.LblTemplate, "OnClick", EventArgs.Empty)
                Dim row = f.DGV.Rows(0)
                ProgramHost.WaitFor(Function() Convert.ToString(row.Cells("ewbno").Value) <> "", "the e-way bill number")
                Dim number = Convert.ToString(row.Cells("ewbno").Value)
                Assert.Matches("^[0-9]{12}$", number)
                Assert.Equal(number, Convert.ToString(JetTestDb.Scalar(connectionString, "select ewaybill from mdis where vcn=? and type='S'", "JS1")))
                ProgramHost.WaitFor(Function() File.Exists(Path.Combine(Folder, "PrintEWB", number & ".pdf")), "the bill's PDF")
                    f.Close()
            Finally
                CompGSTno = gstin
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub T1_UploadDataToServer_StopsAtTheAddOnCheck()
        ProgramHost.Run(Sub()
                            ' The syncApp add-on check asks the web service, whose stand-in refuses (no add-on bought):
                            ' the menu opens the app settings instead of the upload screen.
                            ProgramHost.ClickMenu("MenuUploadDataToServer")
                            Dim f = ProgramHost.Forms.WavesAppSettingForm
                            Assert.True(f.Visible)
                            Assert.False(ProgramHost.Forms.mainform.Enabled)
                            f.btnQuit.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

End Class

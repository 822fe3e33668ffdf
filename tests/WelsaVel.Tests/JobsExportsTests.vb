Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports OfficeOpenXml
Imports WelsaVel

' Exports and outside services, each from its menu: a report to Excel and PDF (the Excel stand-in),
' the GST template unpacked from GST_NEW.ZIP (the Shell.Application stand-in), an e-way bill
' generated against the local portal (the TaxProEWB stand-in), a bill picture scanned (the Form Recognizer
' stand-in) and Upload Data to Server up to its add-on check (the appLoginSer stand-in refuses it). The bills are those of the reports' tests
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
    Public Sub PartySummary_ExportsAWorkbookWithItsRows()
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
    Public Sub PartySummary_ExportsAPdf()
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

    ' Daily Analysis > Party Statement, items NO, Excel on a party's credit sale of 4 at 150 (a party the picker lists, on a copy of the company): the grand totals, cash 0 and credit 630, sit under the CASH and CREDIT headings.
    <Fact>
    Public Sub PartyStatement_ExportsTheGrandTotalsUnderCashAndCredit()
        Job(Sub()
            JobsUtilitiesTests.OnCopy("M2-statement", Sub()
                JobsUtilitiesTests.PartyWithBill("M2 DEBTOR", "M2S1", JobsReportsTests.ItemCode, 4)
                Dim reports = Path.Combine(Folder, "Reports")
                Dim before = Directory.GetFiles(reports)
                ProgramHost.ClickMenu("menuPartySalesStatement")
                Dim f = ProgramHost.Forms.DailyPartyReportForm
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
                f.txtDateTo.Text = f.txtDateFrom.Text
                Assert.Equal("NO", f.txtItem.Text)
                f.btnExport.PerformClick()
                JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "M2 DEBTOR")
                ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                Using pkg As New ExcelPackage(New FileInfo(NewFiles(reports, "PartyStament_*.xls", before).Single()))
                    Dim sheet = pkg.Workbook.Worksheets(1)
                    Dim at = Function(text As String) sheet.Cells.First(Function(c) Trim(CStr(c.Value)) = text).Start
                    Dim totals = at("Totals :").Row
                    Assert.Equal(630.0, CDbl(sheet.Cells(totals, at("CREDIT").Column).Value))
                    Assert.Equal(0.0, CDbl(sheet.Cells(totals, at("CASH").Column).Value))
                End Using
            End Sub)
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr3bTemplate_UnpacksGstNewZip()
        Job(Sub()
            ' The template LSKJgt.DLL is unpacked from the GST_NEW.ZIP that ships beside the program.
            Dim template = Path.Combine(Folder, "LSKJgt.DLL")
            File.Delete(template)
            Dim exports = Path.Combine(Folder, "Exports")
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

    ''' <summary>
    ''' Transaction > Sale > Modify Bills for today with the sale JS1 ticked. What the portal checks is
    ''' first entered as the masters hold it: the party's second address line, state, pincode and
    ''' GSTIN (whose check character the reports' data gets wrong) and the item's HSN; and the
    ''' e-way bill login (SetUps > GST LOGIN SETUPS > E-Way Bill).
    ''' </summary>
    Private Shared Function SaleListWithJS1() As modifyTransactionform
        ProgramHost.ClickMenu("menuEWBloginSetup")
        Dim login = ProgramHost.Forms.EwayBillUserSettingForm
        login.txtName.Text = "N EWBUSER" : login.txtPassword.Text = "N PASS1" : login.txtRePass.Text = "N PASS1"
        login.btnSave.PerformClick()
        JetTestDb.Run(connectionString, "update ledgername set add1=?, gstno=?, paradd=?, paradd2=? where lname=?", "CAMP AREA", "27AAAPJ1234C1ZG", "27-MAHARASHTRA", "411001", "J RAM TRADERS")
        ' The HSN master's row (its id and nid alike: the e-way screen finds an item's HSN by nid, the
        ' JSON and e-invoice by id), reloaded as the HSN master's save reloads it.
        If CInt(JetTestDb.Scalar(connectionString, "select count(*) from hsnmst where nid=9401")) = 0 Then
            JetTestDb.Run(connectionString, "insert into hsnmst (id, nid, code, details, codetype, gst) values (9401, 9401, '3401', 'SOAP', 'HSN', '5')")
        End If
        DataTable_HSNSAC()
        JetTestDb.Run(connectionString, "update items set hsn='9401' where billname=?", "J SOAP")
        ' SetUps > Transaction: the number column's width, as the setup screen leaves it (256).
        Setting.WidthNumberModifyTran = "256"
        ProgramHost.ClickMenu("modifysalesmenu")
        Dim f = modTranForm(mTFind)
        f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
        f.btnAccept.PerformClick()
        ProgramHost.WaitFor(Function() f.Enabled, "the bill list")
        f.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("vcn").Value) = "JS1").Cells("check").Value = True
        Return f
    End Function

    ''' <summary>
    ''' Cancel leaves the list. Mono validates every box of a closing form, the hidden report dates too
    ''' (empty here, which their Validating cannot parse); .NET only the focused one.
    ''' </summary>
    Private Shared Sub CloseList(l As modifyTransactionform)
        l.AutoValidate = AutoValidate.Disable
        l.btnCancel.PerformClick()
    End Sub

    ''' <summary>The list's E-Way/E-Invoice command, then Enter on the action of that letter (the newest panel is in front).</summary>
    Private Shared Sub EwayAction(f As modifyTransactionform, letter As String)
        ProgramHost.Raise(f.LblEwayBillCmd, "OnClick", EventArgs.Empty)
        Dim menu = f.Controls.OfType(Of Panel).Where(Function(p) p.Visible).SelectMany(Function(p) p.Controls.OfType(Of DataGridView)).First(Function(g) g.Columns.Contains("cmd"))
        menu.CurrentCell = menu.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("cmd").Value) = letter & ".").Cells("cmd")
        ProgramHost.PressKey(menu, Keys.Enter)
    End Sub

    ''' <summary>The transport box an e-way action opens: 120 km by road in MH12AB1234, then its OK.</summary>
    Private Shared Sub Transport(f As modifyTransactionform)
        Dim t = f.Controls.OfType(Of Panel).Where(Function(p) p.Visible).SelectMany(Function(p) p.Controls.OfType(Of EWayBillUserControl)).First()
        t.TxtDistance.Texts = "120" : t.TxtVehicle.Texts = "MH12AB1234"
        t.BtnOk.PerformClick()
    End Sub

    <Fact>
    Public Sub EwayBill_IsGeneratedAndItsJsonWritten()
        Job(Sub()
            ' The company's GSTIN, as its master holds it (the test company has none); e-invoices not
            ' required (SetUps: the e-way menu then offers A. direct generation, B. the JSON).
            Dim gstin = CompGSTno, einv = Setting.EInvoiceRequired
            CompGSTno = "27AAACT1234A1Z1" : Setting.EInvoiceRequired = "N"
            ' The local portal keeps its bills beside the program; those of earlier runs' companies go.
            If Directory.Exists(Path.Combine(Folder, "EWBPortal")) Then Directory.Delete(Path.Combine(Folder, "EWBPortal"), True)
            Try
                Dim l = SaleListWithJS1()
                EwayAction(l, "A")
                Transport(l)
                Dim f = ProgramHost.Forms.EwayBillForm
                ' LoadSession asks the portal for a token (no stored one yet); Generate.
                ProgramHost.WaitFor(Function() f.EWBSession.EwbApiLoginDetails.EwbAuthToken IsNot Nothing, "the portal's token")
                ProgramHost.Raise(f.LblTemplate, "OnClick", EventArgs.Empty)
                Dim row = f.DGV.Rows(0)
                ProgramHost.WaitFor(Function() Convert.ToString(row.Cells("ewbno").Value) <> "", "the e-way bill number")
                Dim number = Convert.ToString(row.Cells("ewbno").Value)
                Assert.Matches("^[0-9]{12}$", number)
                Assert.NotEqual("", Convert.ToString(row.Cells("ewbdate").Value))
                Assert.Equal(number, Convert.ToString(JetTestDb.Scalar(connectionString, "select ewaybill from mdis where vcn=? and type='S'", "JS1")))
                ' The bill as printed (PrintEWB/<number>.pdf): valid to the end of tomorrow (one day for 120 km).
                Dim pdf = Path.Combine(Folder, "PrintEWB", number & ".pdf")
                ProgramHost.WaitFor(Function() File.Exists(pdf), "the bill's PDF")
                Dim text = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
                Assert.Matches("Valid Upto:\s*" & Today.AddDays(1).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) & " 11:59:59 PM", text)
                ProgramHost.Raise(f.LblBack, "OnClick", EventArgs.Empty)
                ' B. E-Way Bill Json for the same bill: the portal's bulk-upload file under Exports.
                Dim exports = Path.Combine(Folder, "Exports")
                Directory.CreateDirectory(exports)
                Dim before = Directory.GetFiles(exports)
                EwayAction(l, "B")
                Transport(l)
                Dim json = File.ReadAllText(NewFiles(exports, "EWB_JSON_*.json", before).Single())
                Dim bill = Newtonsoft.Json.Linq.JObject.Parse(json)("billLists").Single()
                Assert.Equal({"JS1", "MH12AB1234", "27AAAPJ1234C1ZG"}, {CStr(bill("docNo")), CStr(bill("vehicleNo")), CStr(bill("toGstin"))})
                Assert.Equal(3401, CInt(bill("itemList").Single()("hsnCode")))
                Assert.Equal(630.0, CDbl(bill("totInvValue")))
                ' C. Consolidated E-Way Bill for it: the trip sheet under Exports, read as the portal reads it (strict JSON).
                before = Directory.GetFiles(exports)
                EwayAction(l, "C")
                Transport(l)
                Using trip = System.Text.Json.JsonDocument.Parse(File.ReadAllText(NewFiles(exports, "CEWB_JSON_*.json", before).Single()))
                    Dim sheet = trip.RootElement.GetProperty("tripSheets")(0)
                    Assert.Equal({"MH12AB1234", number}, {sheet.GetProperty("vehicleNo").GetString(), sheet.GetProperty("tripSheetEwbBills")(0).GetProperty("ewbno").GetRawText()})
                End Using
                CloseList(l)
            Finally
                CompGSTno = gstin : Setting.EInvoiceRequired = einv
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub EwayBill_ByRail_ListsTheBill()
        Job(Sub()
            Dim gstin = CompGSTno, einv = Setting.EInvoiceRequired
            CompGSTno = "27AAACT1234A1Z1" : Setting.EInvoiceRequired = "N"
            Try
                Dim l = SaleListWithJS1()
                ' An e-way screen an earlier test left behind goes, so this one loads afresh.
                ProgramHost.Forms.EwayBillForm = Nothing
                EwayAction(l, "A")
                ' The transport box's mode stepped by Space from Road to Air, then Rail; then OK.
                Dim t = l.Controls.OfType(Of Panel).Where(Function(p) p.Visible).SelectMany(Function(p) p.Controls.OfType(Of EWayBillUserControl)).First()
                ProgramHost.TypeKey(t.TxtMode.TextBox1, " "c) : ProgramHost.TypeKey(t.TxtMode.TextBox1, " "c)
                Assert.Equal("Rail", t.TxtMode.Texts)
                Transport(l)
                Dim f = ProgramHost.Forms.EwayBillForm
                Assert.Equal("JS1", CStr(f.DGV.Rows(0).Cells("docno").Value))
                Assert.StartsWith("Rail", CStr(f.DGV.Rows(0).Cells("vehicleDetails").Value))
                ProgramHost.WaitFor(Function() f.EWBSession.EwbApiLoginDetails.EwbAuthToken IsNot Nothing, "the portal's token")
                ProgramHost.Raise(f.LblBack, "OnClick", EventArgs.Empty)
                CloseList(l)
            Finally
                CompGSTno = gstin : Setting.EInvoiceRequired = einv
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub EInvoice_RequestIsBuiltForTheBill()
        Job(Sub()
            Dim einv = Setting.EInvoiceRequired
            Setting.EInvoiceRequired = "Y"
            Try
                Dim l = SaleListWithJS1()
                Dim exports = Path.Combine(Folder, "Exports")
                Directory.CreateDirectory(exports)
                Dim before = Directory.GetFiles(exports)
                ' B. Create E-Invoice IRN: the e-invoice screen for the ticked bill, then Create.
                EwayAction(l, "B")
                Dim f = ProgramHost.Forms.EInvoiceForm
                Assert.Equal("JS1", CStr(f.DGV.Rows(0).Cells("vcn").Value))
                f.btnCreate.PerformClick()
                Dim json = File.ReadAllText(NewFiles(exports, "EINV_JSON_*.json", before).Single())
                Dim req = Newtonsoft.Json.Linq.JArray.Parse(json).Single()
                Assert.Equal({"INV", "JS1", "27AAAPJ1234C1ZG"}, {CStr(req("DocDtls")("Typ")), CStr(req("DocDtls")("No")), CStr(req("BuyerDtls")("Gstin"))})
                Assert.Equal("3401", CStr(req("ItemList").Single()("HsnCd")))
                Assert.Equal(630.0, CDbl(req("ValDtls")("TotInvVal")))
                Assert.True(l.Enabled)
                CloseList(l)
            Finally
                Setting.EInvoiceRequired = einv
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub EInvoiceCredits_AreAskedOfTheService()
        ProgramHost.Run(Sub()
                            ' The only e-invoice call the program makes (no code sends the request): SetUps > GST LOGIN
                            ' SETUPS > Check Credit Status asks the web service (the appLoginSer stand-in) for the API balance.
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuGSTCreditStatus")
                            ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the balance")
                            Console.WriteLine(String.Join(" | ", ProgramHost.Dialogs))
                            Assert.Contains(ProgramHost.Dialogs, Function(d) Text.RegularExpressions.Regex.IsMatch(d, "^E-Way Bill and E-Invoice Api Balance is -?[0-9]+$"))
                        End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next InputBox (a plain modal form with a text box and OK) with a text, as the user types it.
    ''' </summary>
    Friend Shared Sub AnswerInputBox(title As String, text As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Visible AndAlso f.Text = title AndAlso f.Controls.OfType(Of TextBox).Any() Then
                                       t.Stop()
                                       ProgramHost.Dialogs.Add(f.Controls.OfType(Of Label).First().Text)
                                       f.Controls.OfType(Of TextBox).First().Text = text
                                       f.DialogResult = DialogResult.OK
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' A new print format of a type (its letter on the format-type list) named name, made on the
    ''' format screens as SetUps > Formats opens them for the software provider: menuFormats_Click's
    ''' branch behind its provider-password check (currentuserNAMEformatPASS), which no code of the
    ''' program passes (the menu itself opens ONLYFORSOFTform: Formats_AreLeftToTheSoftwareProvider).
    ''' Returns the format's parts screen.
    ''' </summary>
    Friend Shared Function NewFormat(letter As Keys, name As String) As CREATEFORMATform
        With ProgramHost.Forms
            unloadframe()
            .ShadowForm.Close() : .mainform.Enabled = False : .ShadowForm.Show() : .ShadowForm.ShadoAlign(.FormatTypeForm)
            ProgramHost.PressKey(.FormatTypeForm.DGV, letter)
            ProgramHost.PressKey(.FormatListForm.DGV, Keys.F2)
            .FormatListForm.txtName.Text = name : .FormatListForm.txtDetail.Text = name
            ProgramHost.PressKey(.FormatListForm.txtDetail, Keys.Enter)
            Return .CREATEFORMATform
        End With
    End Function

    ''' <summary>Enter on a part (its letter) of the format's parts screen.</summary>
    Friend Shared Sub OpenPart(c As CREATEFORMATform, part As String)
        c.DGV.CurrentCell = c.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("mnu").Value).StartsWith(part & ".")).Cells("mnu")
        ProgramHost.PressKey(c.DGV, Keys.Enter)
    End Sub

    ''' <summary>
    ''' Page settings (part A): each given setting (by its serial) entered in its box, then Ctrl+S. A label format's
    ''' labels across (setting 1) and down (2) open the places panel on their Enter: each place in places typed there.
    ''' </summary>
    Friend Shared Sub PageSettings(c As CREATEFORMATform, values As Dictionary(Of Integer, String), Optional places As Dictionary(Of Integer, String()) = Nothing)
        OpenPart(c, "A")
        ' The settings screen opens on its search: Enter, Enter lists every setting.
        Dim p = ProgramHost.Forms.formatPageSettingFORM
        ProgramHost.PressKey(p.txtSearch, Keys.Enter)
        ProgramHost.PressKey(p.txtWhere, Keys.Enter)
        For Each v In values
            Dim row = p.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells("serial").Value & "") = v.Key)
            p.DGV.CurrentCell = row.Cells("srno")
            ProgramHost.PressKey(p.DGV, Keys.Enter)
            ' Mono's grid moves to the next row after the handled Enter (.NET does not): back to the edited row.
            p.DGV.CurrentCell = row.Cells("srno")
            p.txtEdit.Text = v.Value
            ProgramHost.PressKey(p.txtEdit, Keys.Enter)
            If places IsNot Nothing AndAlso places.ContainsKey(v.Key) Then
                For Each place In places(v.Key)
                    ' Mono edits the current cell of the disabled places grid (EditOnEnter), .NET does not: that edit
                    ' ended, or Mono refuses the Enter's move to the next place.
                    p.DGV_labels.EndEdit()
                    p.txtLabelEdit.Text = place
                    ProgramHost.PressKey(p.txtLabelEdit, Keys.Enter)
                Next
            End If
        Next
        ProgramHost.TypeKey(p.DGV, ChrW(19))
    End Sub

    ''' <summary>A part's lines typed into the layout editor (left open).</summary>
    Friend Shared Function PartLines(c As CREATEFORMATform, part As String, lines As String()) As FORMATform
        OpenPart(c, part)
        Dim f = ProgramHost.Forms.FORMATform
        f.RichTextBox1.Text = String.Join(vbLf, lines)
        ' A key in the editor shows the caret's line (LN-n), which the save keeps with the lines.
        ProgramHost.Raise(f.RichTextBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.End))
        Return f
    End Function

    ''' <summary>Escape on the parts screen, the format list and the format types: back to the main window.</summary>
    Friend Shared Sub CloseFormats(c As CREATEFORMATform)
        ProgramHost.PressKey(c.DGV, Keys.Escape)
        ProgramHost.PressKey(ProgramHost.Forms.FormatListForm.DGV, Keys.Escape)
        ProgramHost.PressKey(ProgramHost.Forms.FormatTypeForm.DGV, Keys.Escape)
    End Sub

    <Fact>
    Public Sub NewDmpFormat_PreviewsTheBill()
        Job(Sub()
            ' SetUps > Formats, A (INVOICE), F2: "M DMP BILL", printed as D.M.P. (page setting 33), its
            ' items part two columns; F2 in the layout editor previews bill JS1 in it.
            Dim c = NewFormat(Keys.A, "M DMP BILL")
            PageSettings(c, New Dictionary(Of Integer, String) From {{33, "Y"}})
            Dim ed = PartLines(c, "C", {"DT1(0,20,[BI_PROD.20])", "DT2(22,8,[BI_RATE.8.2])"})
            ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
            ' F2 in the layout editor (here of the header part, left empty) asks for the invoice number.
            ed = PartLines(c, "B", {})
            AnswerInputBox("Invoice No.", "JS1")
            ProgramHost.PressKey(ed.RichTextBox1, Keys.F2)
            Dim pv = ProgramHost.Forms.PrintPriviewForm
            Assert.Equal("D.M.P.", pv.printerType)
            Dim lines = pv.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("field").Value)).ToList()
            ' The item lines follow the 5 heading lines (page setting 1).
            Assert.Equal("J SOAP                150.00", lines(5))
            Assert.Equal(36, lines.Count)
            ProgramHost.PressKey(pv, Keys.Escape)
            ProgramHost.TypeKey(ed.RichTextBox1, ChrW(27))
            CloseFormats(c)
            Assert.True(ProgramHost.Forms.mainform.Enabled)
        End Sub)
    End Sub

    <Fact>
    Public Sub NewLabelFormat_PrintsLabelsOfTwoItems()
        Job(Sub()
            ' A second item beside the bills' J SOAP, by the item import's writer.
            If CInt(JetTestDb.Scalar(connectionString, "select count(*) from items where billname=?", "M OIL")) = 0 Then
                CreateItem("M OIL", "M OIL", 120, 100, 80, "T", 5, "J GROUP")
            End If
            ' The label printer on port 11, chosen on SetUps > Printer Setups (the printer the print dialog offers).
            Dim printer = JobsSessionTests.SetUpPrinter(11)
            ' Format type E (LABEL FOR ITEMS): printed as printer commands (P) on port 11, one label's commands.
            Dim c = NewFormat(Keys.E, "M TSC LABEL")
            PageSettings(c, New Dictionary(Of Integer, String) From {{9, "P"}, {11, "11"}})
            Dim ed = PartLines(c, "B", {"TEXT 10,10,""3"",0,1,1,""[BI_PROD.20]""", "PRINT 1"})
            ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
            CloseFormats(c)
            ' Inventories > Bar Code: Enter and 2 on J SOAP, Enter and 1 on M OIL, Ctrl+P, the format, from label 1, Print.
            ProgramHost.ClickMenu("menuBarCode")
            Dim b = ProgramHost.Forms.BarcodePrintForm
            For Each item In {({"J SOAP", "2"}), ({"M OIL", "1"})}
                b.DGV.CurrentCell = b.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("billname").Value) = item(0)).Cells("billname")
                ProgramHost.TypeKey(b.DGV, ChrW(13))
                b.txtQty.Text = item(1)
                ProgramHost.TypeKey(b.txtQty, ChrW(13))
            Next
            Assert.Equal("3", b.lblSelQty.Text)
            ProgramHost.TypeKey(b.DGV, ChrW(16))
            b.txtFormat.Text = "M TSC LABEL" : b.txtLabelNo.Text = "1"
            Dim since = Date.UtcNow.AddSeconds(-1)
            b.btnPrint.PerformClick()
            ' What the printer gets: the winspool stand-in's file, named after the printer and the job.
            Dim spool = Path.Combine(Directory.GetCurrentDirectory(), "spool")
            Dim sent = File.ReadAllText(Directory.GetFiles(spool, printer & "-*.prn").Single(Function(f) File.GetLastWriteTimeUtc(f) >= since))
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(sent, """J SOAP""").Count)
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(sent, """M OIL""").Count)
            b.btnQuit.PerformClick()
        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerLabelsOneAcross_PreviewsTwoTickedBillsDownTheSheet()
        Job(Sub()
            ' A second sale of today beside JS1: one J SOAP to a new party, keyed and saved.
            JobsMastersTests.AddLedger("M LABEL STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
            JobsTransactionTests.QuitEntry(JobsTransactionTests.KeyBill("newsalesmenu", "S", "M LABEL STORES", "", "1", "J SOAP"))
            Dim second = JobsTransactionTests.Bill("S", "M LABEL STORES").Rows(0)("vcn").ToString()
            ' Format type F (LABEL FOR LEDGERS): one label across (at 10), three down (at 10, 110 and 210).
            Dim c = NewFormat(Keys.F, "M LEDGER LABEL")
            PageSettings(c, New Dictionary(Of Integer, String) From {{1, "1"}, {2, "3"}}, New Dictionary(Of Integer, String()) From {{1, {"10"}}, {2, {"10", "110", "210"}}})
            CloseFormats(c)
            ' Transaction > Sale > Modify Bills for today, both bills ticked; its Export command's Print Label: the format,
            ' the ticked bills (SELECTED) from label 1, View.
            ProgramHost.ClickMenu("modifysalesmenu")
            Dim l = modTranForm(mTFind)
            l.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : l.txtDateTo.Text = l.txtDateFrom.Text
            l.btnAccept.PerformClick()
            ProgramHost.WaitFor(Function() l.Enabled, "the bill list")
            For Each vcn In {"JS1", second}
                l.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("vcn").Value) = vcn).Cells("check").Value = True
            Next
            ProgramHost.Raise(l.LblExportCmd, "OnClick", EventArgs.Empty)
            l.btnPrintLabel.PerformClick()
            l.txtLabelFormatName.Text = "M LEDGER LABEL" : l.txtLabelNo.Text = "1"
            Dim before = ProgramHost.Dialogs.Count
            l.btnLabelView.PerformClick()
            Dim pv = ProgramHost.Forms.PrintPriviewForm
            Dim doc = pv.PrintPreviewControl1.Document, ended = False
            AddHandler doc.EndPrint, Sub(s, e) ended = True
            ProgramHost.WaitFor(Function() ended, "the preview's page", 20)
            Assert.Empty(ProgramHost.Dialogs.Skip(before))
            ' The page's last label, the second bill's, starts the second row.
            Assert.Equal({2, 1}, {CInt(l.LabelRowNo), CInt(l.LabelColNo)})
            pv.btnClose.PerformClick()
            CloseList(l)
        End Sub)
    End Sub

    <Fact>
    Public Sub GstNewForms_ScansTheBillPicture()
        ' The bill picture, drawn by ImageMagick, where the menu reads i:\BILLPIC3.jpeg: under MONO_IOMAP the folder
        ' "i:" of the current folder. The Form Recognizer stand-in (built with the tests) reads it with tesseract.
        Dim drive = Path.Combine(Directory.GetCurrentDirectory(), "i:"), picture = Path.Combine(Folder, "BILLPIC3.jpeg")
        Dim lines = {"60,80 'Supplier: SHARMA WINE DISTRIBUTORS'", "60,140 'Bill No: SW-4521'", "800,140 'Date: 12/03/2024'",
                     "60,260 'BRAND'", "560,260 'SIZE'", "760,260 'QTY CASES'", "1000,260 'MRP'", "1200,260 'AMOUNT'",
                     "60,320 'ROYAL STAG WHISKY'", "560,320 '750 ML'", "760,320 '5'", "1000,320 '850'", "1200,320 '51000'",
                     "60,380 'OLD MONK RUM'", "560,380 '180 ML'", "760,380 '10'", "1000,380 '160'", "1200,380 '28800'",
                     "60,500 'Total: 79800'"}
        Using convert = Process.Start("convert", "-size 1400x600 xc:white -font DejaVu-Sans -pointsize 28 -fill black " &
                                      String.Join(" ", lines.Select(Function(l) """-draw"" ""text " & l & """")) & " """ & picture & """")
            convert.WaitForExit()
        End Using
        Directory.CreateDirectory(drive)
        File.Copy(picture, Path.Combine(drive, "BILLPIC3.jpeg"), True)
        Dim dir As New DirectoryInfo(Folder)
        Do Until Directory.Exists(Path.Combine(dir.FullName, "stubs", "FormRecognizer"))
            dir = dir.Parent
        Loop
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(dir.FullName, "stubs", "FormRecognizer", "bin", "Debug", "net48", "FormRecognizerStandIn.exe") & """")
        psi.UseShellExecute = False : psi.RedirectStandardOutput = True : psi.RedirectStandardError = True
        Dim standIn = Process.Start(psi)
        Try
            standIn.StandardOutput.ReadLine()
            ProgramHost.RunDayFirst(Sub()
                                        Dim seen = ProgramHost.Dialogs.Count
                                        ProgramHost.ClickMenu("menuGSTnewForms")
                                        ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Skip(seen).Any(Function(d) d.StartsWith("पार्टी का नाम")), "the scan's result")
                                        Dim result = ProgramHost.Dialogs.Skip(seen).Single(Function(d) d.StartsWith("पार्टी का नाम"))
                                        Assert.Equal({"पार्टी का नाम: SHARMA WINE DISTRIBUTORS", "बिल नंबर: SW-4521", "तारीख: " & New Date(2024, 3, 12).ToString(), "कुल राशि: 79800"},
                                                     result.Split({vbCrLf}, StringSplitOptions.None).Take(4))
                                        Assert.Contains("आइटम्स की संख्या: 2" & vbCrLf & "Product Name: ROYAL STAG WHISKY" & vbCrLf, result)
                                    End Sub)
        Finally
            standIn.Kill()
            Directory.Delete(drive, True)
            File.Delete(picture)
        End Try
    End Sub

    <Fact>
    Public Sub UploadDataToServer_StopsAtTheAddOnCheck()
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

    <Fact>
    Public Sub Gstr1Template_FillsTheShippedWorkbook()
        Job(Sub()
            ' The template LSKJgtrV2-8.DLL is unpacked from the GST_NEW.ZIP that ships beside the program.
            File.Delete(Path.Combine(Folder, "LSKJgtrV2-8.DLL"))
            Dim exports = Path.Combine(Folder, "Exports")
            Dim before = Directory.GetFiles(exports)
            OpenGstReturn("GST-R1")
            ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's data", 30)
            ' Ctrl+T (Create Template): the workbook filled on a worker, the wait window closed at its end.
            Dim g = ProgramHost.Forms.GstR1R2Form
            ProgramHost.TypeKey(g.DGV, ChrW(20))
            ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's template", 60)
            Using pkg As New ExcelPackage(New FileInfo(NewFiles(exports, "GSTR1_*.xlsx", before).Single()))
                ' The sale JS1 on b2b's first row: its invoice number, value and taxable value.
                Dim b2b = pkg.Workbook.Worksheets("b2b")
                Assert.Equal("JS1", CStr(b2b.Cells(5, 3).Value))
                Assert.Equal({630.0, 600.0}, {5, 12}.Select(Function(c) CDbl(b2b.Cells(5, c).Value)))
            End Using
            ProgramHost.PressKey(g.DGV, Keys.Escape)
        End Sub)
    End Sub

    ' An OUTPUT GST voucher to J RAM TRADERS of taxable 1,000 under the HSN of the sale JS1's item: the template's
    ' hsn(b2b) sheet keeps JS1's line (taxable 600) on row 5 and puts the voucher's on the row below it,
    ' not over JS1's row with the two taxables added.
    <Fact>
    Public Sub Gstr1Template_PutsTheAccountHsnBelowTheSales()
        Job(Sub()
            If CInt(JetTestDb.Scalar(connectionString, "select count(*) from hsnmst where nid=9401")) = 0 Then
                JetTestDb.Run(connectionString, "insert into hsnmst (id, nid, code, details, codetype, gst) values (9401, 9401, '3401', 'SOAP', 'HSN', '5')")
            End If
            JetTestDb.Run(connectionString, "update items set hsn='9401' where billname=?", "J SOAP")
            Dim party = JobsReportsTests.PartyCode
            JetTestDb.Run(connectionString, "insert into vouchers (voucher, pcode, e_date, cd, debit, credit, e_no, eno, book, [type], remark) values (?, ?, ?, 'Dr', 1050, 0, 1, 1, 'O', 'K', 'JHA1')", 990061, party, Today)
            JetTestDb.Run(connectionString, "insert into gstdetail(voucher,unid,vchno,vcn,pcode,pdate,etype,hsnid,gsttype,igstp,sgstp,cgstp,qty,unit,amount,taxable,igsta,sgsta,cgsta,srno,mybook,mytype,pname,hsncode,pamount,invno,invdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                          990061, "", "JHA1", "JHA1", party, Today, "LOCAL", 9401, "Taxable", 0, 2.5, 2.5, 1, "Pcs", 1050, 1000, 0, 25, 25, 1, "O", "K", "J RAM TRADERS", "3401", 1050, "JHA1", Format(Today, "dd-MM-yyyy"))
            Try
                Dim exports = Path.Combine(Folder, "Exports")
                Dim before = Directory.GetFiles(exports)
                OpenGstReturn("GST-R1")
                ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's data", 30)
                Dim g = ProgramHost.Forms.GstR1R2Form
                ProgramHost.TypeKey(g.DGV, ChrW(20))
                ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's template", 60)
                Using pkg As New ExcelPackage(New FileInfo(NewFiles(exports, "GSTR1_*.xlsx", before).Single()))
                    ' Column 7: the taxable value.
                    Dim hsn = pkg.Workbook.Worksheets("hsn(b2b)")
                    Assert.Equal({600.0, 1000.0}, {5, 6}.Select(Function(r) CDbl(hsn.Cells(r, 7).Value)))
                End Using
                ProgramHost.PressKey(g.DGV, Keys.Escape)
            Finally
                JetTestDb.Run(connectionString, "delete from gstdetail where voucher=990061")
                JetTestDb.Run(connectionString, "delete from vouchers where voucher=990061")
            End Try
        End Sub)
    End Sub

    ''' <summary>
    ''' Raj VAT's return: Final Books > Vat Forms, Rajasthan, a form by its letter on the VAT list, TIN "BOTH" (space
    ''' twice), Generate for the day, Export. The workbook is filled from the template that VAT_NEW.ZIP ships (its
    ''' unpacked copy removed first); the rows of one of its sheets from row 4 on, each row's cells joined by "|".
    ''' </summary>
    Private Shared Function RajVatExport(letter As Keys, template As String, sheet As String) As String()
        File.Delete(Path.Combine(Folder, template))
        Dim exports = Path.Combine(Folder, "Exports")
        Dim before = Directory.GetFiles(exports)
        ProgramHost.ClickMenu("menuVATFORMS")
        ProgramHost.Forms.VatandSTForm.cmbState.Text = "Rajasthan"
        ProgramHost.PressKey(ProgramHost.Forms.VatandSTForm.cmbState, Keys.Enter)
        Dim l = ProgramHost.Forms.VatAndSTListForm
        ProgramHost.PressKey(l.DGV, letter)
        Dim f = ProgramHost.Forms.RajVatPeriodForm
        ProgramHost.PressKey(f.txtTin, Keys.Space)
        ProgramHost.PressKey(f.txtTin, Keys.Space)
        f.btnGenerate.PerformClick()
        f.btnExport.PerformClick()
        f.btnCancelReort.PerformClick()
        ProgramHost.PressKey(l.DGV, Keys.Escape)
        Using pkg As New ExcelPackage(New FileInfo(NewFiles(exports, "Vat_*_NEW_from_*.xls", before).Single()))
            Dim ws = pkg.Workbook.Worksheets(sheet)
            Return Enumerable.Range(4, ws.Dimension.End.Row - 3).Select(Function(r) String.Join("|", Enumerable.Range(1, ws.Dimension.End.Column).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub RajVat_FormsExportTheDaysSaleAndPurchase()
        Job(Sub()
            ' A GST forms list an earlier job left open is left as its user leaves it (Escape): the menu then loads its own list.
            For Each open In Application.OpenForms.OfType(Of VatAndSTListForm)().ToList()
                ProgramHost.PressKey(open.DGV, Keys.Escape)
            Next
            ' J, VAT Form 08 A NEW (LSKJT.DLL): the sale JS1 to J RAM TRADERS, who has no TIN (PART-II): 600 and the S-GST
            ' 15 (the one tax ledger that the sale ledger's support line names).
            Assert.Equal("J RAM TRADERS|600|15", RajVatExport(Keys.J, "LSKJT.DLL", "PART-II").Single(Function(r) r.StartsWith("J RAM TRADERS|")))
            ' I, VAT Form 07 A NEW (LSHJT.DLL): the purchase JP1 from J SHYAM SUPPLIERS, name, no TIN, 1000 and 25.
            Assert.Equal("J SHYAM SUPPLIERS||1000|25", RajVatExport(Keys.I, "LSHJT.DLL", "PART-II").Single(Function(r) r.StartsWith("J SHYAM SUPPLIERS|")))
            Assert.True(ProgramHost.Forms.mainform.Enabled)
        End Sub)
    End Sub

    ' VAT Form 07 A NEW's PART-III (inter-state purchases): a central purchase of 1000 and 25 tax from a party, posted to a
    ' J51 purchase type's ledgers, is listed at its amount 1000 (the ledgers' lines, not the party's, less the tax) and 25.
    <Fact>
    Public Sub RajVat07A_CentralPurchaseIsListedAtItsAmountLessTax()
        Job(Sub()
            For Each open In Application.OpenForms.OfType(Of VatAndSTListForm)().ToList()
                ProgramHost.PressKey(open.DGV, Keys.Escape)
            Next
            ' As a VAT-era purchase leaves it: the purchase type CP 2.5 % (J51, against form C) with its purchase and tax
            ' ledgers, the party, the bill's header (the type's ledger in salun, its tax) and its vouchers, book A type YE:
            ' party Cr 1025, purchase Dr 1000, tax Dr 25.
            Dim voucher = 958001
            Try
                JetTestDb.Run(connectionString, "insert into ledgername (id, lname, city, stno, mobile, ordno) values ('95801', 'J CENTRAL PURCHASE 2.5 %', '', '', '', 'J51')")
                JetTestDb.Run(connectionString, "insert into ledgername (id, lname, city, stno, mobile, ordno) values ('95802', 'J CENTRAL PURCHASE TAX 2.5 %', '', '', '', 'D11')")
                JetTestDb.Run(connectionString, "insert into ledgername (id, lname, city, stno, mobile, ordno) values ('95803', 'J CENTRAL SUPPLIERS', 'JAIPUR', '', '9800000058', 'C5')")
                JetTestDb.Run(connectionString, "insert into supportall (code, parnam, sgcode, scode, sname, tgcode, tcode, tname, tax, [type], form) values ('958', 'CP 2.5 %', 'J51', '95801', 'J CENTRAL PURCHASE 2.5 %', 'D11', '95802', 'J CENTRAL PURCHASE TAX 2.5 %', 2.5, 'TES', 'C')")
                JetTestDb.Run(connectionString, "insert into mdis (voucher, vcn, [type], [date], codep, salun, taxun, amountt, taxamo, final, account) values (?, 'JCP1', 'P', ?, '95803', '95801', '95802', 1000, 25, 1025, 'Y')", voucher, Today)
                Dim post = "insert into vouchers (voucher, pcode, e_date, cd, debit, credit, e_no, eno, book, [type], remark) values (?, ?, ?, ?, ?, ?, ?, ?, 'A', 'YE', 'JCP1')"
                JetTestDb.Run(connectionString, post, voucher, "95803", Today, "Cr", 0, 1025, 1, 1)
                JetTestDb.Run(connectionString, post, voucher, "95801", Today, "Dr", 1000, 0, 2, 2)
                JetTestDb.Run(connectionString, post, voucher, "95802", Today, "Dr", 25, 0, 3, 3)
                ' I, VAT Form 07 A NEW (LSHJT.DLL), TIN BOTH: the party's row on PART-III, its form, name, no TIN, 1000 and 25.
                Dim rows = RajVatExport(Keys.I, "LSHJT.DLL", "PART-III")
                Assert.Equal("Inter-State Purchase against C||J CENTRAL SUPPLIERS||1000|25", rows.Single(Function(r) r.Contains("J CENTRAL SUPPLIERS")))
            Finally
                JetTestDb.Run(connectionString, "delete from vouchers where voucher=?", voucher)
                JetTestDb.Run(connectionString, "delete from mdis where voucher=?", voucher)
                JetTestDb.Run(connectionString, "delete from supportall where code='958' and sgcode='J51'")
                JetTestDb.Run(connectionString, "delete from ledgername where id in ('95801', '95802', '95803')")
            End Try
        End Sub)
    End Sub

    ''' <summary>Final Books > GST Forms, Enter on a return's heading, Accept on its period (the financial year).</summary>
    Private Shared Sub OpenGstReturn(heading As String)
        ProgramHost.ClickMenu("menuGSTform")
        Dim l = ProgramHost.Forms.VatAndSTListForm
        l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("heading").Value) = heading).Cells("heading")
        ProgramHost.PressKey(l.DGV, Keys.Enter)
        newSelectPeriodForm(spIndex).btnAccept.PerformClick()
    End Sub

    ''' <summary>A return opened (OpenGstReturn), then Enter on a section's row (its number): the register of that section, filled.</summary>
    Private Shared Function GstSection(heading As String, sno As String) As SalePurchaseRegisterForm
        OpenGstReturn(heading)
        ' GST-R1's rows are made on the window thread after its data is read (no wait after), GST-R2's at once.
        Dim g = ProgramHost.Forms.GstR1R2Form.DGV
        Dim row As Func(Of DataGridViewRow) = Function() g.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells("sno").Value) = sno)
        ProgramHost.WaitFor(Function() row() IsNot Nothing, heading & "'s sections", 30)
        g.CurrentCell = row().Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        ProgramHost.PressKey(g, Keys.Enter)
        Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
        ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the section's register", 30)
        Return f
    End Function

    ''' <summary>Ctrl+P on the register and its section's export ("... Only"): the lines of the CSV it wrote under Exports.</summary>
    Private Shared Function ExportOnly(f As SalePurchaseRegisterForm, pattern As String) As String()
        Dim exports = Path.Combine(Folder, "Exports")
        Dim before = Directory.GetFiles(exports)
        ProgramHost.TypeKey(f.DGVN, ChrW(16))
        f.btnExpotOnly.PerformClick()
        Dim lines = File.ReadAllLines(NewFiles(exports, pattern, before).Single())
        ' Escape leaves the register, and then the return's screen.
        ProgramHost.PressKey(f.DGVN, Keys.Escape)
        ProgramHost.PressKey(ProgramHost.Forms.GstR1R2Form.DGV, Keys.Escape)
        Return lines
    End Function

    <Fact>
    Public Sub Gstr2B2bCsv_WritesThePurchaseUnderTheShippedHeader()
        Job(Sub()
            ' The template GSTR1CSV\b2b.csv is unpacked from the GST_NEW.ZIP that ships beside the program.
            File.Delete(Path.Combine(Folder, "GSTR1CSV", "b2b.csv"))
            ' The supplier of JP1 with its GSTIN, as its master holds it (b2b lists registered suppliers only).
            Dim was = JetTestDb.Table(connectionString, "select gstno, paradd from ledgername where lname=?", "J SHYAM SUPPLIERS").Rows(0)
            JetTestDb.Run(connectionString, "update ledgername set gstno=?, paradd=? where lname=?", "27AAAPS1234C1Z2", "27-MAHARASHTRA", "J SHYAM SUPPLIERS")
            Try
                ' GST-R2, Enter on its B2B row (1), Ctrl+P, "GSTR2 B2B Only".
                Dim f = GstSection("GST-R2", "1")
                Assert.Equal("GSTR2 B2B Only", f.btnExpotOnly.Text)
                Dim lines = ExportOnly(f, "GSTR2_b2b_*.csv")
                Assert.StartsWith("GSTIN/UIN of Recipient,Invoice Number,Invoice date,Invoice Value,", lines(0))
                ' The purchase JP1: the supplier's GSTIN, the bill's number, date and value (10 at 100 and 5% GST).
                Assert.Equal("27AAAPS1234C1Z2,JP1," & Format(Today, "dd-MMM-yyyy") & ",1050.00,27-MAHARASHTRA,N,Regular,,5.00,1000.00,0,", lines(1))
            Finally
                JetTestDb.Run(connectionString, "update ledgername set gstno=?, paradd=? where lname=?", was("gstno"), was("paradd"), "J SHYAM SUPPLIERS")
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr1CdnrCsv_WritesTheCreditNoteUnderTheShippedHeader()
        Job(Sub()
            ' The template GSTR1CSV\cdnr.csv is unpacked from the GST_NEW.ZIP that ships beside the program.
            File.Delete(Path.Combine(Folder, "GSTR1CSV", "cdnr.csv"))
            ' A registered party through the ledger master and its credit note: Transaction > Sale Return of one
            ' J SOAP, keyed and saved (at its sale rate of 150 and 5% GST).
            JobsMastersTests.AddLedger("J NOTE TRADERS", "SUNDRY DEBTORS", Sub(l)
                                                                               l.txtCity.Text = "PUNE" : l.txtState.Text = "27-MAHARASHTRA"
                                                                               l.txtGstin.Text = "27AAACN1234A1Z5"
                                                                           End Sub)
            Dim entry = JobsTransactionTests.KeyBill("newSalesReturnMenu", "R", "J NOTE TRADERS", "", "1", "J SOAP")
            JobsTransactionTests.QuitEntry(entry)
            Dim note = JobsTransactionTests.Bill("R", "J NOTE TRADERS").Rows(0)("vcn").ToString()
            ' GST-R1, Enter on its CDNR row (4), Ctrl+P, "CDNR Only".
            Dim f = GstSection("GST-R1", "4")
            Assert.Equal("CDNR Only", f.btnExpotOnly.Text)
            Dim lines = ExportOnly(f, "GSTR1_cdnr_*.csv")
            Assert.StartsWith("GSTIN/UIN of Recipient,Invoice/Advance Receipt Number,Invoice/Advance Receipt date,Note/Refund Voucher Number,", lines(0))
            ' The note: the party's GSTIN, its number, date, kind (C), value, rate and taxable value.
            Dim row = lines.Single(Function(x) x.StartsWith("27AAACN1234A1Z5,"))
            Assert.Equal({note, Format(Today, "dd-MMM-yyyy"), "C", "157.50", "5.00", "150.00"}, row.Split(","c).Skip(3).Take(3).Concat(row.Split(","c).Skip(8).Take(3)))
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr1B2clCsv_WritesTheLargeInterStateSaleUnderTheShippedHeader()
        Job(Sub()
            ' The template GSTR1CSV\b2cl.csv is unpacked from the GST_NEW.ZIP that ships beside the program.
            File.Delete(Path.Combine(Folder, "GSTR1CSV", "b2cl.csv"))
            ' An unregistered party of another state through the ledger master, and a sale to him above the B2CL limit:
            ' 2000 J SOAP at 150 and 5% GST, keyed with SetUps > VAT > Ask Vat Type Y (the type taken from his state).
            JobsMastersTests.AddLedger("J FAR BUYER", "SUNDRY DEBTORS", Sub(l)
                                                                            l.txtCity.Text = "JAIPUR" : l.txtState.Text = "08-RAJASTHAN"
                                                                        End Sub)
            Dim askVatType = Setting.AskVatType
            Setting.AskVatType = "Y"
            Try
                JobsTransactionTests.QuitEntry(JobsTransactionTests.KeyBill("newsalesmenu", "S", "J FAR BUYER", "", "2000", "J SOAP"))
            Finally
                Setting.AskVatType = askVatType
            End Try
            Dim bill = JobsTransactionTests.Bill("S", "J FAR BUYER").Rows(0)("vcn").ToString()
            ' GST-R1, Enter on its B2C Large row (2), Ctrl+P, "B2CL Only".
            Dim f = GstSection("GST-R1", "2")
            Assert.Equal("B2CL Only", f.btnExpotOnly.Text)
            Dim lines = ExportOnly(f, "GSTR1_b2cl_*.csv")
            Assert.StartsWith("Invoice Number,Invoice date,Invoice Value,Place Of Supply,", lines(0))
            ' The bill: its number, date, value, the party's state, rate, taxable value, no cess and no e-commerce GSTIN.
            Assert.Equal({bill & "," & Format(Today, "dd-MMM-yyyy") & ",315000.00,08-RAJASTHAN,5.00,300000.00,0.00,,"}, lines.Skip(1))
        End Sub)
    End Sub

    ' GST-R2, Enter on its row of unregistered credit/debit notes (3): that section's register opens.
    <Fact>
    Public Sub Gstr2_UnregisteredNotesRowOpensTheCdnurRegister()
        Job(Sub()
            Dim f = GstSection("GST-R2", "3")
            Dim shown = {f.lblTitle.Text, f.btnExpotOnly.Text}
            ProgramHost.PressKey(f.DGVN, Keys.Escape)
            ProgramHost.PressKey(ProgramHost.Forms.GstR1R2Form.DGV, Keys.Escape)
            Assert.Equal({"GST-R2   (C D N U R)", "CDNUR Only"}, shown)
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr2CdnrCsv_WritesTheDebitNoteUnderTheShippedHeader()
        Job(Sub()
            ' The template GSTR1CSV\cdnr.csv is unpacked from the GST_NEW.ZIP that ships beside the program.
            File.Delete(Path.Combine(Folder, "GSTR1CSV", "cdnr.csv"))
            ' A registered supplier through the ledger master and its debit note: Transaction > Purchase Return of one
            ' J SOAP, numbered JDN1, keyed and saved (at its purchase rate of 100 and 5% GST).
            JobsMastersTests.AddLedger("J NOTE SUPPLIERS", "SUNDRY CREDITORS", Sub(l)
                                                                                   l.txtCity.Text = "PUNE" : l.txtState.Text = "27-MAHARASHTRA"
                                                                                   l.txtGstin.Text = "27AAACS1234A1Z5"
                                                                               End Sub)
            JobsTransactionTests.QuitEntry(JobsTransactionTests.KeyBill("newPurchReturnMenu", "B", "J NOTE SUPPLIERS", "JDN1", "1", "J SOAP"))
            ' GST-R2, Enter on its CDNR row (2), Ctrl+P, "CDNR Only".
            Dim f = GstSection("GST-R2", "2")
            Assert.Equal("CDNR Only", f.btnExpotOnly.Text)
            Dim lines = ExportOnly(f, "GSTR2_cdnr_*.csv")
            Assert.StartsWith("GSTIN/UIN of Recipient,Invoice/Advance Receipt Number,Invoice/Advance Receipt date,Note/Refund Voucher Number,", lines(0))
            ' The note: the supplier's GSTIN, its number, date, kind (D), value (100 and 5% GST) and rate.
            Dim row = lines.Single(Function(x) x.StartsWith("27AAACS1234A1Z5,")).Split(","c)
            Assert.Equal({"JDN1", Format(Today, "dd-MMM-yyyy"), "D", "105.00", "5.00"}, row.Skip(3).Take(3).Concat(row.Skip(8).Take(2)))
        End Sub)
    End Sub

End Class

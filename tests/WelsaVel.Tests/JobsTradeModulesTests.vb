Imports System.Data.Common
Imports System.Windows.Forms
Imports WelsaVel

' The trade modules run from mainform's menus behind the licence check.
<Collection("program")>
Public Class JobsTradeModulesTests

    Private Shared Function Scalar(sql As String, ParamArray values As Object()) As Object
        Return JetTestDb.Scalar(connectionString, sql, values)
    End Function

    ''' <summary>
    ''' The company's type set through the program's company edit, the work run, and the type put back, with the
    ''' settings object too (the type's structure check reloads Setting, dropping what other classes set in memory).
    ''' </summary>
    Friend Shared Sub AsCompanyType(typ As String, work As Action)
        Dim old = comptype, keep = Setting
        SetCompanyType(typ)
        Try
            work()
        Finally
            SetCompanyType(old)
            Setting = keep
        End Try
    End Sub

    Private Shared Sub SetCompanyType(typ As String)
        With ProgramHost.Forms.newcompanyform
            .CheckComp = "edit" : .meLoadAs = "directedit"
            .Show()
            .LoadDetail(compid)
            .txtComptype.Text = typ
            .compaddedit()
            .Close()
        End With
        ' The gateway's updation (F8) after a type change: the type's own tables.
        WavesSelfDoctor.Structure_Verification()
        ProgramHost.Forms.IndexUpdateForm.Close()
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    ' A diesel PUC certificate saved under the next number of its series, with its detail rows, in a PUC company.
    <Fact>
    Public Sub PucDiesel_IsSavedWithItsNumber()
        ProgramHost.Run(Sub() AsCompanyType("PUC", Sub()
                            ProgramHost.ClickMenu("menuNewPUC")
                            Dim f = ProgramHost.Forms.PUCForm
                            f.txtCname.Text = "W PUC OWNER" : f.txtMobile.Text = "9800000017"
                            f.txtFuelType.Text = "DIESEL" : f.txtVehicleNo.Text = "W MH12 AB 1717"
                            f.txtMake.Text = "TATA" : f.txtModel.Text = "ACE" : f.txtYear.Text = "2020"
                            Dim no = f.txtPucNo.Text
                            f.btnSave.PerformClick()
                            Assert.Equal(no, CStr(Scalar("select puctext from puc where vehicleno=?", "W MH12 AB 1717")))
                            Assert.Equal(65.0, CDbl(Scalar("select fees from puc where vehicleno=?", "W MH12 AB 1717")))
                            Assert.Equal(6, CInt(Scalar("select count(*) from pucDetail where vehicleno=?", "W MH12 AB 1717")))
                            f.btnExit.PerformClick()
                        End Sub))
    End Sub

    ' A complaint entered from the complaint list (F2) and saved.
    <Fact>
    Public Sub Complaint_IsSavedFromTheList()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuComplainList")
                            ProgramHost.PressKey(ProgramHost.Forms.ComplainListForm.DGV, Keys.F2)
                            Dim f = ProgramHost.Forms.ComplainForm
                            f.txtCname.Text = "W CRM CUSTOMER" : f.txtPhone.Text = "9800000171"
                            f.txtStatus.Text = "ACTIVE"
                            ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                            Assert.False(f.panelSave.Visible)        ' no complaint text: no save prompt
                            f.txtQuery1.Text = "W NO DIAL TONE"
                            ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                            Assert.True(f.panelSave.Visible)
                            f.btnSaveYes.PerformClick()
                            Assert.Equal("9800000171", CStr(Scalar("select mobile from complains where complain=?", "W NO DIAL TONE")))
                            ProgramHost.PressKey(f.txtCname, Keys.Escape)
                            ProgramHost.PressKey(ProgramHost.Forms.ComplainListForm.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ' A pump's metre (nozzle) added on the metre-reading screen, listed for the day, and its reading saved.
    <Fact>
    Public Sub MetreReading_NewMetreIsListedForTheDay()
        ProgramHost.Run(Sub()
                            ' The program's splash sets a day-first culture through Application.CurrentCulture, which
                            ' under Mono does not reach the thread; the form's dd-MM-yyyy dates need it.
                            Dim keep = Threading.Thread.CurrentThread.CurrentCulture
                            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                            Try
                            ProgramHost.ClickMenu("menuNewMeterReading")
                            Dim f = ProgramHost.Forms.MetreReadingForm
                            Assert.True(IsDate(f.txtBillDate.Text), f.txtBillDate.Text)     ' the day the form offers
                            f.btnAddNozel.PerformClick()
                            f.txtMetre.Text = "W NOZZLE 1" : f.txtOpening.Text = "1000"
                            f.btnOkMetre.PerformClick()
                            Assert.Equal("1000", CStr(Scalar("select opred from metremst where metrenm=?", "W NOZZLE 1")))
                            f.btnCancelMetre.PerformClick()
                            ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                            Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("mname").Value & "") = "W NOZZLE 1")
                            Assert.Equal("1000", CStr(row.Cells("opn").Value & ""))     ' the day starts at the opening reading
                            row.Cells("cls").Value = "1150" : row.Cells("disp").Value = "150" : row.Cells("test").Value = "5"
                            ProgramHost.TypeKey(f.DGV, ChrW(19))        ' Ctrl+S: the save panel
                            f.btnSaveBill.PerformClick()
                            Dim mid = row.Cells("mid").Value
                            Assert.Equal(145.0, CDbl(Scalar("select def from redpetrol where metreid=? and cl_red=?", mid, 1150.0)))
                            ProgramHost.PressKey(f.txtBillDate, Keys.Escape)
                            Finally
                                Threading.Thread.CurrentThread.CurrentCulture = keep
                            End Try
                        End Sub)
    End Sub

    ' In a hospital company, a consultant and a diagnosis test master saved; a blank name is refused; a consultant saved
    ' with Enter is not saved again by Save.
    <Fact>
    Public Sub Hospital_ConsultantAndTestMasterAreSaved()
        ProgramHost.Run(Sub()
                            AsCompanyType("HOSPITAL",
                                Sub()
                                    ProgramHost.ClickMenu("menuConsultantMaster")
                                    Dim c = ProgramHost.Forms.ConsultantMasterForm
                                    c.btnAdd.PerformClick()
                                    c.btnSave.PerformClick()
                                    Assert.Contains("Name Blank Not Allowed", ProgramHost.Dialogs)
                                    c.btnAdd.PerformClick()
                                    c.txtPatientName.Text = "w dr asha" : c.txtMobile.Text = "9800000172" : c.txtOpdAmount.Text = "300"
                                    c.btnSave.PerformClick()
                                    Assert.Equal(300.0, CDbl(Scalar("select opdAmount from consultant where cname=?", "W DR ASHA")))
                                    ' Saved with Enter on the status box, then Save clicked: one record, not two.
                                    c.btnAdd.PerformClick()
                                    c.txtPatientName.Text = "w dr ravi" : c.txtMobile.Text = "9800000173"
                                    ProgramHost.PressKey(c.txtStatus, Keys.Enter)
                                    c.btnSave.PerformClick()
                                    Assert.Equal(1, CInt(Scalar("select count(*) from consultant where cname=?", "W DR RAVI")))
                                    c.btnExit.PerformClick()

                                    ProgramHost.ClickMenu("menuDiagnosisTestMaster")
                                    Dim t = ProgramHost.Forms.DiagnosisTestMasterForm
                                    t.btnAdd.PerformClick()
                                    t.txtTestName.Text = "W HAEMOGLOBIN" : t.txtRate.Text = "150"
                                    t.btnSave.PerformClick()
                                    Assert.Equal("150", CStr(Scalar("select rate from testMst where lname=?", "W HAEMOGLOBIN")))
                                    t.btnExit.PerformClick()
                                End Sub)
                        End Sub)
    End Sub

    ' A stitching booking keyed from its menu: the party from the ledger list, a dress from the dress items with
    ' its trial and delivery dates, its tailor from the ledger list and its measurement, 500 less 50 discount (net
    ' 450), 200 advance from the payment panel; saved as a type T entry. The modify list reopens it with its net and
    ' advance and saves a remark; opened again it is previewed and cancelled. A receipt with an amount and no cash
    ' is refused.
    <Fact>
    Public Sub Stitching_BookingIsSavedAndModified()
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("W5 STITCH PARTY", "SUNDRY DEBTORS")
                                    JobsMastersTests.AddLedger("W5 TAILOR", "SUNDRY CREDITORS")
                                    ' A dress item: its group, and the DRESS category the dress list shows; the items read again, as an item's save does.
                                    JetTestDb.Run(connectionString, "insert into supportall(code,parnam,sgcode,sname) values(?,?,?,?)", "W5G", "", "GROUP", "W5 GARMENTS")
                                    JetTestDb.Run(connectionString, "insert into supportall(code,parnam,sgcode,sname) values(?,?,?,?)", "W5D", "DRESS", "CATEG", "DRESS")
                                    JetTestDb.Run(connectionString, "insert into items(code,name,billname,gcode,gcode2,ratea,balance,b_d,o_d) values(?,?,?,?,?,?,0,0,0)", 9405.0, "W5 KURTA", "W5 KURTA", "W5G", "W5D", 500.0)
                                    item_module.DataTable_Items(0, "")
                                    ProgramHost.ClickMenu("menuStitchingNew")
                                    Dim f = ProgramHost.Forms.StitchingForm
                                    ProgramHost.PressKey(f.txtTask, Keys.Enter)
                                    ProgramHost.PressKey(f.txtEntryDate, Keys.Enter)
                                    ProgramHost.PressKey(f.txtPartyName, Keys.F2)
                                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W5 STITCH PARTY")
                                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                                    f.txtPatName.Text = "W5 STITCH CUSTOMER" : f.txtMobile.Text = "9800000173"
                                    For Each box As Control In {f.txtMR, f.txtPatName, f.txtMobile, f.txtAddPat}
                                        ProgramHost.PressKey(box, Keys.Enter)
                                    Next
                                    ProgramHost.PressKey(f.txtDress, Keys.F2)
                                    JobsMastersTests.SeekRow(ProgramHost.Forms.itemform.DGV, "billname", "W5 KURTA")
                                    ProgramHost.PressKey(ProgramHost.Forms.itemform.DGV, Keys.Enter)
                                    f.txtTrialDate.Text = f.txtEntryDate.Text : f.txtDelDate.Text = f.txtEntryDate.Text
                                    ProgramHost.PressKey(f.txtTrialDate, Keys.Enter)
                                    ProgramHost.PressKey(f.txtDelDate, Keys.Enter)
                                    ProgramHost.PressKey(f.txtTailor, Keys.Enter)
                                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W5 TAILOR")
                                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                                    f.txtItemAmount.Text = "500"
                                    ProgramHost.PressKey(f.txtItemAmount, Keys.Enter)
                                    f.txtM1.Text = "38"
                                    ProgramHost.PressKey(f.txtM1, Keys.PageDown)
                                    Assert.Equal("W5 KURTA|W5 TAILOR|500.00", f.DGV.Rows(0).Cells("dress").Value & "|" & f.DGV.Rows(0).Cells("tailor").Value & "|" & f.txtSubTotal.Text)
                                    f.txtDisAmo.Text = "50"
                                    ProgramHost.Raise(f.txtDisAmo, "OnValidating", New System.ComponentModel.CancelEventArgs)
                                    ProgramHost.PressKey(f.txtAdvance, Keys.Space)
                                    f.txtPayAmount.Text = "200"
                                    f.btnPaySave.PerformClick()
                                    Assert.Equal("10.00|450.00|200.00", f.txtDisPer.Text & "|" & f.txtNetAmount.Text & "|" & f.txtAdvance.Text)
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Dim no = f.txtEntryNo.Text
                                    Assert.Equal("450.0|200.0", CStr(Scalar("select final||'|'||cash from mdis where type='T' and challan=?", no)))
                                    f.btnPrintQuit.PerformClick()

                                    ProgramHost.ClickMenu("menuStitchingModify")
                                    Dim m = ProgramHost.Forms.StitchingModifyForm
                                    m.txtSearch.Text = no
                                    ProgramHost.PressKey(m.DGV, Keys.Enter)
                                    f = ProgramHost.Forms.StitchingForm
                                    Assert.Equal("9800000173|450.00|200.00", f.txtMobile.Text & "|" & f.txtNetAmount.Text & "|" & f.txtAdvance.Text)
                                    f.btnModifyModify.PerformClick()
                                    f.txtRemark.Text = "W5 ALTERED"
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Assert.Equal("450.0|200.0|W5 ALTERED|1", CStr(Scalar("select max(final)||'|'||max(cash)||'|'||max(remark2)||'|'||count(*) from mdis where type='T' and challan=?", no)))
                                    f.btnPrintQuit.PerformClick()
                                    ' Opened again: previewed from the modify panel, then cancelled.
                                    JobsMastersTests.SeekRow(m.DGV, "challan", no)
                                    ProgramHost.PressKey(m.DGV, Keys.Enter)
                                    f = ProgramHost.Forms.StitchingForm
                                    f.btnModifyView.PerformClick()
                                    Assert.Equal(1, ProgramHost.Forms.PrintPriviewForm.totalPage)
                                    ProgramHost.Forms.PrintPriviewForm.btnClose.PerformClick()
                                    f.btnModifyCancel.PerformClick()
                                    f.btnCancelYes.PerformClick()
                                    Assert.Equal("Y", CStr(Scalar("select canc from mdis where type='T' and challan=?", no)))
                                    ProgramHost.PressKey(m.DGV, Keys.Escape)

                                    ProgramHost.ClickMenu("menuStitchingNew")
                                    f = ProgramHost.Forms.StitchingForm
                                    ProgramHost.PressKey(f.txtTask, Keys.Space)
                                    ProgramHost.PressKey(f.txtTask, Keys.Space)
                                    Assert.Equal("Receive", f.txtTask.Text)
                                    ' The sub total ticked to be keyed: 500, and the net follows as the discount box is left.
                                    ProgramHost.Raise(f.checked, "OnClick", EventArgs.Empty)
                                    f.txtSubTotal.Text = "500"
                                    ProgramHost.Raise(f.txtDisPer, "OnValidating", New System.ComponentModel.CancelEventArgs)
                                    Assert.Equal("500.00", f.txtNetAmount.Text)
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Assert.Contains("Please deposite cash Rs.500", ProgramHost.Dialogs)
                                    f.Close()
                                End Sub)
    End Sub

    ' A stitching booking reopened from the modify list, its entry date made 31/02 and saved: the save stops on the
    ' date, and the booking is still there (before the mend its old rows were deleted first, and the bill was gone).
    <Fact>
    Public Sub Stitching_ModifyWithADateThatDoesNotParse_KeepsTheBooking()
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("W6 STITCH PARTY", "SUNDRY DEBTORS")
                                    ProgramHost.ClickMenu("menuStitchingNew")
                                    Dim f = ProgramHost.Forms.StitchingForm
                                    ProgramHost.PressKey(f.txtTask, Keys.Enter)
                                    ProgramHost.PressKey(f.txtEntryDate, Keys.Enter)
                                    ProgramHost.PressKey(f.txtPartyName, Keys.F2)
                                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W6 STITCH PARTY")
                                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                                    f.txtRemark.Text = "W6 BOOKED"
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Dim no = f.txtEntryNo.Text
                                    Assert.Equal(1, CInt(Scalar("select count(*) from mdis where type='T' and challan=?", no)))
                                    f.btnPrintQuit.PerformClick()

                                    ProgramHost.ClickMenu("menuStitchingModify")
                                    Dim m = ProgramHost.Forms.StitchingModifyForm
                                    m.txtSearch.Text = no
                                    ProgramHost.PressKey(m.DGV, Keys.Enter)
                                    f = ProgramHost.Forms.StitchingForm
                                    f.btnModifyModify.PerformClick()
                                    f.txtEntryDate.Text = "31/02/2025 10:00"
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    Assert.ThrowsAny(Of FormatException)(Sub() f.btnSave.PerformClick())
                                    Assert.Equal("W6 BOOKED|1", Scalar("select max(remark2)||'|'||count(*) from mdis where type='T' and challan=?", no) & "")
                                    f.Close()
                                    ProgramHost.PressKey(m.DGV, Keys.Escape)
                                End Sub)
    End Sub

    ' A rent booking keyed from its menu: the party from the ledger list, an item by its barcode with its
    ' measurement, 10% discount and 500 security (net 1400), 600 advance from the payment panel; saved and previewed.
    ' The modify list reopens it with its net and advance and saves a remark; the booking report finds it (a period
    ' with none is refused); the cancel panel's No and the delete panel's Yes take it away.
    <Fact>
    Public Sub Rent_BookingIsSavedModifiedAndReported()
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("W4 RENT PARTY", "SUNDRY DEBTORS")
                                    JetTestDb.Run(connectionString, "insert into items(code,name,billname,ratea) values(?,?,?,?)", 9404.0, "W4 SHERWANI", "W4 SHERWANI", 1000.0)
                                    JetTestDb.Run(connectionString, "insert into probat(code,batchno,barcode) values(?,?,?)", 9404.0, "40", "W4001")
                                    ProgramHost.ClickMenu("menuRentIssueNew")
                                    Dim f = ProgramHost.Forms.rentForm
                                    ProgramHost.PressKey(f.txtTask, Keys.Enter)
                                    ProgramHost.PressKey(f.txtEntryDate, Keys.Enter)
                                    ProgramHost.PressKey(f.txtStatus, Keys.Enter)
                                    ProgramHost.PressKey(f.txtPartyName, Keys.F2)
                                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W4 RENT PARTY")
                                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                                    Assert.Equal("W4 RENT PARTY", f.txtPartyName.Text)
                                    ProgramHost.PressKey(f.txtMR, Keys.Enter)
                                    f.txtPatName.Text = "W4 RENT CUSTOMER" : f.txtMobile.Text = "9800000174"
                                    f.txtItemBarcode.Text = "W4001"
                                    For Each box As Control In {f.txtPatName, f.txtMobile, f.txtAddPat, f.txtItemBarcode, f.txtDelDate, f.txtRecDate, f.txtItemAmount}
                                        ProgramHost.PressKey(box, Keys.Enter)
                                    Next
                                    f.txtM1.Text = "40"
                                    ProgramHost.PressKey(f.txtM1, Keys.PageDown)
                                    Assert.Equal("W4 SHERWANI|40|1000.00", f.DGV.Rows(0).Cells("name").Value & "|" & f.DGV.Rows(0).Cells("mes").Value & "|" & f.txtSubTotal.Text)
                                    ProgramHost.PressKey(f.txtItemBarcode, Keys.Enter)
                                    f.txtDisPer.Text = "10"
                                    ProgramHost.Raise(f.txtDisPer, "OnValidating", New System.ComponentModel.CancelEventArgs)
                                    f.txtSecurity.Text = "500"
                                    ProgramHost.Raise(f.txtSecurity, "OnValidating", New System.ComponentModel.CancelEventArgs)
                                    ProgramHost.PressKey(f.txtAdvance, Keys.F2)
                                    f.txtPayAmount.Text = "600"
                                    f.btnPaySave.PerformClick()
                                    Assert.Equal("100.00|1400.00|600.00", f.txtDisAmo.Text & "|" & f.txtNetAmount.Text & "|" & f.txtAdvance.Text)
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Dim no = f.txtEntryNo.Text
                                    Assert.Equal("1400.0|600.0", CStr(Scalar("select final||'|'||cash from mdis where type='M' and challan=?", no)))
                                    f.btnView.PerformClick()
                                    Assert.Equal(1, ProgramHost.Forms.PrintPriviewForm.totalPage)
                                    ProgramHost.Forms.PrintPriviewForm.btnClose.PerformClick()
                                    f.btnPrintQuit.PerformClick()

                                    ProgramHost.ClickMenu("menuRentIssueModify")
                                    Dim m = ProgramHost.Forms.rentModifyForm
                                    m.txtSearch.Text = no
                                    ProgramHost.PressKey(m.DGV, Keys.Enter)
                                    f = ProgramHost.Forms.rentForm
                                    Assert.Equal("1400.00|600.00", f.txtNetAmount.Text & "|" & f.txtAdvance.Text)
                                    f.btnModifyModify.PerformClick()
                                    f.txtRemark.Text = "W4 RETURN BY SUNDAY"
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Assert.Equal("1400.0|600.0|W4 RETURN BY SUNDAY|1", CStr(Scalar("select max(final)||'|'||max(cash)||'|'||max(remark2)||'|'||count(*) from mdis where type='M' and challan=?", no)))
                                    ' The advance's cash line is written again with it, once.
                                    Assert.Equal(600.0, CDbl(Scalar("select sum(credit) from vouchers where type='M' and pcode='2001' and vchno=?", no)))
                                    f.btnPrintQuit.PerformClick()
                                    ProgramHost.PressKey(m.DGV, Keys.Escape)

                                    ProgramHost.ClickMenu("menuRentReports")
                                    ProgramHost.PressKey(ProgramHost.Forms.RentReportMenuForm.DGV, Keys.C)
                                    Dim r = ProgramHost.Forms.RentReportsForm
                                    r.txtDateFrom.Text = "01-04-2020" : r.txtDateTo.Text = "01-04-2020"
                                    r.btnPreviewReport.PerformClick()
                                    Assert.Contains("No record found", ProgramHost.Dialogs)
                                    r.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : r.txtDateTo.Text = r.txtDateFrom.Text
                                    r.btnPreviewReport.PerformClick()
                                    Dim pv = ProgramHost.Forms.PrintPriviewForm
                                    Assert.True(pv.Visible)
                                    Assert.Equal(1, pv.totalPage)
                                    pv.btnClose.PerformClick()
                                    r.btnCancelReort.PerformClick()

                                    ProgramHost.ClickMenu("menuRentIssueModify")
                                    m = ProgramHost.Forms.rentModifyForm
                                    m.txtSearch.Text = no
                                    ProgramHost.PressKey(m.DGV, Keys.Enter)
                                    f = ProgramHost.Forms.rentForm
                                    f.btnModifyCancel.PerformClick()
                                    f.btnCancelNo.PerformClick()
                                    f.btnModifyDelete.PerformClick()
                                    f.btnDeleteYes.PerformClick()
                                    Assert.Equal(0, CInt(Scalar("select count(*) from mdis where type='M' and challan=?", no)))
                                    ProgramHost.PressKey(m.DGV, Keys.Escape)
                                End Sub)
    End Sub

    ' An optical job with the right eye's power saved as a job (J) line; no customer chosen is refused.
    <Fact>
    Public Sub OpticalJob_IsSavedWithItsPower()
        ProgramHost.RunDayFirst(Sub()
                                         ProgramHost.ClickMenu("jobEntryMenu")
                                         Dim f = ProgramHost.Forms.OpticalDetailForm
                                         f.txtPartyName.Text = "Select Customer"
                                         f.btnSave.PerformClick()
                                         Assert.Contains("Please Select any Customer or Create New", ProgramHost.Dialogs)
                                         f.txtPartyName.Text = "W OPTICAL PARTY" : f.txtPatName.Text = "W OPTICAL PATIENT"
                                         f.txtItemNameR.Text = "W LENS" : f.txtR_qty.Text = "1" : f.txtR_rate.Text = "800"
                                         f.txtR_sph.Text = "-1.25" : f.txtR_cyl.Text = "-0.50" : f.txtR_axis.Text = "90"
                                         f.txtStatus.Text = "CASH"
                                         ' The GST start date of Setups (GST, row 2): a new company has none, and the job's
                                         ' tax step compares the entry date with it.
                                         Dim keepGst = Setting.GstApplyFromDate
                                         Setting.GstApplyFromDate = "01-07-2017"
                                         Try
                                             f.btnSave.PerformClick()
                                         Finally
                                             Setting.GstApplyFromDate = keepGst
                                         End Try
                                         Assert.Equal("-0.50", CStr(Scalar("select cyl from dis where flg='J' and vcn=? and sph=?", f.txtEntryNo.Text, "-1.25")))
                                         f.btnExitPrint.PerformClick()
                                         f.btnExitMain.PerformClick()
                                     End Sub)
    End Sub

    ' An optical job's frame: two frames at 500, Enter on the frame rate, make a frame amount of 1000.00.
    <Fact>
    Public Sub OpticalJob_FrameAmountIsQuantityTimesRate()
        ProgramHost.RunDayFirst(Sub()
                                         ProgramHost.ClickMenu("jobEntryMenu")
                                         Dim f = ProgramHost.Forms.OpticalDetailForm
                                         f.txtF_qty.Text = "2" : f.txtF_rate.Text = "500"
                                         ProgramHost.TypeKey(f.txtF_rate, ChrW(13))
                                         Assert.Equal("1000.00", f.lblF_amount.Text)
                                         f.btnExitMain.PerformClick()
                                     End Sub)
    End Sub

    ' The job list's filter (F1) for one day, dates read day first: a job of the 5th is found, not looked for on
    ' the day whose month is 5.
    <Fact>
    Public Sub OpticalJobList_FilterFindsTheJobOfItsDay()
        ProgramHost.RunDayFirst(Sub()
                                         Dim day = New Date(Today.Year, Today.Month, If(Today.Month = 5, 6, 5))
                                         Dim party = Scalar("select id from ledgername where lname=?", "CASH")
                                         JetTestDb.Run(connectionString, "insert into mdis(type,codep,voucher,challan,chdate,account,status,cash,final) values('J',?,?,?,?,'N','CASH',0,100)", party, 990501, "W FLT 1", day)
                                         Try
                                             ProgramHost.ClickMenu("jobModifyMenu")
                                             Dim l = ProgramHost.Forms.OpticalJobListForm
                                             ProgramHost.PressKey(l.DGV, Keys.F1)
                                             l.txtFilterDateFrom.Text = Format(day, "dd-MM-yyyy")
                                             l.txtFilterDateTo.Text = Format(day, "dd-MM-yyyy")
                                             ProgramHost.Dialogs.Clear()
                                             l.btnFilterOk.PerformClick()
                                             Assert.DoesNotContain("Not found", ProgramHost.Dialogs)
                                             Assert.Contains("W FLT 1", l.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("challan").Value & "")))
                                             ProgramHost.PressKey(l.DGV, Keys.Escape)
                                         Finally
                                             JetTestDb.Run(connectionString, "delete from mdis where voucher=?", 990501)
                                         End Try
                                     End Sub)
    End Sub

    ' The tool calculation of a saved job (Enter on it in the job list): a 1.56 blank of base 7.95 with no sphere
    ' snaps the base tool to the quarter, 8.00, and the cross (cylinder -0.25) to 8.25.
    <Fact>
    Public Sub OpticalToolCalc_SnapsTheBaseToTheQuarter()
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("W TOOL PARTY", "SUNDRY DEBTORS")
                                    ProgramHost.ClickMenu("jobEntryMenu")
                                    Dim f = ProgramHost.Forms.OpticalDetailForm
                                    f.txtPartyName.Text = "W TOOL PARTY" : f.txtPatName.Text = "W TOOL PATIENT"
                                    f.txtItemNameR.Text = "W LENS" : f.txtR_qty.Text = "1" : f.txtR_rate.Text = "800"
                                    f.txtStatus.Text = "CASH"
                                    Dim keepGst = Setting.GstApplyFromDate
                                    Setting.GstApplyFromDate = "01-07-2017"
                                    Try
                                        f.btnSave.PerformClick()
                                    Finally
                                        Setting.GstApplyFromDate = keepGst
                                    End Try
                                    Dim job = f.txtEntryNo.Text
                                    f.btnExitPrint.PerformClick()
                                    f.btnExitMain.PerformClick()
                                    ' The party as the customer list sets it: its ledger id.
                                    JetTestDb.Run(connectionString, "update mdis set codep=(select id from ledgername where lname=?) where type='J' and challan=?", "W TOOL PARTY", job)

                                    ProgramHost.ClickMenu("MenuToolCalculationOptical")
                                    Dim l = ProgramHost.Forms.OpticalJobListForm
                                    JobsMastersTests.SeekRow(l.DGV, "challan", job)
                                    ProgramHost.PressKey(l.DGV, Keys.Enter)
                                    Dim t = ProgramHost.Forms.OpticalToolCalcForm
                                    Assert.True(t.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                    t.TxtRIndexBlank.Text = "1.56" : t.TxtRBaseBlank.Text = "7.95" : t.TxtRSagBlank.Text = "2.136"
                                    t.txtR_sph.Text = "" : t.txtR_cyl.Text = "-0.25" : t.txtR_axis.Text = "90"
                                    ProgramHost.TypeKey(t.TxtRSagBlank, ChrW(13))
                                    Assert.Equal("8.00", t.LblRBaseTool.Text)
                                    Assert.Equal("8.25", t.LblRCrossTool.Text)
                                    t.btnExitMain.PerformClick()
                                    ProgramHost.PressKey(l.DGV, Keys.Escape)
                                End Sub)
    End Sub

    ' A job with a lens and a 1000 frame at 10% off, the frame's item taxed 12% on top: its line's tax is 12% of
    ' the discounted 900, not of the frame less the whole job's discount amount (180).
    <Fact>
    Public Sub OpticalJob_FrameTaxIsOnItsDiscountedAmount()
        ProgramHost.RunDayFirst(Sub()
                                    ProgramHost.ClickMenu("jobEntryMenu")
                                    Dim f = ProgramHost.Forms.OpticalDetailForm
                                    f.txtPartyName.Text = "W OPTICAL PARTY" : f.txtPatName.Text = "W OPTICAL FRAME"
                                    f.txtItemNameR.Text = "W LENS" : f.txtR_qty.Text = "1" : f.txtR_rate.Text = "800"
                                    f.txtF_name.Text = "W FRAME" : f.itemFrametax = "12" : f.itemFrametaxie = "Exclusive S/R"
                                    f.txtF_rate.Text = "1000" : f.txtF_qty.Text = "1"
                                    ProgramHost.Raise(f.txtF_qty, "OnLeave", EventArgs.Empty)
                                    f.txtDisPer.Text = "10"
                                    ProgramHost.TypeKey(f.txtDisPer, ChrW(13))
                                    Assert.Equal("180.00", f.txtDisAmo.Text)
                                    f.txtStatus.Text = "CASH"
                                    Dim keepGst = Setting.GstApplyFromDate
                                    Setting.GstApplyFromDate = "01-07-2017"
                                    Try
                                        f.btnSave.PerformClick()
                                    Finally
                                        Setting.GstApplyFromDate = keepGst
                                    End Try
                                    Assert.Equal(108.0, CDbl(Scalar("select sstaamo from dis where flg='J' and vcn=? and batch='F'", f.txtEntryNo.Text)), 2)
                                    f.btnExitPrint.PerformClick()
                                    f.btnExitMain.PerformClick()
                                End Sub)
    End Sub

    ' A lower-case "r" (the F3 key's code) typed into the patient's name is typed: the job stays usable and no
    ' customer list opens. Leaving the new job frees the item-list slot its opening took.
    <Fact>
    Public Sub OpticalJob_PatientNameTakesTheLetterR()
        ProgramHost.RunDayFirst(Sub()
                                    Dim before = ifIndex
                                    ProgramHost.ClickMenu("jobEntryMenu")
                                    Dim f = ProgramHost.Forms.OpticalDetailForm
                                    ProgramHost.TypeKey(f.txtPatName, "r"c)
                                    Assert.True(f.Enabled)
                                    Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(o) o.Name = "CrmCustomerListForm" AndAlso o.Visible)
                                    f.btnExitMain.PerformClick()
                                    Assert.Equal(before, ifIndex)
                                End Sub)
    End Sub

    ' The shoe stock matrix printed with 22 sizes (27 columns with code, name, M.R.P., colour and totals, 50 wide from
    ' the margin at 100): two pages, the first to the 25th size, the second with the four leading columns and the
    ' totals alone, nothing drawn at x 1325. Before the mend both pages drew the whole grid.
    <Fact>
    Public Sub ShoeMatrix_WiderThanAPage_PrintsTheRestOnTheNextPage()
        ProgramHost.Run(Sub()
                            Dim f = ProgramHost.Forms.ShoeDistributorStockMatrixForm
                            Try
                                For c = 0 To 26
                                    f.DGV.Columns.Add("c" & c, "")
                                    f.DGV.Columns(c).Width = 50
                                Next
                                f.DGV.Rows.Add(2)
                                For c = 0 To 26
                                    f.DGV(c, 0).Value = "H" & c
                                    f.DGV(c, 1).Value = CStr(c)
                                Next
                                f.Report("")    ' neither view nor print: the pages are counted only
                                Dim drawnAt1325 As New List(Of Boolean)
                                Using bmp As New Drawing.Bitmap(1500, 1000), g = Drawing.Graphics.FromImage(bmp)
                                    Do
                                        g.Clear(Drawing.Color.White)
                                        Dim e As New Drawing.Printing.PrintPageEventArgs(g, New Drawing.Rectangle(100, 100, 900, 650), New Drawing.Rectangle(0, 0, 1100, 850), Nothing)
                                        f.Print_SingleVision(f, e)
                                        drawnAt1325.Add(Enumerable.Range(0, 1000).Any(Function(y) bmp.GetPixel(1325, y).R < 128))
                                        If Not e.HasMorePages Then Exit Do
                                    Loop
                                End Using
                                Assert.Equal({True, False}, drawnAt1325)
                            Finally
                                f.Dispose()
                            End Try
                        End Sub)
    End Sub

    ' An employee (a field-staff ledger) given its master details, then listed on the month's attendance sheet.
    <Fact>
    Public Sub Payroll_EmployeeIsSavedAndOnTheAttendanceSheet()
        ProgramHost.Run(Sub()
                            JobsMastersTests.AddLedger("W8 RAVI", "SUNDRY CREDITORS (FIELD STAFF)")
                            Dim id = Scalar("select id from ledgername where lname=?", "W8 RAVI")
                            ProgramHost.ClickMenu("menuPayrollEmployee")
                            Dim list = newLedgerForm(ledIndex)
                            JobsMastersTests.SeekRow(list.DGV, "lname", "W8 RAVI")
                            ProgramHost.PressKey(list.DGV, Keys.F3)
                            Dim a = ProgramHost.Forms.addledgerform
                            ProgramHost.PressKey(a.txtCity, Keys.PageDown)
                            a.btnSaveYes.PerformClick()
                            Dim e = ProgramHost.Forms.EmployeeMasterForm
                            Assert.Equal("W8 RAVI", e.txtName.Text)
                            e.txtFather.Text = "W8 SHYAM" : e.txtDesig.Text = "W8 CLERK" : e.txtDepart.Text = "W8 ACCOUNTS"
                            ProgramHost.TypeKey(e.txtFather, ChrW(19))
                            e.btnSave.PerformClick()
                            Assert.Equal("W8 CLERK", CStr(Scalar("select desig from empSalMst where empId=?", CStr(id))))
                            ' The month's sheet hour-wise (Setups' payroll calculation other than "D"), the month with no
                            ' attendance yet: the submit gives him the month's row. Then day-wise: a calendar holiday and the
                            ' weekly off read HLD and OFF; day 1 marked present and submitted; no month chosen is refused and
                            ' the screen is usable again.
                            Dim keep = Setting.PayrolCalc
                            Dim p = ProgramHost.Forms.waves_payroll
                            Try
                                Setting.PayrolCalc = ""
                                ProgramHost.ClickMenu("menuPayrollAttendence")
                                ProgramHost.WaitFor(Function() p.Enabled AndAlso p.DGV_PAYROLL.Rows.Count > 0, "the hour-wise sheet", 20)
                                Assert.Contains("W8 RAVI", p.DGV_PAYROLL.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("eNAME").Value & "")))
                                p.btnAttEdit.PerformClick()
                                p.btnAttSubmit.PerformClick()
                                ProgramHost.WaitFor(Function() p.cmb_mnth.Enabled, "the hour-wise submit", 20)
                                Assert.Equal("1", CStr(Scalar("select count(*) from empAttend where empId=? and empYear=? and empMonth=?", CStr(id), CStr(Today.Year), MonthName(Today.Month))))
                                p.btnAttExit.PerformClick()
                                Setting.PayrolCalc = "D"
                                JetTestDb.Run(connectionStringLogin, "insert into calender(apdate,misc1,remark) values(?,?,?)", New Date(Today.Year, Today.Month, 2), "hldy", "W8 HOLIDAY")
                                ProgramHost.Dialogs.Clear()
                                ProgramHost.ClickMenu("menuPayrollAttendence")
                                p = ProgramHost.Forms.waves_payroll
                                ProgramHost.WaitFor(Function() p.Enabled AndAlso p.DGV_PAYROLL.Rows.Count > 0, "the attendance sheet", 20)
                                Dim row = p.DGV_PAYROLL.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("eNAME").Value & "") = "W8 RAVI")
                                Assert.Equal("HLD", CStr(row.Cells("Day2").Value & ""))
                                Assert.Contains("OFF", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value & "")))
                                p.btnAttEdit.PerformClick()
                                row.Cells("Day1").Value = "P"
                                p.btnAttSubmit.PerformClick()
                                ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("Attendence Update Successfully"), "the submit", 20)
                                Assert.Equal("P", CStr(Scalar("select Day1 from empAttend where empCode=? and empYear=?", CStr(id), CStr(Now.Year))))
                                p.cmb_mnth.SelectedIndex = 0
                                Assert.Equal("Please Select the month", ProgramHost.Dialogs.Last())
                                Assert.True(p.Enabled)
                                p.btnAttExit.PerformClick()
                            Finally
                                Setting.PayrolCalc = keep
                                JetTestDb.Run(connectionStringLogin, "delete from calender where remark=?", "W8 HOLIDAY")
                            End Try
                        End Sub)
    End Sub


    ' In a finance company, a loan for a debtor picked from the loan-create ledger list, keyed box by box: 100000
    ' at 12% reducing (Space steps the interest and period types) for a year gives 12 EMIs of 8885; a document
    ' attached (browsed), another added, the first renamed, the second deleted; Enter on the schedule saves it. The
    ' list opens it again (Detail), views, prints and exports its report; its delete stays behind the refused OTP
    ' permission; then it is foreclosed and on the foreclosure list.
    <Fact>
    Public Sub Loan_IsCreatedListedAndForeclosed()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
                                         JobsMastersTests.AddLedger("W7 LOAN PARTY", "SUNDRY DEBTORS")
                                         ProgramHost.ClickMenu("menuCreateALoan")
                                         Dim list = newLedgerForm(ledIndex)
                                         JobsMastersTests.SeekRow(list.DGV, "lname", "W7 LOAN PARTY")
                                         ProgramHost.PressKey(list.DGV, Keys.Enter)
                                         Dim f = ProgramHost.Forms.LoanCreateForm
                                         Assert.Equal("W7 LOAN PARTY", f.myLedgerName)
                                         For Each k In {(f.txtLoanAmount, "100000"), (f.txtIntRate, "12"), (f.txtIntType, " "), (f.txtPeriodType, " "), (f.txtYear, "1"),
                                                        (f.txtEMIperYear, "12"), (f.txtFromDate, "01-04-2026")}
                                             Assert.Same(k.Item1, f.ActiveControl)
                                             If k.Item2 = " " Then ProgramHost.PressKey(k.Item1, Keys.Space) Else k.Item1.Text = k.Item2
                                             ProgramHost.PressKey(k.Item1, Keys.Enter)
                                         Next
                                         Assert.Equal("Reducing|Year", f.txtIntType.Text & "|" & f.txtPeriodType.Text)
                                         f.btnCalculate.PerformClick()
                                         Assert.Equal("8885", f.txtEmiAmount.Text)
                                         Assert.Equal(12, f.DGV.Rows.Count)
                                         f.txtLoanNumber.Text = "W7001" : f.txtEntryDate.Text = "01-04-2026"
                                         ' Attachments: Browse opens the photo form, whose file dialog (modal here) is taken as having picked
                                         ' a picture; Select brings it back.
                                         f.TabControl1.SelectedTab = f.TabPage3
                                         Dim picture = IO.Path.Combine(IO.Path.GetTempPath(), "w7-doc.jpg")
                                         Using b As New Drawing.Bitmap(8, 8) : b.Save(picture, Drawing.Imaging.ImageFormat.Jpeg) : End Using
                                         For Each docName In {"W7 AADHAAR", "W7 RC BOOK"}
                                             f.txtDocumentName.Text = docName
                                             If docName = "W7 AADHAAR" Then
                                                 f.btnBrowse.PerformClick()
                                                 Dim ph = ProgramHost.Forms.WavesPhotoForm
                                                 GetType(WavesPhotoForm).GetField("tmpFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(ph, picture)
                                                 ph.btnSelectFile.PerformClick()
                                                 Assert.NotNull(f.PictureBox1.Image)
                                             End If
                                             f.btnDocumentAddUpdate.PerformClick()
                                         Next
                                         f.DGV_Doc.CurrentCell = f.DGV_Doc.Rows(0).Cells("docName")
                                         f.EditToolStripMenuItem.PerformClick()
                                         f.txtDocumentName.Text = "W7 AADHAAR CARD"
                                         f.btnDocumentAddUpdate.PerformClick()
                                         f.DGV_Doc.CurrentCell = f.DGV_Doc.Rows(1).Cells("docName")
                                         f.DeleteToolStripMenuItem.PerformClick()
                                         f.TabControl1.SelectedTab = f.TabPage1
                                         ProgramHost.PressKey(f.DGV, Keys.Enter)
                                         Assert.True(f.panelSave.Visible)
                                         f.btnSaveYes.PerformClick()
                                         Dim v = Scalar("select voucher from mloan where vcn=?", "W7001")
                                         Assert.Equal("W7 AADHAAR CARD|1", CStr(Scalar("select docname from imgLoan where voucher=?", v)) & "|" & CStr(Scalar("select count(*) from imgLoan where voucher=?", v)))
                                         Assert.Equal(100000.0, CDbl(Scalar("select loanamount from mloan where vcn=?", "W7001")))
                                         Assert.Equal(12, CInt(Scalar("select count(*) from dloan where vcn=?", "W7001")))
                                         Assert.Equal(8885.0, CDbl(Scalar("select balance from pendings where vcn=? and invtype='I' and ddate=?", "W7001", New Date(2026, 5, 1))))
                                         f.Close()

                                         ' The list opens on running files (party balance above 0, which the accounts updation
                                         ' sets); F7 twice lists all files. Delete asks the licence server's permission (OTP):
                                         ' its stand-in refuses, so the loan stays.
                                         ProgramHost.ClickMenu("menuListofLoans")
                                         Dim l = ProgramHost.Forms.LoanListForm
                                         ProgramHost.PressKey(l.DGV, Keys.F7)
                                         ProgramHost.PressKey(l.DGV, Keys.F7)
                                         JobsMastersTests.SeekRow(l.DGV, "vcn", "W7001")
                                         ' Detail: the loan again, its schedule read back; Esc gives the list back.
                                         ProgramHost.Raise(l.pbDetail, "OnClick", EventArgs.Empty)
                                         f = ProgramHost.Forms.LoanCreateForm
                                         Assert.Equal("W7001|12", f.txtLoanNumber.Text & "|" & f.DGV.Rows.Count)
                                         ProgramHost.PressKey(f.txtLoanAmount, Keys.Escape)
                                         Assert.True(l.Enabled)
                                         ' Report (its period keyed), then View, Print and Export; the list's report reads the bills of
                                         ' the transaction list it was copied from (mdis), which hold no loan.
                                         For Each b In {l.btnPreviewReport, l.btnPrintReport, l.btnExportReport}
                                             ProgramHost.Raise(l.pbReport, "OnClick", EventArgs.Empty)
                                             Assert.True(l.panelControlReport.Visible)
                                             l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
                                             ProgramHost.Dialogs.Clear()
                                             b.PerformClick()
                                             Assert.Equal({"No record found"}, ProgramHost.Dialogs)
                                         Next
                                         ProgramHost.PressKey(l.DGV, Keys.Delete)
                                         Assert.Equal(1, CInt(Scalar("select count(*) from mloan where vcn=?", "W7001")))
                                         ' Mono's form close validates every box, the report panel's date boxes too (unset
                                         ' until a report is asked for); .NET validates the active control only.
                                         l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
                                         ProgramHost.PressKey(l.DGV, Keys.Escape)

                                         ' Due EMI Summary, OK on its filter (every party, to today): the loan's 12 unpaid EMIs, those due by today overdue.
                                         ProgramHost.ClickMenu("MenuLoanDueEmiSummaryList")
                                         Dim d = ProgramHost.Forms.LoanDueEmiSummaryForm
                                         d.btnOk.PerformClick()
                                         ProgramHost.WaitFor(Function() d.DGV.Columns.Contains("vcn") AndAlso d.DGV.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("vcn").Value) = "W7001"), "the due EMIs")
                                         JobsMastersTests.SeekRow(d.DGV, "vcn", "W7001")
                                         Assert.Equal(12, CInt(d.DGV.CurrentRow.Cells("dueemi").Value))
                                         Assert.Equal(Enumerable.Range(1, 12).Count(Function(k) New Date(2026, 4, 1).AddMonths(k) <= Today), CInt(d.DGV.CurrentRow.Cells("overdue").Value))
                                         ProgramHost.PressKey(d.DGV, Keys.Escape)

                                         ' Foreclosed from its menu: the loan's 12 unpaid EMIs
                                         ' are closed under a foreclosure row, and the party has no running loan left.
                                         ProgramHost.ClickMenu("MenuLoanForeClosure")
                                         list = newLedgerForm(ledIndex)
                                         JobsMastersTests.SeekRow(list.DGV, "lname", "W7 LOAN PARTY")
                                         ProgramHost.PressKey(list.DGV, Keys.Enter)
                                         Dim fc = ProgramHost.Forms.LoanForeclosureForm
                                         fc.txtDate.Text = Format(Today, "dd-MM-yyyy")
                                         ProgramHost.PressKey(fc.txtDate, Keys.Enter)
                                         JobsMastersTests.SeekRow(fc.DGV, "vcn", "W7001")
                                         Assert.Equal(12, CInt(fc.DGV.CurrentRow.Cells("emidue").Value))
                                         ProgramHost.PressKey(fc.DGV, Keys.Enter)
                                         Assert.Equal(12.0, CDbl(Scalar("select emidue from floan where vcn=?", "W7001")))
                                         Assert.Contains("No running loan of W7 LOAN PARTY", ProgramHost.Dialogs)
                                         ProgramHost.PressKey(fc.DGV, Keys.Escape)
                                         ProgramHost.ClickMenu("MenuLoanListForeClosure")
                                         l = ProgramHost.Forms.LoanListForm
                                         JobsMastersTests.SeekRow(l.DGV, "vcn", "W7001")
                                         l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
                                         ProgramHost.PressKey(l.DGV, Keys.Escape)
                                         Assert.DoesNotContain(ProgramHost.Dialogs, Function(x) x.Contains("LoanListForm.Align_DGV_column"))
                                     End Sub))
    End Sub

    ' A daily loan: 30000 at 3% flat (the type the screen opens on) with the period type stepped to Day, over 30
    ' days, gives 30 instalments of 1030, due day by day from the start date (not month by month).
    <Fact>
    Public Sub Loan_DailyInstalments_AreDueDayByDay()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
                                         JobsMastersTests.AddLedger("W7 DAILY PARTY", "SUNDRY DEBTORS")
                                         ProgramHost.ClickMenu("menuCreateALoan")
                                         Dim list = newLedgerForm(ledIndex)
                                         JobsMastersTests.SeekRow(list.DGV, "lname", "W7 DAILY PARTY")
                                         ProgramHost.PressKey(list.DGV, Keys.Enter)
                                         Dim f = ProgramHost.Forms.LoanCreateForm
                                         f.txtLoanAmount.Text = "30000" : f.txtIntRate.Text = "3"
                                         For i = 1 To 3 : ProgramHost.PressKey(f.txtPeriodType, Keys.Space) : Next
                                         f.txtYear.Text = "30" : f.txtEMIperYear.Text = "1" : f.txtFromDate.Text = "01-04-2026"
                                         Assert.Equal("Flat|Day", f.txtIntType.Text & "|" & f.txtPeriodType.Text)
                                         f.btnCalculate.PerformClick()
                                         Assert.Equal("1030", f.txtEmiAmount.Text)
                                         Assert.Equal(30, f.DGV.Rows.Count)
                                         Assert.Equal({New Date(2026, 4, 2), New Date(2026, 5, 1)},
                                                      {Convert.ToDateTime(f.DGV.Rows(0).Cells("pdate").Value), Convert.ToDateTime(f.DGV.Rows(29).Cells("pdate").Value)})
                                         ProgramHost.PressKey(f.txtLoanAmount, Keys.Escape)
                                     End Sub))
    End Sub

    ''' <summary>The ids of the jobs CUPS lists as completed.</summary>
    Private Shared Function PrintedJobs() As String()
        Dim psi As New Diagnostics.ProcessStartInfo("lpstat", "-W completed -o") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Diagnostics.Process.Start(psi)
            Dim jobs = p.StandardOutput.ReadToEnd().Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(" "c)(0)).ToArray()
            p.WaitForExit()
            Return jobs
        End Using
    End Function

    ''' <summary>
    ''' A booking keyed and saved by save (which gives back its form's Print button) with the message-gateway stand-in
    ''' up: the customer's SMS reaches it on the save; then Print sends the slip to the default printer (CUPS' PDF
    ''' printer), where a new job completes.
    ''' </summary>
    Private Shared Sub SentAndPrinted(mobile As String, customer As String, save As Func(Of Button))
        Using gw As New JobsPrintCommTests.Gateway()
            ProgramHost.RunDayFirst(Sub()
                                        JobsPrintCommTests.PointSmsAtGateway()
                                        Dim print = save()
                                        ProgramHost.WaitFor(Function() gw.Arrived().Contains("/messageapi.asp"), "the booking's SMS")
                                        Assert.Contains("""mobile"": """ & mobile & """, ""message"": ""Dear " & customer & ", Booking No. ", gw.Arrived())
                                        Dim before = PrintedJobs()
                                        print.PerformClick()
                                        ProgramHost.WaitFor(Function() PrintedJobs().Except(before).Any(), "the slip's print job")
                                        print.FindForm().Close()
                                    End Sub)
        End Using
    End Sub

    ' A rent booking's save sends the customer's SMS; its Print button prints the slip.
    <Fact>
    Public Sub Rent_SaveSendsTheSms_PrintReachesThePrinter()
        SentAndPrinted("9800000184", "W4 PRINT CUSTOMER",
                       Function()
                           JobsMastersTests.AddLedger("W4 PRINT PARTY", "SUNDRY DEBTORS")
                           JetTestDb.Run(connectionString, "insert into items(code,name,billname,ratea) values(?,?,?,?)", 9414.0, "W4 PRINT COAT", "W4 PRINT COAT", 800.0)
                           JetTestDb.Run(connectionString, "insert into probat(code,batchno,barcode) values(?,?,?)", 9414.0, "42", "W4P01")
                           ProgramHost.ClickMenu("menuRentIssueNew")
                           Dim f = ProgramHost.Forms.rentForm
                           For Each box As Control In {f.txtTask, f.txtEntryDate, f.txtStatus}
                               ProgramHost.PressKey(box, Keys.Enter)
                           Next
                           ProgramHost.PressKey(f.txtPartyName, Keys.F2)
                           JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W4 PRINT PARTY")
                           ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                           f.txtPatName.Text = "W4 PRINT CUSTOMER" : f.txtMobile.Text = "9800000184" : f.txtItemBarcode.Text = "W4P01"
                           For Each box As Control In {f.txtMR, f.txtPatName, f.txtMobile, f.txtAddPat, f.txtItemBarcode, f.txtDelDate, f.txtRecDate, f.txtItemAmount}
                               ProgramHost.PressKey(box, Keys.Enter)
                           Next
                           ProgramHost.PressKey(f.txtM1, Keys.PageDown)
                           ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                           f.btnSave.PerformClick()
                           Assert.Equal(800.0, CDbl(Scalar("select final from mdis where type='M' and challan=?", f.txtEntryNo.Text)))
                           Return f.btnPrint
                       End Function)
    End Sub

    ' A stitching booking (its sub total keyed) sends the customer's SMS on its save; Print prints the slip.
    <Fact>
    Public Sub Stitching_SaveSendsTheSms_PrintReachesThePrinter()
        SentAndPrinted("9800000185", "W5 PRINT CUSTOMER",
                       Function()
                           JobsMastersTests.AddLedger("W5 PRINT PARTY", "SUNDRY DEBTORS")
                           ProgramHost.ClickMenu("menuStitchingNew")
                           Dim f = ProgramHost.Forms.StitchingForm
                           For Each box As Control In {f.txtTask, f.txtEntryDate, f.txtStatus}
                               ProgramHost.PressKey(box, Keys.Enter)
                           Next
                           ProgramHost.PressKey(f.txtPartyName, Keys.F2)
                           JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W5 PRINT PARTY")
                           ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                           f.txtPatName.Text = "W5 PRINT CUSTOMER" : f.txtMobile.Text = "9800000185"
                           ProgramHost.Raise(f.checked, "OnClick", EventArgs.Empty)
                           For Each box As Control In {f.txtMR, f.txtPatName, f.txtMobile, f.txtAddPat, f.txtDress}
                               ProgramHost.PressKey(box, Keys.Enter)
                           Next
                           f.txtSubTotal.Text = "300"
                           ProgramHost.Raise(f.txtDisPer, "OnValidating", New System.ComponentModel.CancelEventArgs)
                           ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                           f.btnSave.PerformClick()
                           Assert.Equal(300.0, CDbl(Scalar("select final from mdis where type='T' and challan=?", f.txtEntryNo.Text)))
                           Return f.btnPrint
                       End Function)
    End Sub

    ' The water works' double receipts (Double Rec) in DOT MATRIX, previewed over 20 consumers who each paid twice
    ' (40 rows): every page title's "Page : n of N" and the preview count the pages the listing makes (it breaks
    ' every 58 rows: one page here); before the mend N was counted at 35 rows a page ("of 2").
    <Fact>
    Public Sub WaterWorks_DoubleReceiptsInDotMatrix_CountThePagesTheListingMakes()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("WATER WORKS", Sub()
            Try
                JetTestDb.Run(connectionString, "insert into ledgername(id,lname) values(?,?)", "W4D-DEALER", "W4D DEALER")
                For c = 1 To 20
                    JetTestDb.Run(connectionString, "insert into ledgername(id,lname,scode) values(?,?,?)", "W4D-" & c, "W4D CONSUMER " & c, CStr(c))
                    For paid = 1 To 2
                        JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,eno,credit,remark) values(?,?,?,?,1,155,?)",
                                      -9440.0 - c * 2 - paid, "W4D-" & c, "W4D-DEALER", financialyearfrom, "W4D/" & c & "/" & paid)
                    Next
                Next
                ProgramHost.ClickMenu("menuWWDuplicateRecd")
                Dim f = ProgramHost.Forms.WaterWorksDoubleRecForm
                f.txtFormatReport.Text = "DOT MATRIX"
                f.btnPreviewReport.PerformClick()
                Dim titles = myViewMe.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("field"))).Where(Function(t) t.Contains(" Page : ")).ToList()
                Assert.All(titles, Sub(t) Assert.EndsWith(" of " & titles.Count, t))
                Assert.Equal(titles.Count, ProgramHost.Forms.PrintPriviewForm.totalPage)
                ProgramHost.Forms.PrintPriviewForm.btnClose.PerformClick()
                f.btnCancelReort.PerformClick()
            Finally
                JetTestDb.Run(connectionString, "delete from vouchers where pcode like 'W4D-%'")
                JetTestDb.Run(connectionString, "delete from ledgername where id like 'W4D-%'")
            End Try
        End Sub))
    End Sub

    ' The water works' double receipts (Double Rec) to Excel, over a consumer who paid twice: the export ends with no
    ' message. Before the mend it read columns the list does not have (tp, then the other report's categary to cnt):
    ' "Column 'tp' does not belong to table" was shown and no row was written.
    <Fact>
    Public Sub WaterWorks_DoubleReceiptsToExcel_WritesTheList()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("WATER WORKS", Sub()
            Try
                JetTestDb.Run(connectionString, "insert into ledgername(id,lname) values(?,?)", "W4X-DEALER", "W4X DEALER")
                JetTestDb.Run(connectionString, "insert into ledgername(id,lname,scode) values(?,?,?)", "W4X-1", "W4X CONSUMER", "1")
                For paid = 1 To 2
                    JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,eno,credit,remark) values(?,?,?,?,1,155,?)",
                                  -9480.0 - paid, "W4X-1", "W4X-DEALER", financialyearfrom, "W4X/" & paid)
                Next
                ProgramHost.ClickMenu("menuWWDuplicateRecd")
                Dim f = ProgramHost.Forms.WaterWorksDoubleRecForm
                Dim seen = ProgramHost.Dialogs.Count
                f.btnExcel.PerformClick()
                Assert.Empty(ProgramHost.Dialogs.Skip(seen))
                f.btnCancelReort.PerformClick()
            Finally
                JetTestDb.Run(connectionString, "delete from vouchers where pcode like 'W4X-%'")
                JetTestDb.Run(connectionString, "delete from ledgername where id like 'W4X-%'")
            End Try
        End Sub))
    End Sub

    ' The water works' Submit Receipt with its last date left blank: the date is refused before anything is
    ' written, so a bill's deposit (500) stays and the form is given back. Before the mend every bill's deposit
    ' and receipt was reset first, and the blank date threw on the first voucher: the deposit was 0 and the form
    ' stayed disabled.
    <Fact>
    Public Sub WaterWorks_SubmitWithBlankLastDate_KeepsTheDeposits()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("WATER WORKS", Sub()
            Dim s As WaterWorksSubmitReceiptForm = Nothing
            Try
                JetTestDb.Run(connectionString, "insert into ledgername(id,lname) values(?,?)", "W1S-DEALER", "W1S DEALER")
                JetTestDb.Run(connectionString, "insert into waterbills(id,[name],[type],deposit,recpt,rashi,rebet,amount,pamount,kool,nout,f_rebet) values(?,?,?,500,9,0,0,0,0,0,0,0)",
                              "W1S-1", "W1S CONSUMER", "DOM")
                JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,eno,credit,entrysno,remark) values(?,?,?,?,1,500,9,?)",
                              -9471.0, "W1S-1", "W1S-DEALER", financialyearfrom, "W1S/1")
                ProgramHost.ClickMenu("menuWWSubmit")
                s = ProgramHost.Forms.WaterWorksSubmitReceiptForm
                s.txtLastDate.Text = ""
                Assert.Throws(Of FormatException)(Sub() s.btnSubmit.PerformClick())
                Assert.Equal(500.0, CDbl(Scalar("select deposit from waterbills where id=?", "W1S-1")))
                Assert.True(s.Enabled)
                s.btnCancelReort.PerformClick()
            Finally
                If s IsNot Nothing AndAlso Not s.IsDisposed AndAlso s.Visible Then
                    ProgramHost.Forms.pleasewaitform.Close() : ProgramHost.Forms.WaitShadow.Close()
                    s.Enabled = True : s.btnCancelReort.PerformClick()
                End If
                JetTestDb.Run(connectionString, "delete from vouchers where pcode='W1S-1'")
                JetTestDb.Run(connectionString, "delete from waterbills where id='W1S-1'")
                JetTestDb.Run(connectionString, "delete from ledgername where id='W1S-DEALER'")
            End Try
        End Sub))
    End Sub

    ' MR-4 in DOT MATRIX, previewed over government (GOV 100), industrial (IND 50) and government-sector (SGM 30)
    ' bills: one GOVT. line with GOV and SGM together (130), and INDUSTRIAL keeps its own 50. Before the mend
    ' SGM was added into the row made last (INDUSTRIAL), which was relabelled: two GOVT. lines, 100 and 80.
    <Fact>
    Public Sub WaterWorks_Mr4_GovAndSgmShareOneGovtLine()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("WATER WORKS", Sub()
            Try
                For Each bill In {("W1M-1", "GOV", 100), ("W1M-2", "IND", 50), ("W1M-3", "SGM", 30)}
                    JetTestDb.Run(connectionString, "insert into waterbills(id,[name],[type],amount,m_rent,[fix],[out],deposit,nout,f_rebet,rashi) values(?,?,?,?,0,0,0,0,0,0,0)",
                                  bill.Item1, bill.Item1 & " CONSUMER", bill.Item2, CDbl(bill.Item3))
                Next
                ProgramHost.ClickMenu("menuWWMR4")
                Dim m = ProgramHost.Forms.WaterWorksMr4ReportForm
                m.txtFormatReport.Text = "DOT MATRIX"
                m.btnPreviewReport.PerformClick()
                ' Each line: the category in 12 columns, then the water charges in 14.
                Dim lines = myViewMe.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("field")))
                Dim heads = lines.Where(Function(t) t.StartsWith("GOVT.") OrElse t.StartsWith("INDUSTRIAL")).Select(Function(t) t.Substring(0, 26)).ToArray()
                Assert.Equal({"GOVT.".PadRight(12) & "130".PadLeft(14), "INDUSTRIAL".PadRight(12) & "50".PadLeft(14)}, heads)
                ProgramHost.Forms.PrintPriviewForm.btnClose.PerformClick()
                m.btnCancelReort.PerformClick()
            Finally
                JetTestDb.Run(connectionString, "delete from waterbills where id like 'W1M-%'")
            End Try
        End Sub))
    End Sub

    ' Due EMI Summary with a loan listed; its Print panel's View previews the summary, and the "Generating Report"
    ' wait form and its shadow are closed (the panel passes "VIEW", which the closing step once compared with
    ' "view" only, so both stayed over the screen).
    <Fact>
    Public Sub LoanDueEmiSummary_View_ClosesTheWaitForm()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
                                         JobsMastersTests.AddLedger("W7 VIEW PARTY", "SUNDRY DEBTORS")
                                         ProgramHost.ClickMenu("menuCreateALoan")
                                         Dim list = newLedgerForm(ledIndex)
                                         JobsMastersTests.SeekRow(list.DGV, "lname", "W7 VIEW PARTY")
                                         ProgramHost.PressKey(list.DGV, Keys.Enter)
                                         Dim f = ProgramHost.Forms.LoanCreateForm
                                         f.txtLoanAmount.Text = "12000" : f.txtIntRate.Text = "12"
                                         ProgramHost.PressKey(f.txtPeriodType, Keys.Space)
                                         f.txtYear.Text = "1" : f.txtEMIperYear.Text = "12" : f.txtFromDate.Text = "01-04-2026"
                                         f.btnCalculate.PerformClick()
                                         f.txtLoanNumber.Text = "W7002" : f.txtEntryDate.Text = "01-04-2026"
                                         ProgramHost.PressKey(f.DGV, Keys.Enter)
                                         f.btnSaveYes.PerformClick()
                                         f.Close()
                                         ProgramHost.ClickMenu("MenuLoanDueEmiSummaryList")
                                         Dim d = ProgramHost.Forms.LoanDueEmiSummaryForm
                                         d.btnOk.PerformClick()
                                         ProgramHost.WaitFor(Function() d.DGV.Columns.Contains("vcn") AndAlso d.DGV.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("vcn").Value) = "W7002"), "the due EMIs")
                                         ProgramHost.Raise(d.pbPrint, "OnClick", EventArgs.Empty)
                                         d.btnView.PerformClick()
                                         ProgramHost.WaitFor(Function() ProgramHost.Forms.PrintPriviewForm.Visible, "the preview")
                                         Assert.False(ProgramHost.Forms.pleasewaitform.Visible)
                                         Assert.False(ProgramHost.Forms.WaitShadow.Visible)
                                         ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                                         ProgramHost.PressKey(d.DGV, Keys.Escape)
                                     End Sub))
    End Sub

    ' Due EMI Summary with a loan of 12000 listed: Principal and Interest below the list add the listed loans' amounts
    ' and total interest (both stayed 0.00); and its chart over the year from April shows May, the month of the loan's
    ' first EMI, with what is due then as debit (the chart's query gave one sum with no month and stopped on an error).
    <Fact>
    Public Sub LoanDueEmiSummary_TotalsAndChart_ShowTheListedLoans()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
                                         JobsMastersTests.AddLedger("W7 TOTALS PARTY", "SUNDRY DEBTORS")
                                         ProgramHost.ClickMenu("menuCreateALoan")
                                         Dim list = newLedgerForm(ledIndex)
                                         JobsMastersTests.SeekRow(list.DGV, "lname", "W7 TOTALS PARTY")
                                         ProgramHost.PressKey(list.DGV, Keys.Enter)
                                         Dim f = ProgramHost.Forms.LoanCreateForm
                                         f.txtLoanAmount.Text = "12000" : f.txtIntRate.Text = "12"
                                         ProgramHost.PressKey(f.txtPeriodType, Keys.Space)
                                         f.txtYear.Text = "1" : f.txtEMIperYear.Text = "12" : f.txtFromDate.Text = "01-04-2026"
                                         f.btnCalculate.PerformClick()
                                         f.txtLoanNumber.Text = "W7003" : f.txtEntryDate.Text = "01-04-2026"
                                         ProgramHost.PressKey(f.DGV, Keys.Enter)
                                         f.btnSaveYes.PerformClick()
                                         f.Close()
                                         Assert.True(CDbl(Scalar("select totalInt from mloan where vcn=?", "W7003")) > 0)
                                         ProgramHost.ClickMenu("MenuLoanDueEmiSummaryList")
                                         Dim d = ProgramHost.Forms.LoanDueEmiSummaryForm
                                         d.btnOk.PerformClick()
                                         ProgramHost.WaitFor(Function() d.DGV.Columns.Contains("vcn") AndAlso d.DGV.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("vcn").Value) = "W7003"), "the due EMIs")
                                         Dim total = Function(column As String) Format(d.DGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Sum(Function(r) CDbl(Scalar("select " & column & " from mloan where code=? and vcn=?", r.Cells("codep").Value, r.Cells("vcn").Value))), "0." & New String("0"c, Setting.Deci))
                                         Assert.Equal({total("loanamount"), total("totalInt")}, {d.LblTotalPrinc.Text.Trim(), d.LblTotalInt.Text.Trim()})
                                         d.txtDateFrom.Text = "01-04-2026" : d.txtDateTo.Text = "31-03-2027"
                                         Dim before = ProgramHost.Dialogs.Count
                                         d.DesignChart()
                                         Dim due = CDbl(Scalar("select sum(balance) from pendings where acgroup like 'C%' and balance>0 and ddate>=? and ddate<=?", New Date(2026, 5, 1), New Date(2026, 5, 31)))
                                         Assert.Equal({"May", due.ToString(), "0"}, {d.Chart1.Series("Debit").Points(1).Label, d.Chart1.Series("Debit").Points(1).YValues(0).ToString(), d.Chart1.Series("Credit").Points(1).YValues(0).ToString()})
                                         Assert.Empty(ProgramHost.Dialogs.Skip(before))
                                         ProgramHost.PressKey(d.DGV, Keys.Escape)
                                     End Sub))
    End Sub

    ' In a finance company, the ceased-loan list with no ceased loan: Enter (open the loan) and F6 (its dues) on the
    ' empty list do nothing and leave the list usable. Before the mend each key disabled the list and then threw on
    ' the grid's missing current row, so the list stayed disabled.
    <Fact>
    Public Sub LoanList_EnterAndF6OnAnEmptyList_LeaveItUsable()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
                                         ProgramHost.ClickMenu("MenuCeasedLoanList")
                                         Dim l = ProgramHost.Forms.LoanListForm
                                         Assert.Equal(0, l.DGV.Rows.Count)
                                         For Each k In {Keys.Enter, Keys.F6}
                                             ProgramHost.PressKey(l.DGV, k)
                                             Assert.True(l.Enabled, k.ToString())
                                         Next
                                         l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
                                         ProgramHost.PressKey(l.DGV, Keys.Escape)
                                     End Sub))
    End Sub

    ' The list of loans' report in the Dispatch Summary format, for a day with no bill, in its own order (COMPANY),
    ' then by Party and by Station: "No record found" each time, as the other formats say. Before the mends it went
    ' on with empty bill lists (an "in ()" that Jet refuses) and stopped on an overflow (70 / the number length 0);
    ' and by Party or Station the bills' query sorted on the party master (l), which it did not join, and failed.
    <Fact>
    Public Sub LoanList_DispatchSummaryOfNoBill_SaysNoRecord()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
            ProgramHost.ClickMenu("menuListofLoans")
            Dim l = ProgramHost.Forms.LoanListForm
            For Each order In {"COMPANY", "Party", "Station"}
                ProgramHost.Raise(l.pbReport, "OnClick", EventArgs.Empty)
                l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
                l.txtFormatReport.Text = "Dispatch Summary"
                l.txtOrderReport.Text = order
                ProgramHost.Dialogs.Clear()
                l.btnPreviewReport.PerformClick()
                Assert.Equal({"No record found"}, ProgramHost.Dialogs)
            Next
            l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
            ProgramHost.PressKey(l.DGV, Keys.Escape)
        End Sub))
    End Sub

    ' A loan list's label (LABEL FOR LEDGERS, one across and one down) whose header draws a line only when BH_W7 is Y:
    ' the value is not there, so the IIF gives '' and the label is previewed without the line and without a box. Before
    ' the mend the empty text went to Mid with a negative length: "Syntax is wrong in DrawLine command" on each label.
    <Fact>
    Public Sub Loan_LabelLineOnAnUnmetCondition_IsLeftOutWithoutAnError()
        ProgramHost.RunDayFirst(Sub() AsCompanyType("FINANCE COMPANY", Sub()
                                         JobsMastersTests.AddLedger("W7 LABEL PARTY", "SUNDRY DEBTORS")
                                         ProgramHost.ClickMenu("menuCreateALoan")
                                         Dim list = newLedgerForm(ledIndex)
                                         JobsMastersTests.SeekRow(list.DGV, "lname", "W7 LABEL PARTY")
                                         ProgramHost.PressKey(list.DGV, Keys.Enter)
                                         Dim f = ProgramHost.Forms.LoanCreateForm
                                         f.txtLoanAmount.Text = "12000" : f.txtIntRate.Text = "12" : f.txtYear.Text = "1"
                                         f.txtEMIperYear.Text = "12" : f.txtFromDate.Text = "01-04-2026"
                                         f.btnCalculate.PerformClick()
                                         f.txtLoanNumber.Text = "W7L01" : f.txtEntryDate.Text = "01-04-2026"
                                         ProgramHost.PressKey(f.DGV, Keys.Enter)
                                         f.btnSaveYes.PerformClick()
                                         f.Close()
                                         Dim c = JobsExportsTests.NewFormat(Keys.F, "W7 LOAN LABEL")
                                         JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String) From {{1, "1"}, {2, "1"}}, New Dictionary(Of Integer, String()) From {{1, {"10"}}, {2, {"10"}}})
                                         Dim ed = JobsExportsTests.PartLines(c, "B", {"IIF(BH_W7='Y';'DrawLine(10,10,200,10,1,0,0,0)';'')"})
                                         ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
                                         JobsExportsTests.CloseFormats(c)
                                         ' All files (F7 twice), the loan ticked; Print (Ctrl+P), Print Label: the format from label 1, View.
                                         ProgramHost.ClickMenu("menuListofLoans")
                                         Dim l = ProgramHost.Forms.LoanListForm
                                         ProgramHost.PressKey(l.DGV, Keys.F7)
                                         ProgramHost.PressKey(l.DGV, Keys.F7)
                                         JobsMastersTests.SeekRow(l.DGV, "vcn", "W7L01")
                                         l.DGV.CurrentRow.Cells("check").Value = True
                                         ProgramHost.Raise(l.pbPrint, "OnClick", EventArgs.Empty)
                                         l.btnPrintLabel.PerformClick()
                                         l.txtLabelFormatName.Text = "W7 LOAN LABEL" : l.txtLabelNo.Text = "1"
                                         Dim before = ProgramHost.Dialogs.Count
                                         l.btnLabelView.PerformClick()
                                         Dim pv = ProgramHost.Forms.PrintPriviewForm
                                         Dim doc = pv.PrintPreviewControl1.Document, ended = False
                                         AddHandler doc.EndPrint, Sub(s, e) ended = True
                                         ProgramHost.WaitFor(Function() ended, "the preview's page", 20)
                                         Assert.Empty(ProgramHost.Dialogs.Skip(before))
                                         pv.btnClose.PerformClick()
                                         l.txtRepDateFrom.Text = "01-04-2026" : l.txtRepDateTo.Text = "01-04-2026"
                                         ProgramHost.PressKey(l.DGV, Keys.Escape)
                                     End Sub))
    End Sub

    ' Two shift entries made one after the other on the open metre-reading screen: the second comes under the next
    ' entry number and starts at the first's end reading (2150), not at the metre's opening (2000).
    <Fact>
    Public Sub MetreReading_SecondShiftStartsAtTheFirstsEndReading()
        ProgramHost.RunDayFirst(Sub()
                                    Dim keep = Setting.MetreReadingDailyOrShifts
                                    Setting.MetreReadingDailyOrShifts = "S"
                                    Try
                                        ProgramHost.ClickMenu("menuNewMeterReading")
                                        Dim f = ProgramHost.Forms.MetreReadingForm
                                        f.btnAddNozel.PerformClick()
                                        f.txtMetre.Text = "W NOZZLE 2" : f.txtOpening.Text = "2000"
                                        f.btnOkMetre.PerformClick()
                                        f.btnCancelMetre.PerformClick()
                                        Dim entry = Val(f.lblEntryNo.Text)
                                        ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                        Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("mname").Value & "") = "W NOZZLE 2")
                                        row.Cells("cls").Value = "2150"
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        f.btnSaveBill.PerformClick()
                                        f.btnSaveQuit.PerformClick()
                                        ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                        row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("mname").Value & "") = "W NOZZLE 2")
                                        Assert.Equal((entry + 1).ToString(), f.lblEntryNo.Text)
                                        Assert.Equal("2150", CStr(row.Cells("opn").Value & ""))
                                        ProgramHost.PressKey(f.DGV, Keys.Escape)
                                        ProgramHost.PressKey(f.txtBillDate, Keys.Escape)
                                    Finally
                                        Setting.MetreReadingDailyOrShifts = keep
                                    End Try
                                End Sub)
    End Sub

    ' A metre linked to an item beside one with no item: the end reading typed for the first gives the item's
    ' dispensed total (100), and F3 opens the second for editing, with a blank item.
    <Fact>
    Public Sub MetreReading_MetreWithoutItemKeepsTotalsAndF3Working()
        ProgramHost.RunDayFirst(Sub()
                                    CreateItem("W14 DIESEL", "W14 DIESEL", 90, 90, 80, "E", 0, "W14 FUEL", "2710")
                                    DataTable_Items(0, "")
                                    ProgramHost.ClickMenu("menuNewMeterReading")
                                    Dim f = ProgramHost.Forms.MetreReadingForm
                                    f.btnAddNozel.PerformClick()
                                    f.txtMetre.Text = "W NOZZLE 3"
                                    ProgramHost.PressKey(f.txtItem, Keys.Space)
                                    Dim il = newItemListForm(ifIndex)
                                    JobsMastersTests.SeekRow(il.DGV, "billname", "W14 DIESEL")
                                    ProgramHost.PressKey(il.DGV, Keys.Enter)
                                    f.txtOpening.Text = "3000"
                                    f.btnOkMetre.PerformClick()
                                    f.txtMetre.Text = "W NOZZLE 4" : f.txtOpening.Text = "500"
                                    f.btnOkMetre.PerformClick()
                                    f.btnCancelMetre.PerformClick()
                                    ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("mname").Value & "") = "W NOZZLE 3")
                                    f.DGV.CurrentCell = row.Cells("cls")
                                    row.Cells("cls").Value = "3100"
                                    ProgramHost.Raise(f.DGV, "OnCellEndEdit", New DataGridViewCellEventArgs(row.Cells("cls").ColumnIndex, row.Index))
                                    Assert.Equal("100", CStr(f.DGV2.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value & "") = "W14 DIESEL").Cells("disp").Value))
                                    f.DGV.CurrentCell = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("mname").Value & "") = "W NOZZLE 4").Cells("cls")
                                    ProgramHost.PressKey(f.DGV, Keys.F3)
                                    Assert.Equal("W NOZZLE 4||500", f.txtMetre.Text & "|" & f.txtItem.Text & "|" & f.txtOpening.Text)
                                    f.btnCancelMetre.PerformClick()
                                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                                    ProgramHost.PressKey(f.txtBillDate, Keys.Escape)
                                End Sub)
    End Sub

    ' The metre-reading list (Modify Meter Reading), its Report command: Dispatch Summary on a day without bills, in
    ' its own order (COMPANY), then by Party and by Station, says "No record found" and gives the form back. Before the
    ' mends the empty bill lists went on into the item query ("in ()", which Jet refuses) and the page count (70 / a
    ' number length of 0), and by Party or Station the bills' query sorted on the party master (l), which it did not
    ' join: the report failed.
    ' (The list itself is not loaded: under Mono its column lookups, spelt in lower case, miss the query's
    ' upper-case columns; the report reads the bills on its own.)
    <Fact>
    Public Sub MetreReadingList_DispatchSummaryOnADayWithoutBills_SaysNoRecord()
        ProgramHost.RunDayFirst(Sub()
            Dim empty = If(Today = financialyearto, financialyearfrom, financialyearto)
            ProgramHost.ClickMenu("menuModifyMeterReading")
            Dim f = ProgramHost.Forms.MetreReadingModifyForm
            f.txtDateFrom.Text = Format(empty, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
            For Each order In {"COMPANY", "Party", "Station"}
                ProgramHost.Raise(f.pbReport, "OnClick", EventArgs.Empty)
                f.txtFormatReport.Text = "Dispatch Summary"
                f.txtOrderReport.Text = order
                Dim before = ProgramHost.Dialogs.Count
                f.btnPreviewReport.PerformClick()
                Assert.Equal({"No record found"}, ProgramHost.Dialogs.Skip(before))
                Assert.True(f.DGV.Enabled)
            Next
            f.AutoValidate = AutoValidate.Disable
            f.btnCancel.PerformClick()
        End Sub)
    End Sub

    ' The metre-reading list, Label Print with a label format that has no SETTING rows (the company has no
    ' "LABEL FOR LEDGERS" format, so the name reads "Not Found"): View says "Layout settings not found." and prints
    ' nothing. Before the mend the skipped settings left ftp_horz * ftp_vert at 0 (or at another format's values)
    ' and the page count divided by it.
    <Fact>
    Public Sub MetreReadingList_LabelViewWithoutLayoutSettings_SaysNotFound()
        ProgramHost.RunDayFirst(Sub() JobsUtilitiesTests.OnCopy("MRL-label", Sub()
            ' Another test of the run may have left a label format in the company: this copy has none.
            JetTestDb.Run(connectionString, "delete from mdoc where frmtype=?", "LABEL FOR LEDGERS")
            ProgramHost.ClickMenu("menuModifyMeterReading")
            Dim f = ProgramHost.Forms.MetreReadingModifyForm
            ProgramHost.Raise(f.btnPrintLabel, "OnClick", EventArgs.Empty)
            Assert.Equal("Not Found", f.txtLabelFormatName.Text)
            f.txtLabelNo.Text = "1"
            Dim before = ProgramHost.Dialogs.Count
            ProgramHost.Raise(f.btnLabelView, "OnClick", EventArgs.Empty)
            Assert.Equal({"Layout settings not found."}, ProgramHost.Dialogs.Skip(before))
            ProgramHost.Raise(f.btnLabelCancel, "OnClick", EventArgs.Empty)
            f.AutoValidate = AutoValidate.Disable
            f.btnCancel.PerformClick()
        End Sub))
    End Sub

    ' A rent booking issued, then its Issue keyed again: the item issued already is counted once ("Issued : 1").
    ' Before the mend it was counted again as the Issue ticked it ("Issued : 2").
    <Fact>
    Public Sub Rent_IssueKeyedAgain_CountsTheIssuedItemOnce()
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("W4I RENT PARTY", "SUNDRY DEBTORS")
                                    JetTestDb.Run(connectionString, "insert into items(code,name,billname,ratea) values(?,?,?,?)", 9424.0, "W4I GOWN", "W4I GOWN", 700.0)
                                    JetTestDb.Run(connectionString, "insert into probat(code,batchno,barcode) values(?,?,?)", 9424.0, "38", "W4I01")
                                    ProgramHost.ClickMenu("menuRentIssueNew")
                                    Dim f = ProgramHost.Forms.rentForm
                                    For Each box As Control In {f.txtTask, f.txtEntryDate, f.txtStatus}
                                        ProgramHost.PressKey(box, Keys.Enter)
                                    Next
                                    ProgramHost.PressKey(f.txtPartyName, Keys.F2)
                                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "W4I RENT PARTY")
                                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                                    f.txtItemBarcode.Text = "W4I01"
                                    For Each box As Control In {f.txtMR, f.txtPatName, f.txtMobile, f.txtAddPat, f.txtItemBarcode, f.txtDelDate, f.txtRecDate, f.txtItemAmount}
                                        ProgramHost.PressKey(box, Keys.Enter)
                                    Next
                                    ProgramHost.PressKey(f.txtM1, Keys.PageDown)
                                    ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                    f.btnSave.PerformClick()
                                    Dim no = f.txtEntryNo.Text
                                    f.btnPrintQuit.PerformClick()
                                    For Each pass In {1, 2}
                                        ProgramHost.ClickMenu("menuRentIssueNew")
                                        f = ProgramHost.Forms.rentForm
                                        ProgramHost.PressKey(f.txtTask, Keys.Space)
                                        Assert.Equal("Issue", f.txtTask.Text)
                                        ProgramHost.PressKey(f.txtTask, Keys.Enter)
                                        f.txtEntryNo.Text = no
                                        ProgramHost.PressKey(f.txtEntryNo, Keys.Enter)
                                        Assert.Equal("W4I GOWN", f.DGV.Rows(0).Cells("name").Value)
                                        If pass = 2 Then
                                            ProgramHost.Raise(f.Timer1, "OnTick", EventArgs.Empty)
                                            Assert.Equal("Booked : 0   Issued : 1   Received : 0", f.lblDetail.Text)
                                        End If
                                        ProgramHost.PressKey(f.txtRemark, Keys.Enter)
                                        f.btnSave.PerformClick()
                                        f.btnPrintQuit.PerformClick()
                                    Next
                                End Sub)
    End Sub

    ' The hour-wise salary sheet generated (Gen) for a new employee with no salary or attendance for the month yet:
    ' generation stops and shows its error. Before the mend the error was dropped and the part-filled sheet stood
    ' as complete.
    <Fact>
    Public Sub Payroll_GenerationThatStops_ShowsItsError()
        ProgramHost.Run(Sub()
                            JobsMastersTests.AddLedger("W8G SITA", "SUNDRY CREDITORS (FIELD STAFF)")
                            ProgramHost.ClickMenu("menuPayrollEmployee")
                            Dim list = newLedgerForm(ledIndex)
                            JobsMastersTests.SeekRow(list.DGV, "lname", "W8G SITA")
                            ProgramHost.PressKey(list.DGV, Keys.F3)
                            Dim a = ProgramHost.Forms.addledgerform
                            ProgramHost.PressKey(a.txtCity, Keys.PageDown)
                            a.btnSaveYes.PerformClick()
                            Dim e = ProgramHost.Forms.EmployeeMasterForm
                            e.txtDesig.Text = "W8G CLERK"
                            ProgramHost.TypeKey(e.txtFather, ChrW(19))
                            e.btnSave.PerformClick()
                            Dim keep = Setting.PayrolCalc
                            Dim p = ProgramHost.Forms.waves_payroll
                            Try
                                Setting.PayrolCalc = ""
                                ProgramHost.ClickMenu("menuPayrollAttendence")
                                ProgramHost.WaitFor(Function() p.Enabled AndAlso p.DGV_PAYROLL.Rows.Count > 0, "the hour-wise sheet", 20)
                                Assert.Contains("W8G SITA", p.DGV_PAYROLL.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("eNAME").Value & "")))
                                ProgramHost.Dialogs.Clear()
                                p.btnAttGen.PerformClick()
                                Assert.Contains(ProgramHost.Dialogs, Function(d) d.StartsWith("System.") AndAlso d.Contains("Exception"))
                                p.btnAttExit.PerformClick()
                            Finally
                                Setting.PayrolCalc = keep
                            End Try
                        End Sub)
    End Sub

    ' The complaint list's address book of a hundred complaints, previewed: three lines an entry, 45 lines a page, so
    ' seven pages (the count took four lines an entry, nine pages, and the pages past the seventh printed the last again).
    <Fact>
    Public Sub ComplaintAddressBook_OfAHundred_PreviewsSevenPages()
        ProgramHost.Run(Sub()
                            Dim have = CInt(JetTestDb.Scalar(connectionString, "select count(*) from complains where codep<>''"))
                            Try
                                For n = have + 1 To 100
                                    JetTestDb.Run(connectionString, "insert into complains(codep,complain,status,mobile) values('H5C',?,'ACTIVE',?)", "H5 COMPLAINT " & Format(n, "000"), "98222" & Format(n, "00000"))
                                Next
                                ProgramHost.ClickMenu("menuComplainList")
                                Dim f = ProgramHost.Forms.ComplainListForm
                                Assert.Equal(100, f.DGV.Rows.Count)
                                ProgramHost.Raise(f.pbPrint, "OnClick", EventArgs.Empty)
                                f.btnRptAddressBook.PerformClick()
                                f.btnRptView.PerformClick()
                                Dim pv = ProgramHost.Forms.PrintPriviewForm
                                Assert.True(pv.Visible)
                                Assert.Equal(7, pv.totalPage)
                                pv.btnClose.PerformClick()
                                ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Finally
                                JetTestDb.Run(connectionString, "delete from complains where complain like 'H5 COMPLAINT %'")
                            End Try
                        End Sub)
    End Sub

End Class

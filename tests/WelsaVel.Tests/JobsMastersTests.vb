' Drives the program's master screens the way a user would, through ProgramHost: menus are
' clicked, keys are typed or pressed, boxes are filled and buttons performed. The results are then
' checked in the Jet database through JetTestDb, or on the forms and their grids. Helpers such as
' AddLedger, AddItemGroup, AddItem, StockOpening, OpticalMatrix and Grant build the data and
' rights that the tests need. Each test runs its steps inside ProgramHost.Run or
' ProgramHost.RunDayFirst, and the helpers are only called from inside those. Shared program state
' (setupmodule.Setting values, comptype, the user's powers) is changed by many tests, and those
' tests put the old values back in Finally blocks. The xUnit collection attribute keeps these
' tests from running in parallel with others of the same collection, because they share that
' state.
Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports OfficeOpenXml
Imports WelsaVel

' Jobs C, D and E of the program (account masters, inventory masters, rates), run from mainform's
' menu behind the licence check, on data named "C1 ...", "D2 ..." and so on.
<Collection("program")>
Public Class JobsMastersTests

    ''' <summary>A typed character: the control's KeyPress handlers run as they do for the user's key.</summary>

    Private Shared Function Scalar(sql As String, ParamArray values As Object()) As Object
        ' Uses the shared connectionString, so every Scalar call here reads the company database.
        ' The values fill the "?" parameters of the SQL in the order they are given.
        Return ScalarIn(connectionString, sql, values)
    End Function

    Private Shared Function ScalarIn(database As String, sql As String, ParamArray values As Object()) As Object
        ' The raw result goes back to the caller. Callers convert it with CStr, CDbl or CInt, or
        ' append "" first where the column may hold no value.
        Return JetTestDb.Scalar(database, sql, values)
    End Function

    ''' <summary>Ledger add as the user does it: the name, Enter, the group picked in the list, PageDown, Yes.</summary>
    Friend Shared Sub AddLedger(name As String, group As String, Optional fill As Action(Of addledgerform) = Nothing)
        ' The ledger-add menu opens addledgerform. The form is then taken from ProgramHost.Forms,
        ' not created by the test.
        ProgramHost.ClickMenu("ledadd")
        Dim f = ProgramHost.Forms.addledgerform
        f.txtLName.Text = name
        ' ChrW(13) typed in the name box is the user's Enter. With a non-empty name it opens the
        ' account group list. LedgerAdd_RefusesAnEmptyName shows that an empty name is refused
        ' here instead.
        ProgramHost.TypeKey(f.txtLName, ChrW(13))
        Dim g = ProgramHost.Forms.AcGroupListSimpleForm
        ' Setting the search label and calling DirectSearch jumps to the group in one step,
        ' without typing its name a character at a time as the lower-case test does.
        g.lblSearch.Text = group
        g.DirectSearch()
        ' Enter on the group list takes the current row as the ledger's group and returns to the
        ' ledger form.
        ProgramHost.PressKey(g.DGV, Keys.Enter)
        ' The fill hook runs after the group is chosen and before the save. Anything it types,
        ' such as the city, state and GSTIN in LedgerAdd_WithGstNumber_IsSaved, is therefore part
        ' of the saved ledger.
        If fill IsNot Nothing Then fill(f)
        ' PageDown on the city box brings up the save question. btnSaveYes is its Yes.
        ProgramHost.PressKey(f.txtCity, Keys.PageDown)
        f.btnSaveYes.PerformClick()
        ' Esc leaves the form (ExitFromMe), which reloads the ledgers after a save.
        ProgramHost.TypeKey(f.txtLName, ChrW(27))
    End Sub

    ''' <summary>Puts the grid's current cell on the row whose column holds the value, as the arrow keys do.</summary>
    Friend Shared Sub SeekRow(dgv As DataGridView, column As String, value As String)
        ' Rows are scanned from the top, so with duplicate values the first matching row becomes
        ' current.
        For Each r As DataGridViewRow In dgv.Rows
            ' Appending "" turns an empty cell into text before the comparison, so an empty cell
            ' never throws here.
            If CStr(r.Cells(column).Value & "") = value Then
                ' The cell given to CurrentCell is taken from the first visible column, because a
                ' DataGridView refuses a current cell in a hidden column. The lookup column itself
                ' may be hidden.
                dgv.CurrentCell = r.Cells(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
                Return
            End If
        Next
        ' A missing value fails the test at once and names the form, rather than leaving the grid
        ' on a wrong row.
        Throw New Exception(value & " is not listed in " & dgv.FindForm().Name)
    End Sub

    <Fact>
    Public Sub LedgerAdd_WithGstNumber_IsSaved()
        ' Two ledgers are added in one run: the debtor carries a GST number, and the creditor
        ' carries only a city. Both are read back from ledgername by name.
        ProgramHost.Run(Sub()
                            AddLedger("C1 RAM TRADERS", "SUNDRY DEBTORS", Sub(f)
                                                                              f.txtCity.Text = "PUNE"
                                                                              f.txtState.Text = "27-MAHARASHTRA"
                                                                              f.txtGstin.Text = "27AAACR1234A1Z5"
                                                                          End Sub)
                            AddLedger("C1 SITA STORES", "SUNDRY CREDITORS", Sub(f) f.txtCity.Text = "NASIK")
                            ' The GST number is stored in the gstno column exactly as it was typed
                            ' into txtGstin.
                            Assert.Equal("27AAACR1234A1Z5", Scalar("select gstno from ledgername where lname=?", "C1 RAM TRADERS"))
                            ' The creditor was saved through the same AddLedger path with only its
                            ' fill hook different, so its city comes back as typed.
                            Assert.Equal("NASIK", Scalar("select city from ledgername where lname=?", "C1 SITA STORES"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerAdd_RefusesAnEmptyName()
        ProgramHost.Run(Sub()
                            ' The form is driven by hand here rather than through AddLedger,
                            ' because AddLedger would go on to the group list, which must not
                            ' open.
                            ProgramHost.ClickMenu("ledadd")
                            Dim f = ProgramHost.Forms.addledgerform
                            f.txtLName.Text = ""
                            ProgramHost.TypeKey(f.txtLName, ChrW(13))
                            ' The refusal is a dialog, and its text is waited for because it may
                            ' show a moment after the key.
                            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("Ledger name blank not allowed"), "the refusal")
                            ' The group list stays hidden, so the empty name did not move the form
                            ' on.
                            Assert.False(ProgramHost.Forms.AcGroupListSimpleForm.Visible)
                            ' Escape typed in the name box leaves the form with nothing saved.
                            ProgramHost.TypeKey(f.txtLName, ChrW(27))
                        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerAdd_GroupListFindsAGroupTypedInLowerCase()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("ledadd")
                            Dim f = ProgramHost.Forms.addledgerform
                            f.txtLName.Text = "C1 LOWER CASE"
                            ProgramHost.TypeKey(f.txtLName, ChrW(13))
                            Dim g = ProgramHost.Forms.AcGroupListSimpleForm
                            ' Each character goes through the grid's own key handling, building up
                            ' the search one letter at a time as a user's typing would.
                            For Each c In "sundry cr"
                                ProgramHost.TypeKey(g.DGV, c)
                            Next
                            ' The search label shows the typed lower-case text in upper case, so
                            ' the search works on upper-case text.
                            Assert.Equal("SUNDRY CR", g.lblSearch.Text)
                            ' "sundry cr" matches the start of SUNDRY CREDITORS, which becomes the
                            ' current row of the parnam column.
                            Assert.Equal("SUNDRY CREDITORS", CStr(g.DGV.CurrentRow.Cells("parnam").Value))
                            ' Escape closes the group list first, and the following Escape on the
                            ' name box then leaves the ledger form.
                            ProgramHost.PressKey(g.DGV, Keys.Escape)
                            ProgramHost.TypeKey(f.txtLName, ChrW(27))
                        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerEdit_SavesTheChangedCity()
        ProgramHost.Run(Sub()
                            ' The ledger is created with city PUNE, so the later check can only
                            ' pass if the edit really wrote SATARA.
                            AddLedger("C1 EDIT TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                            ProgramHost.ClickMenu("lededit")
                            ' The ledger list that the edit menu opened is taken from
                            ' newLedgerForm at ledIndex.
                            Dim list = newLedgerForm(ledIndex)
                            SeekRow(list.DGV, "lname", "C1 EDIT TRADERS")
                            ' Enter on the list row opens addledgerform loaded with that ledger,
                            ' which the name check confirms.
                            ProgramHost.PressKey(list.DGV, Keys.Enter)
                            Dim f = ProgramHost.Forms.addledgerform
                            Assert.Equal("C1 EDIT TRADERS", f.txtLName.Text)
                            f.txtCity.Text = "SATARA"
                            ' The edit is saved the same way as an add: PageDown on the city box,
                            ' then Yes.
                            ProgramHost.PressKey(f.txtCity, Keys.PageDown)
                            f.btnSaveYes.PerformClick()
                            Assert.Equal("SATARA", Scalar("select city from ledgername where lname=?", "C1 EDIT TRADERS"))
                            ' After the save the edit form is gone, and Escape on the list's grid
                            ' closes the list.
                            ProgramHost.PressKey(list.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ''' <summary>A label or picture clicked as the user clicks it.</summary>
    Private Shared Sub Click(c As Control)
        ' The protected OnClick method is raised by name, so the control's Click handlers run
        ' without any mouse input.
        ProgramHost.Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>A picture clicked whose large view (PhotoViewerForm, a dialog) the user closes with Escape; True when it showed the picture.</summary>
    Private Shared Function ViewPicture(picture As PictureBox) As Boolean
        ' The flag is written by the posted delegate and read after Click returns. It stays False
        ' unless the delegate has run by then.
        Dim shown As Boolean
        ' The check is posted before the click because the photo viewer is a dialog: Click does
        ' not return until the dialog closes. The posted work runs inside the dialog's own message
        ' loop, records whether it shows this picture, and presses Escape to end it.
        picture.BeginInvoke(Sub()
                                Dim v = ProgramHost.Forms.PhotoViewerForm
                                ' The image is compared by reference, so the viewer must show the
                                ' very Image object of the clicked PictureBox, not a copy of it.
                                shown = v.Visible AndAlso v.Photo.Image Is picture.Image
                                ProgramHost.PressKey(v, Keys.Escape)
                            End Sub)
        ' This click opens the viewer. Once the posted Escape closes it, Click returns.
        Click(picture)
        Return shown
    End Function

    <Fact>
    Public Sub LedgerList_TypingFindsALedgerAndItsCommandsRunTheirKeys()
        ProgramHost.Run(Sub()
                            ' The ledger has a city but no opening. That makes it visible in the
                            ' full list and absent from the balance-only list.
                            AddLedger("C1 LIST TRADERS", "SUNDRY DEBTORS", Sub(f) f.txtCity.Text = "PUNE")
                            ProgramHost.ClickMenu("lededit")
                            Dim list = newLedgerForm(ledIndex)
                            ' Typing "C1 LI" one character at a time moves the current row to the
                            ' first ledger matching those letters.
                            For Each c In "C1 LI"
                                ProgramHost.TypeKey(list.DGV, c)
                            Next
                            Assert.Equal("C1 LIST TRADERS", CStr(list.DGV.CurrentRow.Cells("lname").Value))
                            ' The address label follows the current row and shows the ledger's
                            ' city.
                            Assert.Equal("PUNE", list.lblAddress.Text)
                            ' Image1 shows the current ledger's picture, and clicking it must open
                            ' the viewer on that same picture.
                            Assert.True(ViewPicture(list.Image1))
                            ' Bal.Only (F10) lists the ledgers with a balance only, a second click all again.
                            Click(list.LblBalOnlyCmd)
                            ' With no opening, the ledger has no balance, so the balance-only list
                            ' leaves it out.
                            Assert.DoesNotContain(list.DGV.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("lname").Value) = "C1 LIST TRADERS")
                            Click(list.LblBalOnlyCmd)
                            ' The second click brings the full list back, and the ledger is listed
                            ' again.
                            Assert.Contains(list.DGV.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("lname").Value) = "C1 LIST TRADERS")
                            ' City (F8) offers City, Area, Rout and Clear All Filter over the list; Escape goes back.
                            Click(list.LblCityCmd)
                            ' The City menu is a second DataGridView inside one of the form's
                            ' panels. Single takes the only visible one that is not the ledger
                            ' grid, and fails if there are none or several.
                            Dim menu = list.Controls.OfType(Of Panel).SelectMany(Function(x) x.Controls.OfType(Of DataGridView)).Single(Function(g) g IsNot list.DGV AndAlso g.Visible)
                            Assert.Equal("City", CStr(menu.Rows(0).Cells("desc").Value))
                            ' While the menu is open, the ledger grid is disabled, so keys reach
                            ' only the menu.
                            Assert.False(list.DGV.Enabled)
                            ProgramHost.PressKey(menu, Keys.Escape)
                            ' Escape on the menu closes it and enables the ledger grid again.
                            Assert.True(list.DGV.Enabled)
                            ' The close label is Escape: the list closes.
                            Click(list.LblClose)
                            ' The close label hides the list, just as Escape on the grid does.
                            Assert.False(list.Visible)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerList_CityPickerFindsACityTypedInLowerCase()
        ProgramHost.Run(Sub()
                            ' RAIPUR is given as a city here so that the city picker below has a
                            ' city starting with R to find.
                            AddLedger("C1 RAIPUR TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "RAIPUR")
                            Try
                                ' City (F8), City: the CITY LIST; a lower-case "r" typed finds RAIPUR (the picker dropped "q" and "r").
                                ProgramHost.ClickMenu("lededit")
                                Dim list = newLedgerForm(ledIndex)
                                Click(list.LblCityCmd)
                                Dim menu = list.Controls.OfType(Of Panel).SelectMany(Function(x) x.Controls.OfType(Of DataGridView)).Single(Function(g) g IsNot list.DGV AndAlso g.Visible)
                                ' The menu's first row is City, and Enter on it opens the city
                                ' list, StationForm.
                                ProgramHost.PressKey(menu, Keys.Enter)
                                Dim s = ProgramHost.Forms.StationForm
                                Assert.True(s.Visible)
                                ' A single lower-case "r" is enough. The list searches on the
                                ' upper-case letter and moves to the first city starting with it.
                                ProgramHost.TypeKey(s.DGV, "r"c)
                                Assert.Equal("R", s.lblSearch.Text)
                                Assert.Equal("RAIPUR", CStr(s.DGV.CurrentRow.Cells("city").Value))
                                ProgramHost.PressKey(s.DGV, Keys.Escape)
                                ' The ledger list is closed through its close label after the city
                                ' list has gone.
                                Click(list.LblClose)
                            Finally
                                ' The ledger is deleted in Finally, so it goes whether the steps
                                ' above pass or fail.
                                JetTestDb.Run(connectionString, "delete from ledgername where lname=?", "C1 RAIPUR TRADERS")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerPicture_ChosenInItsFileDialogIsSavedAndShownOnTheList()
        ProgramHost.Run(Sub()
                            ' A 40 x 30 picture on the user's disk.
                            Dim picture = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "C1PHOTO.png")
                            ' A blank 40 by 30 bitmap is enough. Only its size is checked later,
                            ' once on the ledger form and once on the list.
                            Using b As New System.Drawing.Bitmap(40, 30)
                                b.Save(picture, System.Drawing.Imaging.ImageFormat.Png)
                            End Using
                            AddLedger("C1 PHOTO TRADERS", "SUNDRY DEBTORS", Sub(a)
                                                                                ' The picture opens the photo form on a new file of the photo folder;
                                                                                ' From File, the file in its dialog, Select.
                                                                                Click(a.imgLedger)
                                                                                Dim p = ProgramHost.Forms.WavesPhotoForm
                                                                                Assert.True(p.Visible)
                                                                                ' The photo form's target path is the reduced-photo
                                                                                ' folder joined with the ledger form's own image
                                                                                ' path.
                                                                                Assert.Equal(MyPhotoReducedFolder & a.MyImagePath, p.myImagePath)
                                                                                ' The answer for the file dialog is set before the
                                                                                ' button that shows the dialog is clicked.
                                                                                JobsYearTests.AnswerFileDialog(picture)
                                                                                p.btnFromFile.PerformClick()
                                                                                p.btnSelectFile.PerformClick()
                                                                                ' After Select, the ledger form is enabled again and
                                                                                ' shows the loaded 40 by 30 picture.
                                                                                Assert.True(a.Enabled)
                                                                                Assert.Equal(New System.Drawing.Size(40, 30), a.imgLedger.Image.Size)
                                                                            End Sub)
                            ' The image column holds a path relative to MyPhotoReducedFolder, and
                            ' the two joined must name an existing file. The saved value is the
                            ' assertion's message.
                            Dim saved = CStr(Scalar("select image from ledgername where lname=?", "C1 PHOTO TRADERS"))
                            Assert.True(File.Exists(MyPhotoReducedFolder & saved), saved)
                            ' The ledger list shows it with the ledger.
                            ProgramHost.ClickMenu("lededit")
                            Dim list = newLedgerForm(ledIndex)
                            SeekRow(list.DGV, "lname", "C1 PHOTO TRADERS")
                            ' Seeking the row loads its picture into Image1, which must have the
                            ' size of the chosen bitmap.
                            Assert.Equal(New System.Drawing.Size(40, 30), list.Image1.Image.Size)
                            ProgramHost.PressKey(list.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ''' <summary>Opening Balances > Ledger: Enter on the ledger, the amount, Enter, Dr or Cr, Enter.</summary>
    Private Shared Sub GiveOpening(f As ledgeropeningbalanceform, name As String, amount As String, type As String)
        ' GiveOpening expects the opening-balance list to be open and the ledger to be listed
        ' there. SeekRow fails otherwise.
        SeekRow(f.DGV, "lname", name)
        ProgramHost.PressKey(f.DGV, Keys.Enter)
        f.txtOpening.Text = amount
        ' Enter after the amount moves the form on to the Dr or Cr box.
        ProgramHost.TypeKey(f.txtOpening, ChrW(13))
        f.txtOpType.Text = type
        ' Enter after the type completes the opening. For a bill-by-bill ledger it goes on to the
        ' bill boxes, which the caller fills.
        ProgramHost.TypeKey(f.txtOpType, ChrW(13))
    End Sub

    <Fact>
    Public Sub LedgerOpenings_AreSavedAndListed()
        ProgramHost.Run(Sub()
                            ' The trader is Bill By Bill, so its opening must be keyed as bills.
                            ' The store below is On Account, so its opening is only an amount.
                            AddLedger("C4 OPENING TRADERS", "SUNDRY DEBTORS", Sub(a)
                                                                                  a.txtGstin.Text = "27AAACO1234A1Z5"
                                                                                  a.txtMethod.Text = "Bill By Bill"
                                                                              End Sub)
                            AddLedger("C4 OPENING STORES", "SUNDRY CREDITORS", Sub(a) a.txtMethod.Text = "On Account")
                            ProgramHost.ClickMenu("menuLedgerOpening")
                            Dim f = ProgramHost.Forms.ledgeropeningbalanceform
                            ' The trader's opening is 1500 Dr, and the bill keyed next covers it
                            ' in full.
                            GiveOpening(f, "C4 OPENING TRADERS", "1500", "Dr")
                            ' A bill-by-bill ledger's opening is keyed as its bills: number, date, amount, type,
                            ' due days, what is pending and a remark, Enter on each; the line takes all, Save keeps it.
                            Assert.True(f.txtInvNo.Visible)
                            ' The bill is dated 20 days before the financial year starts. Its 30
                            ' due days then put the due date 10 days into the year.
                            Dim billDate = financialyearfrom.AddDays(-20)
                            f.txtInvNo.Text = "C4/17"
                            f.txtDate.Text = Format(billDate, "dd/MM/yyyy")
                            f.txtInvAMt.Text = "1500"
                            f.txtDays.Text = "30"
                            f.txtRemark.Text = "C4 OLD BILL"
                            ' Enter is pressed on every box in its order, including txtInvType,
                            ' txtBalance and txtBalType, which keep what the form put there. The
                            ' last Enter adds the line.
                            For Each box As Control In {f.txtInvNo, f.txtDate, f.txtInvAMt, f.txtInvType, f.txtDays, f.txtBalance, f.txtBalType, f.txtRemark}
                                ProgramHost.PressKey(box, Keys.Enter)
                            Next
                            ' The pending label is the opening less the bills keyed: 1500 - 1500
                            ' gives 0.00.
                            Assert.Equal("0.00", f.lblPending.Text)
                            f.btnOSave.PerformClick()
                            ' The ledger's id is read once, because pendings links bills to their
                            ' ledger by the ord column.
                            Dim id = Scalar("select id from ledgername where lname=?", "C4 OPENING TRADERS")
                            ' Opening bills are stored with invtype 'O'. The bill number lands in
                            ' vcn and the amount in balance.
                            Assert.Equal("C4/17", Scalar("select vcn from pendings where ord=? and invtype='O'", id))
                            Assert.Equal(1500.0, CDbl(Scalar("select balance from pendings where ord=? and invtype='O'", id)))
                            ' The due date is the bill date plus the 30 due days typed in txtDays.
                            Assert.Equal(billDate.AddDays(30), CDate(Scalar("select duedate from pendings where ord=? and invtype='O'", id)))
                            ' An On Account ledger asks for no bills, so GiveOpening's two Enters
                            ' save the 400 Cr opening on their own.
                            GiveOpening(f, "C4 OPENING STORES", "400", "Cr")
                            Assert.Equal(1500.0, CDbl(Scalar("select opening from ledgername where lname=?", "C4 OPENING TRADERS")))
                            Assert.Equal("Dr", Scalar("select optype from ledgername where lname=?", "C4 OPENING TRADERS"))
                            Assert.Equal(400.0, CDbl(Scalar("select opening from ledgername where lname=?", "C4 OPENING STORES")))
                            Assert.Equal("Cr", Scalar("select optype from ledgername where lname=?", "C4 OPENING STORES"))
                            ' "C4 OP" typed on the list: its space only searches, so the stores are found and no row is ticked.
                            For Each c In "C4 OP"
                                ProgramHost.TypeKey(f.DGV, c)
                            Next
                            Assert.Equal("C4 OPENING STORES", CStr(f.DGV.CurrentRow.Cells("lname").Value))
                            ' True.Equals also copes with check cells that hold no value, so rows
                            ' that were never ticked pass as unticked.
                            Assert.DoesNotContain(f.DGV.Rows.Cast(Of DataGridViewRow), Function(r) True.Equals(r.Cells("check").Value))
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            ' The ledger list (Edit Ledger) shows both with their balances.
                            ProgramHost.ClickMenu("lededit")
                            Dim list = newLedgerForm(ledIndex)
                            SeekRow(list.DGV, "lname", "C4 OPENING TRADERS")
                            ' The ledger list shows the opening as the ledger's balance: 1500 in
                            ' balance1 with Dr in baltype1.
                            Assert.Equal(1500.0, CDbl(list.DGV.CurrentRow.Cells("balance1").Value))
                            Assert.Equal("Dr", list.DGV.CurrentRow.Cells("baltype1").Value & "")
                            SeekRow(list.DGV, "lname", "C4 OPENING STORES")
                            ' The store's 400 Cr opening shows the same way on its own row.
                            Assert.Equal(400.0, CDbl(list.DGV.CurrentRow.Cells("balance1").Value))
                            Assert.Equal("Cr", list.DGV.CurrentRow.Cells("baltype1").Value & "")
                            ProgramHost.PressKey(list.DGV, Keys.Escape)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LedgerOpening_AFinanceCompanysBillTakesTheInterestAndDateBoxes()
        ProgramHost.Run(Sub()
                            ' AsCompanyType runs the steps with the company type set to FINANCE
                            ' COMPANY. That type makes the bill line show the interest box.
                            JobsTradeModulesTests.AsCompanyType("FINANCE COMPANY",
                                Sub()
                                    AddLedger("C4 INTEREST TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtMethod.Text = "Bill By Bill")
                                    ProgramHost.ClickMenu("menuLedgerOpening")
                                    Dim f = ProgramHost.Forms.ledgeropeningbalanceform
                                    GiveOpening(f, "C4 INTEREST TRADERS", "2000", "Dr")
                                    ' The bill's line has the interest box after its type; Enter walks through it to the due days.
                                    Assert.True(f.TxtInterest.Visible)
                                    f.txtInvNo.Text = "C4/I1"
                                    ' The bill is dated 25 days before the year starts. 45 due
                                    ' days put its due date 20 days into the year.
                                    Dim billDate = financialyearfrom.AddDays(-25)
                                    f.txtDate.Text = Format(billDate, "dd/MM/yyyy")
                                    f.txtInvAMt.Text = "2000"
                                    f.TxtInterest.Text = "18"
                                    f.txtDays.Text = "45"
                                    ' Enter on the first four boxes is pressed on its own, so the
                                    ' test can check where the focus goes before the interest box.
                                    For Each box As Control In {f.txtInvNo, f.txtDate, f.txtInvAMt, f.txtInvType}
                                        ProgramHost.PressKey(box, Keys.Enter)
                                    Next
                                    ' After the type box, the focus is on the interest box, so the
                                    ' interest is part of the line's order of entry.
                                    Assert.Same(f.TxtInterest, f.ActiveControl)
                                    ' The remaining boxes are walked in order. Enter on the
                                    ' interest box leads on to the due days.
                                    For Each box As Control In {f.TxtInterest, f.txtDays, f.txtBalance, f.txtBalType, f.txtRemark}
                                        ProgramHost.PressKey(box, Keys.Enter)
                                    Next
                                    ' Save writes the bill into pendings, which has no column for the interest: nothing keeps the box's rate.
                                    f.btnOSave.PerformClick()
                                    Dim id = Scalar("select id from ledgername where lname=?", "C4 INTEREST TRADERS")
                                    ' The bill date comes back in ddate, and the due date is 45
                                    ' days after it.
                                    Assert.Equal(billDate, CDate(Scalar("select ddate from pendings where ord=? and vcn='C4/I1'", id)))
                                    Assert.Equal(billDate.AddDays(45), CDate(Scalar("select duedate from pendings where ord=? and vcn='C4/I1'", id)))
                                    ' The saved balance is the bill's full 2000, as nothing of it
                                    ' has been settled.
                                    Assert.Equal(2000.0, CDbl(Scalar("select balance from pendings where ord=? and vcn='C4/I1'", id)))
                                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                                End Sub)
                        End Sub)
    End Sub

    ' Ledger Opening in a company without openings (a second company, made as the sync tests make it): F10 lists
    ' the ledgers with an opening, none; F10 again lists them all, and Escape on the empty list closes the screen.
    <Fact>
    Public Sub LedgerOpening_NoOpenings_F10ListsNoneAndEscapeCloses()
        ProgramHost.Run(Sub()
                            ' A second company is made and opened, so the opening screen works on
                            ' ledgers that have no openings at all.
                            JobsSyncTests.MakeHeadOffice()
                            JobsSyncTests.OpenCompany(JobsSyncTests.hoId)
                            Try
                                ProgramHost.ClickMenu("menuLedgerOpening")
                                Dim f = ProgramHost.Forms.ledgeropeningbalanceform
                                ' The full row count is kept so that the second F10 can be checked
                                ' against it.
                                Dim all = f.DGV.Rows.Count
                                ProgramHost.PressKey(f.DGV, Keys.F10)
                                ' With no ledger holding an opening, the openings-only list is
                                ' empty.
                                Assert.Equal(0, f.DGV.Rows.Count)
                                ProgramHost.PressKey(f.DGV, Keys.F10)
                                Assert.Equal(all, f.DGV.Rows.Count)
                                ' A third F10 empties the list again, so the Escape that follows
                                ' is pressed on a list with no rows.
                                ProgramHost.PressKey(f.DGV, Keys.F10)
                                ProgramHost.PressKey(f.DGV, Keys.Escape)
                                Assert.False(f.Visible)
                                ' Closing the screen gives control back to the main form, which
                                ' must be enabled again.
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Finally
                                ' The second company is dropped in Finally, even if a step above
                                ' failed.
                                JobsSyncTests.DropHeadOffice()
                            End Try
                        End Sub)
    End Sub

    ''' <summary>Item group add: the name, the HSN/SAC code, Enter and the "Save Group" question (Yes).</summary>
    Friend Shared Sub AddItemGroup(name As String)
        ProgramHost.ClickMenu("groupaddmenu")
        Dim g = ProgramHost.Forms.newgroupform
        g.txtGroupName.Text = name
        ' Every group made here gets the same HSN/SAC code.
        g.txtHSNSAC.Text = "1701"
        ' Enter after the code saves the group.
        ProgramHost.TypeKey(g.txtHSNSAC, ChrW(13))
        ' Escape in the name box leaves the group form, ready for the next menu click.
        ProgramHost.PressKey(g.txtGroupName, Keys.Escape)
    End Sub

    ''' <summary>Item add: the boxes, the group picked in its list, Enter on the last box and Yes.</summary>
    Private Shared Sub AddItem(name As String, group As String, mrp As String)
        ProgramHost.ClickMenu("itemadd")
        Dim f = ProgramHost.Forms.itemeditform
        f.txtItemName.Text = name
        ' Packing and purchase rate are the same for every item made here; only the name, group
        ' and M.R.P. vary.
        f.txtPacking.Text = "1KG"
        f.txtMRP.Text = mrp
        f.txtPRate.Text = "40"
        f.txtGroup.Focus()
        ' The Enter is pressed on the form itself while the group box has the focus, and it opens
        ' the item group list.
        ProgramHost.PressKey(f, Keys.Enter)
        Dim list = ProgramHost.Forms.ItemGroupListForm
        ' Item groups are listed by their name in the sname column.
        SeekRow(list.DGV, "sname", group)
        ProgramHost.PressKey(list.DGV, Keys.Enter)
        ' Enter on the last box ends the entry and brings up the save panel, which is asserted
        ' before Yes.
        f.txtRemark2.Focus()
        ProgramHost.PressKey(f, Keys.Enter)
        Assert.True(f.panelSave.Visible)
        f.btnSaveYes.PerformClick()
        ' The form is closed directly after the save, so the next AddItem starts from the menu
        ' again.
        f.Close()
    End Sub

    <Fact>
    Public Sub ItemGroupAdd_IsSaved()
        ProgramHost.Run(Sub()
                            AddItemGroup("D2 SWEETS")
                            ' Exactly one GROUP row with the name must exist, so a second save of
                            ' the same group would also fail here.
                            Assert.Equal(1, CInt(Scalar("select count(*) from supportall where sgcode='GROUP' and sname=?", "D2 SWEETS")))
                        End Sub)
    End Sub

    <Fact>
    Public Sub ItemAdd_IsSavedUnderItsGroup()
        ProgramHost.Run(Sub()
                            AddItemGroup("D1 GROCERY")
                            AddItem("D1 SUGAR 1KG", "D1 GROCERY", "45")
                            ' The M.R.P. typed as "45" is stored as a number in items.mrp.
                            Assert.Equal(45.0, CDbl(Scalar("select mrp from items where billname=?", "D1 SUGAR 1KG")))
                            ' The item's gcode must equal the code of its group's supportall row.
                            ' Both sides are compared as text, after "" is appended to each.
                            Assert.Equal(Scalar("select code from supportall where sgcode='GROUP' and sname=?", "D1 GROCERY") & "",
                                         Scalar("select gcode from items where billname=?", "D1 SUGAR 1KG") & "")
                        End Sub)
    End Sub

    <Fact>
    Public Sub ItemList_LoadsInTheBackgroundAndFindsAndFiltersItems()
        ProgramHost.Run(Sub()
                            AddItemGroup("D1 LIST GROUP")
                            AddItem("D1 LIST TEA", "D1 LIST GROUP", "50")
                            AddItem("D1 LIST COFFEE", "D1 LIST GROUP", "80")
                            ' Items not read yet (as while the start-up loader runs): the list reads them on its worker.
                            item_module.itemDtFind = Nothing
                            ProgramHost.ClickMenu("itemedit")
                            Dim list = newItemListForm(ifIndex)
                            ' The rows arrive from the worker, so the test waits until at least
                            ' one is listed before it types.
                            ProgramHost.WaitFor(Function() list.DGV.Rows.Count > 0, "the item list's background load")
                            ' "D1 LIST C" tells COFFEE from TEA, so the search lands on COFFEE.
                            For Each c In "D1 LIST C"
                                ProgramHost.TypeKey(list.DGV, c)
                            Next
                            Assert.Equal("D1 LIST COFFEE", CStr(list.DGV.CurrentRow.Cells("billname").Value))
                            ' Filter (F7): the name anywhere, packing and M.R.P. not required, Enter on each.
                            Click(list.LblFilterCmd)
                            Assert.True(list.txtNameType.Visible)
                            ' Enter on the name-type box takes its value for the filter and moves
                            ' on to the name box.
                            ProgramHost.PressKey(list.txtNameType, Keys.Enter)
                            list.txtName.Text = "LIST TEA"
                            ' Enter on the name, packing and M.R.P. boxes in turn applies the
                            ' filter. Only names containing "LIST TEA" stay.
                            For Each box In {list.txtName, list.txtPackType, list.txtMRPType}
                                ProgramHost.PressKey(box, Keys.Enter)
                            Next
                            ' The list must hold TEA alone, in one row.
                            Assert.Equal({"D1 LIST TEA"}, list.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("billname").Value)))
                            ' After the filter is applied, the grid is enabled again for the user.
                            Assert.True(list.DGV.Enabled)
                            Click(list.LblClose)
                            Assert.False(list.Visible)
                        End Sub)
    End Sub

    <Fact>
    Public Sub PriceList_IsShownAndExported()
        ProgramHost.RunDayFirst(Sub()
                                    AddItemGroup("E1 BEVERAGES")
                                    AddItem("E1 TEA 250G", "E1 BEVERAGES", "120")
                                    ' Grant(10) sets place 10 of the user's pow1 rights before the
                                    ' price list opens.
                                    Grant(10)
                                    ProgramHost.ClickMenu("menuPriceListAllItem")
                                    Dim f = ProgramHost.Forms.RateListform
                                    SeekRow(f.DGV, "billname", "E1 TEA 250G")
                                    ' Every row starts ticked; Ctrl+P opens the lists' menu, A the company-wise list, then Export.
                                    ProgramHost.TypeKey(f.DGV, ChrW(16))
                                    ' A on the print menu chooses the company-wise list, whose
                                    ' export is checked below.
                                    ProgramHost.PressKey(f.DGV_Print, Keys.A)
                                    Dim reports = Path.Combine(My.Application.Info.DirectoryPath, "Reports")
                                    ' The report folder's files are listed before the export, so
                                    ' the new workbook can be told apart from older ones.
                                    Dim before = Directory.GetFiles(reports)
                                    f.btnExport.PerformClick()
                                    ' Except leaves only the files the export made. Single
                                    ' requires exactly one new file matching the pattern.
                                    Dim book = Directory.GetFiles(reports, "Ledger_PriceList_*.xls").Except(before).Single()
                                    Using pkg As New ExcelPackage(New FileInfo(book))
                                        Dim sheet = pkg.Workbook.Worksheets(1)
                                        ' The item's row is the only row whose second column holds
                                        ' its name. Single fails on a missing or repeated item.
                                        Dim row = Enumerable.Range(1, sheet.Dimension.End.Row).Single(Function(r) CStr(sheet.Cells(r, 2).Value) = "E1 TEA 250G")
                                        ' The item's group heads it; then packing, M.R.P. and rate.
                                        Assert.Equal("E1 BEVERAGES", CStr(sheet.Cells(row - 1, 2).Value))
                                        ' The fourth column of the item's row is the M.R.P., 120
                                        ' as typed in AddItem.
                                        Assert.Equal(120.0, CDbl(sheet.Cells(row, 4).Value))
                                    End Using
                                    ' The fourth format's export in its save-only mode, while another spreadsheet program runs: that
                                    ' one runs on (before the mend every process named EXCEL was ended).
                                    Assert.True(OtherExcelOutlives(Sub() f.priceList_Format4_export("")))
                                    f.Close()
                                    ' After the direct Close, the test enables the main form
                                    ' itself, so that later menu clicks work.
                                    ProgramHost.Forms.mainform.Enabled = True
                                End Sub)
    End Sub

    ''' <summary>Runs the export while another spreadsheet program (a process named EXCEL, started before) runs; tells
    ''' whether that program still runs after it.</summary>
    Friend Shared Function OtherExcelOutlives(export As Action) As Boolean
        ' A fresh folder with a GUID in its name keeps the fake program apart from other runs.
        Dim folder = Path.Combine(Path.GetTempPath(), "other-excel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim exe = Path.Combine(folder, "EXCEL")
        ' The system's sleep program is copied under the name EXCEL, so the process started from
        ' it is named EXCEL. WaitForExit makes sure the copy is finished before it is started.
        Diagnostics.Process.Start("cp", "/bin/sleep """ & exe & """").WaitForExit()
        ' Started with 600, the copy sleeps for ten minutes, far longer than the export takes, so
        ' it only stops early if something ends it.
        Dim other = Diagnostics.Process.Start(exe, "600")
        Try
            export()
            ' A short pause lets any kill issued by the export take effect before the check.
            Threading.Thread.Sleep(200)
            ' True means the process named EXCEL survived the export.
            Return Not other.HasExited
        Finally
            ' The fake program is killed if it still runs, and the folder is removed, whatever the
            ' export did.
            If Not other.HasExited Then other.Kill()
            Directory.Delete(folder, True)
        End Try
    End Function

    <Fact>
    Public Sub PriceList_RatesOfTwoItemsAreSaved()
        ProgramHost.Run(Sub()
                            AddItemGroup("E1 RATES GROUP")
                            AddItem("E1 RATE SOAP", "E1 RATES GROUP", "30")
                            AddItem("E1 RATE OIL", "E1 RATES GROUP", "90")
                            Grant(10)
                            ProgramHost.ClickMenu("menuPriceListAllItem")
                            Dim f = ProgramHost.Forms.RateListform
                            ' Enter on the item opens its rates; the new rate A, PageDown saves.
                            For Each item In {({"E1 RATE SOAP", "28"}), ({"E1 RATE OIL", "85"})}
                                SeekRow(f.DGV, "billname", item(0))
                                ' Enter on the item opens its rate boxes.
                                ProgramHost.PressKey(f.DGV, Keys.Enter)
                                ' The test waits until the current row is back on the item Enter
                                ' was pressed on, before typing the rate into it.
                                ProgramHost.WaitFor(Function() CStr(f.DGV.CurrentRow.Cells("billname").Value) = item(0), "the row Enter was pressed on")
                                f.txtArate.Text = item(1)
                                ' PageDown in the rate A box saves the rate to items.ratea.
                                ProgramHost.PressKey(f.txtArate, Keys.PageDown)
                            Next
                            Assert.Equal(28.0, CDbl(Scalar("select ratea from items where billname=?", "E1 RATE SOAP")))
                            Assert.Equal(85.0, CDbl(Scalar("select ratea from items where billname=?", "E1 RATE OIL")))
                            ' Stock kept in batches: F4 offers the item's register (the period, Accept: its ledger) and its batches.
                            Dim was = setupmodule.Setting.Askbatch
                            setupmodule.Setting.Askbatch = "Y"
                            Try
                                ' F4 works on the current row, which the loop left on E1 RATE OIL.
                                ' That is why the ledger below must be OIL's.
                                ProgramHost.PressKey(f.DGV, Keys.F4)
                                f.btnRegister.PerformClick()
                                ' Accept on the period opens the item's ledger,
                                ' newSingleItemLedgerForm at silIndex.
                                f.btnAccept.PerformClick()
                                Dim led = newSingleItemLedgerForm(silIndex)
                                Assert.Equal("E1 RATE OIL", led.myItemName)
                                led.Close()
                                ' After the ledger is closed, the test enables the price list
                                ' again itself before the second F4.
                                f.Enabled = True
                                ProgramHost.PressKey(f.DGV, Keys.F4)
                                f.btnBatchDetail.PerformClick()
                                ' Batch Detail opens Batchform for the item. Escape on its grid
                                ' must leave the price list enabled.
                                Assert.True(ProgramHost.Forms.Batchform.Visible)
                                ProgramHost.PressKey(ProgramHost.Forms.Batchform.DGV, Keys.Escape)
                                Assert.True(f.Enabled)
                            Finally
                                setupmodule.Setting.Askbatch = was
                            End Try
                            ' The close label leaves the list as Escape does.
                            Click(f.LblClose)
                            Assert.False(f.Visible)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    ''' <summary>
    ''' A single-vision lens in stock in two batches (the eyes), R at Sph -1.00 Cyl -0.50 (3) and L at Sph -1.25 Cyl 0 (2), as
    ''' the optical batch entry saves them, in its matrix: an optical company (its type) with the power matrix (SetUps), stock
    ''' kept in batches, in one store; Inventories > Whole Total Stock, F4 on the lens, Matrix; Escape back after the work.
    ''' </summary>
    Private Shared Sub OpticalMatrix(prefix As String, work As Action(Of OpticalMatirxForm))
        ' Group and item names carry the caller's prefix, so each test that uses this helper gets
        ' its own lens.
        AddItemGroup(prefix & " LENSES")
        AddItem(prefix & " LENS SV", prefix & " LENSES", "500")
        ' The new item's code links its batches in probat.
        Dim code = Scalar("select code from items where billname=?", prefix & " LENS SV")
        ' The item is made a single-vision lens with opening and balance 5, the total of the two
        ' batches: 3 + 2.
        JetTestDb.Run(connectionString, "update items set secondtype='SINGLE VISION',opening=5,balance=5 where code=?", code)
        ' The batch numbers R and L stand for the eyes. The powers are stored as text, and axis
        ' and add are left empty.
        JetTestDb.Run(connectionString, "insert into probat(code,batchno,sph,cyl,axis,addd,balance,b_d,o_d) values(?,'R','-1.00','-0.50','','',3,0,0)", code)
        JetTestDb.Run(connectionString, "insert into probat(code,batchno,sph,cyl,axis,addd,balance,b_d,o_d) values(?,'L','-1.25','0','','',2,0,0)", code)
        ' The item list's Refresh reads the items again.
        ProgramHost.ClickMenu("itemedit")
        Dim list = newItemListForm(ifIndex)
        ' Refresh makes the item list read the items again, so the changes written straight to the
        ' database are seen. The list is then closed.
        Click(list.LblRefreshCmd)
        Click(list.LblClose)
        ' The four settings and comptype are kept in one array, whose order must match the restore
        ' in Finally.
        Dim was = {setupmodule.Setting.Askbatch, setupmodule.Setting.MaintainStockItems, setupmodule.Setting.Store, setupmodule.Setting.OpticalPowerMatrix, comptype}
        setupmodule.Setting.Askbatch = "Y" : setupmodule.Setting.MaintainStockItems = "Y" : setupmodule.Setting.Store = "01"
        ' Appending " OPTICAL" to comptype makes the company optical for the steps below. The old
        ' value comes back in Finally.
        setupmodule.Setting.OpticalPowerMatrix = "Y" : comptype = comptype & " OPTICAL"
        Try
            ProgramHost.ClickMenu("WholeTotalStockMenu")
            Dim s = ProgramHost.Forms.StockStatusForm
            SeekRow(s.DGV, "billname", prefix & " LENS SV")
            ProgramHost.PressKey(s.DGV, Keys.F4)
            ' F4 on the lens opens its choices, and Matrix opens OpticalMatirxForm on the lens.
            s.btnMatrix.PerformClick()
            Dim m = ProgramHost.Forms.OpticalMatirxForm
            Assert.True(m.Visible)
            ' The caller's work runs on the open matrix. Escape on it afterwards must close the
            ' matrix and leave the stock list enabled.
            work(m)
            ProgramHost.PressKey(m.DGV, Keys.Escape)
            Assert.False(m.Visible)
            Assert.True(s.Enabled)
            ' Escape on the stock list closes it before the settings are restored.
            ProgramHost.PressKey(s.DGV, Keys.Escape)
        Finally
            setupmodule.Setting.Askbatch = was(0) : setupmodule.Setting.MaintainStockItems = was(1) : setupmodule.Setting.Store = was(2)
            setupmodule.Setting.OpticalPowerMatrix = was(3) : comptype = was(4)
            ' The batches go, so that the order form's ranges meet only their own lenses.
            JetTestDb.Run(connectionString, "delete from probat where code=?", code)
        End Try
    End Sub

    ''' <summary>The matrix's cell of a sphere and eye (a row) under a cylinder (the power heading row).</summary>
    Private Shared Function MatrixCell(m As OpticalMatirxForm, sph As String, eye As String, cyl As String) As Object
        ' Row 0 is the heading row of cylinders. The column is the single one whose heading text
        ' equals cyl, and Single fails on none or many.
        Dim col = m.DGV.Columns.Cast(Of DataGridViewColumn).Single(Function(c) CStr(m.DGV.Rows(0).Cells(c.Index).Value) = cyl).Index
        ' The row is the single one matching both the sphere and the eye. For "-1.00", "R" and
        ' "-0.50" it is the R batch's cell, holding 3.
        Return m.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("sph").Value) = sph AndAlso CStr(r.Cells("eye").Value) = eye).Cells(col).Value
    End Function

    <Fact>
    Public Sub OpticalMatrix_ShowsTheStockOfTwoPowers()
        ProgramHost.Run(Sub()
                            OpticalMatrix("K1", Sub(m)
                                                    ' The R batch shows its 3 pieces under Sph -1.00 and
                                                    ' Cyl -0.50.
                                                    Assert.Equal(3.0, CDbl(MatrixCell(m, "-1.00", "R", "-0.50")))
                                                    ' The L batch's cylinder was stored as "0", and its
                                                    ' 2 pieces appear under the +0.00 heading.
                                                    Assert.Equal(2.0, CDbl(MatrixCell(m, "-1.25", "L", "+0.00")))
                                                    ' Range: the sphere from -1.50, the right eye only (Space on the eye box), Enter on each box, Yes.
                                                    Click(m.BtnRange)
                                                    ' The range starts at the lowest sphere in stock,
                                                    ' -1.25, before the test widens it.
                                                    Assert.Equal("-1.25", m.txtSphFrom.Text)
                                                    m.txtSphFrom.Text = "-1.50"
                                                    ' Each space changes the eye choice. Two spaces from
                                                    ' the form's start reach RIGHT ONLY.
                                                    ProgramHost.TypeKey(m.TxtEyeBoth, " "c)
                                                    ProgramHost.TypeKey(m.TxtEyeBoth, " "c)
                                                    Assert.Equal("RIGHT ONLY", m.TxtEyeBoth.Text)
                                                    ProgramHost.PressKey(m.TxtEyeBoth, Keys.PageDown)
                                                    m.btnPowerSaveYes.PerformClick()
                                                    ' After the range is saved, the first three rows
                                                    ' under the heading run from the typed -1.50 up to
                                                    ' -1.00 in steps of 0.25.
                                                    Assert.Equal({"-1.50", "-1.25", "-1.00"}, m.DGV.Rows.Cast(Of DataGridViewRow).Skip(1).Take(3).Select(Function(r) CStr(r.Cells("sph").Value)))
                                                    ' With RIGHT ONLY, each of those three rows is the
                                                    ' right eye's.
                                                    Assert.All(m.DGV.Rows.Cast(Of DataGridViewRow).Skip(1).Take(3), Sub(r) Assert.Equal("R", CStr(r.Cells("eye").Value)))
                                                End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub OpticalMatrix_ImportsTheQuantitiesOfAWorkbook()
        ProgramHost.Run(Sub()
                            ' A workbook laid out as the matrix: sph, eye, then the cylinders across, one row an eye.
                            Dim book = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "K1MATRIX.xls")
                            Using pkg As New ExcelPackage()
                                ' The sheet POWERS has a heading row with the cylinders across it,
                                ' and then one row for each eye of Sph -1.00.
                                pkg.Workbook.Worksheets.Add("POWERS").Cells("A1").LoadFromArrays({New Object() {"sph", "eye", "-0.50", "+0.00"}, New Object() {"-1.00", "R", 4, 0}, New Object() {"-1.00", "L", 1, 6}})
                                pkg.SaveAs(New FileInfo(book))
                            End Using
                            OpticalMatrix("K1 IMP", Sub(m)
                                                        ' Import: the workbook in its file dialog, its sheet offered, Import.
                                                        JobsYearTests.AnswerFileDialog(book)
                                                        m.btnImport.PerformClick()
                                                        Assert.True(m.panelImport.Visible)
                                                        ' The sheet is offered under its Jet name, the sheet
                                                        ' name followed by "$".
                                                        Assert.Equal("POWERS$", m.txtSheet.Text)
                                                        m.btnImpSheet.PerformClick()
                                                        Assert.False(m.panelImport.Visible)
                                                        ' The workbook's 4 replaces the R batch's 3 in the
                                                        ' matrix.
                                                        Assert.Equal(4.0, CDbl(MatrixCell(m, "-1.00", "R", "-0.50")))
                                                        ' Cells that the workbook fills are taken from it: 1
                                                        ' under -0.50 and 6 under +0.00 for the left eye.
                                                        Assert.Equal(1.0, CDbl(MatrixCell(m, "-1.00", "L", "-0.50")))
                                                        Assert.Equal(6.0, CDbl(MatrixCell(m, "-1.00", "L", "+0.00")))
                                                        ' The L batch at Sph -1.25 is not in the workbook
                                                        ' and keeps its 2.
                                                        Assert.Equal(2.0, CDbl(MatrixCell(m, "-1.25", "L", "+0.00")))
                                                    End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub TotalStock_InsertSetsTheBalanceAndKeepsPurchasesAndSales()
        ProgramHost.Run(Sub()
                            AddItemGroup("K1 INS GROUP")
                            AddItem("K1 INS RICE", "K1 INS GROUP", "60")
                            Dim code = Scalar("select code from items where billname=?", "K1 INS RICE")
                            ' Opening 10, purchases 5 and sales 3 give the stored balance 12. The
                            ' Insert below must keep the purchases and sales while it changes the
                            ' balance.
                            JetTestDb.Run(connectionString, "update items set opening=10,b_y=5,o_y=3,balance=12 where code=?", code)
                            ' The user's powers are read again before the stock list is opened.
                            UserPowerModule.power()
                            Dim was = {setupmodule.Setting.Askbatch, setupmodule.Setting.MaintainStockItems, setupmodule.Setting.Store}
                            ' With stock not in batches, Insert edits the item's stock directly,
                            ' in a single store.
                            setupmodule.Setting.Askbatch = "N" : setupmodule.Setting.MaintainStockItems = "Y" : setupmodule.Setting.Store = "01"
                            Try
                                ' Opening 10, purchases 5, sales 3, balance 12; Insert, 20, Enter: opening 18, balance 20
                                ' (the balance was written as 8 - 5 + 3 = 6, and the grid's opening as 0).
                                ProgramHost.ClickMenu("WholeTotalStockMenu")
                                Dim s = ProgramHost.Forms.StockStatusForm
                                SeekRow(s.DGV, "billname", "K1 INS RICE")
                                ' Insert on the item's row shows the stock box for the new
                                ' balance.
                                ProgramHost.PressKey(s.DGV, Keys.Insert)
                                Assert.True(s.txtStock.Visible)
                                s.txtStock.Text = "20"
                                ProgramHost.PressKey(s.txtStock, Keys.Enter)
                                ' The opening is worked back from the new balance: 20 - 5
                                ' purchases + 3 sales gives 18.
                                Assert.Equal(18.0, CDbl(Scalar("select opening from items where code=?", code)))
                                Assert.Equal(20.0, CDbl(Scalar("select balance from items where code=?", code)))
                                ' The grid's op and bal cells show the same 18 and 20 as the
                                ' database.
                                Assert.Equal(18.0, Val(s.DGV.CurrentRow.Cells("op").Value & ""))
                                Assert.Equal(20.0, Val(s.DGV.CurrentRow.Cells("bal").Value & ""))
                                ProgramHost.PressKey(s.DGV, Keys.Escape)
                            Finally
                                setupmodule.Setting.Askbatch = was(0) : setupmodule.Setting.MaintainStockItems = was(1) : setupmodule.Setting.Store = was(2)
                                ' The item and its group are deleted in Finally, so the rice does
                                ' not stay in the data.
                                JetTestDb.Run(connectionString, "delete from items where code=?", code)
                                JetTestDb.Run(connectionString, "delete from supportall where sgcode='GROUP' and sname=?", "K1 INS GROUP")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub TotalStock_StatementByCompanyNameRuns()
        ProgramHost.RunDayFirst(Sub()
                            AddItemGroup("K1 STM GROUP")
                            AddItem("K1 STM RICE", "K1 STM GROUP", "60")
                            Dim was = {setupmodule.Setting.Askbatch, setupmodule.Setting.MaintainStockItems, setupmodule.Setting.Store}
                            setupmodule.Setting.Askbatch = "N" : setupmodule.Setting.MaintainStockItems = "Y" : setupmodule.Setting.Store = "01"
                            Try
                                ' Whole Total Stock, Ctrl+P, STOCK STATEMENT sorted on COMPANY NAME to PREVIEW, Accept: back on
                                ' the list (the company's lookup read the row of its own loop before it was set, and threw).
                                ProgramHost.ClickMenu("WholeTotalStockMenu")
                                Dim s = ProgramHost.Forms.StockStatusForm
                                ' ControlKey and then P are pressed as two keys, to open the print
                                ' options.
                                ProgramHost.PressKey(s.DGV, Keys.ControlKey)
                                ProgramHost.PressKey(s.DGV, Keys.P)
                                s.cmbReportType.SelectedItem = "STOCK STATEMENT"
                                s.cmbIndex.SelectedItem = "COMPANY NAME"
                                ' The report covers today alone, typed as day-month-year in both
                                ' date boxes.
                                s.txtRepDateFrom.Text = Format(Today, "dd-MM-yyyy") : s.txtRepDateTo.Text = s.txtRepDateFrom.Text
                                s.cmbReportTo.SelectedItem = "PREVIEW"
                                ' Accept makes the statement in preview, sorted on company name.
                                s.btnPrintAccept.PerformClick()
                                ' The statement returns to an enabled list, so it ran to its end
                                ' without throwing.
                                Assert.True(s.DGV.Enabled)
                                ProgramHost.PressKey(s.DGV, Keys.Escape)
                            Finally
                                setupmodule.Setting.Askbatch = was(0) : setupmodule.Setting.MaintainStockItems = was(1) : setupmodule.Setting.Store = was(2)
                                JetTestDb.Run(connectionString, "delete from items where billname=?", "K1 STM RICE")
                                JetTestDb.Run(connectionString, "delete from supportall where sgcode='GROUP' and sname=?", "K1 STM GROUP")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub BatchValueStock_ColumnsFitTheFormWithExpiryOn()
        ProgramHost.Run(Sub()
                            AddItemGroup("K1 EXP GROUP")
                            AddItem("K1 EXP SYRUP", "K1 EXP GROUP", "90")
                            Dim code = Scalar("select code from items where billname=?", "K1 EXP SYRUP")
                            ' One batch, E1, with 4 in stock at a last purchase rate of 50 gives
                            ' the valuation a row to lay out.
                            JetTestDb.Run(connectionString, "insert into probat(code,batchno,opening,balance,lprate) values(?,'E1',4,4,50)", code)
                            Dim was = {setupmodule.Setting.Askbatch, setupmodule.Setting.MaintainStockItems, setupmodule.Setting.Store, setupmodule.Setting.AskExp, setupmodule.Setting.GroupWiseStockStatus}
                            setupmodule.Setting.MaintainStockItems = "Y" : setupmodule.Setting.Store = "01" : setupmodule.Setting.AskExp = "Y" : setupmodule.Setting.GroupWiseStockStatus = "N"
                            Try
                                ' Valuation > Batch Stock of the group, OK, with batches off and on (the spare width is shared out
                                ' two ways): the Amount column ends inside the form (the batch column took the expiry's 70 px twice).
                                For Each askBatch In {"N", "Y"}
                                    setupmodule.Setting.Askbatch = askBatch
                                    ProgramHost.ClickMenu("ValuationBatchStockMenu")
                                    ' The valuation menu first asks for the group. Enter on it
                                    ' opens the stock form.
                                    SeekRow(ProgramHost.Forms.ItemGroupListForm.DGV, "sname", "K1 EXP GROUP")
                                    ProgramHost.PressKey(ProgramHost.Forms.ItemGroupListForm.DGV, Keys.Enter)
                                    Dim s = ProgramHost.Forms.StockStatusForm
                                    s.btnValueOk.PerformClick()
                                    ' The Amount label's right edge and the form's width are read
                                    ' before Escape closes the form.
                                    Dim right = s.lblAmount.Right, width = s.Width
                                    ProgramHost.PressKey(s.DGV, Keys.Escape)
                                    ' The message gives the Askbatch value and both measures, so a
                                    ' failure shows which layout overflowed and by how much.
                                    Assert.True(right <= width, "Askbatch " & askBatch & ": Amount ends at " & right & " on a form " & width & " wide")
                                Next
                            Finally
                                setupmodule.Setting.Askbatch = was(0) : setupmodule.Setting.MaintainStockItems = was(1) : setupmodule.Setting.Store = was(2)
                                setupmodule.Setting.AskExp = was(3) : setupmodule.Setting.GroupWiseStockStatus = was(4)
                                JetTestDb.Run(connectionString, "delete from probat where code=?", code)
                                JetTestDb.Run(connectionString, "delete from items where code=?", code)
                                JetTestDb.Run(connectionString, "delete from supportall where sgcode='GROUP' and sname=?", "K1 EXP GROUP")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub OrderForm_LabelsOfTheLensesInTheRangesArePrinted()
        ProgramHost.Run(Sub()
                            AddItemGroup("M5 LENSES")
                            AddItem("M5 LENS SV", "M5 LENSES", "400")
                            ' The lens in three batches of their powers, as the batch entry saves them.
                            Dim code = Scalar("select code from items where billname=?", "M5 LENS SV")
                            ' R1 and L1 fall inside the ranges typed below. R2, at Sph -3.00 and
                            ' Cyl -2.00, falls outside both.
                            For Each p In {({"R1", "-1.00", "-0.50"}), ({"L1", "-1.25", "0"}), ({"R2", "-3.00", "-2.00"})}
                                JetTestDb.Run(connectionString, "insert into probat(code,batchno,sph,cyl,axis,addd,mrp,balance) values(?,?,?,?,'','',400,1)", code, p(0), p(1), p(2))
                            Next
                            ' The item list's Refresh reads the items again; the label printer (port 11, set up on SetUps > Printer Setups) and a
                            ' printer-command label format, as in JobsExportsTests.NewLabelFormat_PrintsLabelsOfTwoItems.
                            ProgramHost.ClickMenu("itemedit")
                            ' Refresh makes the list read the items again, so the batches written
                            ' directly are seen.
                            Click(newItemListForm(ifIndex).LblRefreshCmd)
                            Click(newItemListForm(ifIndex).LblClose)
                            ' SetUpPrinter returns the printer's name, which the spool files are
                            ' named after below.
                            Dim printer = JobsSessionTests.SetUpPrinter(11)
                            Dim c = JobsExportsTests.NewFormat(Keys.E, "M5 LENS LABEL")
                            JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String) From {{9, "P"}, {11, "11"}})
                            ' The label format's part B prints one text line and a print command.
                            ' The text takes a field from the batch list.
                            Dim ed = JobsExportsTests.PartLines(c, "B", {"TEXT 10,10,""3"",0,1,1,""[BI_PROD.20]""", "PRINT 1"})
                            ' ChrW(19) is the character that Ctrl+S types, sent into the format's
                            ' editor before the formats are closed.
                            ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
                            JobsExportsTests.CloseFormats(c)
                            ' Rates kept in batches: the list shows each batch with its powers.
                            Dim was = setupmodule.Setting.RatesFrom
                            ' RatesFrom is set to "B" so that the list shows each batch with its
                            ' powers. The old value comes back in Finally.
                            setupmodule.Setting.RatesFrom = "B"
                            Try
                                ' Inventories > Order Form: the Sph and Cyl ranges (start, end), Enter on each box, Order.
                                ProgramHost.ClickMenu("menuOrderForm")
                                Dim b = ProgramHost.Forms.BarcodePrintForm
                                b.txtSphStart.Text = "-1.25" : b.txtSph.Text = "-1.00"
                                b.txtCylStart.Text = "-0.50" : b.txtCyl.Text = "0"
                                ' Enter on each of the four range boxes takes the typed start and
                                ' end for sphere and cylinder.
                                For Each box In {b.txtSphStart, b.txtSph, b.txtCylStart, b.txtCyl}
                                    ProgramHost.PressKey(box, Keys.Enter)
                                Next
                                b.btnOrderGrid.PerformClick()
                                ' Only rows ticked in the check column are counted, and their
                                ' batch names are sorted. Exactly L1 and R1 must be ticked.
                                Assert.Equal({"L1", "R1"}, b.DGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells("check").Value = True).Select(Function(r) CStr(r.Cells("batch").Value)).OrderBy(Function(x) x))
                                ' The selected quantity is 2: one piece from each ticked batch.
                                Assert.Equal("2", b.lblSelQty.Text)
                                Assert.False(b.panelOrder.Visible)
                                ' Ctrl+P, the format, from label 1, Print: one label of each lens to the printer.
                                ProgramHost.TypeKey(b.DGV, ChrW(16))
                                b.txtFormat.Text = "M5 LENS LABEL" : b.txtLabelNo.Text = "1"
                                ' The time mark is one second back, so a spool file written in the
                                ' same second as the print is still found.
                                Dim since = Date.UtcNow.AddSeconds(-1)
                                b.btnPrint.PerformClick()
                                Dim spool = Path.Combine(Directory.GetCurrentDirectory(), "spool")
                                ' Exactly one spool file for this printer must have been written
                                ' since the mark.
                                Dim sent = File.ReadAllText(Directory.GetFiles(spool, printer & "-*.prn").Single(Function(f) File.GetLastWriteTimeUtc(f) >= since))
                                ' The item's quoted name appears twice in what was sent: one label
                                ' for each ticked lens.
                                Assert.Equal(2, Text.RegularExpressions.Regex.Matches(sent, """M5 LENS SV""").Count)
                                b.btnQuit.PerformClick()
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Finally
                                setupmodule.Setting.RatesFrom = was
                            End Try
                        End Sub)
    End Sub

    ''' <summary>Opening Balances > Stock Opening with one store (Setups > GENERAL "Store" 01: no store list) and
    ''' stock kept in batches or not (Setups > BATCH "Askbatch"); both settings are put back after. The user's powers
    ''' are read again as the next login reads them: the first login of a new install reads them before the structure
    ''' update writes their defaults, and a new batch is then refused (no Item Add right).</summary>
    Friend Shared Sub StockOpening(askBatch As String, work As Action(Of ItemOpeningBalanceForm))
        ' Reading the powers first gives the rights this screen needs, as the next login would
        ' give them.
        UserPowerModule.power()
        ' Store and Askbatch are kept in that order, and the Finally puts them back in the same
        ' order.
        Dim was = {setupmodule.Setting.Store, setupmodule.Setting.Askbatch}
        setupmodule.Setting.Store = "01"
        setupmodule.Setting.Askbatch = askBatch
        Try
            ProgramHost.ClickMenu("menuStockOpening")
            ' The caller's work runs on the stock-opening form that the menu opened.
            work(ProgramHost.Forms.ItemOpeningBalanceForm)
        Finally
            setupmodule.Setting.Store = was(0)
            setupmodule.Setting.Askbatch = was(1)
        End Try
    End Sub

    <Fact>
    Public Sub StockOpening_IsSavedForTheItemEntered()
        ProgramHost.Run(Sub()
                            AddItemGroup("D4 OILS")
                            AddItem("D4 OIL 1L", "D4 OILS", "150")
                            AddItem("D4 OIL 5L", "D4 OILS", "700")
                            StockOpening("N", Sub(f)
                                                  ' "D4 OIL 1" tells the 1L item from the 5L one, so
                                                  ' the search lands on 1L.
                                                  For Each c In "D4 OIL 1"
                                                      ProgramHost.TypeKey(f.DGV, c)
                                                  Next
                                                  Assert.Equal("D4 OIL 1L", CStr(f.DGV.CurrentRow.Cells("billname").Value))
                                                  ' F4: Register asks the period, whose Accept opens the item's ledger; Batch Detail lists its batches.
                                                  ProgramHost.PressKey(f.DGV, Keys.F4)
                                                  f.btnRegister.PerformClick()
                                                  f.btnAccept.PerformClick()
                                                  Dim led = newSingleItemLedgerForm(silIndex)
                                                  Assert.True(led.Visible)
                                                  Assert.Equal("D4 OIL 1L", led.myItemName)
                                                  led.Close()
                                                  ' After the ledger is closed, the test enables the
                                                  ' form again itself before the second F4.
                                                  f.Enabled = True
                                                  ProgramHost.PressKey(f.DGV, Keys.F4)
                                                  f.btnBatchDetail.PerformClick()
                                                  Assert.True(ProgramHost.Forms.Batchform.Visible)
                                                  ProgramHost.PressKey(ProgramHost.Forms.Batchform.DGV, Keys.Escape)
                                                  Assert.True(f.Enabled)
                                                  ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                  ' After Enter, the test waits for the current row to
                                                  ' be the 1L oil again, so the stock typed next
                                                  ' belongs to it.
                                                  ProgramHost.WaitFor(Function() CStr(f.DGV.CurrentRow.Cells("billname").Value) = "D4 OIL 1L", "the row Enter was pressed on")
                                                  f.txtStock.Text = "25"
                                                  ' Enter after the stock saves it as the item's
                                                  ' opening.
                                                  ProgramHost.PressKey(f.txtStock, Keys.Enter)
                                                  Assert.Equal(25.0, CDbl(Scalar("select opening from items where billname=?", "D4 OIL 1L")))
                                                  ' The 5L item's opening stays empty, so only the
                                                  ' item entered was written.
                                                  Assert.Equal(0.0, Val(Scalar("select opening from items where billname=?", "D4 OIL 5L") & ""))
                                                  ' The grid's balance cell shows the new opening as
                                                  ' text with two decimals.
                                                  Assert.Equal("25.00", CStr(f.DGV.CurrentRow.Cells("balance").Value))
                                                  ProgramHost.PressKey(f.DGV, Keys.Escape)
                                              End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub BatchStockOpening_IsSavedInItsBatch()
        ProgramHost.Run(Sub()
                            AddItemGroup("D5 MEDICINES")
                            AddItem("D5 SYRUP 100ML", "D5 MEDICINES", "90")
                            StockOpening("Y", Sub(f)
                                                  SeekRow(f.DGV, "billname", "D5 SYRUP 100ML")
                                                  ' With Askbatch "Y", Enter on an item opens its
                                                  ' batch list instead of a stock box.
                                                  ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                  ' The item's batches and, current, a blank last row for a new one.
                                                  Dim b = ProgramHost.Forms.Batchform
                                                  ' Enter on the blank current row opens batchaddform
                                                  ' for a new batch.
                                                  ProgramHost.PressKey(b.DGV, Keys.Enter)
                                                  Dim a = ProgramHost.Forms.batchaddform
                                                  a.txtBatch.Text = "D5 B001"
                                                  a.txtStock.Text = "12"
                                                  ' Enter after the stock box saves the batch.
                                                  ProgramHost.PressKey(a.txtStock, Keys.Enter)
                                                  ' The batch's opening is saved in probat, and the
                                                  ' item's opening in items takes the same 12.
                                                  Assert.Equal(12.0, CDbl(Scalar("select opening from probat where batchno=?", "D5 B001")))
                                                  Assert.Equal(12.0, CDbl(Scalar("select opening from items where billname=?", "D5 SYRUP 100ML")))
                                                  ' The new batch is listed in the batch list after
                                                  ' the save.
                                                  SeekRow(b.DGV, "batchno", "D5 B001")
                                                  ProgramHost.PressKey(b.DGV, Keys.Escape)
                                                  ProgramHost.PressKey(f.DGV, Keys.Escape)
                                              End Sub)
                        End Sub)
    End Sub

    <Fact>
    Public Sub BatchList_AStarTypedIsSearchedAsItself()
        ProgramHost.Run(Sub()
                            AddItemGroup("D5 STAR MEDICINES")
                            AddItem("D5 STAR SYRUP", "D5 STAR MEDICINES", "90")
                            StockOpening("Y", Sub(f)
                                                  SeekRow(f.DGV, "billname", "D5 STAR SYRUP")
                                                  ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                  Dim b = ProgramHost.Forms.Batchform
                                                  ProgramHost.PressKey(b.DGV, Keys.Enter)
                                                  Dim a = ProgramHost.Forms.batchaddform
                                                  a.txtBatch.Text = "D5 S001"
                                                  a.txtStock.Text = "1"
                                                  ProgramHost.PressKey(a.txtStock, Keys.Enter)
                                                  ' No batch holds a "*": the notice says so and the search drops it.
                                                  ProgramHost.TypeKey(b.DGV, "*"c)
                                                  ' The notice's third text line reads "Not found".
                                                  Assert.Equal("Not found", ProgramHost.Forms.MessageForm.msg3)
                                                  ' After a failed search the label is empty, so the
                                                  ' star is not kept for the next character.
                                                  Assert.Equal("", b.lblSearch.Text)
                                                  ' The notice is closed with Escape before the batch
                                                  ' list and the opening form are closed in turn.
                                                  ProgramHost.PressKey(ProgramHost.Forms.MessageForm, Keys.Escape)
                                                  ProgramHost.PressKey(b.DGV, Keys.Escape)
                                                  ProgramHost.PressKey(f.DGV, Keys.Escape)
                                              End Sub)
                        End Sub)
    End Sub

    ' Price list, F4 on an item kept in batches that has none yet, Batch Detail: F3 on the empty list has nothing to
    ' modify, F2 opens the batch entry, and PageDown saves the item's first batch.
    <Fact>
    Public Sub BatchList_F2OnAnItemWithNoBatchesAddsItsFirst()
        ProgramHost.Run(Sub()
                            AddItemGroup("D9 BATCH GROUP")
                            AddItem("D9 BATCH SOAP", "D9 BATCH GROUP", "30")
                            ' Places 1, 2 and 10 of the pow1 rights are set before the price list
                            ' opens.
                            Grant(1)
                            Grant(2)
                            Grant(10)
                            ProgramHost.ClickMenu("menuPriceListAllItem")
                            Dim f = ProgramHost.Forms.RateListform
                            Dim was = setupmodule.Setting.Askbatch
                            setupmodule.Setting.Askbatch = "Y"
                            Try
                                SeekRow(f.DGV, "billname", "D9 BATCH SOAP")
                                ProgramHost.PressKey(f.DGV, Keys.F4)
                                f.btnBatchDetail.PerformClick()
                                Dim b = ProgramHost.Forms.Batchform
                                ' The item has no batches yet, so the batch list opens with no
                                ' rows, not even a blank one.
                                Assert.Equal(0, b.DGV.Rows.Count)
                                ' F3 on the empty list finds nothing to modify and leaves the list
                                ' enabled.
                                ProgramHost.PressKey(b.DGV, Keys.F3)
                                Assert.True(b.Enabled)
                                ' F2 opens the batch entry even with no row to start from.
                                ProgramHost.PressKey(b.DGV, Keys.F2)
                                Dim a = ProgramHost.Forms.batchaddform
                                Assert.True(a.Visible)
                                a.txtBatch.Text = "D9 B001"
                                ' PageDown in the batch box saves the batch, with no stock typed.
                                ProgramHost.PressKey(a.txtBatch, Keys.PageDown)
                                ' Exactly one batch with the new number must exist in probat
                                ' afterwards.
                                Assert.Equal(1, CInt(Scalar("select count(*) from probat where batchno=?", "D9 B001")))
                                ProgramHost.PressKey(b.DGV, Keys.Escape)
                                ' Escape on the batch list gives control back to the price list,
                                ' which must be enabled.
                                Assert.True(f.Enabled)
                            Finally
                                setupmodule.Setting.Askbatch = was
                            End Try
                            Click(f.LblClose)
                            Assert.False(f.Visible)
                        End Sub)
    End Sub

    ''' <summary>A right the powers screen grants: place n of the user's pow1 set to "Y", and the powers read again.</summary>
    Private Shared Sub Grant(place As Integer)
        ' pow1 is read from the login database and padded to 50 characters, so an empty or short
        ' value still has a place to set.
        Dim pow1 As String = CStr(ScalarIn(connectionStringLogin, "select pow1 from powers where userid=?", currentuserID) & "").PadRight(50)
        ' The character at place is replaced by "Y", and the others are kept. For place 10,
        ' characters 1 to 9, then "Y", then characters 11 to 50.
        ScalarIn(connectionStringLogin, "update powers set pow1=? where userid=?", pow1.Substring(0, place - 1) & "Y" & pow1.Substring(place), currentuserID)
        ' The powers are read again, so the new right takes effect at once.
        UserPowerModule.power()
    End Sub

    ''' <summary>A group picked in the list a key on the box opens: its name searched, Enter.</summary>
    Private Shared Sub PickGroup(box As Control, group As String)
        ' Any key typed in the box opens the group list. The "x" only opens it, and the search is
        ' then set directly.
        ProgramHost.TypeKey(box, "x"c)
        Dim g = ProgramHost.Forms.AcGroupListSimpleForm
        g.lblSearch.Text = group
        g.DirectSearch()
        ' The search must land exactly on the group asked for before Enter picks it.
        Assert.Equal(group, CStr(g.DGV.CurrentRow.Cells("parnam").Value))
        ProgramHost.PressKey(g.DGV, Keys.Enter)
    End Sub

    <Fact>
    Public Sub SaleLedgerAdd_IsSavedUnderItsGroup()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuSalesAdd")
                            Dim f = ProgramHost.Forms.SalePurchaseLedgerAddForm
                            ' Only the short name and the tax are filled at first. The sale group
                            ' is still empty.
                            f.txtShortName.Text = "C2 GST 5"
                            f.txtTax.Text = "5"
                            ' Enter on the bill head before a sale group is chosen is refused by a
                            ' dialog whose text starts with "Sale Under".
                            ProgramHost.TypeKey(f.txtBillHead, ChrW(13))
                            Assert.Contains(ProgramHost.Dialogs, Function(d) d.StartsWith("Sale Under") AndAlso d.EndsWith("Blank not allowed"))
                            ' The sale groups under J6 and the tax groups under D1 are offered.
                            PickGroup(f.txtUnder, "SALES (LOCAL)")
                            ' Picking the sale group proposes a ledger name made of the group's
                            ' name and the tax rate. The test then replaces it.
                            Assert.Equal("SALES (LOCAL) 5 %", f.txtLedger.Text)
                            f.txtLedger.Text = "C2 SALES 5%"
                            PickGroup(f.txtTaxUnder, "DUTIES & TAXES (LOCAL)")
                            f.txtTaxLedger.Text = "C2 OUTPUT TAX 5%"
                            ' The second Enter on the bill head saves both ledgers, now that both
                            ' groups are filled.
                            ProgramHost.TypeKey(f.txtBillHead, ChrW(13))
                            ' The sale ledger's ordno is J62, and the tax ledger's is D12.
                            Assert.Equal("J62", Scalar("select ordno from ledgername where lname=?", "C2 SALES 5%"))
                            Assert.Equal("D12", Scalar("select ordno from ledgername where lname=?", "C2 OUTPUT TAX 5%"))
                            ' The supportall row of the short name takes the sale ledger's code
                            ' J62 as its sgcode.
                            Assert.Equal("J62", Scalar("select sgcode from supportall where parnam=?", "C2 GST 5"))
                            f.Close()
                            ' The shadow form is closed and the main form enabled by the test
                            ' itself, after the direct Close.
                            ProgramHost.Forms.ShadowForm1.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub AccountGroupRename_IsSaved()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuaccountgroupedit")
                            Dim f = ProgramHost.Forms.accountgrouplistform
                            SeekRow(f.DGV, "colName", "BANK ACCOUNTS")
                            ' Enter on a group opens its name in Text1 for the rename.
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            f.Text1.Text = "C3 BANK ACCOUNTS"
                            ProgramHost.TypeKey(f.Text1, ChrW(13))
                            ' The rename is checked on the acgroup row with ordno C1, the row of
                            ' BANK ACCOUNTS.
                            Assert.Equal("C3 BANK ACCOUNTS", Scalar("select parnam from acgroup where ordno='C1'"))
                            SeekRow(f.DGV, "colName", "C3 BANK ACCOUNTS")
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            ' The old name is typed back, so the shared group list ends as it
                            ' began.
                            f.Text1.Text = "BANK ACCOUNTS"
                            ProgramHost.TypeKey(f.Text1, ChrW(13))
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ' Account group add: a group keyed under CURRENT LIABILITIES (D, whose children are D1, D3 and the
    ' structure check's D4 OTHER CURRENT LIABILITIES) takes the code D5 (before the mend the grandchildren D11-D13
    ' and D31-D32 were counted too, and it took D33, inside SUNDRY CREDITORS' codes).
    <Fact>
    Public Sub AccountGroupAdd_TakesTheNextCodeOfItsParentsChildren()
        ProgramHost.RunDayFirst(Sub()
                                    Try
                                        ProgramHost.ClickMenu("menuaccountgroupadd")
                                        Dim f = ProgramHost.Forms.accountgrouplistform
                                        SeekRow(f.DGV, "colName", "CURRENT LIABILITIES")
                                        ' Enter on the parent opens the name box for a new group
                                        ' under it.
                                        ProgramHost.PressKey(f.DGV, Keys.Enter)
                                        f.Text1.Text = "C3 NEW LIABILITIES"
                                        ProgramHost.TypeKey(f.Text1, ChrW(13))
                                        ' The new group's code is the parent's code D followed by
                                        ' the next number after its direct children: D5.
                                        Assert.Equal("D5", Scalar("select ordno from acgroup where parnam=?", "C3 NEW LIABILITIES"))
                                        ' The group column holds the top-level code D.
                                        Assert.Equal("D", Scalar("select [group] from acgroup where parnam=?", "C3 NEW LIABILITIES"))
                                        ProgramHost.PressKey(f.DGV, Keys.Escape)
                                    Finally
                                        ' The new group is deleted in Finally, so every run starts
                                        ' from the same children of D.
                                        JetTestDb.Run(connectionString, "delete from acgroup where parnam=?", "C3 NEW LIABILITIES")
                                    End Try
                                End Sub)
    End Sub

    <Fact>
    Public Sub HsnSacList_IsShown()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuHSNSACcodeList")
                            ' The HSN/SAC list is taken from newHSNSACList at hsnIndex, and Escape
                            ' on its grid closes it.
                            Dim f = newHSNSACList(hsnIndex)
                            Assert.True(f.Visible)
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ' The kitchen master: F2, a name and Enter lists the new kitchen; F3 on it, a new name and Enter lists it renamed.
    <Fact>
    Public Sub KitchenMaster_AnAddedAndARenamedKitchenAreListed()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuKitchenMaster")
                            Dim f = ProgramHost.Forms.KitchenMasterListForm
                            Try
                                ' F2 opens the name box for a new kitchen.
                                ProgramHost.PressKey(f.DGV, Keys.F2)
                                f.txtStore.Text = "H77 KITCHEN"
                                ' Enter saves the kitchen and lists it, and SeekRow then fails if
                                ' it is missing.
                                ProgramHost.PressKey(f.txtStore, Keys.Enter)
                                SeekRow(f.DGV, "parnam", "H77 KITCHEN")
                                ' F3 on the new kitchen opens its name again, and Enter saves the
                                ' new name in its place.
                                ProgramHost.PressKey(f.DGV, Keys.F3)
                                f.txtStore.Text = "H77 GRILL"
                                ProgramHost.PressKey(f.txtStore, Keys.Enter)
                                SeekRow(f.DGV, "parnam", "H77 GRILL")
                            Finally
                                ProgramHost.PressKey(f.DGV, Keys.Escape)
                                ' Both kitchens share the H77 prefix, so one LIKE removes
                                ' whichever names are left.
                                JetTestDb.Run(connectionString, "delete from supportall where sgcode='KITCHEN' and parnam like 'H77 %'")
                                ' This runs after the rows are deleted, so it works on the table
                                ' without the test's kitchens.
                                LorbeVik.LedgerModule.DataTable_SupportAll()
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub PartyPriceList_OpensForTheChosenParty()
        ProgramHost.Run(Sub()
                            AddLedger("E2 PARTY TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                            ' Place 12 of pow1 is set before the party price list menu is clicked.
                            Grant(12)
                            ProgramHost.ClickMenu("PartyWisePriceListMenu")
                            ' The menu first shows the ledger list. Enter on the party opens its
                            ' price list.
                            SeekRow(newLedgerForm(ledIndex).DGV, "lname", "E2 PARTY TRADERS")
                            ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                            Dim f = ProgramHost.Forms.partyPriceListForm
                            Assert.True(f.Enabled)
                            ' The price list keeps the chosen party's name in MyPartyName.
                            Assert.Equal("E2 PARTY TRADERS", f.MyPartyName)
                            f.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub QtyWisePriceList_IsShown()
        ProgramHost.Run(Sub()
                            Grant(13)
                            ProgramHost.ClickMenu("QtyWisePriceListMenu")
                            Assert.True(ProgramHost.Forms.PriceListQtyWise.Visible)
                            ' The form is closed directly, and the main form is enabled by the
                            ' test itself afterwards.
                            ProgramHost.Forms.PriceListQtyWise.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    ' A rate edited in the quantity-wise price list with its From date only half typed: the new
    ' rate is saved (the half date is left out, as the insert leaves it out).
    <Fact>
    Public Sub QtyWisePriceList_RateEditedWithAHalfDate_IsSaved()
        ProgramHost.RunDayFirst(Sub()
                            ' CreateItem makes the item directly, without going through the item
                            ' form.
                            CreateItem("E3 QTY SOAP", "E3 QTY SOAP", 60, 50, 40, "T", 5, "E3 GROUP")
                            ' The code is read as a number so it can be passed into the numeric
                            ' code column of rate.
                            Dim code = CDbl(Scalar("select code from items where billname=?", "E3 QTY SOAP"))
                            ' A rate row with the fixed srno 9301 and rate A 55 is added directly,
                            ' so the test can find its row in the grid and read it back.
                            JetTestDb.Run(connectionString, "insert into rate(srno,code,ratea,edisc1,prate) values(?,?,?,?,?)", 9301, code, 55, 10, 40)
                            Try
                                Grant(13)
                                ProgramHost.ClickMenu("QtyWisePriceListMenu")
                                Dim f = ProgramHost.Forms.PriceListQtyWise
                                ' The row is found by its srno, and its billname cell is kept so
                                ' the current cell can be set back to it after the grid moves.
                                Dim rate = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) Val(r.Cells("srno").Value & "") = 9301).Cells("billname")
                                f.DGV.CurrentCell = rate
                                ProgramHost.PressKey(f.DGV, Keys.Enter)
                                ' Mono's grid moves to the next row after the handled Enter (.NET does not): back to the rate's row.
                                f.DGV.CurrentCell = rate
                                Assert.True(f.txtRate.Visible)
                                ' The From box holds only four digits, a date not fully typed.
                                f.txtDF.Text = "1205"
                                f.txtRate.Text = "66"
                                ' Enter in the rate box saves the row.
                                ProgramHost.PressKey(f.txtRate, Keys.Enter)
                                ' The rate changes from 55 to 66 even though the date was only
                                ' half typed.
                                Assert.Equal(66.0, CDbl(Scalar("select ratea from rate where srno=?", 9301)))
                                f.Close()
                                ProgramHost.Forms.mainform.Enabled = True
                            Finally
                                ' The rate row is deleted by its srno in Finally.
                                JetTestDb.Run(connectionString, "delete from rate where srno=?", 9301)
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub FormulaList_IsShown()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuSetOfItems")
                            Assert.True(ProgramHost.Forms.setofItemsForm.Visible)
                            ProgramHost.Forms.setofItemsForm.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub DateWisePriceList_IsShown()
        ProgramHost.Run(Sub()
                            Grant(11)
                            ProgramHost.ClickMenu("menuRateListDate")
                            ' Opened from the date-wise menu, RateListform shows its datefrom
                            ' column.
                            Assert.True(ProgramHost.Forms.RateListform.DGV.Columns("datefrom").Visible)
                            ProgramHost.Forms.RateListform.Close()
                            ProgramHost.Forms.mainform.Enabled = True
                        End Sub)
    End Sub

    ' An operator added under Operators after the company's structure check has no settings row in it yet.
    ' Logged in, his first Ctrl+F on the ledger list turns the search to anywhere (his place 5) and keeps it
    ' there (before the mend the new row's leading blanks were trimmed: the A went to place 1, the item list's).
    <Fact>
    Public Sub UserSettings_ANewOperatorsFirstSettingIsKeptInItsPlace()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("oper_name")
                            Dim l = ProgramHost.Forms.userlistform
                            ' F2 on the user list opens the form for a new user.
                            ProgramHost.PressKey(l.DGV, Keys.F2)
                            Dim n = ProgramHost.Forms.NewUserForm
                            n.CmbGroup.Text = "Admin"
                            n.txtName.Text = "W4 SETTINGS CLERK" : n.txtPassword.Text = "W4PASS" : n.txtRePass.Text = "W4PASS"
                            ' The new user is saved in the Admin group with a typed password.
                            n.btnSave.PerformClick()
                            l.BtnCLose.PerformClick()
                            Try
                                ' The current user is closed before logging in again as the new
                                ' operator.
                                UserPowerModule.CloseUser(currentuserID)
                                Dim users = GetTableLogin()
                                ' GetTableLogin returns something that completes later, and the
                                ' users are only read once it has completed.
                                ProgramHost.WaitFor(Function() users.IsCompleted, "the users")
                                pass2("W4 SETTINGS CLERK")
                                ' pass2 takes the name and pass3 the password. confirmuserpass 1
                                ' confirms that the login succeeded.
                                pass3("W4PASS", currentuserID, False)
                                Assert.Equal(1, confirmuserpass)
                                ' The new operator's powers are read, as at a real login.
                                UserPowerModule.power()
                                ProgramHost.ClickMenu("lededit")
                                Dim list = newLedgerForm(ledIndex)
                                ' ChrW(6) is the character that Ctrl+F types. The first one turns
                                ' the ledger search to anywhere.
                                ProgramHost.TypeKey(list.DGV, ChrW(6))
                                ' The label's text shows that the search changed mode for this
                                ' operator.
                                Assert.Equal("Search AnWh.[", list.Label1.Text)
                                ProgramHost.PressKey(list.DGV, Keys.Escape)
                            Finally
                                ' The steps of the first login are repeated for ADMIN, so the
                                ' tests after this one run as before.
                                UserPowerModule.CloseUser(currentuserID)
                                pass2("ADMIN")
                                pass3("ADMIN", currentuserID, False)
                                UserPowerModule.power()
                            End Try
                        End Sub)
    End Sub

    ' Master > C.R.M. > Customers, F10: birthdays from 15-08 to 10-09 list a 20 August and a 5 September birthday, and
    ' the count says how many are listed.
    <Fact>
    Public Sub CrmCustomers_BirthdayRangeAcrossTwoMonths_ListsBoth()
        ProgramHost.Run(Sub()
                            ' Two active customers with fixed ids are written directly. Their
                            ' birth dates fall inside the range typed below, one in each month of
                            ' it.
                            JetTestDb.Run(connectionString, "insert into customer (status, cid, code, cname, city, dob, edate) values ('ACTIVE', ?, ?, ?, 'PUNE', ?, ?)", 99171, 99171, "W17 AUG BIRTHDAY", New Date(1990, 8, 20), Today)
                            JetTestDb.Run(connectionString, "insert into customer (status, cid, code, cname, city, dob, edate) values ('ACTIVE', ?, ?, ?, 'PUNE', ?, ?)", 99172, 99172, "W17 SEP BIRTHDAY", New Date(1985, 9, 5), Today)
                            Try
                                ProgramHost.ClickMenu("menuCRM_Customers")
                                Dim f = ProgramHost.Forms.CrmCustomerListForm
                                ' F10 opens the customer filter. The birthday range is typed as
                                ' day-month, and OK applies it.
                                ProgramHost.PressKey(f.DGV, Keys.F10)
                                f.txtBirthDay.Text = "YES"
                                f.txtBirthFrom.Text = "15-08" : f.txtBirthTo.Text = "10-09"
                                f.btnFilterOk.PerformClick()
                                Dim names = f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("cname").Value)).ToList()
                                ' A range that crosses from one month into the next must list both
                                ' customers.
                                Assert.Contains("W17 AUG BIRTHDAY", names) : Assert.Contains("W17 SEP BIRTHDAY", names)
                                ' The count label shows how many rows are listed, as text.
                                Assert.Equal(CStr(names.Count), f.lblCount.Text)
                                ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Finally
                                ' Both customers are deleted by their ids in Finally.
                                JetTestDb.Run(connectionString, "delete from customer where cid in (99171, 99172)")
                            End Try
                        End Sub)
    End Sub

    ' The student list's birthday report (View; "Only Print Records Have Birthdate": Yes) over one city's students
    ' (F7): 46 students of whom 23 have a birth date fill one page, "1 Of 1" (before the mend the pages were counted
    ' from all 46, and page 2 printed the 23 again); a city whose students have none says "No record found" (before,
    ' an empty report opened).
    <Fact>
    Public Sub StudentBirthdayReport_TakesOnlyTheStudentsWithABirthDate()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    Try
                        ' 47 students: 46 in W4B PUNE and one in W4B NASIK. Only the first 23 get
                        ' a birth date, all in PUNE.
                        For i = 1 To 47
                            ' Each student also gets a ledgername row with the same id as its sid.
                            JetTestDb.Run(connectionString, "insert into ledgername(id,lname) values(?,?)", "W4B-" & i, "W4B STUDENT " & i)
                            JetTestDb.Run(connectionString, "insert into students(sid,sname,city) values(?,?,?)", "W4B-" & i, "W4B STUDENT " & i, If(i <= 46, "W4B PUNE", "W4B NASIK"))
                            If i <= 23 Then JetTestDb.Run(connectionString, "update students set dob=? where sid=?", #6/5/2015#, "W4B-" & i)
                        Next
                        ProgramHost.ClickMenu("menuStudentAddmissionList")
                        Dim l = newStudentListForm(stdlIndex)
                        ' pickCity opens the selection list with F7, ticks the city with Space on
                        ' its row, and applies it with Enter.
                        Dim pickCity = Sub(city As String)
                                           ProgramHost.PressKey(l.DGV, Keys.F7)
                                           Dim p = newSelectionListForm(sltIndex)
                                           SeekRow(p.DGV, "city", city)
                                           ProgramHost.TypeKey(p.DGV, " "c)
                                           ProgramHost.PressKey(p.DGV, Keys.Enter)
                                       End Sub
                        pickCity("W4B PUNE")
                        ' The birthday button chooses the birthday report, and View then opens it.
                        l.btnRptBirthday.PerformClick()
                        l.btnRptView.PerformClick()
                        ' Only the 23 students with a birth date go into the report, and they fit
                        ' on one page.
                        Assert.Equal("1 Of 1", ProgramHost.Forms.PrintPriviewForm.txtPageno.Text)
                        ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                        ' The NASIK student has no birth date, so the report has no rows to show.
                        pickCity("W4B NASIK")
                        l.btnRptView.PerformClick()
                        ' The report shows the dialog instead of an empty preview, which stays
                        ' hidden.
                        Assert.Contains("No record found", ProgramHost.Dialogs)
                        Assert.False(ProgramHost.Forms.PrintPriviewForm.Visible)
                        ProgramHost.PressKey(l.DGV, Keys.Escape)
                    Finally
                        ' Students and their ledgers are deleted by the W4B id prefix in Finally.
                        JetTestDb.Run(connectionString, "delete from students where sid like 'W4B-%'")
                        JetTestDb.Run(connectionString, "delete from ledgername where id like 'W4B-%'")
                    End Try
                End Sub)
        End Sub)
    End Sub

    ' Stock Opening kept in batches, in an optical company: a power typed in the batch list's Sph box that no batch has
    ' empties the list, and Enter there (with the rights to add and modify) opens nothing; it read the missing current
    ' row and threw. The power taken out, the list comes back.
    <Fact>
    Public Sub BatchStockOpening_EnterOnAnEmptiedOpticalListOpensNothing()
        ProgramHost.Run(Sub()
                            AddItemGroup("H5 LENSES")
                            AddItem("H5 LENS SV", "H5 LENSES", "500")
                            ' Places 1 and 2 of pow1 give the rights to add and modify batches.
                            Grant(1)
                            Grant(2)
                            Dim was = comptype
                            ' Appending " OPTICAL" to comptype gives the batch list its power
                            ' boxes. comptype is restored in Finally.
                            comptype = comptype & " OPTICAL"
                            Try
                                StockOpening("Y", Sub(f)
                                                      SeekRow(f.DGV, "billname", "H5 LENS SV")
                                                      ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                      Dim b = ProgramHost.Forms.Batchform
                                                      Assert.True(b.Visible)
                                                      ' A sphere that no batch has empties the list.
                                                      b.txtSph.Text = "9"
                                                      Assert.Equal(0, b.DGV.Rows.Count)
                                                      ' Enter on the Sph box with no current row does
                                                      ' nothing. The list stays enabled, and the batch
                                                      ' entry does not open.
                                                      ProgramHost.PressKey(b.txtSph, Keys.Enter)
                                                      Assert.True(b.Enabled)
                                                      Assert.False(ProgramHost.Forms.batchaddform.Visible)
                                                      ' With the Sph box emptied, the one row comes back:
                                                      ' the blank row the list keeps for a new batch, as
                                                      ' the item has none.
                                                      b.txtSph.Text = ""
                                                      Assert.Equal(1, b.DGV.Rows.Count)
                                                      ProgramHost.PressKey(b.DGV, Keys.Escape)
                                                      ProgramHost.PressKey(f.DGV, Keys.Escape)
                                                  End Sub)
                            Finally
                                comptype = was
                            End Try
                        End Sub)
    End Sub

End Class

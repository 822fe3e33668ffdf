Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' Jobs of groups S, T, U and V (imports, sync, maintenance utilities, setups), run from mainform's
' menu behind the licence check (ProgramHost). Work that rewrites the company runs on a copy of it.
<Collection("program")>
Public Class JobsUtilitiesTests

    ''' <summary>The file the next file/folder dialog is answered with (OK); Nothing answers Cancel.</summary>
    Private Shared nextFile As String

    ''' <summary>Answers the program's Open/Folder dialogs (Mono's DialogForm) while work runs.</summary>
    Private Shared Sub WithDialogs(work As Action)
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim formType = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic)
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType() IsNot formType OrElse Not f.Visible Then Continue For
                                       Dim owner = formType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                       If TypeOf owner Is FileDialog AndAlso nextFile IsNot Nothing Then
                                           CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), ComboBox).Text = nextFile
                                           GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(owner, {Nothing, EventArgs.Empty})
                                       Else
                                           f.DialogResult = DialogResult.Cancel
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            work()
        Finally
            timer.Stop() : timer.Dispose()
        End Try
    End Sub

    Private Shared Function Scalar(cs As String, sql As String) As Object
        Return JetTestDb.Scalar(cs, sql)
    End Function

    Private Shared Sub Execute(cs As String, sql As String, ParamArray values As Object())
        JetTestDb.Run(cs, sql, values)
    End Sub

    ' U7: Direct Command runs the typed SQL on the company and lists a SELECT's rows.
    <Fact>
    Public Sub DirectCommand_RunsTheTypedSqlOnTheCompany()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("DirectCommandToolStripMenuItem")
                            Dim f = ProgramHost.Forms.DirectCommandForm
                            f.txtCommand.Text = "SELECT parnam FROM acgroup WHERE parnam='SUNDRY DEBTORS'"
                            ProgramHost.PressKey(f.txtCommand, Keys.Enter)
                            Dim dt = CType(f.DGV1.DataSource, DataTable)
                            Assert.Equal(1, dt.Rows.Count)
                            Assert.Equal("SELECT parnam FROM acgroup WHERE parnam='SUNDRY DEBTORS'", f.DGV.Item("command", 0).Value)
                            ProgramHost.PressKey(f.txtCommand, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' V5: the calculator works out what is typed and hands the result back on Enter.
    <Fact>
    Public Sub Calculator_WorksOutTheTypedExpression()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuCalc")
                            Dim c = ProgramHost.Forms.CalcForm
                            Assert.True(c.Visible)
                            c.TxtExpression.Text = "12*3+4"
                            Assert.Equal("40", c.LblResult.Text)
                            c.TxtExpression.Text = "12*"
                            Assert.Equal("", c.LblResult.Text)
                            c.meLoadObj = Nothing
                            ProgramHost.PressKey(c, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' U6: the QR code selector decodes the chosen picture into MyQrCode.txt.
    <Fact>
    Public Sub QrCodeSelector_DecodesTheChosenPicture()
        ProgramHost.Run(Sub()
                            Dim png = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-qr.png")
                            Dim writer As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.QR_CODE, .Options = New ZXing.Common.EncodingOptions With {.Width = 200, .Height = 200}}
                            Using bmp = writer.Write("upi://pay?pa=s-shop@bank")
                                bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
                            End Using
                            nextFile = png
                            WithDialogs(Sub() ProgramHost.ClickMenu("menuQrCodeSelector"))
                            Assert.Equal("upi://pay?pa=s-shop@bank", MyQrCodeString)
                            Assert.Equal("upi://pay?pa=s-shop@bank", File.ReadAllText(Path.Combine(My.Application.Info.DirectoryPath, "MyQrCode.txt")).Trim())
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' U3: after a bill is deleted, Re-Arrange numbers the sale bills again without the gap
    ' (on a copy of the company, since it renumbers every sale bill).
    <Fact>
    Public Sub ReArrangeBillNo_NumbersTheBillsAgainAfterADeletion()
        ProgramHost.Run(Sub()
                            Dim copy = Path.Combine(My.Application.Info.DirectoryPath, "DATA", "S-rearrange.MDB")
                            File.Copy(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-A01.MDB"), copy, True)
                            connectionString = connectionString.Replace("hms-A01.MDB", "S-rearrange.MDB").Replace("hms-A01.mdb", "S-rearrange.MDB")
                            Assert.Contains("S-rearrange", connectionString)
                            Execute(connectionString, "DELETE FROM mdis WHERE type='S'")
                            For i = 1 To 3
                                Execute(connectionString, "INSERT INTO mdis (voucher, vcn, [date], type, account) VALUES (?, ?, ?, 'S', 'Y')", 9100 + i, "S" & i, New Date(2026, 4, i))
                                Execute(connectionString, "INSERT INTO vouchers (voucher, remark) VALUES (?, ?)", 9100 + i, "S" & i)
                            Next
                            Execute(connectionString, "DELETE FROM mdis WHERE voucher=9102")
                            ProgramHost.ClickMenu("menuReArrangeBillNo")
                            Dim f = ProgramHost.Forms.ReArrangeBillNoForm
                            f.txtTask.Text = "RE-ARRANGE" : f.txtDoFor.Text = "SALE" : f.txtSearies.Text = "S" : f.txtLength.Text = "3"
                            f.txtType.Text = "UPDATE MY BILL NUMBER"
                            f.btnOK.PerformClick()
                            Assert.Equal("S001", Scalar(connectionString, "SELECT vcn FROM mdis WHERE voucher=9101"))
                            Assert.Equal("S002", Scalar(connectionString, "SELECT vcn FROM mdis WHERE voucher=9103"))
                            Assert.Equal("S002", Scalar(connectionString, "SELECT remark FROM vouchers WHERE voucher=9103"))
                            f.btnCancel.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' U2: Backup writes the year's tables into a .wvs file; a copy of it in a fresh folder holds
    ' the same ledgers as the company.
    <Fact>
    Public Sub BackupYear_WritesTheYearsLedgersIntoTheBackupFile()
        ProgramHost.Run(Sub()
                            Execute(connectionString, "DELETE FROM ledgername WHERE lname='S BACKUP PARTY'")
                            Execute(connectionString, "INSERT INTO ledgername (ordno, lname) VALUES (?, ?)", "S9101", "S BACKUP PARTY")
                            Dim folder = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-backup")
                            If Directory.Exists(folder) Then Directory.Delete(folder, True)
                            Directory.CreateDirectory(folder)
                            backpath = folder
                            nextFile = Nothing
                            WithDialogs(Sub() ProgramHost.ClickMenu("menuBackupYear"))
                            Assert.Contains("Backup Complete", ProgramHost.Dialogs)
                            Dim wvs = Directory.GetFiles(folder, "Hms_A01_*.wvs").Single()
                            Dim fresh = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-restored")
                            Directory.CreateDirectory(fresh)
                            File.Copy(wvs, Path.Combine(fresh, "hms-A01.MDB"), True)
                            Dim restored = "provider=microsoft.jet.OLEDB.4.0;data source=" & Path.Combine(fresh, "hms-A01.MDB") & ";Jet OLEDB:Database Password=BACKUP_PASSWORD_PLACEHOLDER"
                            Assert.Equal(Scalar(connectionString, "SELECT COUNT(*) FROM ledgername"), Scalar(restored, "SELECT COUNT(*) FROM ledgername"))
                            Assert.Equal("S9101", Scalar(restored, "SELECT ordno FROM ledgername WHERE lname='S BACKUP PARTY'"))
                            Assert.Equal("A01", Scalar(restored, "SELECT id FROM tempcomp"))
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' V1: Software Controls is for operator 1 only: another operator gets the stop notice and the
    ' settings screen stays closed.
    <Fact>
    Public Sub SoftwareControls_StaysClosedForAnotherOperator()
        ProgramHost.Run(Sub()
                            currentuserID = 2
                            ProgramHost.ClickMenu("menuControls")
                            Assert.False(Application.OpenForms.OfType(Of softsetupmenuform).Any())
                            Assert.True(ProgramHost.Forms.StopForm.Visible)
                            ProgramHost.PressKey(ProgramHost.Forms.StopForm, Keys.Enter)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' T4: Import from BO of a file that holds no branch data stops with the import's own message
    ' (the error text) and leaves the screen usable.
    <Fact>
    Public Sub ImportFromBO_OfAnEmptyFileSaysSo()
        ProgramHost.Run(Sub()
                            Dim empty = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-empty.wvs")
                            File.WriteAllBytes(empty, {})
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuImportBO")
                            Dim f = ProgramHost.Forms.DataImportExportForm
                            nextFile = empty
                            WithDialogs(Sub() f.btnImport.PerformClick())
                            ProgramHost.WaitFor(Function() f.Enabled, "the import")
                            Assert.Contains(ProgramHost.Dialogs, Function(d) d IsNot Nothing AndAlso d.Contains("tempBrToHo"))
                            f.Button2.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' U1: Updation of Accounts recalculates and runs ProcessForm's loaders again, which end in the
    ' device-licence check: it refuses ("M Error Found") and the program goes to the gateway. The
    ' test then goes behind the check as ProgramHost does.
    <Fact>
    Public Sub UpdationAccounts_RecalculatesAndReloadsUpToTheLicenceCheck()
        ProgramHost.Run(Sub()
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuUpdationAccounts")
                            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found") AndAlso ProgramHost.Forms.GateWayFrom.Visible, "the device-licence check")
                            Assert.DoesNotContain(ProgramHost.Dialogs, Function(d) d IsNot Nothing AndAlso d <> "M Error Found")
                            ProgramHost.Forms.GateWayFrom.Close()
                            ProgramHost.Forms.ShadowForm.Close()
                            ProgramHost.Forms.mainform.Enabled = False
                            ProgramHost.Forms.mainform.loginload()
                            ProgramHost.Forms.mainform.Enabled = True
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

End Class

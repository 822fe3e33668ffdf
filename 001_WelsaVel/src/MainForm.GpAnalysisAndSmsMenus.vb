' Menu handlers for the main form's gross profit (G.P.), parcha, lifting, EVSANO/WelsaVel import,
' SMS and QR code menus. Most handlers share one shape. When the shared shortClick flag is 1, the
' handler only records a caption and its own handler name on Shortcut_ButtonForm. Otherwise it
' checks the user's UserPower rights and either shows StopForm over WaitShadow or disables the
' main form and opens the target form. Period-driven reports also stack a new Selectperiodform and
' ShadowForm, using the shared spIndex and IndexShadow counters.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports System.DirectoryServices
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web


Partial Friend Class mainform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Month-wise G.P. analysis opens straight into the grid, with no period prompt and no
    ''' permission check, unlike the company-wise variant below.
    ''' </summary>
    Private Sub menuGpAnalysis_Click(sender As System.Object, e As System.EventArgs) Handles menuGpAnalysis.Click
        ' Shortcut-assignment mode: instead of running the report, the caption goes into Text1 and
        ' butpat holds this handler's name, then the handler returns before any form is opened.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "G.P. Analysis"
            butpat = "menuGpAnalysis_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If


        ' The main form is disabled and left disabled on this path; this handler never turns it
        ' back on.
        Call unloadframe()
        Me.Enabled = False
        GPreportForm.meLoadAs = "month"
        GPreportForm.Show()
        GPreportForm.DGV.Focus()

    End Sub

    ''' <summary>
    ''' Company-wise G.P. report: the report form is shown but kept disabled while a period
    ''' selector, pre-filled with the financial year, is layered on top of it.
    ''' </summary>
    Private Sub menuGpAnalysisCompany_Click(sender As System.Object, e As System.EventArgs) Handles menuGpAnalysisCompany.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "G.P. Company"
            butpat = "menuGpAnalysisCompany_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If


        Call unloadframe()
        Me.Enabled = False
        GPreportForm.meLoadAs = "company"
        GPreportForm.Show()

        ' The header is aligned for the company layout after Show, so the grid exists before the
        ' selector is opened over it.
        GPreportForm.AlignHeader_Monthly_COMPANY()

        ' GPreportForm stays inert until the period form, which gets meFocusTo set to its grid,
        ' hands focus back.
        GPreportForm.Enabled = False

        ' spIndex is bumped before the slot is filled, so each opening uses a new array slot
        ' rather than overwriting the previous selector.
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).myWork = "gpreport"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        newSelectPeriodForm(spIndex).meFocusTo = GPreportForm.DGV

        ' IndexShadow advances in the same way, giving this selector its own ShadowForm instance.
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()

        ' Both bounds are formatted as two-digit day, two-digit month and four-digit year joined
        ' by hyphens, the text form the date boxes receive here.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        ' The text boxes are filled before ShadoAlign is called, so the selector already carries
        ' the date range when it is aligned over its shadow.
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()
    End Sub

    Private Sub menuParchaReport_Click(sender As System.Object, e As System.EventArgs) Handles menuParchaReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Parcha"
            butpat = "menuParchaReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If

        ' Personal-accountant companies are always refused, whatever their rights. Otherwise "N"
        ' or "M" refuses and "Y" or "D" allows. Any other value falls through both branches, and
        ' the click does nothing.
        If comptype = "PERSONAL ACCOUNTENT" Or UserPower.ReportsMenu.ParchaTotalReport = "N" Or UserPower.ReportsMenu.ParchaTotalReport = "M" Then
            Me.Enabled = False
            Call unloadframe()
            ' WaitShadow is closed and then reshown, so the shadow starts fresh even if it was
            ' already open.
            WaitShadow.Close()
            WaitShadow.Show()
            ' StopForm's three labels and its return targets are set before ShadoAlign receives
            ' it; both return targets point back to this main form.
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        ElseIf UserPower.ReportsMenu.ParchaTotalReport = "Y" Or UserPower.ReportsMenu.ParchaTotalReport = "D" Then
            Me.Enabled = False
            ' The parcha report reuses WineReportsForm in "parcha" mode over sale data. It is
            ' shown disabled while the period selector below is open.
            WineReportsForm.meLoadAs = "parcha"
            WineReportsForm.myDataType = "sale"
            WineReportsForm.meLoadFrom = Me
            WineReportsForm.Show()
            WineReportsForm.Enabled = False

            spIndex = spIndex + 1
            newSelectPeriodForm(spIndex) = New Selectperiodform
            newSelectPeriodForm(spIndex).meLoadAs = "parchareport"
            newSelectPeriodForm(spIndex).myWork = "parcha"
            newSelectPeriodForm(spIndex).meCallFrom = Me
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            ' The default range starts at the last inventory bill transaction date, not the
            ' financial-year start used by the G.P. company report.
            newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
            newSelectPeriodForm(spIndex).txtDateFrom.Focus()
        End If
    End Sub

    Private Sub MenuLiftingReport_Click(sender As System.Object, e As System.EventArgs) Handles MenuLiftingReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Lifting Report"
            butpat = "MenuLiftingReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If

        ' The form is disabled before the rights check. The final Else re-enables it, so a rights
        ' value outside N/M/Y/D leaves the main form usable with nothing opened.
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Or UserPower.ReportsMenu.LiftingReport = "N" Or UserPower.ReportsMenu.LiftingReport = "M" Then
            Call unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        ElseIf UserPower.ReportsMenu.LiftingReport = "Y" Or UserPower.ReportsMenu.LiftingReport = "D" Then
            LiftingReportForm.Show()
        Else
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the MRP update screen fed from EVSANO. It first makes sure a shop code exists, asking
    ''' for one and storing it if it is blank.
    ''' </summary>
    Private Sub MenuUpdateMRPfromEVSANO_Click(sender As System.Object, e As System.EventArgs) Handles MenuUpdateMRPfromEVSANO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Update MRP Evsano"
            butpat = "MenuUpdateMRPfromEVSANO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Only an explicit "N" is refused here; every other rights value is allowed through.
        If UserPower.DailyAnalysisMenu.ProductImportIEMS = "N" Then
            Call unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            Me.Enabled = False

            ' When no shop code is cached, the user is asked for one. A non-blank answer is
            ' written to column footi1 of the slipno row with srno 2 and also cached in
            ' Setting.ShopCode, so later runs skip the prompt.
            If Trim(Setting.ShopCode).Length = 0 Then
                reply = InputBox("Enter your Shop Code", "Licensee Shop Code?", "")
                ' Concatenating String.Empty turns a Nothing reply into an empty string, so Cancel
                ' or a blank entry skips the save. The handler then continues with the code still
                ' blank.
                If (Trim(reply & String.Empty).Length > 0) Then
                    Dim myConnection As OleDbConnection = New OleDbConnection
                    myConnection.ConnectionString = connectionString
                    myConnection.Open()

                    Dim myUPDATECommass As OleDbCommand = New OleDbCommand
                    With myUPDATECommass
                        .Connection = myConnection
                        .CommandText = "update slipno set footi1=? where srno=2 "
                        ' The OleDb provider binds the ? placeholder by position, so the "@a" name
                        ' is only a label.
                        .Parameters.AddWithValue("@a", reply)
                        .ExecuteNonQuery()
                    End With

                    myConnection.Close()
                    Setting.ShopCode = reply

                End If
            End If


            Call unloadframe()

            ' Any exception from showing or filling the form is reported as a connectivity
            ' problem. The handler then calls loadframe, the counterpart of the earlier
            ' unloadframe, and re-enables and refocuses the main form.
            Try

                WineStoreMrpUpdateForm.myItemSearchBase = uset_ItemIndex
                WineStoreMrpUpdateForm.meLoadAs = Me.Name
                WineStoreMrpUpdateForm.meLoadFor = "Evsano"
                WineStoreMrpUpdateForm.myItemSearchBase = "Item Name"

                WineStoreMrpUpdateForm.Show()
                WineStoreMrpUpdateForm.Fill()
                WineStoreMrpUpdateForm.DGV.Focus()
            Catch ex As Exception
                MsgBox("Please check your internet connection")
                Call loadframe()
                Me.Enabled = True
                Me.Focus()
            End Try

        End If


    End Sub


    ''' <summary>
    ''' Rates are copied from another branch through BackupYearForm, which receives the current
    ''' compid as myOldId. Only a GeneralPrice right of exactly "Y" is allowed; every other value
    ''' leads to StopForm.
    ''' </summary>
    Private Sub MenuCopyRatesFromOtherBranch_Click(sender As System.Object, e As System.EventArgs) Handles MenuCopyRatesFromOtherBranch.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Item"
            butpat = "MenuCopyRatesFromOtherBranch_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If UserPower.MasterMenu.GeneralPrice = "Y" Then
            Me.Enabled = False
            BackupYearForm.myOldId = compid
            BackupYearForm.meLoadAs = "CopyRatesFromOtherBranch"
            BackupYearForm.Show()
            Call unloadframe()
        Else
            Me.Enabled = False
            Call unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub

    ''' <summary>
    ''' Downloads the EVSANO price list through the appLogin web service and hands it to MapItemForm
    ''' for mapping items.
    ''' </summary>
    Private Sub menuImportPriceListEVSANO_Click(sender As System.Object, e As System.EventArgs) Handles menuImportPriceListEVSANO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPriceListEVSANO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If

        If UserPower.DailyAnalysisMenu.ProductImportIEMS = "N" Then
            Call unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            Me.Enabled = False


            ' This is the same prompt-and-save of the shop code as in the MRP update handler:
            ' footi1 of slipno row srno 2 plus the cached Setting.ShopCode.
            If Trim(Setting.ShopCode).Length = 0 Then
                reply = InputBox("Enter your Shop Code", "Licensee Shop Code?", "")
                If (Trim(reply & String.Empty).Length > 0) Then
                    Dim myConnection As OleDbConnection = New OleDbConnection
                    myConnection.ConnectionString = connectionString
                    myConnection.Open()

                    Dim myUPDATECommass As OleDbCommand = New OleDbCommand
                    With myUPDATECommass
                        .Connection = myConnection
                        .CommandText = "update slipno set footi1=? where srno=2 "
                        .Parameters.AddWithValue("@a", reply)
                        .ExecuteNonQuery()
                    End With

                    myConnection.Close()
                    Setting.ShopCode = reply

                End If
            End If

            Call unloadframe()
            ' The request body is JSON built from an anonymous object, shaped as
            ' {"eKyc":{"userName":…,"userMobile":…,"shopCode":…}}, with the property names exactly
            ' as written.
            Dim myModelData = New With {.eKyc = New With {.userName = currentuserNAME, .userMobile = UserPower.UserMobileNo, .shopCode = Setting.ShopCode}}
            Dim oSerializer As New System.Web.Script.Serialization.JavaScriptSerializer
            Dim appLogin As New appLoginSer.appLoginSer1
            Dim mySet As New DataSet
            Dim sendText = oSerializer.Serialize(myModelData)
            Try
                mySet = appLogin.GetPriceListFrom_EVSANO(sendText)
                ' Mapping happens only when the first table has both columns and rows. An empty
                ' result restores the main form with no message.
                If mySet.Tables(0).Columns.Count > 0 AndAlso mySet.Tables(0).Rows.Count > 0 Then
                    ' Rows whose batch is an empty string are each announced by item name in a
                    ' separate message box. They stay in the table that is passed on.
                    Dim emptyItemCodes As DataRow() = mySet.Tables(0).Select("batch=''")
                    For i As Integer = 0 To emptyItemCodes.Length - 1
                        MsgBox(emptyItemCodes(i).Item("item_name"))
                    Next
                    ' The service's brand columns are renamed to the Item_Code and Item_Name names
                    ' used downstream. The table is looked up by the name "pricelist", while the
                    ' emptiness check above used index 0.
                    mySet.Tables("pricelist").Columns("brand_code").ColumnName = "Item_Code"
                    mySet.Tables("pricelist").Columns("brand_Name").ColumnName = "Item_Name"
                    MapItemForm.myItemSearchBase = uset_ItemIndex
                    MapItemForm.meLoadAs = Me.Name
                    MapItemForm.meLoadFor = "Evsano"
                    MapItemForm.myItemSearchBase = "Item Name"
                    MapItemForm.Show()
                    ' MapItemForm receives a copy, so its edits do not touch mySet.
                    MapItemForm.Load_DGV_Order(mySet.Tables("pricelist").Copy())
                    MapItemForm.DGV.Focus()
                Else
                    Call loadframe()
                    Me.Enabled = True
                    Me.Focus()
                End If
            Catch ex As Exception
                MsgBox("Please check your internet connection")
                Call loadframe()
                Me.Enabled = True
                Me.Focus()
            End Try

        End If
    End Sub

    Private Sub menuImportPurchaseEVSANO_Click(sender As System.Object, e As System.EventArgs) Handles menuImportPurchaseEVSANO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPurchaseEVSANO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If

        If UserPower.DailyAnalysisMenu.PurchaseImportIEMS = "N" Then
            Call unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else

            ' The shop code is prompted for and saved the same way as in the other EVSANO
            ' handlers. Here the prompt runs before the main form is disabled.
            If Trim(Setting.ShopCode).Length = 0 Then
                reply = InputBox("Enter your Shop Code", "Licensee Shop Code?", "")
                If (Trim(reply & String.Empty).Length > 0) Then
                    Dim myConnection As OleDbConnection = New OleDbConnection
                    myConnection.ConnectionString = connectionString
                    myConnection.Open()

                    Dim myUPDATECommass As OleDbCommand = New OleDbCommand
                    With myUPDATECommass
                        .Connection = myConnection
                        .CommandText = "update slipno set footi1=? where srno=2 "
                        .Parameters.AddWithValue("@a", reply)
                        .ExecuteNonQuery()
                    End With

                    myConnection.Close()
                    Setting.ShopCode = reply

                End If
            End If

            ' Once shown, this uses the same import form as the EVSANO purchase import, with a
            ' different meLoadFor.
            Me.Enabled = False

            Call unloadframe()
            ' SaleImportForm is configured before Show: meLoadFor selects the EVSANO source, and
            ' meLoadAs selects purchase.
            SaleImportForm.meLoadFor = "Evsano"
            SaleImportForm.meLoadAs = "purchase"
            SaleImportForm.Show()
            SaleImportForm.Refresh()
            ' Shadow("select") is called only after Show and Refresh, so the import form is
            ' visible before the selection step starts. Focus then goes to its from-date box.
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub MenuWelsaVelImport_Click(sender As Object, e As EventArgs) Handles MenuWelsaVelImport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "MenuWelsaVelImport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Return
        End If

        ' WelsaVel import uses its own right, ImportFromWelsaVel, where only "N" is refused.
        If UserPower.DailyAnalysisMenu.ImportFromWelsaVel = "N" Then
            Call unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else

            ' Instead of prompting, a blank shop code falls back to the customer licence number.
            ' It is cached in memory only and is not written to slipno.
            If Trim(Setting.ShopCode).Length = 0 Then
                Setting.ShopCode = CuInfo.licNo
            End If

            Me.Enabled = False
            Call unloadframe()
            ' This opens the same SaleImportForm in purchase mode as the EVSANO purchase handler;
            ' only the meLoadFor key "WelsaVel_Import" differs.
            SaleImportForm.meLoadFor = "WelsaVel_Import"
            SaleImportForm.meLoadAs = "purchase"
            SaleImportForm.Show()
            SaleImportForm.Refresh()
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If
    End Sub
    Private Sub menuSalesAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalesAnalysis.Click
        ' In shortcut mode this handler simply exits. Unlike the other handlers, it does not
        ' register itself on Shortcut_ButtonForm.
        If shortClick = 1 Then
            Exit Sub
        End If


        Me.Enabled = False

        ShadowForm.Show()
        ' The heading text is set after ShadoAlign receives the form.
        ShadowForm.ShadoAlign(ReporSearchFormatForm)
        ReporSearchFormatForm.lblHeading.Text = "Sales Report Search option"


    End Sub

    ''' <summary>
    ''' The main form is disabled only for the duration of the synchronous SmsBalance call and is
    ''' re-enabled as soon as it returns.
    ''' </summary>
    Private Sub menuSmsBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSmsBalance.Click
        Me.Enabled = False
        SmsBalance()
        Me.Enabled = True
    End Sub

    Private Sub menuSmsReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSmsReport.Click
        ' These SMS handlers have no shortcut-mode branch and no rights check.
        Call unloadframe()
        Me.Enabled = False
        SmsReportForm.Show()
        ' Shadow("date") runs after Show, so the report form is on screen before its date step.
        SmsReportForm.Shadow("date")
    End Sub

    Private Sub menuSmsPasswordChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSmsPasswordChange.Click
        Call unloadframe()
        Me.Enabled = False
        ShadowForm.Show()
        ' The password form is aligned over the shared ShadowForm instance, not a new indexed one,
        ' and focus goes to its first text box.
        ShadowForm.ShadoAlign(SmsUserPasswordChangeForm)
        SmsUserPasswordChangeForm.Text1.Focus()
    End Sub

    ''' <summary>
    ''' Lets the user pick a QR code image. Its decoded text is kept in MyQrCodeString and saved to
    ''' MyQrCode.txt beside the executable.
    ''' </summary>
    Private Sub menuQrCodeSelector_Click(sender As System.Object, e As System.EventArgs) Handles menuQrCodeSelector.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "QR Code Selector"
            butpat = "menuQrCodeSelector_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        Call unloadframe()
        Dim openFileDialog1 As New System.Windows.Forms.OpenFileDialog

        openFileDialog1.Title = "Select Waves Format File to import"

        ' The dialog starts in the photo folder under the application directory and lists only
        ' jpg, jpeg and png files.
        openFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\photo"
        openFileDialog1.Filter = "Image File|*.jpg;*.png;*.jpeg"

        openFileDialog1.ShowDialog()
        Dim qrPath As String = openFileDialog1.FileName
        ' A cancelled dialog leaves FileName empty, so nothing is decoded or written, and the
        ' existing MyQrCodeString and file stay as they were.
        If qrPath.Length > 0 Then
            MyQrCodeString = QrCode_Decoder(qrPath)
            ' File.CreateText replaces any existing MyQrCode.txt, so the file only ever holds the
            ' last decoded string.
            Dim sw As StreamWriter = File.CreateText(My.Application.Info.DirectoryPath & "\MyQrCode.txt")
            sw.WriteLine(MyQrCodeString)
            sw.Flush()
            sw.Close()
        End If
        ' Every path through the handler ends here, restoring the frame and re-enabling the main
        ' form whether or not a file was chosen.
        Call loadframe()
        Me.Enabled = True
        Me.Focus()
    End Sub

End Class

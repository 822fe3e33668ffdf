' Handles the report and list menu clicks on the main form, and places a kitchen display on
' another monitor. Most handlers have two branches. When shortClick is 1, the handler writes a
' caption into Shortcut_ButtonForm.Text1, stores its own handler name in butpat and activates that
' form, and no report opens. Otherwise it disables the main form, closes and reshows
' ReportShadowForm, sets mode fields on a shared report form, hands that form to
' ReportShadowForm.ShadoAlign and focuses a starting control. Several menus share one report form
' and differ only in the mode strings they assign before ShadoAlign is called.
Imports System.Data.OleDb


Partial Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the purchase day summary on DailyDayMonthBillWiseReportForm. This handler and the two
    ''' after it set myReportFor to "purchase" and differ only in myReportType: "daywise",
    ''' "monthwise" or "billwise".
    ''' </summary>
    Private Sub menuDayPurchaseSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDayPurchaseSummary.Click

        ' Shortcut branch. butpat gets the handler's name with a lowercase "_click" suffix, here
        ' "menuDayPurchaseSummary_click". Every handler in this file follows that pattern, so each
        ' one stores a distinct string.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Day Summary"
            butpat = "menuDayPurchaseSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' The main form is left disabled when this handler returns, because nothing in this
            ' file sets Enabled back to True.
            Me.Enabled = False
            ' Close comes before Show, so a shadow form left open by an earlier report is closed
            ' before it is shown again for this one.
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            ' Both mode fields are assigned before ShadoAlign receives the form, so they are
            ' already in place whatever that call does with it.
            DailyDayMonthBillWiseReportForm.myReportFor = "purchase"
            DailyDayMonthBillWiseReportForm.myReportType = "daywise"


            ReportShadowForm.ShadoAlign(DailyDayMonthBillWiseReportForm)

            ' Focus goes to the start-date box, so keyboard entry begins with the date range.
            DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Same flow as the day summary, but myReportType is "monthwise", so the one report form is
    ''' reused for a month-by-month purchase summary.
    ''' </summary>
    Private Sub menuMonthlyPurchaseSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuMonthlyPurchaseSummary.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Monthly Summary"
            butpat = "menuMonthlyPurchaseSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            DailyDayMonthBillWiseReportForm.myReportFor = "purchase"
            DailyDayMonthBillWiseReportForm.myReportType = "monthwise"


            ReportShadowForm.ShadoAlign(DailyDayMonthBillWiseReportForm)

            DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()

        End If

    End Sub
    ''' <summary>
    ''' The third mode of the shared purchase form: myReportType "billwise" with myReportFor still
    ''' "purchase".
    ''' </summary>
    Private Sub menuBillWisePurchaseStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuBillWisePurchaseStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bill Wise Statement"
            butpat = "menuBillWisePurchaseStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            DailyDayMonthBillWiseReportForm.myReportFor = "purchase"
            DailyDayMonthBillWiseReportForm.myReportType = "billwise"


            ReportShadowForm.ShadoAlign(DailyDayMonthBillWiseReportForm)

            DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Unlike most handlers here, this one does not touch ReportShadowForm. PetrolPumpCashBookForm
    ''' is shown directly, with myReportFor "sale" and myReportType "summary".
    ''' </summary>
    Private Sub menuDayBookCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDayBookCash.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Day Book Cash"
            butpat = "menuDayBookCash_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False

            ' Both fields are assigned before Show, so they already hold these values when the
            ' form first appears.
            PetrolPumpCashBookForm.myReportFor = "sale"
            PetrolPumpCashBookForm.myReportType = "summary"

            PetrolPumpCashBookForm.Show()
            PetrolPumpCashBookForm.txtDateFrom.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Follows the same direct-show pattern as the cash day book, with the same "sale" and
    ''' "summary" values, but targets PetrolPumpDayWiseRatesForm.
    ''' </summary>
    Private Sub MenuDayWiseRatesPump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDayWiseRatesPump.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Day Wise Rates"
            butpat = "MenuDayWiseRatesPump_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False

            PetrolPumpDayWiseRatesForm.myReportFor = "sale"
            PetrolPumpDayWiseRatesForm.myReportType = "summary"

            PetrolPumpDayWiseRatesForm.Show()
            PetrolPumpDayWiseRatesForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens StockSalesAnalysisForm in "stocksalesanalysis" mode. menuTodayPurSaleStock_Click below
    ''' does the same on a normal click.
    ''' </summary>
    Private Sub menuStockSalesAnalysys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStockSalesAnalysys.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Sales Analysis"
            butpat = "menuStockSalesAnalysys_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            StockSalesAnalysisForm.myReportType = "stocksalesanalysis"


            ReportShadowForm.ShadoAlign(StockSalesAnalysisForm)

            StockSalesAnalysisForm.txtDateFrom.Focus()

        End If
    End Sub

    ''' <summary>
    ''' The mode string "SecondarySales" is mixed case, unlike the lowercase values set elsewhere.
    ''' It must stay exactly as written if the report form compares it as text.
    ''' </summary>
    Private Sub menuSeconderySales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSeconderySales.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Secondary Sales"
            butpat = "menuSeconderySales_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            SecondarySalesReportForm.myReportType = "SecondarySales"


            ReportShadowForm.ShadoAlign(SecondarySalesReportForm)

            SecondarySalesReportForm.txtDateFrom.Focus()

        End If
    End Sub

    ''' <summary>
    ''' The date-wise stock analysis opens on DailyExciseReportForm, not StockSalesAnalysisForm, and
    ''' picks its mode through myReportType "stocksalesanalysisdatewise".
    ''' </summary>
    Private Sub menuStockSalesAnalysisDateWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStockSalesAnalysisDateWise.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Sales DateWise"
            butpat = "menuStockSalesAnalysisDateWise_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            DailyExciseReportForm.myReportType = "stocksalesanalysisdatewise"

            ReportShadowForm.ShadoAlign(DailyExciseReportForm)

            DailyExciseReportForm.txtDateFrom.Focus()

        End If
    End Sub

    ''' <summary>
    ''' CancledBillReportsForm serves five menus in this file, told apart only by myReportType:
    ''' "cancle", "missing", "missmatch", "duplicatebills" and "duplicateVoucher".
    ''' </summary>
    Private Sub menuCancledBillReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCancledBillReport.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Cancle Bills"
            butpat = "menuCancledBillReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            CancledBillReportsForm.myReportType = "cancle"
            ' Records the main form's Name on the report form before it is aligned. Each of the
            ' five bill-check handlers does the same.
            CancledBillReportsForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(CancledBillReportsForm)
            ' These reports start on the preview button, not a date box, so a single key press can
            ' run them straight away.
            CancledBillReportsForm.btnPreviewReport.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Reuses CancledBillReportsForm with myReportType "missing".
    ''' </summary>
    Private Sub menuMissingBillReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuMissingBillReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Missing Bills"
            butpat = "menuMissingBillReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            CancledBillReportsForm.myReportType = "missing"
            CancledBillReportsForm.meLoadFrom = Me.Name
            ReportShadowForm.ShadoAlign(CancledBillReportsForm)
            CancledBillReportsForm.btnPreviewReport.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Reuses CancledBillReportsForm with myReportType "missmatch".
    ''' </summary>
    Private Sub menuDateMissMatchReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDateMissMatchReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Date Missmatch Bills"
            butpat = "menuDateMissMatchReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            CancledBillReportsForm.myReportType = "missmatch"
            CancledBillReportsForm.meLoadFrom = Me.Name
            ReportShadowForm.ShadoAlign(CancledBillReportsForm)
            CancledBillReportsForm.btnPreviewReport.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Reuses CancledBillReportsForm with myReportType "duplicatebills".
    ''' </summary>
    Private Sub menuDuplicateBillReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDuplicateBillReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Duplicate Bills"
            butpat = "menuDuplicateBillReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            CancledBillReportsForm.myReportType = "duplicatebills"
            CancledBillReportsForm.meLoadFrom = Me.Name
            ReportShadowForm.ShadoAlign(CancledBillReportsForm)
            CancledBillReportsForm.btnPreviewReport.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Reuses CancledBillReportsForm with myReportType "duplicateVoucher". Note the capital V,
    ''' which differs from the all-lowercase "duplicatebills".
    ''' </summary>
    Private Sub menuDuplicateVoucherListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDuplicateVoucherListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Duplicate Voucher"
            butpat = "menuDuplicateVoucherListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            CancledBillReportsForm.myReportType = "duplicateVoucher"
            CancledBillReportsForm.meLoadFrom = Me.Name
            ReportShadowForm.ShadoAlign(CancledBillReportsForm)
            CancledBillReportsForm.btnPreviewReport.Focus()

        End If
    End Sub

    ''' <summary>
    ''' DailyListReportForm is shared by four list menus, which choose the list through meLoadAs:
    ''' "ledger", "salman", "area" or "rout". Each one also sets meLoadFrom to the main form's Name.
    ''' </summary>
    Private Sub menuOtherLedgerListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOtherLedgerListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Ledger List"
            butpat = "menuOtherLedgerListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            DailyListReportForm.meLoadAs = "ledger"
            DailyListReportForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(DailyListReportForm)
            DailyListReportForm.txtDateFrom.Focus()

        End If
    End Sub
    ''' <summary>
    ''' The same list form with meLoadAs "salman".
    ''' </summary>
    Private Sub menuOtherSalManListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOtherSalManListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Man List"
            butpat = "menuOtherSalManListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            DailyListReportForm.meLoadAs = "salman"
            DailyListReportForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(DailyListReportForm)
            DailyListReportForm.txtDateFrom.Focus()

        End If
    End Sub
    ''' <summary>
    ''' The same list form with meLoadAs "area".
    ''' </summary>
    Private Sub menuOtherAreaListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOtherAreaListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Area List"
            butpat = "menuOtherAreaListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            DailyListReportForm.meLoadAs = "area"
            DailyListReportForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(DailyListReportForm)
            DailyListReportForm.txtDateFrom.Focus()

        End If
    End Sub
    ''' <summary>
    ''' The same list form with meLoadAs "rout".
    ''' </summary>
    Private Sub menuOtherRoutListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOtherRoutListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Rout List"
            butpat = "menuOtherRoutListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            DailyListReportForm.meLoadAs = "rout"
            DailyListReportForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(DailyListReportForm)
            DailyListReportForm.txtDateFrom.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Only the shortcut branch is present. When shortClick is anything other than 1, this click
    ''' changes nothing.
    ''' </summary>
    Private Sub menuOItherAcGroupListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOItherAcGroupListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Ac.Group List"
            butpat = "menuOItherAcGroupListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Works out the monitor after the one holding the main form, trims the main form's size to fit
    ''' that monitor, and then places KitchenDisplayForm there.
    ''' </summary>
    Private Sub MoveToNextMonitor()
        Dim Monitors As Screen() = System.Windows.Forms.Screen.AllScreens
        Dim CurrentWindowScreen As Screen = Screen.FromControl(Me)
        ' The index wraps around. With two monitors and the form on index 1, the next index is 2,
        ' which equals Length, so it becomes 0. If the form's screen is not found in the array,
        ' IndexOf gives -1 and the result is 0.
        Dim MoveToMonitor As Integer = Array.IndexOf(Monitors, CurrentWindowScreen) + 1

        If MoveToMonitor = Monitors.Length Then
            MoveToMonitor = 0
        End If

        Dim RelativeLocation As New Point

        ' The position relative to the current screen's origin. For example, a form at (2000, 100)
        ' on a screen whose bounds start at (1920, 0) gives (80, 100). Mapped onto a target screen
        ' starting at (0, 0), that becomes (80, 100).
        RelativeLocation.X = Me.Location.X - CurrentWindowScreen.Bounds.X
        RelativeLocation.Y = Me.Location.Y - CurrentWindowScreen.Bounds.Y

        Dim TargetScreen As Screen = Monitors(MoveToMonitor)
        Dim NewLocation As New Point(TargetScreen.Bounds.X + RelativeLocation.X, TargetScreen.Bounds.Y + RelativeLocation.Y)

        If Not TargetScreen.Bounds.Contains(NewLocation) Then
            If TargetScreen.Bounds.Right < NewLocation.X Then
                NewLocation.X = TargetScreen.Bounds.Right - Me.Width
            ElseIf NewLocation.X < TargetScreen.Bounds.Left Then
                NewLocation.X = TargetScreen.Bounds.Left
            End If

            If NewLocation.Y < TargetScreen.Bounds.Top Then
                NewLocation.Y = TargetScreen.Bounds.Top
            ElseIf TargetScreen.Bounds.Bottom < NewLocation.Y Then
                NewLocation.Y = TargetScreen.Bounds.Bottom - Me.Height
            End If
        End If

        ' Width and height are each capped at the target screen's bounds. A 2000-pixel-wide form
        ' moving to a 1366-pixel screen becomes 1366 wide, while a smaller dimension is left as it
        ' is.
        If Me.Width > TargetScreen.Bounds.Width Then
            Me.Width = TargetScreen.Bounds.Width
        End If

        If Me.Height > TargetScreen.Bounds.Height Then
            Me.Height = TargetScreen.Bounds.Height
        End If

        ' KitchenDisplayForm is shown first and then moved to the target screen's top-left corner,
        ' which is the origin of its Bounds.
        KitchenDisplayForm.Show()
        KitchenDisplayForm.Location = TargetScreen.Bounds.Location


    End Sub

    ''' <summary>
    ''' DailyItemListReportForm is shared by the items and group lists, chosen by meLoadAs ("items"
    ''' or "group"), with meLoadFrom set to the main form's Name.
    ''' </summary>
    Private Sub menuOtherItemListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOtherItemListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Items List"
            butpat = "menuOtherItemListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            DailyItemListReportForm.meLoadAs = "items"
            DailyItemListReportForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(DailyItemListReportForm)
            DailyItemListReportForm.txtDateFrom.Focus()

        End If
    End Sub
    ''' <summary>
    ''' The same item list form with meLoadAs "group".
    ''' </summary>
    Private Sub menuOtherGroupListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOtherGroupListReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group List"
            butpat = "menuOtherGroupListReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            DailyItemListReportForm.meLoadAs = "group"
            DailyItemListReportForm.meLoadFrom = Me.Name

            ReportShadowForm.ShadoAlign(DailyItemListReportForm)
            DailyItemListReportForm.txtDateFrom.Focus()

        End If
    End Sub

    ''' <summary>
    ''' On a normal click this opens exactly what menuStockSalesAnalysys_Click opens, and both use
    ''' the caption "Stock Sales Analysis". Only butpat differs, so the two handlers still leave
    ''' different strings for the shortcut.
    ''' </summary>
    Private Sub menuTodayPurSaleStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuTodayPurSaleStock.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Sales Analysis"
            butpat = "menuTodayPurSaleStock_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            StockSalesAnalysisForm.myReportType = "stocksalesanalysis"


            ReportShadowForm.ShadoAlign(StockSalesAnalysisForm)

            StockSalesAnalysisForm.txtDateFrom.Focus()

        End If

    End Sub

    Private Sub menuNegativeStockReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuNegativeStockReport.Click

    End Sub

    Private Sub menuDumpStockReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDumpStockReport.Click

    End Sub

    ''' <summary>
    ''' Opens NearExpiryStockReportForm in "nearexpiry" mode through the usual shadow-form sequence,
    ''' then focuses its start-date box.
    ''' </summary>
    Private Sub menuExpiryStockReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExpiryStockReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Near Expiry"
            butpat = "menuExpiryStockReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()


            NearExpiryStockReportForm.myReportType = "nearexpiry"


            ReportShadowForm.ShadoAlign(NearExpiryStockReportForm)

            NearExpiryStockReportForm.txtDateFrom.Focus()

        End If
    End Sub

    ''' <summary>
    ''' No mode field is set here. NarcoticsReportForm goes to ShadoAlign as it is, and only its
    ''' start-date box is focused afterwards.
    ''' </summary>
    Private Sub menuNarcoSchhReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuNarcoSchhReport.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Schedule and Narco Reports"
            butpat = "menuNarcoSchhReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

        Else

            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()

            ReportShadowForm.ShadoAlign(NarcoticsReportForm)
            NarcoticsReportForm.txtDateFrom.Focus()

        End If

    End Sub

End Class

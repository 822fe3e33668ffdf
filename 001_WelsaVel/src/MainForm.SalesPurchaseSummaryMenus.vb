' Each menu click here either picks a sales, purchase, discount or supplier report for a shortcut
' button or opens the report form that produces it. Every handler branches on shortClick. When it
' is 1, the handler puts a caption in Shortcut_ButtonForm.Text1, stores its own name as text in
' butpat, activates that form and reveals the text box. Otherwise it disables the main form,
' writes mode strings such as myReportFor and myReportType onto the shared default instance of a
' report form, and puts focus on that form's start-date box. Party, day/month/bill, discount and
' supplier reports go through ReportShadowForm (closed, shown, then given the target form through
' ShadoAlign), while group and product reports call Show on DailyGroupReportForm directly, one
' form serving both sale and purchase modes.
Partial Class mainform
    Inherits System.Windows.Forms.Form


#Region "MENU CLICK FOR PARTY REPORT"

    ''' <summary>
    ''' Runs the party report form in product-wise statement mode, or, in shortcut mode, offers this
    ''' report for a shortcut button; every handler below repeats this same two-branch shape with
    ''' different strings.
    ''' </summary>
    Private Sub menuPartyProductSalesStatement_Click(sender As Object, e As EventArgs) Handles menuPartyProductSalesStatement.Click
        ' A shortClick of 1 means the click is choosing a report to put on a shortcut button
        ' rather than running it; any other value, including 0, goes straight to the report.
        If shortClick = 1 Then
            ' This caption is what the user sees for the shortcut being assigned, so it describes
            ' the report rather than naming the handler.
            Shortcut_ButtonForm.Text1.Text = "Party Product Statement"
            ' butpat records which menu item the shortcut stands for, as this handler's name
            ' written out in text; the string is stored exactly as typed, so renaming the Sub does
            ' not change what gets saved.
            butpat = "menuPartyProductSalesStatement_click"
            ' The shortcut form is brought to the front before Text1 is made visible, so the
            ' caption appears on the window that now has focus.
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Disabling the main form blocks further menu clicks while a report form is open;
            ' nothing in this handler turns it back on, so the main form stays disabled after the
            ' handler returns.
            Me.Enabled = False
            ' Closing first dismisses any shadow form left from an earlier report, so each report
            ' opens over a freshly shown shadow instead of one already on screen.
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ' The mode is written onto the shared default instance before ShadoAlign receives the
            ' form, and it stays there until another handler overwrites it, so every path must set
            ' it.
            DailyPartyReportForm.myReportType = "productwisestatement"
            ReportShadowForm.ShadoAlign(DailyPartyReportForm)
            ' Focus lands on the start date so the user begins by entering the date range that the
            ' report will cover.
            DailyPartyReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the product statement above, but with the "statement2" mode on the same party
    ''' report form, so one form produces both layouts.
    ''' </summary>
    Private Sub menuPartySalesStatementType2_Click(sender As Object, e As EventArgs) Handles menuPartySalesStatementType2.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Statement"
            butpat = "menuPartySalesStatementType2_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyPartyReportForm.myReportType = "statement2"
            ReportShadowForm.ShadoAlign(DailyPartyReportForm)
            DailyPartyReportForm.txtDateFrom.Focus()
        End If
    End Sub

#End Region


#Region "MENU CLICK FOR GROUP REPORT From Daily Group Report Form"

    ''' <summary>
    ''' Group reports do not use the shadow form: DailyGroupReportForm is shown directly after its
    ''' two mode fields are set.
    ''' </summary>
    Private Sub menuGroupSalesSummary_Click(sender As Object, e As EventArgs) Handles menuGroupSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Summary"
            butpat = "menuGroupSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' myReportFor chooses between sale and purchase data; the purchase handlers further
            ' down reuse these same report types with "purchase", so both fields are set on every
            ' path to avoid a stale value from the previous click.
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "summary"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the group form in "subgroupsummary" mode, the subgroup-level variant of the plain
    ''' group summary.
    ''' </summary>
    Private Sub menuSubGroupSalesSummary_Click(sender As Object, e As EventArgs) Handles menuSubGroupSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sub Group Summary"
            butpat = "menuSubGroupSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "subgroupsummary"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the group form in "salmanwise" mode; no purchase handler uses this type.
    ''' </summary>
    Private Sub menuGroupSalManSalesSummary_Click(sender As Object, e As EventArgs) Handles menuGroupSalManSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Sal.Man "
            butpat = "menuGroupSalManSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "salmanwise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the group form in "partywise" mode; the supplier version further down sets this same
    ''' type with "purchase".
    ''' </summary>
    Private Sub menuGroupPartySalesSummary_Click(sender As Object, e As EventArgs) Handles menuGroupPartySalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Party Summary"
            butpat = "menuGroupPartySalesSummary_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "partywise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the group form in "productwise" mode for sales; the purchase handler further down
    ''' reuses the type.
    ''' </summary>
    Private Sub menuGroupProductSalesSummary_Click(sender As Object, e As EventArgs) Handles menuGroupProductSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Product Summary"
            butpat = "menuGroupProductSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "productwise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' "productpartywise" here differs from "productpartystatement" in the next handler only by the
    ''' type string passed to the same form.
    ''' </summary>
    Private Sub menuProductPartySummary_Click(sender As Object, e As EventArgs) Handles menuProductPartySummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Product Party Summary"
            butpat = "menuProductPartySummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "productpartywise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuProductPartyStatement_Click(sender As Object, e As EventArgs) Handles menuProductPartyStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Product Party Statement"
            butpat = "menuProductPartyStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "productpartystatement"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' "productsalessummary" is a separate type from "productwise"; it has no purchase counterpart
    ''' in this class.
    ''' </summary>
    Private Sub menuProductSalesSummary_Click(sender As Object, e As EventArgs) Handles menuProductSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Product Sales Summary"
            butpat = "menuProductSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "productsalessummary"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the group form in "ratediff" mode, which is set only for sales here.
    ''' </summary>
    Private Sub menuRateDifferenceSalesReport_Click(sender As Object, e As EventArgs) Handles menuRateDifferenceSalesReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Rate Difference Report"
            butpat = "menuRateDifferenceSalesReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "sale"
            DailyGroupReportForm.myReportType = "ratediff"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

#End Region


#Region "MENU CLICK FOR DAY,MONTH, BILLWISE REPORT Form From DailyDayMonthBillWiseReportForm Form"
    ''' <summary>
    ''' Day, month and bill-wise reports share DailyDayMonthBillWiseReportForm, routed through the
    ''' shadow form like the party reports but with both mode fields set.
    ''' </summary>
    Private Sub menuDaySalesSummary_Click(sender As Object, e As EventArgs) Handles menuDaySalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Day Summary"
            butpat = "menuDaySalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ' All three handlers in this group set "sale"; only the type string tells day, month
            ' and bill-wise apart.
            DailyDayMonthBillWiseReportForm.myReportFor = "sale"
            DailyDayMonthBillWiseReportForm.myReportType = "daywise"
            ReportShadowForm.ShadoAlign(DailyDayMonthBillWiseReportForm)
            DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuMonthlySalesSummary_Click(sender As Object, e As EventArgs) Handles menuMonthlySalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Monthly Summary"
            butpat = "menuMonthlySalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDayMonthBillWiseReportForm.myReportFor = "sale"
            DailyDayMonthBillWiseReportForm.myReportType = "monthwise"
            ReportShadowForm.ShadoAlign(DailyDayMonthBillWiseReportForm)
            DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuBillWiseSalesStatement_Click(sender As Object, e As EventArgs) Handles menuBillWiseSalesStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bill Wise Statement"
            butpat = "menuBillWiseSalesStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDayMonthBillWiseReportForm.myReportFor = "sale"
            DailyDayMonthBillWiseReportForm.myReportType = "billwise"
            ReportShadowForm.ShadoAlign(DailyDayMonthBillWiseReportForm)
            DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()
        End If
    End Sub
#End Region

#Region "MENU CLICK FOR DISCOUNT REPORT FROM DailyDiscountStatementForm.vb"
    ''' <summary>
    ''' Discount reports set only myReportType on DailyDiscountStatementForm and go through the
    ''' shadow form.
    ''' </summary>
    Private Sub menuDiscountItemSummary_Click(sender As Object, e As EventArgs) Handles menuDiscountItemSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Item Discount Summary"
            butpat = "menuDiscountItemSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDiscountStatementForm.myReportType = "itemsummary"
            ReportShadowForm.ShadoAlign(DailyDiscountStatementForm)
            DailyDiscountStatementForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the discount form in "partysummary" mode; the butpat string below is stored as
    ''' written.
    ''' </summary>
    Private Sub menuDiscountPartySummary_Click(sender As Object, e As EventArgs) Handles menuDiscountPartySummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Discount Summary"
            butpat = "menuDiscountPartySummary_cick"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDiscountStatementForm.myReportType = "partysummary"
            ReportShadowForm.ShadoAlign(DailyDiscountStatementForm)
            DailyDiscountStatementForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the discount form in "billdiscount" mode, the statement counterpart to the bill
    ''' summary handler that follows.
    ''' </summary>
    Private Sub menuDiscountBillStatement_Click(sender As Object, e As EventArgs) Handles menuDiscountBillStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bill Discount Statement"
            butpat = "menuDiscountBillStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDiscountStatementForm.myReportType = "billdiscount"
            ReportShadowForm.ShadoAlign(DailyDiscountStatementForm)
            DailyDiscountStatementForm.txtDateFrom.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Opens the discount form in "billsummary" mode.
    ''' </summary>
    Private Sub menuDisccountBillSummary_Click(sender As Object, e As EventArgs) Handles menuDisccountBillSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bill Discount Summary"
            butpat = "menuDisccountBillSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDiscountStatementForm.myReportType = "billsummary"
            ReportShadowForm.ShadoAlign(DailyDiscountStatementForm)
            DailyDiscountStatementForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the discount form in "billtotalsummary" mode and, unlike the other discount handlers,
    ''' also fills its report-for box.
    ''' </summary>
    Private Sub MenuDisccountBillClubSummary_Click(sender As Object, e As EventArgs) Handles MenuDisccountBillClubSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bill Total Discount Summary"
            butpat = "MenuDisccountBillClubSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyDiscountStatementForm.myReportType = "billtotalsummary"
            ' This is the only handler that writes txtReportFor; the other discount handlers leave
            ' that box holding whatever it already had, which can be this "SALE" from an earlier
            ' click.
            DailyDiscountStatementForm.txtReportFor.Text = "SALE"
            ReportShadowForm.ShadoAlign(DailyDiscountStatementForm)
            DailyDiscountStatementForm.txtDateFrom.Focus()
        End If
    End Sub
#End Region

#Region "MENU CLICK FOR SUPPLIER REPORT"

    ''' <summary>
    ''' Supplier reports use DailySupplierReportForm through the shadow form and set only
    ''' myReportType; no sale or purchase flag is passed.
    ''' </summary>
    Private Sub menuSupplierStatement_Click(sender As Object, e As EventArgs) Handles menuSupplierStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Supplier Statement"
            butpat = "menuSupplierStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailySupplierReportForm.myReportType = "statement"
            ReportShadowForm.ShadoAlign(DailySupplierReportForm)
            DailySupplierReportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuSupplierSummary_Click(sender As Object, e As EventArgs) Handles menuSupplierSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Supplier Summary"
            butpat = "menuSupplierSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ' Opens the supplier form in "summary" mode, the same string the group form uses, but
            ' on a different form.
            DailySupplierReportForm.myReportType = "summary"
            ReportShadowForm.ShadoAlign(DailySupplierReportForm)
            DailySupplierReportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuSupplierGroupSummary_Click(sender As Object, e As EventArgs) Handles menuSupplierGroupSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Supplier Group Smmary"
            butpat = "menuSupplierGroupSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ' Opens the supplier form in "groupwise" mode; the caption text below is shown as
            ' typed.
            DailySupplierReportForm.myReportType = "groupwise"
            ReportShadowForm.ShadoAlign(DailySupplierReportForm)
            DailySupplierReportForm.txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuSupplierProcudtSummary_Click(sender As Object, e As EventArgs) Handles menuSupplierProcudtSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Supplier Product Smmary"
            butpat = "menuSupplierProcudtSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ' Opens the supplier form in "productwise" mode.
            DailySupplierReportForm.myReportType = "productwise"
            ReportShadowForm.ShadoAlign(DailySupplierReportForm)
            DailySupplierReportForm.txtDateFrom.Focus()
        End If
    End Sub

#End Region

#Region "MENU CLICK FOR GROUP PURCHASE REPORT From Daily Group Report Form"

    ''' <summary>
    ''' The purchase group handlers mirror the sales ones on the same DailyGroupReportForm; only
    ''' myReportFor differs, and the caption matches the sales "Group Summary", so butpat is what
    ''' tells the two shortcuts apart.
    ''' </summary>
    Private Sub menuGroupPurchaseSummary_Click(sender As Object, e As EventArgs) Handles menuGroupPurchaseSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Summary"
            butpat = "menuGroupPurchaseSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' "purchase" here, with type "summary", gives the purchase counterpart of the sales
            ' group summary that sets "sale".
            DailyGroupReportForm.myReportFor = "purchase"
            DailyGroupReportForm.myReportType = "summary"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The caption repeats the sales "Group Party Summary", but the type "partywise" is paired with
    ''' "purchase", so the report lists suppliers rather than customers.
    ''' </summary>
    Private Sub menuGroupSupplierSummary_Click(sender As Object, e As EventArgs) Handles menuGroupSupplierSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Party Summary"
            butpat = "menuGroupSupplierSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "purchase"
            DailyGroupReportForm.myReportType = "partywise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Purchase counterpart of the sales product-wise group summary, using the same "productwise"
    ''' type string.
    ''' </summary>
    Private Sub menuGroupProductPurchaseSummary_Click(sender As Object, e As EventArgs) Handles menuGroupProductPurchaseSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Product Summary"
            butpat = "menuGroupProductPurchaseSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "purchase"
            DailyGroupReportForm.myReportType = "productwise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Sets "productpartywise" with "purchase", the supplier-side twin of the sales product party
    ''' summary.
    ''' </summary>
    Private Sub menuProductSupplierSummary_Click(sender As Object, e As EventArgs) Handles menuProductSupplierSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Product Supplier Summary"
            butpat = "menuProductSupplierSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "purchase"
            DailyGroupReportForm.myReportType = "productpartywise"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sets "productpartystatement" with "purchase", matching the sales product party statement on
    ''' the same form.
    ''' </summary>
    Private Sub MenuProductSupplierStatement_Click(sender As Object, e As EventArgs) Handles MenuProductSupplierStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Product Supplier Statement"
            butpat = "MenuProductSupplierStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            DailyGroupReportForm.myReportFor = "purchase"
            DailyGroupReportForm.myReportType = "productpartystatement"
            DailyGroupReportForm.Show()
            DailyGroupReportForm.txtDateFrom.Focus()
        End If
    End Sub

#End Region

End Class

' Builds the option screen for the discount reports and hands a finished report to the mail form.
' On load, the form is sized and centred. The title and default ordering are picked from
' myReportType, and both date boxes are set to the later of the two last-transaction dates.
' LoadOptionList then draws a read-only grid of labels and places the real input textboxes over
' its third column, one per row. Email_send reads repDateFrom, repDateTo and ExcelFilename, fills
' WavesMailerForm's fields from them and moves focus there.
Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    Private Sub Email_send()
        ' The please-wait overlay is shown, labelled, refreshed and closed again before the mail
        ' form is filled, so it is visible only while these few lines run.
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()
        'preparing Email info-----
        Dim e_subject As String
        ' The dates use dd-MMM-yyyy, so the month appears as abbreviated text, unlike the numeric
        ' dd-MM-yyyy used in the date boxes.
        e_subject = "Discount Report from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' Passes this form's name and its from-date box to the mail form.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = e_subject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbNewLine & "Please find herewith your Discount Report from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") & vbNewLine & vbNewLine & "Thanks"
        ' Assumes the mailer's grid starts empty; if it already held rows, Rows(0) would be an
        ' older row rather than the one just added.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()

    End Sub

    Private Sub DailyDayMonthBillWiseReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 571
        Me.Height = 550
        ' The division gives a Double that VB rounds when storing it; with mainwidth 1000, (1000 -
        ' 571) / 2 = 214.5, which rounds to even, giving 214.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        ' Any other report type leaves the title as it was.
        If myReportType = "itemsummary" Then
            lblTitle.Text = "ITEM WISE DISCOUNT SUMMARY"
        ElseIf myReportType = "partysummary" Then
            lblTitle.Text = "PARTY WISE DISCOUNT SUMMARY"
        ElseIf myReportType = "billdiscount" Then
            lblTitle.Text = "BILL WISE DISCOUNT STATEMENT"
        ElseIf myReportType = "billsummary" Then
            lblTitle.Text = "BILL WISE DISCOUNT SUMMARY"
        End If

        ' On equal dates the bills date is used, which is the same value; both boxes get one day,
        ' so the default range covers a single date.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        If myReportType = "itemsummary" Then
            txtOrderReport.Text = "Group"
        ElseIf myReportType = "partysummary" Then
            txtOrderReport.Text = "Party"
        ElseIf myReportType = "billsummary" Then
            txtOrderReport.Text = "Date"
            txtFormatReport.Text = "Summary"
        ElseIf myReportType = "billdiscount" Then
            txtOrderReport.Text = "Date"
        End If

        ' Runs after the defaults above, so the boxes are positioned with their values already
        ' filled.
        LoadOptionList()

    End Sub

    Private Sub LoadOptionList()
        Me.BackColor = panelControlReport.BackColor
        DGV.BackgroundColor = Me.BackColor
        With DGV
            .Height = 450
            .RowTemplate.Height = 30
        End With
        FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Calibri", Color.Black, Me.BackColor, Color.Black, 5)
        ' Each colour channel is darkened by 10, e.g. (240,240,240) becomes (230,230,230); a
        ' channel below 10 would pass a negative value to RGB.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        ' Clearing the columns also empties the rows, so calling this again rebuilds the grid
        ' rather than appending to it.
        DGV.Columns.Clear()
        DGV.Columns.Add("heading", "heading")
        DGV.Columns("heading").Width = 250
        DGV.Columns("heading").Visible = True
        DGV.Columns("heading").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns.Add("colon", "colon")
        DGV.Columns("colon").Width = 30
        DGV.Columns("colon").Visible = True
        DGV.Columns("colon").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns.Add("textbox", "textbox")
        DGV.Columns("textbox").Width = 200
        DGV.Columns("textbox").Visible = True
        DGV.Columns("textbox").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Fifteen label rows are added in a fixed order; the textbox placed at offset k*30 below
        ' must match row k, so inserting or reordering rows means shifting every later offset.
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Report From Date"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Report To Date"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Number From"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Number To"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Report For"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Others"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Report Type"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "With Item"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Order by"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Order Total"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Select Party"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Select Station"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Select Area"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Select Rout"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Select Sal. Man"
        DGV.Rows(DGV.Rows.Count - 1).Cells("colon").Value = ":"
        ' n2 is the grid's top plus a 3-pixel inset. c1 = 280 equals the heading width 250 plus
        ' the colon width 30, the start of the third column if the grid sits at the form's left
        ' edge. c2 = 30 must equal RowTemplate.Height, or the boxes drift off their rows.
        Dim n1, n2, c1, c2 As Double
        n1 = DGV.Top + 3
        n2 = 3 + DGV.Top
        c1 = 280
        c2 = 30

        ' n1 here already equals n2, so the first box sits on row 0.
        txtDateFrom.Top = n1
        txtDateFrom.Left = c1

        n1 = n2 + (c2 * 1)
        txtDateTo.Top = n1
        txtDateTo.Left = c1

        n1 = n2 + (c2 * 2)
        txtNumberFrom.Top = n1
        txtNumberFrom.Left = c1

        n1 = n2 + (c2 * 3)
        txtNumberTo.Top = n1
        txtNumberTo.Left = c1

        n1 = n2 + (c2 * 4)
        txtReportFor.Top = n1
        txtReportFor.Left = c1

        ' Row 5 ("Others") lands at n2 + 150.
        n1 = n2 + (c2 * 5)
        txtOther.Top = n1
        txtOther.Left = c1

        n1 = n2 + (c2 * 6)
        txtFormatReport.Top = n1
        txtFormatReport.Left = c1

        n1 = n2 + (c2 * 7)
        txtItemsReport.Top = n1
        txtItemsReport.Left = c1

        n1 = n2 + (c2 * 8)
        txtOrderReport.Top = n1
        txtOrderReport.Left = c1

        n1 = n2 + (c2 * 9)
        txtTotalReport.Top = n1
        txtTotalReport.Left = c1

        n1 = n2 + (c2 * 10)
        txtPartyReport.Top = n1
        txtPartyReport.Left = c1

        n1 = n2 + (c2 * 11)
        txtCityReport.Top = n1
        txtCityReport.Left = c1

        n1 = n2 + (c2 * 12)
        txtAreaRerpot.Top = n1
        txtAreaRerpot.Left = c1

        n1 = n2 + (c2 * 13)
        txtRoutReport.Top = n1
        txtRoutReport.Left = c1

        ' The last box sits at n2 + 420, just within the 450-pixel grid height; another row would
        ' fall below it.
        n1 = n2 + (c2 * 14)
        txtMrReport.Top = n1
        txtMrReport.Left = c1

    End Sub

End Class

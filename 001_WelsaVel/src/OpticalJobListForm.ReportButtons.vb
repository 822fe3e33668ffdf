' Handles the report-options panel of the job list form. Key handlers move focus through the
' format and salesman boxes. The preview, print and export buttons copy the panel's fields into
' shared rep* fields, show a wait form while Report runs in the matching mode, and then return
' focus to the grid. GET_FromToNo turns the start and end numbers into the quoted list stored in
' repNoFromTO, which those handlers fill or clear before Report. Cancel hides the panel without
' running a report.
Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    Private Sub txtFormatReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormatReport.KeyDown
        Dim ki As Integer = e.KeyCode
        ' ChangeTextForAll gets the key and this box's comma-separated choices before the Enter
        ' check, so Enter is passed to it before focus moves to the salesman box.
        ChangeTextForAll(Me, ki, txtFormatReport, "Summery,Register,Column 2")
        If (ki = Keys.Enter) Then
            TxtSalesMan.Focus()
        End If
    End Sub
    Private Sub TxtSalesMan_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSalesMan.KeyDown
        Dim ki As Integer = e.KeyCode
        ChangeTextForAll(Me, ki, TxtSalesMan, "All,Selected")
        If (ki = Keys.Enter) Then
            ' Selected opens SalesManForm as a multi-select list over ShadowForm3. Its load mode
            ' and this form's name are set before ShadoAlign is called, and this form is disabled
            ' so input goes to the salesman list. Any other value moves straight to Preview.
            If TxtSalesMan.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                Me.Enabled = FALSE
            Else
                btnPreviewReport.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four report buttons to mark the focused one in blue, with Leave restoring
    ''' white-on-blue. sender is late bound, so this needs Option Strict off.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExportReport.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExportReport.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub


    ''' <summary>
    ''' Print and export repeat these steps. They differ only in the wait message, the mode passed
    ''' to Report and, for export, closing WaitShadow before showing it.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click

        panelControlReport.Visible = False
        panelShadow.Visible = False
        ' Refresh repaints now, so the hidden panels are gone before the wait form is drawn.
        Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()


        ' Dates are parsed with the current culture and stored as day-month-year text. Text that
        ' isn't a date throws here, before Report runs.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")

        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        ' An empty start number leaves repNoFromTO empty; otherwise GET_FromToNo builds the number
        ' list from both boxes.
        If repNoFrom.ToString.Length > 0 Then GET_FromToNo(repNoFrom, repNoTo) Else repNoFromTO = String.Empty

        ' Only All clears party and city; any other text leaves these fields with the value they
        ' already hold.
        If txtPartyReport.Text = "All" Then repParty = ""
        If txtCityReport.Text = "All" Then repCity = ""

        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        Report("view")
        pleasewaitform.Close()
        WaitShadow.Close()
        ' The grid and the label settings panel are re-enabled only after Report returns and the
        ' wait form has closed.
        DGV.Enabled = True
        panelLabelSetting.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click

        panelControlReport.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")

        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        If repNoFrom.ToString.Length > 0 Then GET_FromToNo(repNoFrom, repNoTo) Else repNoFromTO = String.Empty

        If txtPartyReport.Text = "All" Then repParty = ""
        If txtCityReport.Text = "All" Then repCity = ""

        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        Report("print")
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelLabelSetting.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnExportReport_Click(sender As Object, e As EventArgs) Handles btnExportReport.Click
        panelControlReport.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.Refresh()

        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")

        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        If repNoFrom.ToString.Length > 0 Then GET_FromToNo(repNoFrom, repNoTo) Else repNoFromTO = String.Empty

        If txtPartyReport.Text = "All" Then repParty = ""
        If txtCityReport.Text = "All" Then repCity = ""

        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        Report("export")
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelLabelSetting.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Hides the options panel and leaves every rep* field unchanged.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        panelControlReport.Visible = False
        panelShadow.Visible = False

        panelLabelSetting.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
        ' SendKeys queues the End key for the focused control, so the grid must get focus first.
        SendKeys.Send("{End}")
    End Sub
    ''' <summary>
    ''' Expands a range such as INV0020 to INV0025 into repNoFromTO =
    ''' '0','INV0020','INV0021',…,'INV0025'. The text before startno's first digit is the prefix,
    ''' and the digits from there give the start value. Only the numeric part of endno is used. The
    ''' list always begins with '0', so it is never empty.
    ''' </summary>
    Sub GET_FromToNo(ByVal startno As String, ByVal endno As String)
        Dim StartOrEndLen As Int16
        Dim StartOrEnd As String
        ' Holds the 1-based position of each digit 0-9 in the current text, or 0 where that digit
        ' is absent; index 10 is unused.
        Dim StartOrEndPos(10) As Int16
        Dim TempStr As String = String.Empty
        Dim i, j As Integer
        Dim startNumberFrom, StartNumberTo As Object
        Dim temp As Int16
        Dim counter As Integer = 0

        repNoFromTO = "'0'"

        StartOrEndLen = Len(endno)
        StartOrEnd = endno
        StartOrEndPos(0) = InStr(1, StartOrEnd, "0")
        StartOrEndPos(1) = InStr(1, StartOrEnd, "1")
        StartOrEndPos(2) = InStr(1, StartOrEnd, "2")
        StartOrEndPos(3) = InStr(1, StartOrEnd, "3")
        StartOrEndPos(4) = InStr(1, StartOrEnd, "4")
        StartOrEndPos(5) = InStr(1, StartOrEnd, "5")
        StartOrEndPos(6) = InStr(1, StartOrEnd, "6")
        StartOrEndPos(7) = InStr(1, StartOrEnd, "7")
        StartOrEndPos(8) = InStr(1, StartOrEnd, "8")
        StartOrEndPos(9) = InStr(1, StartOrEnd, "9")

        ' Sorting ascending puts the zeros for absent digits first, so the first positive entry is
        ' the leftmost digit. For INV0025 the sort gives seven zeros, then 4, 6 and 7, and 4 is
        ' chosen.
        For i = 0 To 9
            For j = i To 9
                If StartOrEndPos(i) > StartOrEndPos(j) Then
                    temp = StartOrEndPos(i)
                    StartOrEndPos(i) = StartOrEndPos(j)
                    StartOrEndPos(j) = temp
                End If
            Next j
        Next i

        ' If the text has no digit, StartOrEndPos(0) stays 0, and Mid$ rejects a start position of
        ' 0, so an end number with no digit counts as 0.
        For i = 0 To 9
            If StartOrEndPos(i) > 0 Then
                StartOrEndPos(0) = StartOrEndPos(i)
                Exit For
            End If
        Next i
        If StartOrEndPos(0) = 0 Then
            StartOrEndPos(0) = StartOrEndLen + 1
        End If

        ' Val reads the tail from the first digit: for INV0025 that is Mid(…, 4, 4) = 0025, giving
        ' 25, which becomes the loop's upper bound.
        StartNumberTo = Val(Mid$(Trim(StartOrEnd), StartOrEndPos(0), StartOrEndLen - StartOrEndPos(0) + 1))
        StartOrEndLen = Len(Mid$(Trim(StartOrEnd), StartOrEndPos(0), StartOrEndLen - StartOrEndPos(0) + 1))

        counter = Val(StartNumberTo)

        ' The same scan runs on startno. Here StartOrEndLen ends as the digit count of its numeric
        ' tail, which sets the zero-padding width of every generated number.
        StartOrEndLen = Len(startno)
        StartOrEnd = startno
        StartOrEndPos(0) = InStr(1, StartOrEnd, "0")
        StartOrEndPos(1) = InStr(1, StartOrEnd, "1")
        StartOrEndPos(2) = InStr(1, StartOrEnd, "2")
        StartOrEndPos(3) = InStr(1, StartOrEnd, "3")
        StartOrEndPos(4) = InStr(1, StartOrEnd, "4")
        StartOrEndPos(5) = InStr(1, StartOrEnd, "5")
        StartOrEndPos(6) = InStr(1, StartOrEnd, "6")
        StartOrEndPos(7) = InStr(1, StartOrEnd, "7")
        StartOrEndPos(8) = InStr(1, StartOrEnd, "8")
        StartOrEndPos(9) = InStr(1, StartOrEnd, "9")

        For i = 0 To 9
            For j = i To 9
                If StartOrEndPos(i) > StartOrEndPos(j) Then
                    temp = StartOrEndPos(i)
                    StartOrEndPos(i) = StartOrEndPos(j)
                    StartOrEndPos(j) = temp
                End If
            Next j
        Next i

        For i = 0 To 9
            If StartOrEndPos(i) > 0 Then
                StartOrEndPos(0) = StartOrEndPos(i)
                Exit For
            End If
        Next i

        startNumberFrom = Val(Mid$(Trim(StartOrEnd), StartOrEndPos(0), StartOrEndLen - StartOrEndPos(0) + 1))
        StartOrEndLen = Len(Mid$(Trim(StartOrEnd), StartOrEndPos(0), StartOrEndLen - StartOrEndPos(0) + 1))

        ' Each value from start to end is padded to the start's digit width, so 20 with width 4
        ' gives 0020. If the start is above the end, the loop is skipped and only '0' remains.
        For i = Val(startNumberFrom) To counter
            If StartOrEndPos(0) > 1 Then
                ' The prefix has each single quote doubled so it stays inside the quoted item.
                ' Numbers wider than the pad width are written in full, so 10000 with width 4
                ' gives 10000.
                TempStr = Mid$(Trim(StartOrEnd), 1, StartOrEndPos(0) - 1).Replace("'", "''") + Format(Val(i), New String("0", StartOrEndLen))
                repNoFromTO = repNoFromTO + ",'" + TempStr + "'"
            Else
                TempStr = Format(Val(i), New String("0", StartOrEndLen))
                repNoFromTO = repNoFromTO + ",'" + TempStr + "'"
            End If
        Next i
    End Sub


End Class

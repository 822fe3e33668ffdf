' Drives the options dialog for doctor or patient sales reports. On load it sizes and centres
' itself, sets the title from myReportFor and myReportType, and puts today's date in both date
' boxes. Each option box hands its comma-separated choices and the key code to ChangeTextForAll.
' Enter moves focus in a fixed chain: report-for, date from, date to, cash/credit, challan, other,
' item, format, operator, then preview or the user list. Escape in any box closes the dialog, and
' PageDown runs the preview at once.
Imports WelsaVel.ModuleSetUpSC

Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    Private Sub DoctorReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' unloadframe runs before the form is laid out. The Escape handler calls the matching
        ' loadframe before closing.
        unloadframe()
        AlignMe()
    End Sub

    Private Sub AlignMe()
        Width = 556
        Height = 417
        ' Centres against mainwidth and mainheight2. The "/" gives a Double that is converted back
        ' to an Integer, so an odd gap is rounded. For example, a mainwidth of 1025 gives
        ' (1025-556)/2 = 234.5, which becomes 234.
        Left = (mainwidth - Width) / 2
        Top = (mainheight2 - Height) / 2

        ' If myReportFor or myReportType matches none of these values, lblTitle keeps whatever
        ' text it already had.
        If myReportFor = "doctor" Then
            If myReportType = "statement" Then
                lblTitle.Text = "DOCTOR SALES STATEMENT"
            ElseIf myReportType = "summary" Then
                lblTitle.Text = "DOCTOR SALES SUMMARY"
            ElseIf myReportType = "groupwise" Then
                lblTitle.Text = "DOCTOR GROUP SALES SUMMARY"
            ElseIf myReportType = "productwise" Then
                lblTitle.Text = "DOCTOR PRODUCT SALES SUMMARY"
            End If
        End If

        If myReportFor = "patient" Then
            If myReportType = "statement" Then
                lblTitle.Text = "PATIENT SALES STATEMENT"
            ElseIf myReportType = "summary" Then
                lblTitle.Text = "PATIENT SALES SUMMARY"
            ElseIf myReportType = "groupwise" Then
                lblTitle.Text = "PATIENT GROUP SALES SUMMARY"
            ElseIf myReportType = "productwise" Then
                lblTitle.Text = "PATIENT PRODUCT SALES SUMMARY"
            End If
        End If

        ' Both dates start as today, written day-month-year with two-digit day and month. This is
        ' the form that the Leave handlers check with IsDate.
        txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")

    End Sub
    ''' <summary>
    ''' Uses late binding on sender, so every control listed here must expose BackColor and
    ''' ForeColor. The Home key puts the caret at the start of the text. The two date boxes are not
    ''' in the shared Leave list because their own Leave handlers check the date first.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOther.Enter, txtChallan.Enter, txtItem.Enter, txtCashCreditReport.Enter, txtOperator.Enter, txtFormatReport.Enter, txtReportFor.Enter, txtDateTo.Enter, txtDateFrom.Enter
        sender.backColor = Color.Blue
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOther.Leave, txtChallan.Leave, txtItem.Leave, txtCashCreditReport.Leave, txtOperator.Leave, txtFormatReport.Leave, txtReportFor.Leave
        sender.backColor = Color.WhiteSmoke
        sender.forecolor = Color.Blue
    End Sub

    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' An unparseable start date is replaced by the end date and focus returns to it. Exit Sub
        ' skips the recolouring, so the box stays highlighted.
        If IsDate(txtDateFrom.Text) = False Then txtDateFrom.Text = txtDateTo.Text : txtDateFrom.Focus() : Exit Sub
        sender.backColor = Color.WhiteSmoke
        sender.forecolor = Color.Blue
    End Sub

    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        ' This mirrors the start-date check: a bad end date is replaced by the start date.
        If IsDate(txtDateTo.Text) = False Then txtDateTo.Text = txtDateFrom.Text : txtDateTo.Focus() : Exit Sub
        sender.backColor = Color.WhiteSmoke
        sender.forecolor = Color.Blue
    End Sub

    ''' <summary>
    ''' The date boxes also have their own KeyDown handlers, so Enter there runs both that handler
    ''' and this one.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormatReport.KeyDown, txtOther.KeyDown, txtChallan.KeyDown, txtItem.KeyDown, txtCashCreditReport.KeyDown, txtOperator.KeyDown, txtReportFor.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown
        Select Case e.KeyCode
            ' Escape re-enables and activates mainform, then closes both this form and
            ' ReportShadowForm.
            Case Keys.Escape
                mainform.Enabled = True
                loadframe()
                mainform.Activate()
                Me.Close()
                ReportShadowForm.Close()
            Case Keys.Up
                ' Up sends Shift+Tab, which moves focus to the previous control in tab order.
                SendKeys.Send("+{Tab}")
            Case Keys.PageDown
                ' PageDown calls the preview click handler directly, as if the button had been
                ' pressed, from any option box.
                btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
        End Select
    End Sub

    Private Sub txtReportFor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReportFor.KeyPress
        Dim Report_Title As String
        ' KeyAscii 13 is Enter. The choice list and the key code go to ChangeTextForAll, which
        ' receives this box to act on.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT,ALL"
        ChangeTextForAll(Me, KeyAscii, txtReportFor, Report_Title)
        If KeyAscii = 13 Then
            txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then txtDateTo.Focus()
    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtCashCreditReport.Focus()
    End Sub

    ''' <summary>
    ''' The same pattern as the report-for box, with three payment choices. Enter moves on to the
    ''' challan box.
    ''' </summary>
    Private Sub txtCashCreditReport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCashCreditReport.KeyPress
        Dim Report_Title As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "BOTH,CASH,CREDIT"
        ChangeTextForAll(Me, KeyAscii, txtCashCreditReport, Report_Title)
        If KeyAscii = 13 Then
            txtChallan.Focus()
        End If
    End Sub

    Private Sub txtChallan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChallan.KeyPress
        Dim Report_Title As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "NO,YES,ONLY"
        ChangeTextForAll(Me, KeyAscii, txtChallan, Report_Title)
        If KeyAscii = 13 Then
            txtOther.Focus()
        End If
    End Sub

    Private Sub txtOther_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOther.KeyPress
        Dim Report_Title As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "NO,YES"
        ChangeTextForAll(Me, KeyAscii, txtOther, Report_Title)
        If KeyAscii = 13 Then
            txtItem.Focus()
        End If
    End Sub

    Private Sub txtItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItem.KeyPress
        Dim Report_Title As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "NO,YES"
        ChangeTextForAll(Me, KeyAscii, txtItem, Report_Title)
        If KeyAscii = 13 Then
            txtFormatReport.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the format box moves to the operator box, the last in the chain.
    ''' </summary>
    Private Sub txtFormatReport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatReport.KeyPress
        Dim Report_Title As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "SUMMARY,REGISTER"
        ChangeTextForAll(Me, KeyAscii, txtFormatReport, Report_Title)
        If KeyAscii = 13 Then
            txtOperator.Focus()
        End If
    End Sub

    Private Sub txtOperator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOperator.KeyPress
        Dim Report_Title As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Report_Title = "ALL,SELECTED"
        ChangeTextForAll(Me, KeyAscii, txtOperator, Report_Title)
        If KeyAscii = 13 Then
            ' SELECTED opens userlistform in multiselect mode over a freshly shown ShadowForm1.
            ' meLoadFrom tells that form this form's name. This form stays disabled until
            ' something else re-enables it. Any other value goes straight to the preview button.
            If txtOperator.Text = "SELECTED" Then
                ShadowForm1.Close()
                ShadowForm1.Show()
                userlistform.meLoadAs = "multiselect"
                userlistform.meLoadFrom = Me.Name.ToString
                ShadowForm1.ShadoAlign(userlistform)
                userlistform.DGV.Focus()
                Me.Enabled = False
            Else
                btnPreviewReport.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits text on commas. A Space (32) replaces the box text with the next item and wraps from
    ''' the last item to the first. For example, with "NO,YES,ONLY", "YES" becomes "ONLY" and "ONLY"
    ''' becomes "NO". Other keys, or box text that matches no item, leave the box unchanged.
    ''' </summary>
    Sub ChangeText(ByVal KeyAscii As Integer, ByRef txtbox As TextBox, ByRef text As String)
        Dim Total_comma As Int16 = 0
        Dim total_count As Integer
        For total_count = 1 To Len(text)
            If Mid(text, total_count, 1) = "," Then
                Total_comma = Total_comma + 1
            End If
        Next
        ' The upper bound is Total_comma + 1, one slot more than the item count needs.
        Dim MyArray(Total_comma + 1) As String
        Dim Locate_Comma(Total_comma + 1) As Int16
        Locate_Comma(0) = 0
        ' Locate_Comma(0) = 0 acts as an imaginary comma before the first item. Each search starts
        ' just after the previous comma. For "NO,YES,ONLY" this gives {0, 3, 7}.
        For cnt_comma = 1 To Total_comma
            Locate_Comma(cnt_comma) = InStr(Locate_Comma(cnt_comma - 1) + 1, text, ",")
        Next
        MyArray(0) = Mid(text, 1, Locate_Comma(1) - 1)
        For cnt_comma = 0 To Total_comma
            If cnt_comma = Total_comma Then
                ' The last item runs from just after the final comma to the end of the text, which
                ' is 11-7 = 4 characters ("ONLY") in the example.
                MyArray(cnt_comma) = Mid(text, Locate_Comma(cnt_comma) + 1, Len(text) - Locate_Comma(cnt_comma))
            Else
                MyArray(cnt_comma) = Mid(text, Locate_Comma(cnt_comma) + 1, Locate_Comma(cnt_comma + 1) - Locate_Comma(cnt_comma) - 1)
            End If
        Next
        If KeyAscii = 32 Then
            For CNT_SHOW = 0 To Total_comma
                ' Both sides are trimmed so padded text still matches. The first match wins, so
                ' for a duplicated item the box advances from its first occurrence.
                If Trim(txtbox.Text) = Trim(MyArray(CNT_SHOW)) And CNT_SHOW = Total_comma Then
                    txtbox.Text = Trim(MyArray(0))
                    Exit Sub
                ElseIf Trim(txtbox.Text) = Trim(MyArray(CNT_SHOW)) Then
                    txtbox.Text = Trim(MyArray(CNT_SHOW + 1))
                    Exit Sub
                End If
            Next CNT_SHOW
        End If
    End Sub

    ''' <summary>
    ''' Buttons turn blue with white text on focus. On Leave they go back to a White background, not
    ''' the WhiteSmoke used by the text boxes.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Enter, btnPrintReport.Enter, btnPreviewReport.Enter, btnExport.Enter, btnEmail.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Leave, btnPrintReport.Leave, btnPreviewReport.Leave, btnExport.Leave, btnEmail.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
End Class

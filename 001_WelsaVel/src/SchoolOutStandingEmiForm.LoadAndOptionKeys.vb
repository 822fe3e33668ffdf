' Drives a filter form for an outstanding-fees report. On load it sizes and centres itself and
' presets the date range. Each input's key handlers move focus along a fixed chain from report
' type through dates, fee, amount, class, course and remark filters to the View button. Pick-list
' fields pass each key and their option list to ChangeTextForAll. Escape or Cancel hands focus
' back to the form in meLoadFrom, and the View, Print, Export and Email buttons each call
' LoadOutStanding with a mode string while a wait form is shown.
Partial Public Class SchoolOutStandingEmiForm
    Inherits System.Windows.Forms.Form

    Private Sub SchoolOutStandingEmiForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub

    ''' <summary>
    ''' Fixes the size at 515 by 545 and centres it against mainwidth and mainheight2. "/" yields a
    ''' Double, which is rounded to Integer with banker's rounding: if mainwidth is 1024, Left is
    ''' (1024 - 515) / 2 = 254.5, which becomes 254. If mainheight2 is 745, Top is (745 - 545) / 2 =
    ''' 100.
    ''' </summary>
    Sub AlignMe()
        Me.Width = 515
        Me.Height = 545
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        ' The start date is left empty, and the end date defaults to financialyearto in
        ' day-month-year form.
        txtDateFrom.Text = ""
        txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' One handler covers every text box: the focused field turns white on dark green. Because
    ''' sender is Object, BackColor and ForeColor are set through late binding, which only compiles
    ''' with Option Strict Off.
    ''' </summary>
    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles _
        txtCourse.Enter, txtDateTo.Enter, txtDateFrom.Enter, txtHaveRec.Enter, txtAmountDue.Enter, txtSignDue.Enter _
        , txtReportType.Enter, txtRemarkReq.Enter, txtRemark.Enter, txtSignRec.Enter, txtAmountRec.Enter, txtAmountExtra.Enter, txtFeesDev.Enter _
        , txtHaveRemark.Enter, txtClasses.Enter, txtRemark2.Enter, txtRemarkCond.Enter, txtFeesCalculation.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the unfocused colours, blue on mint cream, for the same set of text boxes.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles _
        txtCourse.Leave, txtDateTo.Leave, txtDateFrom.Leave, txtHaveRec.Leave, txtAmountDue.Leave, txtSignDue.Leave _
        , txtReportType.Leave, txtRemarkReq.Leave, txtRemark.Leave, txtSignRec.Leave, txtAmountRec.Leave, txtAmountExtra.Leave, txtFeesDev.Leave _
        , txtHaveRemark.Leave, txtClasses.Leave, txtRemark2.Leave, txtRemarkCond.Leave, txtFeesCalculation.Leave
        sender.BackColor = Color.MintCream
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtReportType.KeyDown, txtRemark2.KeyDown, _
        txtCourse.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown, txtSignDue.KeyDown, txtSignRec.KeyDown _
        , txtAmountDue.KeyDown, txtClasses.KeyDown, txtHaveRec.KeyDown, txtAmountRec.KeyDown, txtRemark.KeyDown, txtAmountExtra.KeyDown, txtFeesDev.KeyDown _
        , txtRemarkReq.KeyDown, txtHaveRemark.KeyDown, txtRemarkCond.KeyDown, txtFeesCalculation.KeyDown

        ' Escape always calls loadframe, whereas btnCancel_Click calls it only when the caller is
        ' named "mainform". The calling form is re-enabled before it is activated and given focus,
        ' and this form closes last.
        If e.KeyCode = Keys.Escape Then
            loadframe()
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
            meFocusTo.focus()
            Me.Close()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnView_Click(btnView, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The key code and the allowed choices go to ChangeTextForAll before the Enter check. This
    ''' pattern repeats in every pick-list field below.
    ''' </summary>
    Private Sub txtReportType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReportType.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtReportType, "SUMMARISED,DETAILED")
        If AscCode = 13 Then
            txtDateFrom.Focus()
        End If
    End Sub
    Private Sub txtDateFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDateFrom.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ' Enter (code 13) moves focus to the next field in the chain, and Exit Sub ends the
        ' handler there.
        If AscCode = 13 Then
            txtDateTo.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtDateTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDateTo.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        If AscCode = 13 Then
            txtFeesCalculation.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtFeesCalculation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFeesCalculation.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, sender, "YES,NO")
        If AscCode = 13 Then
            txtSignRec.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtSignRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSignRec.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ' The comparison list offers six operators and no "ALL" option, unlike txtSignDue's list.
        ChangeTextForAll(Me, AscCode, sender, ">=,<=,<,>,=,<>")
        If AscCode = 13 Then
            txtAmountRec.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtAmountRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmountRec.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        If AscCode = 13 Then
            txtHaveRec.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtHaveRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHaveRec.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtHaveRec, "DONT SHOW,SHOW,ONLY")
        If AscCode = 13 Then
            txtSignDue.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtSign_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSignDue.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ' This comparison list adds "ALL" to the six operators that txtSignRec offers.
        ChangeTextForAll(Me, AscCode, sender, ">=,<=,<,>,=,<>,ALL")
        If AscCode = 13 Then
            txtAmountDue.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmountDue.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        If AscCode = 13 Then
            txtClasses.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtClasses_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClasses.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtClasses, "ALL,SELECTED")
        If AscCode = 13 Then
            ' "SELECTED" opens a multi-select class list instead of moving on. This form is
            ' disabled while the list is open, and focus does not advance here.
            If txtClasses.Text = "SELECTED" Then
                Me.Enabled = False
                ' clsIdx and IndexShadow are incremented before use, so each new list form and its
                ' shadow go into fresh slots of their arrays.
                clsIdx = clsIdx + 1
                newClassListForm(clsIdx) = New ClassListForm
                newClassListForm(clsIdx).meLoadAs = "multiselect"
                ' The "Main" suffix on meLoadFrom is the only difference from the picker that
                ' txtCourse opens, which passes Me.Name alone.
                newClassListForm(clsIdx).meLoadFrom = Me.Name & "Main"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                ' The shadow is shown first and then aligned to the new list form. Focus then goes
                ' to the list's grid.
                newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
                newClassListForm(clsIdx).DGV.Focus()
                Exit Sub
            End If
            txtCourse.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtCourse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCourse.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtCourse, "ALL,SELECTED")
        If AscCode = 13 Then
            ' This mirrors the class picker, with a ClassListForm in multiselect mode and
            ' meLoadFrom set to this form's plain name. If the text is "ALL", Enter goes on to the
            ' remark filter.
            If txtCourse.Text = "SELECTED" Then
                Me.Enabled = False
                clsIdx = clsIdx + 1
                newClassListForm(clsIdx) = New ClassListForm
                newClassListForm(clsIdx).meLoadAs = "multiselect"
                newClassListForm(clsIdx).meLoadFrom = Me.Name
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
                newClassListForm(clsIdx).DGV.Focus()
                Exit Sub
            End If
            txtRemarkReq.Focus()

        End If
    End Sub
    Private Sub txtRemarkReq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemarkReq.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtRemarkReq, "NOT REQ.,IN-START,EXACT,ANY WHERE")
        If AscCode = 13 Then
            ' Any choice other than "NOT REQ." leads to the first remark text. "NOT REQ." skips
            ' straight to the condition field, because txtRemark_TextChanged has already disabled
            ' both remark texts.
            If txtRemarkReq.Text <> "NOT REQ." Then
                txtRemark.Focus()
            Else
                txtRemarkCond.Focus()
            End If
        End If
    End Sub
    Private Sub txtRemarkReq_TextChanged(sender As Object, e As EventArgs) Handles txtRemarkReq.TextChanged
        ' Keeps both remark inputs enabled only while a remark match is required. The enabled
        ' state then follows whatever text ChangeTextForAll or the user leaves in the field.
        If txtRemarkReq.Text <> "NOT REQ." Then
            txtRemark.Enabled = True
            txtRemark2.Enabled = True
        Else
            txtRemark.Enabled = False
            txtRemark2.Enabled = False
        End If
    End Sub
    Private Sub txtRemark_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemark.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)

        If AscCode = 13 Then
            txtRemarkCond.Focus()
        End If
    End Sub

    Private Sub txtRemarkCond_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemarkCond.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtRemarkCond, "AND,OR")
        If AscCode = 13 Then
            ' The branch repeats the test on txtRemarkReq. When remarks are not required, the
            ' disabled txtRemark2 is skipped and focus goes to txtHaveRemark.
            If txtRemarkReq.Text <> "NOT REQ." Then
                txtRemark2.Focus()
            Else
                txtHaveRemark.Focus()
            End If
        End If
    End Sub
    Private Sub txtRemark2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemark2.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        If AscCode = 13 Then
            txtHaveRemark.Focus()
        End If
    End Sub
    Private Sub txtHaveRemark_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHaveRemark.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ChangeTextForAll(Me, AscCode, txtHaveRemark, "DONT SHOW,SHOW,ONLY")
        If AscCode = 13 Then
            txtFeesDev.Focus()
        End If
    End Sub
    Private Sub txtFeesDev_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFeesDev.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        If AscCode = 13 Then
            txtAmountExtra.Focus()
        End If
    End Sub
    Private Sub txtAmountExtra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAmountExtra.KeyPress
        Dim AscCode As Integer
        AscCode = Asc(e.KeyChar)
        ' The last field in the chain hands focus to the View button, so the report is not
        ' generated on Enter here.
        If AscCode = 13 Then
            btnView.Focus()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' loadframe runs only when the caller's Name is exactly "mainform". Every caller is
        ' re-enabled and activated, and focus goes to meFocusTo before this form closes.
        If meLoadFrom.Name = "mainform" Then
            loadframe()
        End If
        meLoadFrom.Enabled = True
        meLoadFrom.Activate()

        meFocusTo.focus()
        Me.Close()
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        ' Each output button follows the same order: disable this form, close and reshow
        ' WaitShadow, align it to pleasewaitform, then set and repaint the message.
        ' LoadOutStanding runs synchronously on the UI thread, so the explicit Refresh calls are
        ' what let the wait text paint before the work starts.
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        ' The mode string passed to LoadOutStanding selects the output: "view", "print", "excel"
        ' or "email".
        LoadOutStanding("view")
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        LoadOutStanding("print")

        pleasewaitform.Close()
        WaitShadow.Close()
        ' The form is re-enabled after printing, once the wait form and shadow are closed.
        Me.Enabled = True

    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting OutStanding"
        ' The second message line tells the export apart from the view and print messages, which
        ' set only lblMsg1.
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        LoadOutStanding("excel")

        pleasewaitform.Close()
        WaitShadow.Close()

        ' Focus returns to the start date after export, so another range can be entered straight
        ' away.
        txtDateFrom.Focus()
        Me.Enabled = True
    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting OutStanding"
        ' This is the same wait sequence as export, with a different second line and the "email"
        ' mode.
        pleasewaitform.lblMsg2.Text = "for E-mail"
        pleasewaitform.Refresh()

        LoadOutStanding("email")

        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub
    ''' <summary>
    ''' Buttons get their own focus colours: white on blue while focused, and the reverse on Leave.
    ''' These are set through late binding on sender, like the text box handlers.
    ''' </summary>
    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnPrint.Enter, btnEmail.Enter, btnExport.Enter, btnCancel.Enter, btnView.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White

    End Sub
    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnPrint.Leave, btnEmail.Leave, btnExport.Leave, btnCancel.Leave, btnView.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

End Class

' Holds the routine that returns the entry form to a blank state before a new or modified job is
' keyed in. It reads form fields and the shared Setting values, then writes the layout, colours,
' cleared texts, item and frame codes, and the visibility of optional fields and pop-ups.
Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the screen for the next entry, as OpticalToolCalcForm.align does for its own: the
    ''' title, the colours, the dates and status from Setting, every field and amount cleared
    ''' (the job number the caller has just put in txtEntryNo stays) and every pop-up panel hidden.
    ''' </summary>
    Private Sub align()
        If meLoadAs = "modify" Then
            lblTitle.Text = "JOB MODIFY"
        Else
            lblTitle.Text = "JOB ENTRY"
        End If
        ' Saved before the clearing loop, which empties every TextBox in the four panels, and
        ' written back afterwards so the caller's job number survives.
        Dim entryNo As String = txtEntryNo.Text

        panelEntryMain.BackColor = colorMybaseBack
        panelEntryMain.Left = 0
        panelEntryMain.Top = lblTitle.Height
        panelEntryMain.Width = Me.Width + 20
        panelEntryItem.BackColor = colorMybaseBack
        panelEntryItem.Left = 0
        ' Starts one pixel above the main panel's bottom edge, so the two panels overlap by a
        ' pixel and leave no gap.
        panelEntryItem.Top = panelEntryMain.Top + panelEntryMain.Height - 1
        panelEntryItem.Width = Me.Width + 20

        For Each pnl As Control In New Control() {panelEntryMain, panelEntryItem, panelPartyDetail, panelTotals}
            For Each x As Object In pnl.Controls
                If TypeOf x Is TextBox Or TypeOf x Is MaskedTextBox Then
                    x.Text = ""
                    ' Boxes get a back colour 10 darker on each channel, so 240,240,240 becomes
                    ' 230,230,230.
                    x.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    x.ForeColor = colorMybaseTextFore
                ElseIf TypeOf x Is Label Then
                    x.BackColor = colorMybaseBack
                    x.ForeColor = colorMybaseLabelFore
                End If
            Next
        Next
        For Each x As Object In panelItemHeader.Controls
            If TypeOf x Is Label Then x.ForeColor = colorMybaseLabelFore
        Next

        txtEntryNo.Text = entryNo
        MyTransNo = entryNo
        myIssueTime = String.Empty
        myItemR_Code = 0
        myItemL_Code = 0
        itemFrameCode = 0
        lblR_amount.Text = ""
        lblL_amount.Text = ""
        lblF_amount.Text = ""
        txtPartyName.BackColor = colorMybaseBack
        txtEntryDate.Text = Format(Today, "dd-MM-yyyy")
        ' The delivery date is today plus DaysOfDelv days, so with 7 an entry on the 10th gives
        ' the 17th.
        txtDelDate.Text = Format(DateAdd(DateInterval.Day, Setting.DaysOfDelv, Today), "dd-MM-yyyy")
        If Setting.Status = "C" Then
            txtStatus.Text = "CASH"
        ElseIf Setting.Status = "R" Then
            txtStatus.Text = "CREDIT"
        ElseIf Setting.Status = "S" Then
            txtStatus.Text = "SPLIT"
        End If
        If Setting.SalManInJob = "Y" Then LblSalesMan.Visible = True : TxtSalMan.Visible = True Else LblSalesMan.Visible = False : TxtSalMan.Visible = False
        If Setting.AskJobDia = "Y" Then lblDia.Visible = True : txtDiaR.Visible = True : txtDiaL.Visible = True Else lblDia.Visible = False : txtDiaR.Visible = False : txtDiaL.Visible = False

        ' The buttons sit 25 pixels to each side of the form's centre, so a form 800 wide puts
        ' Save's left edge at 425 and Exit's right edge at 375.
        btnSave.Left = CInt(Me.Width / 2 + 25)
        btnSave.Top = Me.Height - btnSave.Height - 5
        btnExitMain.Left = CInt(Me.Width / 2 - btnExitMain.Width - 25)
        btnExitMain.Top = Me.Height - btnExitMain.Height - 5

        ' The print panel is shrunk before the loop below centres it, so the centring uses the
        ' 100-pixel height.
        If Setting.AskJobFormat = "Y" Then LoadFormatName_Job() Else txtFormatNameJOB.Visible = False : panelPrintBut.Height = 100
        For Each pnl As Panel In New Panel() {panelPrintBut, panelCancel, panelDelete}
            pnl.Left = (Me.Width - pnl.Width) / 2
            pnl.Top = (Me.Height - pnl.Height) / 2
            pnl.Visible = False
        Next
        panelPrintShadow.Visible = False
        panelModify.Visible = False
        lblDuplicate.ForeColor = Color.Red
    End Sub
End Class

' Holds the left-eye entry steps and the screen reset for a tool calculation form. Escape and
' Enter keys move focus back and forward through the left blank fields. Enter on the sag field
' runs ToolCalL, which reads the sag, index and left sphere, cylinder and axis boxes and writes
' the curve, base, cross and axis tool labels. Rounding is done by reading label text back with
' Val. The align method resets and lays out the form's panels from shared Setting values and theme
' colours, and it fills in a fresh entry number and dates.
Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape steps back to the previous left field and Enter steps forward, giving the chain item,
    ''' base, index, sag and then remark.
    ''' </summary>
    Private Sub TxtLBaseBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtLBaseBlank.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            TxtLItemBlank.Focus()
        End If
        If KeyAscii = 13 Then
            TxtLIndexBlank.Focus()
        End If
    End Sub
    Private Sub TxtLIndexBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtLIndexBlank.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            TxtLBaseBlank.Focus()
        End If
        If KeyAscii = 13 Then
            TxtLSagBlank.Focus()
        End If
    End Sub
    ''' <summary>
    ''' In the code shown, pressing Enter here is the only thing that calls ToolCalL, so the left
    ''' tool labels refresh only at this point.
    ''' </summary>
    Private Sub TxtLSagBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtLSagBlank.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            TxtLIndexBlank.Focus()
        End If
        If KeyAscii = 13 Then
            ToolCalL()
            txtRemarkBlank.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Derives the left tool values in a fixed order. The curve tool comes first because the base,
    ''' R values and cross tool all depend on it.
    ''' </summary>
    Private Sub ToolCalL()

        Dim CurverToolL As Double = 0
        Dim BaseToolL As Double = 0
        Dim baseTempL As Double = 0
        Dim CurvR As Double = 0
        Dim SagR As Double = 0
        Dim baseTempR As Double = 0
        Dim CrossToolR As Double = 0

        CurverToolL = 0
        ' For example, a sag of 2.4 gives 2.4 / 0.4 = 6.00, and an empty sag reads as 0 through
        ' Val.
        CurverToolL = Val(TxtLSagBlank.Text) / 0.4
        CurverToolL = Math.Round(CurverToolL, 2)
        LblLCurvTool.Text = CurverToolL

        BaseToolL = 0
        baseTempL = CurverToolL - Val(txtL_sph.Text)
        ' VB Mod keeps the sign of baseTempL, so a negative value gives a remainder of zero or
        ' less. That takes the first branch, which moves the value toward zero to a multiple of
        ' 0.25: -1.10 gives remainder -0.10 and becomes -1.00.
        BaseToolL = baseTempL Mod 0.25
        ' The result snaps to a quarter step or to a quarter plus 0.12. With a curve of 6.00 and a
        ' sphere of -2.10, baseTempL is 8.10 and the remainder is 0.10, which gives 8.10 + 0.02 =
        ' "8.12". A remainder of 0.04 would round down to 8.00, and one of 0.20 would round up to
        ' 8.25.
        If BaseToolL <= 0.06 Then
            LblLBaseTool.Text = Format(baseTempL - BaseToolL, "0.00")
        ElseIf BaseToolL <= 0.12 Then
            LblLBaseTool.Text = Format(baseTempL + (0.12 - BaseToolL), "0.00")
        ElseIf BaseToolL <= 0.25 Then
            LblLBaseTool.Text = Format(baseTempL + (0.25 - BaseToolL), "0.00")
        End If

        '-----------------------R-------------------------------
        CurvR = 0
        ' If the sag is zero or empty, CurverToolL is 0, and Double division returns Infinity
        ' rather than raising, so the steps below still run.
        CurvR = Math.Round(498 / CurverToolL, 2)

        ' The index is compared as exact text, so "1.560" or " 1.56" goes to the Else branch. The
        ' two branches differ only in the constant used for SagR, and they compute the cross tool
        ' the same way.
        If TxtLIndexBlank.Text = "1.56" Then
            SagR = 0
            SagR = Math.Round(560 / CurvR, 2)
            ' For example, a curve of 6.00 with a sphere of -2.00 and a cylinder of -1.00 gives
            ' 6.00 - (-3.00) = 9.00.
            CrossToolR = CurverToolL - (Val(txtL_sph.Text) + Val(txtL_cyl.Text))
            LblLCrossTool.Text = CrossToolR
        Else
            SagR = 0
            SagR = Math.Round(498 / CurvR, 2)
            CrossToolR = CurverToolL - (Val(txtL_sph.Text) + Val(txtL_cyl.Text))
            LblLCrossTool.Text = CrossToolR
        End If
        '--------------end R--------------------------------------------

        '-----------------------CrossTool-------------------------------
        baseTempR = Val(LblLCrossTool.Text) Mod 0.25
        ' Applies the same step rounding as the base. Both index branches write the label above,
        ' so this acts on the cross tool just computed.
        If baseTempR <= 0.06 Then
            LblLCrossTool.Text = Format(Val(LblLCrossTool.Text) - baseTempR, "0.00")
        ElseIf baseTempR <= 0.12 Then
            ' For example, a raw cross value of 9.10 has a remainder of 0.10 and becomes 9.12.
            LblLCrossTool.Text = Format(Val(LblLCrossTool.Text) + (0.12 - baseTempR), "0.00")
        ElseIf baseTempR <= 0.25 Then
            LblLCrossTool.Text = Format(Val(LblLCrossTool.Text) + (0.25 - baseTempR), "0.00")
        End If
        '-----------------------end-----------------------

        '   Setting Cross Angle
        If Val(txtL_cyl.Text) < 0 Then
            ' A negative cylinder keeps the typed axis text exactly as entered, even if it is not
            ' numeric.
            LblLAxisTool.Text = txtL_axis.Text
        ElseIf Val(txtL_axis.Text) > 90 Then
            ' A zero or empty cylinder also lands here, because Val("") is 0. The axis turns by 90
            ' degrees: 120 becomes 30, 30 becomes 120, and 90 becomes 180.
            LblLAxisTool.Text = Val(txtL_axis.Text) - 90
        Else
            LblLAxisTool.Text = Val(txtL_axis.Text) + 90
        End If
        '   end Setting Cross angle

    End Sub
    Private Sub txtRemarkBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRemarkBlank.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    End Sub

    ''' <summary>
    ''' Resets the form for a new or modified entry and positions controls relative to the form
    ''' width. The colour loops run before the blank-field background overrides further down, so
    ''' those overrides win.
    ''' </summary>
    Private Sub align()
        If meLoadAs = "new" Then
            lblTitle.Text = "TOOL CALCULATION"
        Else
            lblTitle.Text = "TOOL CALCULATION MODIFY"
        End If

        panelEntryMain.BackColor = colorMybaseBack
        panelEntryMain.Left = 0
        panelEntryMain.Top = lblTitle.Height
        panelEntryMain.Width = Me.Width + 20

        For Each x As Object In panelEntryMain.Controls
            If TypeOf x Is TextBox Then x.Text = ""
            ' Input boxes get a tint 10 units darker per channel than the base background. For
            ' example, 240,240,240 becomes 230,230,230.
            If TypeOf x Is TextBox Then x.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            If TypeOf x Is TextBox Then x.ForeColor = colorMybaseTextFore
            If TypeOf x Is Label Then x.BackColor = colorMybaseBack
            If TypeOf x Is Label Then x.ForeColor = colorMybaseLabelFore
            If TypeOf x Is MaskedTextBox Then x.Text = ""
            If TypeOf x Is MaskedTextBox Then x.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            If TypeOf x Is MaskedTextBox Then x.ForeColor = colorMybaseTextFore
        Next

        myIssueTime = String.Empty

        lblEntryNo.Left = 5
        txtEntryNo.Left = lblEntryNo.Left + lblEntryNo.Width
        ' The new number goes into both the box and MyTransNo, so the two start out equal.
        txtEntryNo.Text = GetNewBillNo("J", True, "no", mySeries)
        MyTransNo = txtEntryNo.Text

        lblEntryDate.Left = txtEntryNo.Left + txtEntryNo.Width + 20
        txtEntryDate.Text = Format(Today, "dd-MM-yyyy")
        txtEntryDate.Left = lblEntryDate.Left + lblEntryDate.Width


        ' Any other status code leaves txtStatus with whatever text it already had.
        If Setting.Status = "C" Then
            txtStatus.Text = "CASH"
        ElseIf Setting.Status = "R" Then
            txtStatus.Text = "CREDIT"
        ElseIf Setting.Status = "S" Then
            txtStatus.Text = "SPLIT"
        End If
        ' The status, delivery date and their labels are laid out right to left from the form's
        ' right edge, each one placed against the left side of the one before it.
        txtStatus.Left = Me.Width - txtStatus.Width - 10
        lblStatus.Left = txtStatus.Left - lblStatus.Width
        txtDelDate.Left = lblStatus.Left - txtDelDate.Width
        ' The delivery date is today plus Setting.DaysOfDelv days, so 5 days from the 28th of a
        ' 30-day month gives the 3rd of the next month.
        txtDelDate.Text = Format(DateAdd(DateInterval.Day, Setting.DaysOfDelv, Today), "dd-MM-yyyy")
        lblDelDate.Left = txtDelDate.Left - lblDelDate.Width

        lblPartyName.Left = 5
        txtPartyName.Left = lblPartyName.Left + lblPartyName.Width
        txtPartyName.BackColor = colorMybaseBack
        txtPartyName.Text = ""

        LblSalesMan.Left = lblDelDate.Left
        TxtSalMan.Left = LblSalesMan.Left + LblSalesMan.Width
        TxtSalMan.Width = Me.Width - TxtSalMan.Left - 5
        ' The salesman box is aligned under the delivery-date label and stretches to 5 pixels from
        ' the right edge, but it is shown only when SalManInJob is "Y".
        If Setting.SalManInJob = "Y" Then LblSalesMan.Visible = True : TxtSalMan.Visible = True Else LblSalesMan.Visible = False : TxtSalMan.Visible = False


        For Each x As Object In panelItemHeader.Controls
            If TypeOf x Is Label Then x.ForeColor = colorMybaseLabelFore
        Next

        ' When hidden, lblDia also gets a width of 0, so any layout based on its width collapses
        ' it.
        If Setting.AskJobDia = "Y" Then lblDia.Visible = True : txtDiaR.Visible = True : txtDiaL.Visible = True Else lblDia.Visible = False : txtDiaR.Visible = False : txtDiaL.Visible = False : lblDia.Width = 0


        panelEntryItem.BackColor = colorMybaseBack
        panelEntryItem.Left = 0
        ' The item panel starts 1 pixel above the bottom of the main panel, so the two overlap by
        ' one line.
        panelEntryItem.Top = panelEntryMain.Top + panelEntryMain.Height - 1
        panelEntryItem.Width = Me.Width + 20

        For Each x As Object In panelEntryItem.Controls
            If TypeOf x Is TextBox Then x.Text = ""
            If TypeOf x Is TextBox Then x.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            If TypeOf x Is TextBox Then x.ForeColor = colorMybaseTextFore
            If TypeOf x Is Label Then x.BackColor = colorMybaseBack
            If TypeOf x Is Label Then x.ForeColor = colorMybaseLabelFore
        Next

        ' These blank fields are set back to the plain base background after the item loop has
        ' darkened them.
        TxtRItemBlank.BackColor = colorMybaseBack
        TxtRBaseBlank.BackColor = colorMybaseBack
        TxtRIndexBlank.BackColor = colorMybaseBack
        TxtRSagBlank.BackColor = colorMybaseBack

        TxtLItemBlank.BackColor = colorMybaseBack
        TxtLBaseBlank.BackColor = colorMybaseBack
        TxtLIndexBlank.BackColor = colorMybaseBack
        TxtLSagBlank.BackColor = colorMybaseBack


        lblRemarkHead.Left = lblFrameName.Left
        txtRemarkBlank.Left = txtF_name.Left
        txtRemarkBlank.Width = Me.Width - txtRemarkBlank.Left - 2

        btnSave.Left = CInt(Me.Width / 2 + 25)
        btnSave.Top = Me.Height - btnSave.Height - 5
        btnExitMain.Left = CInt(Me.Width / 2 - btnExitMain.Width - 25)
        btnExitMain.Top = Me.Height - btnExitMain.Height - 5

        txtR_sph.Text = ""
        txtR_cyl.Text = ""
        txtR_axis.Text = ""
        txtR_add.Text = ""
        txtR_qty.Text = ""
        txtL_sph.Text = ""
        txtL_cyl.Text = ""
        txtL_axis.Text = ""
        txtL_add.Text = ""
        txtL_qty.Text = ""
        txtF_name.Text = ""

        txtDiaR.Text = ""
        txtF_qty.Text = ""
        txtF_name.ForeColor = ColorTranslator.FromOle(RGB(130, 130, 130))

        ' The print panel is shrunk to 100 high before the centering below, so its Top is worked
        ' out from the reduced height.
        If Setting.AskJobFormat = "Y" Then LoadFormatName_Job() Else txtFormatNameJOB.Visible = False : panelPrintBut.Height = 100

        ' The print, cancel and delete overlays are centred on the form and hidden, ready to be
        ' shown later.
        panelPrintBut.Left = (Me.Width - panelPrintBut.Width) / 2
        panelPrintBut.Top = (Me.Height - panelPrintBut.Height) / 2
        panelPrintBut.Visible = False

        panelCancel.Left = (Me.Width - panelCancel.Width) / 2
        panelCancel.Top = (Me.Height - panelCancel.Height) / 2
        panelCancel.Visible = False

        panelDelete.Left = (Me.Width - panelDelete.Width) / 2
        panelDelete.Top = (Me.Height - panelDelete.Height) / 2
        panelDelete.Visible = False

        panelPrintShadow.Visible = False

        panelModify.Visible = False

        lblDuplicate.ForeColor = Color.Red
    End Sub
End Class

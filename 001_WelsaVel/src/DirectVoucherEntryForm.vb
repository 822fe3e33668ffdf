''' <summary>
''' A voucher entry form that sizes itself to 580x420, centres itself within mainwidth and
''' mainheight2, and fills the entry date from myEntryDate and the amount with "0.00". The focused
''' text box or save button is highlighted, and Enter in the amount field moves to the cheque
''' number. Escape on a save button, or the No button, hides panelSave and panelShadow, re-enables
''' panelMain and returns focus to the amount. Quit, when meLoadFrom is "newadmissionform",
''' re-enables the admission form at stdIndex, closes the class list at clsIdx and then decrements
''' clsIdx.
''' </summary>
Public Class DirectVoucherEntryForm
    Public meLoadFrom, meLoadAs As String
    ''' <summary>
    ''' AlignMe reads this during Load, so it must be assigned before the form loads.
    ''' </summary>
    Public myEntryDate As Date

    Private Sub DirectVoucherEntryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call AlignMe()
    End Sub
    Sub AlignMe()
        Me.Width = 580
        Me.Height = 420

        ' For example, a mainwidth of 1000 gives Left = (1000 - 580) / 2 = 210.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        txtEntryDate.Text = Format(myEntryDate, "dd-MM-yyyy")
        txtAmount.Text = "0.00"

        txtChequeNo.Text = ""
        txtChequeDate.Text = ""

    End Sub
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtAmount.Enter, txtChequeNo.Enter, txtChequeDate.Enter, txtEntryDate.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtAmount.Leave, txtChequeNo.Leave, txtChequeDate.Leave, txtEntryDate.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAmount.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)

        ' Enter moves on only when Val reads a positive amount: "0.00" or "abc" gives 0, so focus
        ' stays here.
        If KeyAscii = 13 And Val(txtAmount.Text) > 0 Then
            txtChequeNo.Focus()
        End If
    End Sub

    Private Sub btnSave_Enter(sender As Object, e As EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnSaveQuit.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub btnSave_Leave(sender As Object, e As EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnSaveQuit.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnSave_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown, btnSaveQuit.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelSave.Visible = False

            panelMain.Enabled = True : txtAmount.Focus()
        End If
    End Sub
    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click

    End Sub
    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False : panelShadow.Visible = False
        panelMain.Enabled = True : txtAmount.Focus()
    End Sub
    Private Sub btnSaveQuit_Click(sender As Object, e As EventArgs) Handles btnSaveQuit.Click

        If meLoadFrom = "newadmissionform" Then
            newStudAdmForm(stdIndex).Enabled = True
            newStudAdmForm(stdIndex).DGV_Course.Focus()
            newStudAdmForm(stdIndex).showCourseList = False
            ' clsIdx is decremented only after the close, so the form that closes is the one at
            ' the current index.
            newClassListForm(clsIdx).Close()
            clsIdx -= 1
            Me.Close() : ShadowForm1.Close()
        End If

    End Sub
End Class

''' <summary>
''' The program's message box: Show asks as MessageBox does and gives back the button pressed;
''' Input asks for one line of text and gives back what was typed, or an empty string when the
''' user cancels (the callers treat an empty answer as a refusal).
''' </summary>
Public Class WavesMessageBox

    Public Shared Function Show(ByVal text As String, Optional ByVal caption As String = "",
                                Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None,
                                Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
    End Function

    Public Shared Function Input(ByVal prompt As String, Optional ByVal caption As String = "",
                                 Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OKCancel) As String
        Using frm As New Form, lbl As New Label, txt As New TextBox, btnOk As New Button, btnCancel As New Button
            frm.Text = caption
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.MinimizeBox = False : frm.MaximizeBox = False
            frm.ClientSize = New Size(400, 170)
            lbl.Text = prompt : lbl.SetBounds(12, 9, 376, 90)
            txt.SetBounds(12, 104, 376, 24)
            btnOk.Text = "OK" : btnOk.DialogResult = DialogResult.OK : btnOk.SetBounds(232, 136, 75, 26)
            btnCancel.Text = "Cancel" : btnCancel.DialogResult = DialogResult.Cancel : btnCancel.SetBounds(313, 136, 75, 26)
            btnCancel.Visible = (buttons = MessageBoxButtons.OKCancel)
            frm.Controls.AddRange(New Control() {lbl, txt, btnOk, btnCancel})
            frm.AcceptButton = btnOk
            frm.CancelButton = btnCancel
            If frm.ShowDialog() = DialogResult.OK Then Return txt.Text.Trim
            Return String.Empty
        End Using
    End Function

End Class

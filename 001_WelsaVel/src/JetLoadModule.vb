''' <summary>
''' Routes keys from any form to two pop-up forms: F12 opens CalcForm, and code 21 opens
''' changeuserform. Each time, the calling form is disabled, and that form and the given object are
''' stored on the pop-up.
''' </summary>
Module JetLoadModule
    Public Sub JetLoad_KeyDown(ByVal keyCode As Integer, ByVal obj As Object, ByVal frm As Form)
        If keyCode = Keys.F12 Then
            ' The caller is disabled before the pop-up shows, so it takes no input while the
            ' pop-up is open, until other code re-enables it.
            frm.Enabled = False
            My.Forms.CalcForm.meLoadForm = frm
            My.Forms.CalcForm.meLoadObj = obj
            My.Forms.CalcForm.Show()
            My.Forms.CalcForm.Activate()
        ElseIf keyCode = 21 Then
            frm.Enabled = False
            My.Forms.changeuserform.meCallFromForm = frm
            My.Forms.changeuserform.meFocusTo = obj
            My.Forms.changeuserform.Show()
            ' Focus is set after Show, because a control on a hidden form cannot take focus.
            My.Forms.changeuserform.ChangeUserControl1.TxtUserName.TextBox1.Focus()
        End If
    End Sub

    Public Sub JetLoad_KeyPress(ByVal keyAscii As Integer, ByVal obj As Object, ByVal frm As Form)
        ' This repeats the code-21 branch of JetLoad_KeyDown for callers that pass key characters
        ' instead of key codes.
        If keyAscii = 21 Then
            frm.Enabled = False
            My.Forms.changeuserform.meCallFromForm = frm
            My.Forms.changeuserform.meFocusTo = obj
            My.Forms.changeuserform.Show()
            My.Forms.changeuserform.ChangeUserControl1.TxtUserName.TextBox1.Focus()
        End If
    End Sub
End Module

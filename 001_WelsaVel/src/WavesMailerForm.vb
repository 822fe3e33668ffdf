''' <summary>
''' The e-mail form the reports open: the caller fills To, Subject, Message and the attachment
''' (DGV row 0, column "note"), then Get_email_id picks the sender from the current user's saved
''' accounts (table emailid). Send goes through EmailSharedFunction.Email_Old; Esc or Cancel returns
''' to the form named by meLoadFrom and focuses meFocusTo.
''' </summary>
Public Class WavesMailerForm
    Public meLoadFrom As String, meFocusTo As Object
    Public myEmailId, myEmailPass, myEmailSignature, myEmailSmtpName, myEmailSmtpPort As String

    ''' <summary>
    ''' Takes the first account of the current user as sender; with none saved, the account list
    ''' opens (it opens EmailCreateForm when the list is empty).
    ''' </summary>
    Public Sub Get_email_id()
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(connectionString)
            Dim cmd As New OleDb.OleDbCommand("select * from emailid where ceby=? order by email", cn)
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        If dt.Rows.Count = 0 Then
            Show_EmailList()
            Exit Sub
        End If
        With dt.Rows(0)
            myEmailId = .Item("email") & ""
            myEmailPass = .Item("pass") & ""
            myEmailSignature = .Item("sign") & ""
            myEmailSmtpName = .Item("smtpname") & ""
            myEmailSmtpPort = .Item("smtpport") & ""
        End With
        txtFrom.Text = myEmailId
    End Sub

    Private Sub Show_EmailList()
        Me.Enabled = False
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        EmailListForm.meCallFrom = Me.Name
        EmailListForm.meFocusTo = txtTo
        newShadowForm(IndexShadow).ShadoAlign(EmailListForm)
        EmailListForm.load_EmailList()
        EmailListForm.DGV.Focus()
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        If Trim(myEmailId & "").Length = 0 Then
            MsgBox("Please select the sender's e-mail (F2)", vbCritical)
            txtFrom.Focus()
            Exit Sub
        End If
        If txtTo.Text.Trim.Length = 0 Then
            MsgBox("Please enter the receiver's e-mail", vbCritical)
            txtTo.Focus()
            Exit Sub
        End If
        Dim attach As String = ""
        If DGV.Rows.Count > 0 Then attach = Trim(DGV.Rows(0).Cells("note").Value & "")
        If attach.Length > 0 AndAlso Not IO.File.Exists(attach) Then attach = ""
        Dim pass As String = EncryptDecrypt.DecryptData(myEmailPass)
        ' Email_Old takes one address list: To and CC go together, BCC gets its own copy so that
        ' its addresses stay hidden from the others.
        Dim toList As String = txtTo.Text.Trim
        If txtCC.Text.Trim.Length > 0 Then toList &= "," & txtCC.Text.Trim
        EmailSharedFunction.Email_Old(myEmailId, toList, txtSubject.Text, txtMessage.Text.Replace(vbCrLf, "<br>"), attach, pass, myEmailSmtpPort, myEmailSmtpName, myEmailSignature)
        If txtBCC.Text.Trim.Length > 0 Then
            EmailSharedFunction.Email_Old(myEmailId, txtBCC.Text.Trim, txtSubject.Text, txtMessage.Text.Replace(vbCrLf, "<br>"), attach, pass, myEmailSmtpPort, myEmailSmtpName, myEmailSignature)
        End If
        Close_Mailer()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close_Mailer()
    End Sub

    Private Sub WavesMailerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close_Mailer()
        ElseIf e.KeyCode = Keys.F2 Then
            Show_EmailList()
        ElseIf e.KeyCode = Keys.Enter AndAlso Not txtMessage.Focused AndAlso Not btnSend.Focused AndAlso Not btnCancel.Focused Then
            e.SuppressKeyPress = True
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Clears the fields and the attachment grid (callers write row 0 of an empty grid), closes,
    ''' and gives the calling form back its focus.
    ''' </summary>
    Private Sub Close_Mailer()
        txtTo.Text = "" : txtCC.Text = "" : txtBCC.Text = "" : txtSubject.Text = "" : txtMessage.Text = ""
        DGV.Rows.Clear()
        Me.Close()
        ShadowForm2.Close()
        Dim caller As Form = If(meLoadFrom Is Nothing, Nothing, Application.OpenForms(meLoadFrom))
        If caller IsNot Nothing Then
            caller.Enabled = True
            caller.Activate()
        End If
        If TypeOf meFocusTo Is Control Then DirectCast(meFocusTo, Control).Focus()
    End Sub
End Class

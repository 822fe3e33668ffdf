' Checks a member's mobile number and code for duplicates and prefills the shared SMS and mail
' forms from this entry form. Each link handler disables this form and resets the shadow form. It
' then passes its own name and a control to refocus into the target form, fills that form from the
' mobile or email box, and aligns it over the shadow. Each validation handler opens its own OleDb
' connection and looks the value up in the members table. meLoadAs decides whether the record
' being edited is left out of that lookup.
Imports System.Data.OleDb
Imports System.Math
Imports MaterialSkin
Imports MaterialSkin.Controls
Partial Public Class PersonalDirectoryCreateForm
    Inherits System.Windows.Forms.Form

    Private Sub linkSms_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkSms.LinkClicked
        ' This form stays disabled while the SMS form is up, so it gets no input in the meantime.
        Me.Enabled = False
        ' Closing and then showing the shadow form resets it before it is aligned under the SMS
        ' form.
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = txtCname
        WavesSMSForm.txtTo.Text = txtMobile.Text
        ' With an empty name the text reads "Dear Sir, Thanks..."; with the name Ravi it reads
        ' "Dear Ravi Thanks...", with no comma after the name.
        WavesSMSForm.txtMessage.Text = "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & Setting.SmsSignature
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub
    Private Sub linkEmail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkEmail.LinkClicked
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtCname
        WavesMailerForm.txtTo.Text = txtEmail.Text
        WavesMailerForm.txtSubject.Text = ""
        ' The three line breaks leave two blank lines between the greeting and the closing line
        ' with compname.
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & vbCrLf & vbCrLf & vbCrLf & "Thanks From " & compname
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' Get_email_id runs only after the recipient, subject and message have been filled in.
        WavesMailerForm.Get_email_id()

    End Sub

    Private Sub txtMobile_Validated(sender As Object, e As EventArgs) Handles txtMobile.Validated

        ' An empty mobile box skips the lookup and opens no connection.
        If txtMobile.TextLength > 0 Then


            Dim connection As OleDbConnection = New OleDbConnection()
            connection.ConnectionString = connectionString
            connection.Open()

            ' A meLoadAs value other than "new" or "modify" runs no query, but the connection is
            ' still opened and closed.
            If meLoadAs = "new" Then
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand
                cmd.Connection = connection
                cmd.CommandText = "select cid,cname,add1,add2,city,mobile from members where mobile=? "
                ' OleDb binds parameters by position to each ?, so the order of the added
                ' parameters is what matters, not their names.
                cmd.Parameters.AddWithValue("@b", txtMobile.Text)
                Dim ad As OleDbDataAdapter
                ad = New OleDbDataAdapter(cmd)
                Dim dt As DataTable
                dt = New DataTable
                ad.Fill(dt)
                If dt.Rows.Count > 0 Then
                    ' Only the first matching row is shown, and focus is sent back to the mobile
                    ' box.
                    MsgBox("Mobile Allready use on " & vbCrLf & dt.Rows(0)("cname") & vbCrLf & dt.Rows(0)("add1") & vbCrLf & dt.Rows(0)("add2") & vbCrLf & dt.Rows(0)("city"))
                    txtMobile.Focus()
                End If
            ElseIf meLoadAs = "modify" Then
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand
                cmd.Connection = connection
                ' cid<>? leaves out the record being edited, so its own unchanged number does not
                ' count as a duplicate.
                cmd.CommandText = "select cid,cname,add1,add2,city,mobile from members where mobile=? and cid<>? "
                cmd.Parameters.AddWithValue("@a", txtMobile.Text)
                cmd.Parameters.AddWithValue("@b", cid)
                Dim ad As OleDbDataAdapter
                ad = New OleDbDataAdapter(cmd)
                Dim dt As DataTable
                dt = New DataTable
                ad.Fill(dt)
                If dt.Rows.Count > 0 Then
                    MsgBox("Mobile Allready use on " & vbCrLf & dt.Rows(0)("cname") & vbCrLf & dt.Rows(0)("add1") & vbCrLf & dt.Rows(0)("add2") & vbCrLf & dt.Rows(0)("city"))
                    txtMobile.Focus()
                End If
            End If
            connection.Close()
        End If
    End Sub

    ''' <summary>
    ''' The connection is opened before the mode and length checks, so it is opened even for an
    ''' empty code. e.Cancel is never set, so a duplicate only shows a message and moves focus.
    ''' </summary>
    Private Sub txtCode_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCode.Validating
        Dim connection As OleDbConnection = New OleDbConnection()
        connection.ConnectionString = connectionString
        connection.Open()

        If meLoadAs = "new" Then
            If txtCode.Text.Length > 0 Then
                Dim str As String
                str = "SELECT cname,city,mobile from members WHERE code=?"
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand()
                cmd.Connection = connection
                cmd.CommandText = str
                cmd.Parameters.AddWithValue("@a", txtCode.Text)
                Dim da As OleDbDataAdapter
                da = New OleDbDataAdapter(cmd)
                Dim dt As DataSet
                dt = New DataSet
                ' The results fill a table named "crm" in the DataSet, and the row count is read
                ' from that table.
                da.Fill(dt, "crm")

                If dt.Tables("crm").Rows.Count > 0 Then

                    MsgBox("Customer Code exist in" & vbCrLf & dt.Tables("crm").Rows(0)("cname") & vbCrLf & "Duplicate not Allow")
                    txtCode.Focus()

                End If

            End If
        ElseIf meLoadAs = "modify" Then
            If txtCode.Text.Length > 0 Then
                Dim str As String
                ' This mirrors the mobile check: a code counts as a duplicate only when a
                ' different cid already uses it.
                str = "SELECT cname,city,mobile from members WHERE code=? and cid<>?"
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand()
                cmd.Connection = connection
                cmd.CommandText = str
                cmd.Parameters.AddWithValue("@a", txtCode.Text)
                cmd.Parameters.AddWithValue("@b", cid)
                Dim da As OleDbDataAdapter
                da = New OleDbDataAdapter(cmd)
                Dim dt As DataSet
                dt = New DataSet
                da.Fill(dt, "crm")

                If dt.Tables("crm").Rows.Count > 0 Then
                    MsgBox("Item Code exist in" & vbCrLf & dt.Tables("crm").Rows(0)("cname") & vbCrLf & "Duplicate not Allow")
                    txtCode.Focus()
                End If

            End If

        End If

        ' Close runs after both branches, matching the Open at the top.
        connection.Close()
    End Sub

End Class

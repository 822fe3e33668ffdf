' Handlers for the student list form that pass its grid to a mail form and an SMS form, open a
' print menu, and build a quoted list of student ids from course ids. The mail and SMS paths
' disable this form, show a shadow form aligned to the target form, and give that form this form's
' name and grid so focus can return here.
Imports System.Data.OleDb
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    Private Sub Email_send()
        Dim x As String
        Me.Enabled = False
        Me.Focus()

        ' The wait shadow and message are shown, refreshed, then closed at once, so they only
        ' flash before the mail form opens.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()

        x = "C.R.M. Report"
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        With WavesMailerForm
            .meLoadFrom = Me.Name
            .meFocusTo = DGV
            .txtTo.Text = ""
            .txtSubject.Text = x
            .txtMessage.Text = "Dear Sir," + vbNewLine + _
                                "Please find herewith your Student Report." + vbNewLine + vbNewLine + _
                                "Thanks"
            .DGV.Rows.Add()
            ' The first added grid row carries ExcelFilename in its note cell.
            .DGV.Rows(0).Cells("note").Value = ExcelFilename
            ShadowForm2.ShadoAlign(WavesMailerForm)
            .txtTo.Focus()
            .Get_email_id()
        End With
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        panelDGV.Enabled = False
        panelFooter.Enabled = False

        Call Shadow("menu")
        btnRptTelephoneBook.Focus()
    End Sub

    Private Sub pbSMS_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()

        With WavesSMSForm
            .meLoadFrom = Me.Name
            .meFocusTo = DGV
            ' These column names go to the SMS form along with the grid, matching the #Name#,
            ' #Code# and #EDate# placeholders in the message.
            .myMobileName = "mobile"
            .mySendName = "sname"
            .mySendCode = "enrol"
            .mySendEDate = "admidate"

            .txtTo.Text = "SELECTED"
            .txtTo.ReadOnly = True

            .myDGV = DGV
            .txtMessage.Text = "Welcome #Name#, Your Enroll no #Code#, " + _
                "Date #EDate#. Thanks from " + setupmodule.Setting.SmsSignature
            ShadowForm2.ShadoAlign(WavesSMSForm)
            .txtTo.Focus()
        End With

    End Sub

    Private Function get_StudentCode(ByVal cid As String) As String
        Dim mSid As String
        Dim cn As New System.Data.OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        mSid = String.Empty
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = cn

        cmd1.CommandText = "select sid from courses where cid in(" & cid & ") "

        ' Typing a section adds a grad filter bound as a parameter, while a blank reply keeps all
        ' sections. For example, the default "A" gives "select sid from courses where cid in(...)
        ' AND grad=?".
        reply = InputBox("Blank for All or Type Sect.", "Section", "A")
        If reply.Length > 0 Then
            cmd1.CommandText = cmd1.CommandText & " AND grad=? "
            cmd1.Parameters.AddWithValue("?", reply)
        End If

        Dim da1 As New OleDb.OleDbDataAdapter(cmd1)
        Dim dt1 As New DataTable
        da1.Fill(dt1)
        cn.Close()

        ' Each sid is wrapped in single quotes with a trailing comma, and the last comma is
        ' trimmed afterwards, so sids 5 and 7 give '5','7'.
        For Each r As DataRow In dt1.Rows
            mSid = mSid & "'" & r.Item("sid") & "',"
        Next
        If mSid.Length > 0 Then
            mSid = Mid(mSid, 1, Len(mSid) - 1)
        Else
            ' With no rows found, an empty string is returned after the message.
            MsgBox("No Record Found")
        End If

        Return mSid
    End Function

End Class

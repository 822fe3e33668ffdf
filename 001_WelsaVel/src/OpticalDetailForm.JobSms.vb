' Builds the job SMS for an optical order, then either opens it in the SMS dialog for review or
' sends it at once. SendSmsJob composes a default message from the entry number, the date, the
' item name and, when enabled, the eye power fields. A stored template, when present, replaces
' that message through Design_Template. Design_Template splits the template into head, detail and
' foot sections and fills each bracketed placeholder from sms_HeaderValue or sms_ItemValue. The
' scan state (fld, stPOS, enPOS, LineLng, FndPOS, Vari_Name) lives in class-level fields, and
' myPartyMobileNo keeps the recipient list built here.
Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    Private Sub SendSmsJob()
        Dim smsItemName As String = String.Empty
        ' The left-eye code is checked second, so it wins when both eyes have an SMS code.
        ' txtItemNameR.Text is used only when both codes are blank.
        If myItemR_SmsCode <> Nothing AndAlso myItemR_SmsCode.Trim.Length > 0 Then
            smsItemName = myItemR_SmsCode
        End If
        If myItemL_SmsCode <> Nothing AndAlso myItemL_SmsCode.Trim.Length > 0 Then
            smsItemName = myItemL_SmsCode
        End If
        If smsItemName.Trim.Length = 0 Then
            smsItemName = txtItemNameR.Text
        End If
        '----------------------
        Dim OrderMsg As String = String.Empty
        ' Convert.ToDateTime throws if txtEntryDate.Text is not a valid date, and nothing in this
        ' method catches it. The "MMM-dd" format gives a short month and day, such as Mar-05.
        OrderMsg = "Dear Sir,  Order " & Trim(txtEntryNo.Text) & " " & Format(Convert.ToDateTime(txtEntryDate.Text), "MMM-dd") & " for " & smsItemName

        ' Power detail is added for an eye only when that eye's quantity is above zero, and each
        ' value only when its box is non-empty. Example: right sph -1.00, cyl and axis blank, add
        ' +2.00 appends ", RE S:-1.00 ,Ad:+2.00 ".
        If setupmodule.Setting.SmsJobPowerDetail = "Y" Then
            If Val(txtR_qty.Text) > 0 Then
                OrderMsg = OrderMsg & ", RE " & IIf(txtR_sph.Text <> "", "S:" & txtR_sph.Text & " ", "")
                OrderMsg = OrderMsg & IIf(txtR_cyl.Text <> "", ",C:" & txtR_cyl.Text & " ", "")
                OrderMsg = OrderMsg & IIf(txtR_axis.Text <> "", ",Ax:" & txtR_axis.Text & " ", "")
                OrderMsg = OrderMsg & IIf(txtR_add.Text <> "", ",Ad:" & txtR_add.Text & " ", "")
            End If
            If Val(txtL_qty.Text) > 0 Then
                OrderMsg = OrderMsg & ",LE " & IIf(txtL_sph.Text <> "", "S:" & txtL_sph.Text & " ", "")
                OrderMsg = OrderMsg & IIf(txtL_cyl.Text <> "", ",C:" & txtL_cyl.Text & " ", "")
                OrderMsg = OrderMsg & IIf(txtL_axis.Text <> "", ",Ax:" & txtL_axis.Text & " ", "")
                OrderMsg = OrderMsg & IIf(txtL_add.Text <> "", ",Ad:" & txtL_add.Text & " ", "")
            End If
        End If
        OrderMsg = OrderMsg & " is in process. From " & setupmodule.Setting.SmsSignature
        ' A non-empty template replaces the whole default message, power detail and signature
        ' included, with the Design_Template result.
        Dim tmplt As String = Get_SmsTemplate(23)
        If tmplt.Length > 0 Then OrderMsg = Design_Template(tmplt)

        ' Comparing a String to Nothing with = is also true for an empty string, so a blank field
        ' just takes the patient mobile. Otherwise a non-blank patient number is appended after a
        ' comma, so A becomes A,B, and the field keeps that list after this call.
        If myPartyMobileNo = Nothing Then
            myPartyMobileNo = txtPatMobile.Text
        Else
            If txtPatMobile.Text.Trim.Length > 0 Then
                myPartyMobileNo = myPartyMobileNo & "," & txtPatMobile.Text
            End If
        End If
        If myPartyMobileNo.ToString.Length > 0 Then
            ' Sending depends on the load mode and SmsJobSend: modify needs M or B, and new needs
            ' N or B. Any other combination skips sending and only returns focus.
            If meLoadAs = "modify" And (setupmodule.Setting.SmsJobSend = "M" Or setupmodule.Setting.SmsJobSend = "B") Then
                ' When asking is on, the message is prefilled into WavesSMSForm over ShadowForm2
                ' instead of being sent. This path does not set Me.Enabled itself; it hands
                ' btnExitPrint to the dialog through meFocusTo.
                If setupmodule.Setting.SmsJobSendAsk = "Y" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    WavesSMSForm.meLoadFrom = Me.Name
                    WavesSMSForm.meFocusTo = btnExitPrint
                    WavesSMSForm.txtTo.Text = myPartyMobileNo
                    If setupmodule.Setting.SmsJobToAdmin = "Y" Then WavesSMSForm.txtCC.Text = setupmodule.Setting.SmsAdminNo
                    WavesSMSForm.txtMessage.Text = OrderMsg
                    ShadowForm2.ShadoAlign(WavesSMSForm)
                    WavesSMSForm.txtTo.Focus()
                Else
                    ' The party list is sent first, then the admin number when SmsJobToAdmin is Y.
                    ' Any exception is swallowed, so a failed first send also skips the admin
                    ' copy, and the form is re-enabled either way.
                    Try
                        EmailSharedFunction.SmsSend(setupmodule.Setting.SmsSenderid, myPartyMobileNo.ToString, OrderMsg.ToString, False, "")
                        If setupmodule.Setting.SmsJobToAdmin = "Y" Then
                            EmailSharedFunction.SmsSend(setupmodule.Setting.SmsSenderid, setupmodule.Setting.SmsAdminNo.ToString, OrderMsg.ToString, False, "")
                        End If
                    Catch ex As Exception
                    End Try
                    Me.Enabled = True
                    btnExitPrint.Focus()
                End If
            ElseIf meLoadAs = "new" And (setupmodule.Setting.SmsJobSend = "N" Or setupmodule.Setting.SmsJobSend = "B") Then
                If setupmodule.Setting.SmsJobSendAsk = "Y" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    WavesSMSForm.meLoadFrom = Me.Name
                    WavesSMSForm.meFocusTo = btnExitPrint
                    WavesSMSForm.txtTo.Text = myPartyMobileNo
                    If setupmodule.Setting.SmsJobToAdmin = "Y" Then WavesSMSForm.txtCC.Text = setupmodule.Setting.SmsAdminNo
                    WavesSMSForm.txtMessage.Text = OrderMsg
                    ShadowForm2.ShadoAlign(WavesSMSForm)
                    WavesSMSForm.txtTo.Focus()
                Else
                    Try
                        EmailSharedFunction.SmsSend(setupmodule.Setting.SmsSenderid, myPartyMobileNo.ToString, OrderMsg.ToString, False, "")
                        If setupmodule.Setting.SmsJobToAdmin = "Y" Then
                            EmailSharedFunction.SmsSend(setupmodule.Setting.SmsSenderid, setupmodule.Setting.SmsAdminNo.ToString, OrderMsg.ToString, False, "")
                        End If
                    Catch ex As Exception
                    End Try
                    Me.Enabled = True
                    btnExitPrint.Focus()
                End If
            Else
                Me.Enabled = True
                btnExitPrint.Focus()
            End If
        Else
            ' With no number at all, the notice appears only when SmsResponceMessage is Y, and the
            ' form is re-enabled regardless.
            If setupmodule.Setting.SmsResponceMessage = "Y" Then MsgBox("Customer Mobile No. not available")
            Me.Enabled = True
            btnExitPrint.Focus()
        End If
    End Sub
    Private Function Design_Template(ByVal sms As String) As String
        Dim MsgHead As String = String.Empty
        Dim MsgDetail As String = String.Empty
        Dim MsgFoot As String = String.Empty
        Dim HdValue As String = String.Empty
        Dim bodyValue As String = String.Empty
        Dim footValue As String = String.Empty
        ' Sections are separated by ;;;; and each index is read in its own Try, so a template with
        ' fewer sections leaves the missing parts empty instead of failing. Example: "H;;;;D"
        ' gives head H, detail D and an empty foot.
        Try
            MsgHead = Split(sms, ";;;;")(0)
        Catch ex As Exception
        End Try
        Try
            MsgDetail = Split(sms, ";;;;")(1)
        Catch ex As Exception
        End Try
        Try
            MsgFoot = Split(sms, ";;;;")(2)
        Catch ex As Exception
        End Try
        ' Replacements go into the HdValue and footValue copies while the scan reads the unchanged
        ' MsgHead and MsgFoot. This way, substituted text of a different length never shifts the
        ' positions being searched.
        HdValue = MsgHead
        footValue = MsgFoot
        ' The scan state is class-level, and enPOS must be zeroed here because each search starts
        ' at enPOS + 1.
        fld = ""
        LineLng = 0
        FndPOS = 0
        stPOS = 0
        enPOS = 0
        ' Each pass finds at most one placeholder after the previous closing bracket. Once no [
        ' remains, stPOS is 0 and the remaining passes do nothing.
        For i As Integer = 0 To Len(MsgHead)
            Dim sb_Column As String = String.Empty
            Dim b_Column As String = String.Empty
            LineLng = Len(MsgHead)
            fld = Trim(MsgHead)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                ' InStr returns 0 when there is no ], and IIf treats that as False, so an unclosed
                ' [ takes everything to the end as the name. The rebuilt pattern then ends in a ]
                ' that the text lacks, so nothing is replaced.
                enPOS = IIf(InStr(stPOS, fld, "]"), InStr(stPOS, fld, "]"), LineLng + 1)
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim cols As Integer = 0
                ' Counts dots by jumping j to each dot found. Example: Party.Name gives cols 1 and
                ' b_Column Name, while Party.Addr.City gives cols 2 with sb_Column City. Three or
                ' more dots leave both column parts empty.
                For j As Integer = 1 To Len(Vari_Name)
                    If InStr(j, Vari_Name, ".") Then
                        cols += 1
                        j = InStr(j, Vari_Name, ".")
                    End If
                Next
                If cols = 1 Then
                    b_Column = Split(Vari_Name, ".")(1)
                ElseIf cols = 2 Then
                    b_Column = Split(Vari_Name, ".")(1)
                    sb_Column = Split(Vari_Name, ".")(2)
                End If
                Vari_Name = Split(Vari_Name, ".")(0)
                Dim aa As String = sms_HeaderValue(Vari_Name, b_Column, sb_Column)
                ' The pattern is rebuilt from the same parts so it matches the placeholder text
                ' exactly. Replace swaps every occurrence, so a repeated placeholder is filled on
                ' its first match.
                If sb_Column.Length > 0 Then
                    HdValue = Replace(HdValue, "[" & Vari_Name & "." & b_Column & "." & sb_Column & "]", aa)
                ElseIf b_Column.Length > 0 Then
                    HdValue = Replace(HdValue, "[" & Vari_Name & "." & b_Column & "]", aa)
                Else
                    HdValue = Replace(HdValue, "[" & Vari_Name & "]", aa)
                End If
            End If
        Next
        ' The single pass hands index 0 to sms_ItemValue. Since bodyValue starts empty, it is
        ' simply set to MsgDetail.
        For index As Integer = 0 To 0
            If bodyValue.Length > 0 Then
                bodyValue = bodyValue & MsgDetail
            Else
                bodyValue = MsgDetail
            End If
            ' Resetting enPOS again makes the detail scan start from its own first character
            ' rather than past the header's last bracket.
            fld = ""
            LineLng = 0
            FndPOS = 0
            stPOS = 0
            enPOS = 0
            For i As Integer = 0 To Len(MsgDetail)
                Dim sb_Column As String = String.Empty
                Dim b_Column As String = String.Empty
                LineLng = Len(MsgDetail)
                fld = Trim(MsgDetail)
                stPOS = InStr(enPOS + 1, fld, "[")
                If stPOS > 0 Then
                    enPOS = IIf(InStr(stPOS, fld, "]"), InStr(stPOS, fld, "]"), LineLng + 1)
                    Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                    Dim cols As Integer = 0
                    For j As Integer = 1 To Len(Vari_Name)
                        If InStr(j, Vari_Name, ".") Then
                            cols += 1
                            j = InStr(j, Vari_Name, ".")
                        End If
                    Next
                    If cols = 1 Then
                        b_Column = Split(Vari_Name, ".")(1)
                    ElseIf cols = 2 Then
                        b_Column = Split(Vari_Name, ".")(1)
                        sb_Column = Split(Vari_Name, ".")(2)
                    End If
                    Vari_Name = Split(Vari_Name, ".")(0)
                    Dim aa As String = sms_ItemValue(Vari_Name, b_Column, sb_Column, index)
                    If sb_Column.Length > 0 Then
                        bodyValue = Replace(bodyValue, "[" & Vari_Name & "." & b_Column & "." & sb_Column & "]", aa)
                    ElseIf b_Column.Length > 0 Then
                        bodyValue = Replace(bodyValue, "[" & Vari_Name & "." & b_Column & "]", aa)
                    Else
                        bodyValue = Replace(bodyValue, "[" & Vari_Name & "]", aa)
                    End If
                End If
            Next
        Next
        fld = ""
        LineLng = 0
        FndPOS = 0
        stPOS = 0
        enPOS = 0
        For i As Integer = 0 To Len(MsgFoot)
            Dim sb_Column As String = String.Empty
            Dim b_Column As String = String.Empty
            LineLng = Len(MsgFoot)
            fld = Trim(MsgFoot)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                enPOS = IIf(InStr(stPOS, fld, "]"), InStr(stPOS, fld, "]"), LineLng + 1)
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim cols As Integer = 0
                For j As Integer = 1 To Len(Vari_Name)
                    If InStr(j, Vari_Name, ".") Then
                        cols += 1
                        j = InStr(j, Vari_Name, ".")
                    End If
                Next
                If cols = 1 Then
                    b_Column = Split(Vari_Name, ".")(1)
                ElseIf cols = 2 Then
                    b_Column = Split(Vari_Name, ".")(1)
                    sb_Column = Split(Vari_Name, ".")(2)
                End If
                Vari_Name = Split(Vari_Name, ".")(0)
                ' The foot is filled from sms_HeaderValue, the same source as the head, not from
                ' the item values.
                Dim aa As String = sms_HeaderValue(Vari_Name, b_Column, sb_Column)
                If sb_Column.Length > 0 Then
                    footValue = Replace(footValue, "[" & Vari_Name & "." & b_Column & "." & sb_Column & "]", aa)
                ElseIf b_Column.Length > 0 Then
                    footValue = Replace(footValue, "[" & Vari_Name & "." & b_Column & "]", aa)
                Else
                    footValue = Replace(footValue, "[" & Vari_Name & "]", aa)
                End If
                ' Moving the counter to the closing bracket lets the loop end sooner after the
                ' last placeholder. The next search still begins at enPOS + 1.
                i = enPOS
            End If
        Next
        ' The sections are joined with no separator, so the ;;;; markers do not appear in the
        ' returned text.
        sms = HdValue & bodyValue & footValue
        Return sms
    End Function
End Class

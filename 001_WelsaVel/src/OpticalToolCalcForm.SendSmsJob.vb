' Builds and dispatches the job-status SMS for an order. SendSmsJob composes a default text from
' the order number, date, item code and, when enabled, the right and left lens powers, then
' replaces it with template 23 rendered by Design_Template when that template is non-empty.
' Design_Template fills bracketed tags in a three-part template through sms_HeaderValue and
' sms_ItemValue, using class-level scan fields it resets before each part. Depending on load mode
' and settings, the text is either placed in WavesSMSForm for the user to review or sent at once
' to the party and optionally the admin number.
Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    Private Sub SendSmsJob()
        Dim myItemName As String = String.Empty
        ' The left code is checked after the right one, so when both are set the left code wins;
        ' blank or whitespace-only codes are skipped, and the right item name text is the
        ' fallback.
        If myItemR_SmsCode <> Nothing Then If myItemR_SmsCode.Trim.Length > 0 Then myItemName = myItemR_SmsCode
        If myItemL_SmsCode <> Nothing Then If myItemL_SmsCode.Trim.Length > 0 Then myItemName = myItemL_SmsCode
        If myItemName.Trim.Length = 0 Then myItemName = txtItemNameR.Text
        Dim msgText As String = String.Empty
        ' txtEntryDate must hold text Convert.ToDateTime can parse, or this line throws and no SMS
        ' is built or sent. The date shows as month abbreviation and day, e.g. Mar-05.
        msgText = "Dear Sir,  Order " & Trim(txtEntryNo.Text) & " " & Format(Convert.ToDateTime(txtEntryDate.Text), "MMM-dd") & " for " & myItemName
        ' Power details are added per eye only when that eye's quantity is above zero; each field
        ' is appended only if its box is non-empty, so a right eye with sphere -1.25 and an empty
        ' cylinder gives ", RE S:-1.25 " followed by any axis or add parts.
        If Setting.SmsJobPowerDetail = "Y" Then
            If Val(txtR_qty.Text) > 0 Then
                msgText = msgText & ", RE " & IIf(txtR_sph.Text <> "", "S:" & txtR_sph.Text & " ", "")
                msgText = msgText & IIf(txtR_cyl.Text <> "", ",C:" & txtR_cyl.Text & " ", "")
                msgText = msgText & IIf(txtR_axis.Text <> "", ",Ax:" & txtR_axis.Text & " ", "")
                msgText = msgText & IIf(txtR_add.Text <> "", ",Ad:" & txtR_add.Text & " ", "")
            End If
            If Val(txtL_qty.Text) > 0 Then
                msgText = msgText & ",LE " & IIf(txtL_sph.Text <> "", "S:" & txtL_sph.Text & " ", "")
                msgText = msgText & IIf(txtL_cyl.Text <> "", ",C:" & txtL_cyl.Text & " ", "")
                msgText = msgText & IIf(txtL_axis.Text <> "", ",Ax:" & txtL_axis.Text & " ", "")
                msgText = msgText & IIf(txtL_add.Text <> "", ",Ad:" & txtL_add.Text & " ", "")
            End If
        End If
        msgText = msgText & " is in process. From " & Setting.SmsSignature
        ' When template 23 exists its rendered text replaces the default message entirely; the
        ' text built above is used only when the template is empty.
        Dim SmsText As String = Get_SmsTemplate(23)
        If SmsText.Length > 0 Then
            msgText = Design_Template(SmsText)
        End If
        ' Sending depends on load mode: modify sends when SmsJobSend is M or B, new sends when it
        ' is N or B; any other combination skips the SMS and just re-enables the form.
        If myPartyMobileNo.ToString.Length > 0 Then
            If meLoadAs = "modify" And (Setting.SmsJobSend = "M" Or Setting.SmsJobSend = "B") Then
                ' With SmsJobSendAsk = Y the message is not sent here; WavesSMSForm is prefilled
                ' with the number, optional admin CC and text, and gets Me as meFocusTo.
                ' Me.Enabled is not reset on this path.
                If Setting.SmsJobSendAsk = "Y" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    WavesSMSForm.meLoadFrom = Me.Name
                    WavesSMSForm.meFocusTo = Me
                    WavesSMSForm.txtTo.Text = myPartyMobileNo
                    If Setting.SmsJobToAdmin = "Y" Then WavesSMSForm.txtCC.Text = Setting.SmsAdminNo
                    WavesSMSForm.txtMessage.Text = msgText
                    ShadowForm2.ShadoAlign(WavesSMSForm)
                    WavesSMSForm.txtTo.Focus()
                Else
                    ' Send errors are swallowed so the form is re-enabled either way; the admin
                    ' copy goes out only if the party send did not throw, since both share one
                    ' Try.
                    Try
                        SmsSend(Setting.SmsSenderid, myPartyMobileNo.ToString, msgText.ToString, False, "")
                        If Setting.SmsJobToAdmin = "Y" Then SmsSend(Setting.SmsSenderid, Setting.SmsAdminNo.ToString, msgText.ToString, False, "")
                    Catch ex As Exception

                    End Try
                    Me.Enabled = True : btnExitPrint.Focus()
                End If
            ElseIf meLoadAs = "new" And (Setting.SmsJobSend = "N" Or Setting.SmsJobSend = "B") Then
                ' Same prompt-or-send handling as the modify branch, for the new load mode.
                If Setting.SmsJobSendAsk = "Y" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    WavesSMSForm.meLoadFrom = Me.Name
                    WavesSMSForm.meFocusTo = Me
                    WavesSMSForm.txtTo.Text = myPartyMobileNo
                    If Setting.SmsJobToAdmin = "Y" Then WavesSMSForm.txtCC.Text = Setting.SmsAdminNo
                    WavesSMSForm.txtMessage.Text = msgText
                    ShadowForm2.ShadoAlign(WavesSMSForm)
                    WavesSMSForm.txtTo.Focus()
                Else
                    Try
                        SmsSend(Setting.SmsSenderid, myPartyMobileNo.ToString, msgText.ToString, False, "")
                        If Setting.SmsJobToAdmin = "Y" Then SmsSend(Setting.SmsSenderid, Setting.SmsAdminNo.ToString, msgText.ToString, False, "")
                    Catch ex As Exception

                    End Try
                    Me.Enabled = True : btnExitPrint.Focus()
                End If
            Else
                Me.Enabled = True : btnExitPrint.Focus()
            End If
        Else
            ' With no party mobile number nothing is sent; the notice appears only when
            ' SmsResponceMessage is Y.
            If Setting.SmsResponceMessage = "Y" Then
                MsgBox("Customer Mobile No. not available")
            End If
            Me.Enabled = True : btnExitPrint.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Expects up to three sections separated by ";;;;": header, item body and footer. A missing
    ''' section stays empty because the out-of-range index error is caught, so a template without
    ''' the separator is all header.
    ''' </summary>
    Private Function Design_Template(ByVal sms As String) As String
        Dim mySplitStr_1 As String = String.Empty
        Dim mySplitStr_2 As String = String.Empty
        Dim mySplitStr_3 As String = String.Empty
        Dim mySplitStr_4 As String = String.Empty
        Dim mySplitStr_5 As String = String.Empty
        Dim mySplitStr_6 As String = String.Empty
        Try : mySplitStr_1 = Microsoft.VisualBasic.Split(sms, ";;;;")(0) : Catch ex As Exception : End Try
        Try : mySplitStr_2 = Microsoft.VisualBasic.Split(sms, ";;;;")(1) : Catch ex As Exception : End Try
        Try : mySplitStr_3 = Microsoft.VisualBasic.Split(sms, ";;;;")(2) : Catch ex As Exception : End Try
        '====================================================
        mySplitStr_4 = mySplitStr_1
        mySplitStr_6 = mySplitStr_3
        ' stPOS, enPOS, fld and Vari_Name are class-level and shared by all three passes; enPOS
        ' must restart at 0 here because each search begins just after the previous tag's end.
        fld = ""
        LineLng = 0
        FndPOS = 0 : stPOS = 0 : enPOS = 0
        ' Each iteration finds the next "[" in the trimmed section and resolves one tag; the
        ' counter only bounds the number of tries. Example: "Dear [Party.Name]," gives stPOS 6,
        ' enPOS 17, Vari_Name "Party.Name", prefix "Name", and "[Party.Name]" is replaced in the
        ' copy.
        For i = 0 To Len(mySplitStr_1)
            Dim mySuffix As String = String.Empty
            Dim vPrefix As String = String.Empty
            LineLng = Len(mySplitStr_1)
            fld = Trim(mySplitStr_1)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                ' A tag with no closing bracket runs to the end of the text, which also ends
                ' further searching in this section.
                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), (Len(fld) + 1))
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim DotCnt As Integer = 0
                ' Counts dots by jumping Dcnt to each dot found. One dot yields a prefix, two a
                ' prefix and suffix; with three or more both stay empty and only a literal [Name]
                ' is replaced.
                For Dcnt = 1 To Len(Vari_Name)
                    If InStr(Dcnt, Vari_Name, ".") <> 0 Then
                        DotCnt = DotCnt + 1 : Dcnt = InStr(Dcnt, Vari_Name, ".")
                    End If
                Next
                If DotCnt = 1 Then
                    vPrefix = Microsoft.VisualBasic.Split(Vari_Name, ".")(1)
                ElseIf DotCnt = 2 Then
                    vPrefix = Microsoft.VisualBasic.Split(Vari_Name, ".")(1)
                    mySuffix = Microsoft.VisualBasic.Split(Vari_Name, ".")(2)
                End If
                Vari_Name = Microsoft.VisualBasic.Split(Vari_Name, ".")(0)
                Dim myHeaderValue = sms_HeaderValue(Vari_Name, vPrefix, mySuffix)
                If mySuffix.Length > 0 Then
                    ' Replace edits every occurrence in the untrimmed copy, so a repeated tag is
                    ' filled on its first sighting and later matches find nothing left to change.
                    mySplitStr_4 = Replace(mySplitStr_4, "[" & Vari_Name & "." & vPrefix & "." & mySuffix & "]", myHeaderValue)
                ElseIf vPrefix.Length > 0 Then
                    mySplitStr_4 = Replace(mySplitStr_4, "[" & Vari_Name & "." & vPrefix & "]", myHeaderValue)
                Else
                    mySplitStr_4 = Replace(mySplitStr_4, "[" & Vari_Name & "]", myHeaderValue)
                End If
            End If
        Next
        '=====================================================
        Dim ItemCnt As Integer = 0
CheckNextItem:
        ' The item body is appended to the output before its tags are filled, and sms_ItemValue
        ' receives ItemCnt as the item index.
        If mySplitStr_5.Length > 0 Then
            mySplitStr_5 = mySplitStr_5 & mySplitStr_2
        Else
            mySplitStr_5 = mySplitStr_2
        End If
        fld = ""
        LineLng = 0
        FndPOS = 0 : stPOS = 0 : enPOS = 0
        For i = 0 To Len(mySplitStr_2)
            Dim mySuffix As String = String.Empty
            Dim vPrefix As String = String.Empty
            LineLng = Len(mySplitStr_2)
            fld = Trim(mySplitStr_2)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), (Len(fld) + 1))
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim DotCnt As Integer = 0
                For Dcnt = 1 To Len(Vari_Name)
                    If InStr(Dcnt, Vari_Name, ".") <> 0 Then
                        DotCnt = DotCnt + 1 : Dcnt = InStr(Dcnt, Vari_Name, ".")
                    End If
                Next
                If DotCnt = 1 Then
                    vPrefix = Microsoft.VisualBasic.Split(Vari_Name, ".")(1)
                ElseIf DotCnt = 2 Then
                    vPrefix = Microsoft.VisualBasic.Split(Vari_Name, ".")(1)
                    mySuffix = Microsoft.VisualBasic.Split(Vari_Name, ".")(2)
                End If
                Vari_Name = Microsoft.VisualBasic.Split(Vari_Name, ".")(0)
                Dim myValue = sms_ItemValue(Vari_Name, vPrefix, mySuffix, ItemCnt)
                If mySuffix.Length > 0 Then
                    mySplitStr_5 = Replace(mySplitStr_5, "[" & Vari_Name & "." & vPrefix & "." & mySuffix & "]", myValue)
                ElseIf vPrefix.Length > 0 Then
                    mySplitStr_5 = Replace(mySplitStr_5, "[" & Vari_Name & "." & vPrefix & "]", myValue)
                Else
                    mySplitStr_5 = Replace(mySplitStr_5, "[" & Vari_Name & "]", myValue)
                End If
            End If
        Next
        ItemCnt = ItemCnt + 1
        ' ItemCnt is 1 after the first pass, so this jump never happens and the item body is
        ' rendered once, for index 0.
        If ItemCnt <= 0 Then GoTo CheckNextItem
        '=====================================================
        fld = ""
        LineLng = 0
        FndPOS = 0 : stPOS = 0 : enPOS = 0
        For i = 0 To Len(mySplitStr_3)
            Dim mySuffix As String = String.Empty
            Dim vPrefix As String = String.Empty
            LineLng = Len(mySplitStr_3)
            fld = Trim(mySplitStr_3)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                enPOS = IIf(InStr(stPOS, fld, "]") <> 0, InStr(stPOS, fld, "]"), (Len(fld) + 1))
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim DotCnt As Integer = 0
                For Dcnt = 1 To Len(Vari_Name)
                    If InStr(Dcnt, Vari_Name, ".") <> 0 Then
                        DotCnt = DotCnt + 1 : Dcnt = InStr(Dcnt, Vari_Name, ".")
                    End If
                Next
                If DotCnt = 1 Then
                    vPrefix = Microsoft.VisualBasic.Split(Vari_Name, ".")(1)
                ElseIf DotCnt = 2 Then
                    vPrefix = Microsoft.VisualBasic.Split(Vari_Name, ".")(1)
                    mySuffix = Microsoft.VisualBasic.Split(Vari_Name, ".")(2)
                End If
                Vari_Name = Microsoft.VisualBasic.Split(Vari_Name, ".")(0)
                ' Footer tags resolve through sms_HeaderValue, like the header.
                Dim myHeaderValue = sms_HeaderValue(Vari_Name, vPrefix, mySuffix)
                If mySuffix.Length > 0 Then
                    mySplitStr_6 = Replace(mySplitStr_6, "[" & Vari_Name & "." & vPrefix & "." & mySuffix & "]", myHeaderValue)
                ElseIf vPrefix.Length > 0 Then
                    mySplitStr_6 = Replace(mySplitStr_6, "[" & Vari_Name & "." & vPrefix & "]", myHeaderValue)
                Else
                    mySplitStr_6 = Replace(mySplitStr_6, "[" & Vari_Name & "]", myHeaderValue)
                End If
                ' Moves the counter to the tag's end; the next tag starts after enPOS, so it is
                ' still reached and the loop just stops sooner.
                i = enPOS
            End If
        Next
        '=====================================================
        sms = mySplitStr_4 & mySplitStr_5 & mySplitStr_6
        Return sms
    End Function

End Class

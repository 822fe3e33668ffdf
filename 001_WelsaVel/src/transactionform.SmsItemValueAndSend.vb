' Builds and sends a bill message for the current transaction. SendSmsBill picks a template number
' from the document type and the challan flag, takes the template text when one exists, and then
' either sends it through WhatsApp or sends it as SMS, directly or through the pre-filled
' WavesSMSForm dialog. sms_ItemValue turns one placeholder name into text from a row of dtDis and
' the item table. oldChangeText cycles a text box through a comma-separated list of choices when
' Space is pressed.
Imports System.Data.SqlClient
Imports WavesUtility

Partial Class transactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the text for one bill-line placeholder. lng limits the length and dec sets the
    ''' number of decimals; either is ignored when empty. An unrecognised var returns an empty
    ''' string.
    ''' </summary>
    Private Function sms_ItemValue(ByVal var As String, ByVal lng As String, ByVal dec As String, ByVal rowId As Integer) As String
        Dim mstr As String = String.Empty
        ' rowId must be a valid row index in dtDis.
        Dim dr As DataRow = dtDis.Rows(rowId)
        Select Case var
            Case "BI_PROD"
                If lng.Length > 0 Then
                    ' Val turns lng into a number and Mid keeps that many characters from position
                    ' 1, so lng "10" keeps the first 10 characters of billname.
                    mstr = Mid(dr("billname"), 1, Val(lng))
                Else
                    mstr = dr("billname")
                End If
            Case "BI_SMSCODE"
                Dim mSmsCode As String = String.Empty
                Dim drrItem As DataRow() = item_module.itemDt.Select("code=" & dr("code"))
                ' If several item rows share the code, the last one's smscode wins. If none match,
                ' the value stays empty.
                For j As Integer = 0 To drrItem.Length - 1
                    mSmsCode = drrItem(j)("smscode")
                Next

                If lng.Length > 0 Then
                    mstr = Mid(mSmsCode, 1, Val(lng))
                Else
                    mstr = mSmsCode
                End If
            Case "BI_QTY"
                If dec.Length > 0 Then
                    ' The format mask is built from dec, so dec "2" gives "0.00" and a qty of 3.5
                    ' becomes "3.50".
                    mstr = Format(Val(dr("qty")), ("0." & New String("0", Val(dec))))
                Else
                    mstr = dr("qty")
                End If
            Case "BI_UNIT1"
                Dim itemdr As DataRow() = item_module.itemDt.Select("code=" & dr("code"))
                ' As with the SMS code, the last matching item row sets the unit, and no match
                ' leaves the result empty.
                For j As Integer = 0 To itemdr.Length - 1
                    If lng.Length > 0 Then
                        mstr = Mid(itemdr(j)("unit"), 1, Val(lng))
                    Else
                        mstr = itemdr(j)("unit")
                    End If
                Next
            Case "BI_AMOUNT"
                If dec.Length > 0 Then
                    ' The amount comes from the rate_qty_dis column and uses the same decimal mask
                    ' as the quantity.
                    mstr = Format(Val(dr("rate_qty_dis")), ("0." & New String("0", Val(dec))))
                Else
                    mstr = dr("rate_qty_dis")
                End If
        End Select
        Return mstr
    End Function
    ''' <summary>
    ''' smsClick is True when the user asked for the message by hand. When it is False, sending
    ''' depends on the SmsBillSend and SmsBillSendAsk settings and on whether the transaction is new
    ''' or modified.
    ''' </summary>
    Private Sub SendSmsBill(ByVal smsClick As Boolean)
        ' Turning Nothing into an empty string lets the later Length checks run without a null
        ' reference.
        If myPartyMobileNo = Nothing Then myPartyMobileNo = String.Empty
        If myPartyCrmMobileNo = Nothing Then myPartyCrmMobileNo = String.Empty
        Dim smsText As String = String.Empty
        'code to design message body 
        'first get sms format for transactionform

        If smsClick = True AndAlso setupmodule.Setting.SendSmsUsingWhatsApp = "Y" Then
            ' This fixed text is only a fallback. A non-empty template below replaces it.
            smsText = "Thanks for Shopping," & vbCrLf & "Hope you had a good Experience," & vbCrLf & "Visit Again," & vbCrLf & "Your Suggetion always welcome."
        Else
            smsText = "Thanks for Shopping, Hope you had a good Experience, Visit Again, Your Suggetion always welcome from " & setupmodule.Setting.SmsSignature
        End If

        ' Ordinary documents map to odd numbers 1 to 15 or to 44 to 47. Challans map to even
        ' numbers 2 to 16 or to 17, 18, 20 and 21. Any other type leaves 0, which is still passed
        ' to Get_SmsTemplate.
        Dim smsType As Integer = 0
        If MeAsChallan = False Then
            If mdistype(TFindex) = "S" Then
                smsType = 1
            ElseIf mdistype(TFindex) = "P" Then
                smsType = 3
            ElseIf mdistype(TFindex) = "R" Then
                smsType = 5
            ElseIf mdistype(TFindex) = "B" Then
                smsType = 7
            ElseIf mdistype(TFindex) = "W" Then
                smsType = 9
            ElseIf mdistype(TFindex) = "Q" Then
                smsType = 11
            ElseIf mdistype(TFindex) = "O" Then
                smsType = 13
            ElseIf mdistype(TFindex) = "C" Then
                smsType = 15
            ElseIf mdistype(TFindex) = "DS" Then
                smsType = 44
            ElseIf mdistype(TFindex) = "CS" Then
                smsType = 45
            ElseIf mdistype(TFindex) = "CP" Then
                smsType = 46
            ElseIf mdistype(TFindex) = "DP" Then
                smsType = 47
            End If
        Else
            If mdistype(TFindex) = "S" Then
                smsType = 2
            ElseIf mdistype(TFindex) = "P" Then
                smsType = 4
            ElseIf mdistype(TFindex) = "R" Then
                smsType = 6
            ElseIf mdistype(TFindex) = "B" Then
                smsType = 8
            ElseIf mdistype(TFindex) = "W" Then
                smsType = 10
            ElseIf mdistype(TFindex) = "Q" Then
                smsType = 12
            ElseIf mdistype(TFindex) = "O" Then
                smsType = 14
            ElseIf mdistype(TFindex) = "C" Then
                smsType = 16
            ElseIf mdistype(TFindex) = "L" Then
                smsType = 17
            ElseIf mdistype(TFindex) = "D" Then
                smsType = 18
            ElseIf mdistype(TFindex) = "V" Then
                smsType = 20
            ElseIf mdistype(TFindex) = "X" Then
                smsType = 21

            End If

        End If
        Dim mSql As String = SmsModule.Get_SmsTemplate(smsType)
        ' An empty template keeps the fallback text.
        If mSql.Length > 0 Then
            smsText = Design_SmsTemplate(mSql)
        End If


        If smsClick = True AndAlso setupmodule.Setting.SendSmsUsingWhatsApp = "Y" Then
            smsText = smsText & vbCrLf & vbCrLf & vbCrLf & "from" & vbCrLf & SmsModule.GetWhatsAppCompanyInfo
            ' Encoding happens after the company info is appended, so the whole message is
            ' URL-encoded.
            smsText = System.Web.HttpUtility.UrlEncode(smsText)

            Dim mobileNo As String = String.Empty
            ' For WhatsApp, a number typed in txtGeneral2 replaces the party number instead of
            ' being added to it.
            If txtGeneral2.TextLength > 0 Then
                mobileNo = txtGeneral2.Text
            Else
                mobileNo = myPartyMobileNo
            End If
            WhatsAppModule.SendWhatsAppMessage(mobileNo, smsText, "", "", "", "")
            ' The WhatsApp path ends here, so no SMS is sent as well.
            Exit Sub
        End If


        ' The extra number is joined with a comma, for example "111" and "222" give "111,222". The
        ' result is written back into the field, so it outlives this call.
        If (txtGeneral2.TextLength > 0) And (myPartyMobileNo.Length > 0) Then
            myPartyMobileNo = myPartyMobileNo & "," & txtGeneral2.Text
        ElseIf (txtGeneral2.TextLength > 0) And (myPartyMobileNo.Length = 0) Then
            myPartyMobileNo = txtGeneral2.Text
        End If
        If myPartyMobileNo.ToString.Length > 0 Then
            ' A manual send on a transaction that is not new always opens the editable SMS dialog
            ' and disables this form while the dialog is shown.
            If (MyCheckTransaction <> "new") And (smsClick = True) Then
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                WavesSMSForm.meLoadFrom = Me.Name
                WavesSMSForm.meFocusTo = Me
                WavesSMSForm.meLoadFromForm = Me

                WavesSMSForm.txtTo.Text = myPartyMobileNo
                If setupmodule.Setting.SmsJobToAdmin = "Y" Then
                    WavesSMSForm.txtCC.Text = setupmodule.Setting.SmsAdminNo
                End If
                WavesSMSForm.txtMessage.Text = smsText
                ShadowForm2.ShadoAlign(WavesSMSForm)
                WavesSMSForm.txtTo.Focus()
                Exit Sub
            Else
                ' And binds tighter than Or, so this reads as (new and setting N or B) or (modify
                ' and setting B). Other transaction states send nothing here.
                If (MyCheckTransaction = "new") And (setupmodule.Setting.SmsBillSend = "N" Or setupmodule.Setting.SmsBillSend = "B") Or (MyCheckTransaction = "modify") And (setupmodule.Setting.SmsBillSend = "B") Then
                    ' With SmsBillSendAsk "Y" the user reviews the message in the dialog.
                    ' Otherwise it goes out at once.
                    If setupmodule.Setting.SmsBillSendAsk = "Y" Then
                        Me.Enabled = False
                        ShadowForm2.Close()
                        ShadowForm2.Show()
                        WavesSMSForm.meLoadFrom = Me.Name
                        WavesSMSForm.meFocusTo = Me
                        WavesSMSForm.meLoadFromForm = Me

                        WavesSMSForm.txtTo.Text = myPartyMobileNo
                        If setupmodule.Setting.SmsJobToAdmin = "Y" Then
                            WavesSMSForm.txtCC.Text = setupmodule.Setting.SmsAdminNo
                        End If
                        WavesSMSForm.txtMessage.Text = smsText
                        ShadowForm2.ShadoAlign(WavesSMSForm)
                        WavesSMSForm.txtTo.Focus()
                        Exit Sub
                    Else
                        EmailSharedFunction.SmsSend(setupmodule.Setting.SmsSenderid, myPartyMobileNo.ToString, smsText.ToString, False, "")
                        If setupmodule.Setting.SmsJobToAdmin = "Y" Then
                            ' The admin gets a separate copy only when SmsJobToAdmin is "Y".
                            EmailSharedFunction.SmsSend(setupmodule.Setting.SmsSenderid, setupmodule.Setting.SmsAdminNo.ToString, smsText.ToString, False, "")
                        End If
                    End If
                End If
            End If
        Else
            ' With no number at all, the user is told only if SmsResponceMessage is "Y".
            If setupmodule.Setting.SmsResponceMessage = "Y" Then MsgBox("Customer Mobile No. not available")
        End If
    End Sub
    ''' <summary>
    ''' text holds comma-separated choices. On Space, txtbox moves to the choice after the one it
    ''' currently shows, and the last choice wraps to the first. A value that matches no choice is
    ''' left unchanged.
    ''' </summary>
    Sub oldChangeText(ByVal KeyAscii As Integer, ByRef txtbox As TextBox, ByRef text As String)
        Dim bcode() As String, i As Integer
        Dim txtcode(), space As Short

        space = 0
        ' Counts the commas, so the number of choices is the count plus one.
        For i = 1 To Len(text)
            If Mid(text, i, 1) = "," Then space = space + 1
        Next i
        ReDim bcode(space + 1), txtcode(space + 1)
        txtcode(0) = 0
        For i = 1 To space
            ' Stores each comma position. For "A,B,C" this gives txtcode = 0, 2, 4.
            txtcode(i) = InStr(txtcode(i - 1) + 1, text, ",")
        Next
        bcode(0) = Mid(text, 1, txtcode(1) - 1)
        For i = 0 To space
            If i = space Then
                bcode(i) = Mid(text, txtcode(i) + 1, Len(text) - txtcode(i))
            Else
                ' Each choice is the text between two comma positions. With the positions above,
                ' this gives "A" and "B", and the last choice, "C", comes from the branch above.
                bcode(i) = Mid(text, (txtcode(i) + 1), (txtcode(i + 1) - txtcode(i)) - 1)
            End If
        Next

        If KeyAscii = Windows.Forms.Keys.Space Then
            For i = 0 To space
                ' The comparison trims both sides, so spaces around choices do not matter.
                ' Matching the last choice wraps back to bcode(0).
                If Trim(txtbox.Text) = Trim(bcode(i)) And i = space Then
                    txtbox.Text = Trim(bcode(0))
                    Exit For
                ElseIf Trim(txtbox.Text) = Trim(bcode(i)) Then
                    txtbox.Text = Trim(bcode(i + 1))
                    Exit For
                End If
            Next
        End If
    End Sub
End Class

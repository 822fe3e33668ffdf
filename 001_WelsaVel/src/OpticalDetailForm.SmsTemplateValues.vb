' Resolves SMS template placeholder codes to text taken from this form's fields, and opens the
' print-format setup for the default format. The two value functions take a code plus optional
' length and decimal arguments as strings, and return an empty string for any code they do not
' handle. Header codes read the entry's single-record fields. Item codes are given a row number,
' which only the BI_BATCH code uses, to tell right eye, left eye and frame apart.
' Format_Direct_Call loads the default format row into shared format variables before opening
' either the format editor or a password form.
Imports MaterialSkin
Partial Friend Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a header placeholder to text. When lng is non-empty it is passed through Val and used
    ''' as a maximum length with Mid, so lng "5" turns "ABCDEFG" into "ABCDE", and a non-numeric lng
    ''' gives length zero and an empty result.
    ''' </summary>
    Private Function sms_HeaderValue(ByVal var As String, ByVal lng As String, ByVal dec As String) As String
        sms_HeaderValue = String.Empty
        Select Case var
            Case "BH_NO"
                If lng.Length > 0 Then
                    ' Mid starts at position 1, so the value is cut to the first Val(lng)
                    ' characters; text shorter than that comes back whole.
                    sms_HeaderValue = Mid(txtEntryNo.Text, 1, Val(lng))
                Else
                    sms_HeaderValue = txtEntryNo.Text
                End If
            Case "BH_DT"
                If lng.Length > 0 Then
                    ' The length picks the date pattern whose output has that many characters, so
                    ' "dd-MMM-yy" gives 9 characters such as "05-Jan-24". Any other non-empty
                    ' length matches no branch and returns an empty string. Convert.ToDateTime
                    ' throws if the date box cannot be parsed.
                    If Val(lng) = 5 Then
                        sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM")
                    ElseIf Val(lng) = 6 Then
                        sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM")
                    ElseIf Val(lng) = 8 Then
                        sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM-yy")
                    ElseIf Val(lng) = 9 Then
                        sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM-yy")
                    ElseIf Val(lng) = 10 Then
                        sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM-yyyy")
                    ElseIf Val(lng) = 11 Then
                        sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM-yyyy")
                    End If
                Else
                    sms_HeaderValue = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM-yyyy")
                End If
            Case "BH_STATUS"
                If lng.Length > 0 Then
                    sms_HeaderValue = Mid(txtStatus.Text, 1, Val(lng))
                Else
                    sms_HeaderValue = txtStatus.Text
                End If
            Case "BF_GTOTAL"
                ' Val(dec) sets the number of decimal places, so dec "2" with amount "123.4" gives
                ' "123.40", and dec "0" rounds to a whole number. An empty dec returns the box
                ' text unformatted.
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        sms_HeaderValue = Format(Val(txtNetAmo.Text), "0." + New String("0"c, Val(dec)))
                    Else
                        sms_HeaderValue = Format(Val(txtNetAmo.Text), "0")
                    End If
                Else
                    sms_HeaderValue = txtNetAmo.Text
                End If
            Case "BH_PATNM"
                If lng.Length > 0 Then
                    sms_HeaderValue = Mid(txtPatName.Text, 1, Val(lng))
                Else
                    sms_HeaderValue = txtPatName.Text
                End If
            Case "BH_PARTYN"
                If lng.Length > 0 Then
                    sms_HeaderValue = Mid(txtPartyName.Text, 1, Val(lng))
                Else
                    sms_HeaderValue = txtPartyName.Text
                End If
            Case "BH_LEDBAL"

            Case "BH_LEDBALCUR"

            Case "BH_ISUETM"
                sms_HeaderValue = myIssueTime + String.Empty
            Case "BH_REMTIME"

            Case "BH_EWAYBILLNO"

            Case "BH_TPT"

            Case "BH_CASES"

            Case "BH_GRNO"


            Case "BH_REMARK1"
                If lng.Length > 0 Then
                    sms_HeaderValue = Mid(txtRemark.Text, 1, Val(lng))
                Else
                    sms_HeaderValue = txtRemark.Text
                End If
            Case "BI_PROD"
                ' The right-eye item name wins, and the left-eye name is used only when the right
                ' one is blank or whitespace; if both are blank the result stays empty.
                If txtItemNameR.Text.Trim.Length > 0 Then
                    sms_HeaderValue = txtItemNameR.Text
                ElseIf txtItemNameL.Text.Trim.Length > 0 Then
                    sms_HeaderValue = txtItemNameL.Text
                End If
                If lng.Length > 0 Then sms_HeaderValue = Mid(sms_HeaderValue, 1, Val(lng))
        End Select
    End Function
    ''' <summary>
    ''' Maps an item placeholder to text for one row of the item section. lng truncates with Mid and
    ''' dec sets decimal places, the same way as in the header function.
    ''' </summary>
    Private Function sms_ItemValue(ByVal var As String, ByVal lng As String, ByVal dec As String, ByVal rowId As Integer) As String
        sms_ItemValue = String.Empty
        Select Case var
            Case "BI_PROD"
                If txtItemNameR.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtItemNameR.Text
                ElseIf txtItemNameL.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtItemNameL.Text
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            ' Unlike BI_PROD, the R, L and F variants read one field directly with no fallback, so
            ' a blank field yields an empty string.
            Case "BI_PRODR"
                sms_ItemValue = txtItemNameR.Text
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "BI_PRODL"
                sms_ItemValue = txtItemNameL.Text
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "BI_PRODF"
                sms_ItemValue = txtF_name.Text
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "BI_BATCH"
                ' Row 1 is labelled RE, row 2 LE and row 3 FR; any other rowId leaves the label
                ' empty.
                If rowId = 1 Then
                    sms_ItemValue = "RE"
                ElseIf rowId = 2 Then
                    sms_ItemValue = "LE"
                ElseIf rowId = 3 Then
                    sms_ItemValue = "FR"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_SPHR"
                ' A blank prescription field becomes "-" so the message still shows a value in
                ' that slot. Truncation is applied afterwards, so lng "0" removes even the dash.
                If txtR_sph.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtR_sph.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_SPHL"
                If txtL_sph.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtL_sph.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_CYLR"
                If txtR_cyl.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtR_cyl.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_CYLL"
                If txtL_cyl.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtL_cyl.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_AXISR"
                If txtR_axis.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtR_axis.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_AXISL"
                If txtL_axis.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtL_axis.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_ADDR"
                If txtR_add.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtR_add.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "OT_ADDL"
                If txtL_add.Text.Trim.Length > 0 Then
                    sms_ItemValue = txtL_add.Text
                Else
                    sms_ItemValue = "-"
                End If
                If lng.Length > 0 Then sms_ItemValue = Mid(sms_ItemValue, 1, Val(lng))
            Case "BI_QTY"
                If dec.Length > 0 Then
                    ' dec "3" with quantity "2" gives "2.000"; without dec the raw text is
                    ' returned.
                    sms_ItemValue = Format(Val(txtR_qty.Text), "0." + New String("0"c, Val(dec)))
                Else
                    sms_ItemValue = txtR_qty.Text
                End If

        End Select
    End Function

    ''' <summary>
    ''' Runs only when currentuserID is 1. It copies the matching default format row into the shared
    ''' format variables, then opens the format editor over a shadow overlay.
    ''' </summary>
    Sub Format_Direct_Call()
        If currentuserID = 1 Then
            ' If several rows match the filter, the last one's values win. If none match, fType,
            ' fName and the format variables keep whatever values they held before.
            For Each ro As DataRow In dtMdoc.Select("frmtype='DEFAULT' and sno=28", "")
                ' Concatenating with String.Empty turns a DBNull column into an empty string
                ' instead of failing on conversion.
                fType = ro("misc2") & String.Empty
                fName = ro("frmname") & String.Empty

                FormatName = fName
                formatTyp = fType
                FormatDetail = ro("details") & String.Empty
            Next
            ' A stored pass equal to the user name plus "Pass" skips the password prompt and opens
            ' the editor directly. Otherwise a password form is opened with "format" as its
            ' purpose.
            If currentuserNAMEformatPASS = currentuserNAME + "Pass" Then
                ' The shadow form is closed and shown again before ShadoAlign positions the target
                ' form on it.
                ShadowForm.Close()
                ShadowForm.Show()
                ' The editor gets a reference back to this form before DirectCall is made, and the
                ' label is set to the format name loaded above.
                CREATEFORMATform.meCallFrom = Me
                ShadowForm.ShadoAlign(CREATEFORMATform)
                CREATEFORMATform.lblName.Text = FormatName
                CREATEFORMATform.DirectCall()
                ' This form is disabled so the user works only in the form that was opened.
                Me.Enabled = False
            Else
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                ONLYFORSOFTform.meLoadFromForm = Me
                ONLYFORSOFTform.meLoadFor = "format"
                ShadowForm.ShadoAlign(ONLYFORSOFTform)
            End If
        End If
    End Sub

End Class

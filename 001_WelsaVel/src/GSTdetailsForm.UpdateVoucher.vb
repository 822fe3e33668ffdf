' Builds the lines of an accounting voucher in the voucher form at newVchForm(VFindex) from the
' GST figures held by this form, driving that form's controls as a user would. It first posts the
' party amount, then walks the dtGst rows in srno order. For each row it may post the taxable
' amount against the row's pcode, then a line against a ledger looked up in dtSupportAll, then tax
' lines when the row's gsttype starts with "T". A final line to party code "121" absorbs any gap
' between the net amount and the party amount. Every line follows one fixed call order on the
' voucher form: set myPartyCode, LoadLedger_Detail, rep, txtCD and myCurDrCr, then
' modifyvoucherentry(di), then the Debit or Credit box, then funUpdate and Refresh.
Partial Public Class GSTdetailsForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each funUpdate call posts from the values set just before it, so the steps inside every
    ''' block must keep their order.
    ''' </summary>
    Private Sub Update_Voucher()
        ' The reset runs when the voucher is being modified or already has rows. It empties
        ' dtVoucher and the grid, sets di back to 0, restores the voucher's own party code and
        ' reloads its ledger, so the first line posted below is the party. A new, empty voucher is
        ' used as it stands.
        If newVchForm(VFindex).meNewModify <> "new" Or newVchForm(VFindex).dtVoucher.Rows.Count > 0 Then
            newVchForm(VFindex).dtVoucher.Rows.Clear()
            newVchForm(VFindex).DGV.Rows.Clear()
            newVchForm(VFindex).di = 0
            newVchForm(VFindex).myPartyCode = myPartyCodeFromVoucher
            newVchForm(VFindex).LoadLedger_Detail()
        End If
        ' This form stays disabled while the lines are posted. The wait message and its shadow are
        ' shown here and closed at the end of the method.
        Me.Enabled = False
        WaitShadow.Close()
        pleasewaitform.lblMsg1.Text = "Creating Voucher"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The party line uses whatever direction myCurDrCr already holds. The party amount goes
        ' into the matching box and the other box is hidden.
        If newVchForm(VFindex).myCurDrCr = "Dr" Then
            newVchForm(VFindex).txtDebit.Text = txtPartyAmount.Text
            newVchForm(VFindex).txtDebit.Visible = True
            newVchForm(VFindex).txtCredit.Visible = False
            newVchForm(VFindex).txtDebit.Focus()
        Else
            newVchForm(VFindex).txtCredit.Text = txtPartyAmount.Text
            newVchForm(VFindex).txtDebit.Visible = False
            newVchForm(VFindex).txtCredit.Visible = True
            newVchForm(VFindex).txtCredit.Focus()
        End If
        newVchForm(VFindex).funUpdate()
        newVchForm(VFindex).Refresh()
        Dim i = newVchForm(VFindex).di
        ' An empty filter selects every dtGst row, sorted by srno. With no rows the loop is
        ' skipped and only the balancing step can add a line.
        Dim dr() As DataRow = newVchForm(VFindex).dtGst.Select("", "srno")

        For Each dr1 As DataRow In dr
            If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "O" Then
                newVchForm(VFindex).myPartyCode = dr1("pcode") & String.Empty
                newVchForm(VFindex).LoadLedger_Detail()
                newVchForm(VFindex).rep = False

                If (newVchForm(VFindex).myBook = "I") Then
                    newVchForm(VFindex).txtCD.Text = "Dr"
                Else
                    newVchForm(VFindex).txtCD.Text = "Cr"
                End If

                newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                newVchForm(VFindex).txtParty.Visible = True
                newVchForm(VFindex).lblBalance.Visible = True

                If newVchForm(VFindex).myCurDrCr = "Dr" Then
                    newVchForm(VFindex).txtDebit.Text = dr1("taxable")
                    newVchForm(VFindex).txtDebit.Visible = True
                    newVchForm(VFindex).txtCredit.Visible = False
                    newVchForm(VFindex).txtDebit.Focus()
                Else
                    newVchForm(VFindex).txtCredit.Text = dr1("taxable")
                    newVchForm(VFindex).txtDebit.Visible = False
                    newVchForm(VFindex).txtCredit.Visible = True
                    newVchForm(VFindex).txtCredit.Focus()
                End If

                newVchForm(VFindex).funUpdate()
                newVchForm(VFindex).Refresh()
                ' If di did not move past i, it is raised by one.
                If i = newVchForm(VFindex).di Then
                    newVchForm(VFindex).di += 1
                End If
            End If

            Dim scode As String = String.Empty
            Dim tcode As String = String.Empty
            Dim scode1 As String = String.Empty
            Dim SgCode As String = String.Empty
            ' SgCode is picked from the book and txtType. For books I, DP and CP it is J52 (LOCAL)
            ' or J51 (CENTRAL); for books O, DS and CS it is J62 or J61. Any other book or type
            ' leaves it empty, so the filter below looks for sgcode=''.
            If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "DP" Or newVchForm(VFindex).myBook = "CP" Then
                If txtType.Text = "LOCAL" Then
                    SgCode = "J52"
                ElseIf txtType.Text = "CENTRAL" Then
                    SgCode = "J51"
                End If
            ElseIf newVchForm(VFindex).myBook = "O" Or newVchForm(VFindex).myBook = "DS" Or newVchForm(VFindex).myBook = "CS" Then
                If txtType.Text = "LOCAL" Then
                    SgCode = "J62"
                ElseIf txtType.Text = "CENTRAL" Then
                    SgCode = "J61"
                End If
            End If
            ' Example: LOCAL, SgCode J52, sgstp 9, cgstp 9 and gsttype starting with T give
            ' "misc4='gst'  and sgcode='J52' and tax=9 and iper=9 and substring(type,1,1)='T' and
            ' substring(type,3,1)='S'". CENTRAL matches tax against igstp only. The rates are
            ' inserted unquoted, so they are compared as numbers.
            Dim whstr As String = "misc4='gst' " & IIf(txtType.Text = "LOCAL", " and sgcode='" & SgCode & "' and tax=" & dr1("sgstp") & " and iper=" & dr1("cgstp"), " and sgcode='" & SgCode & "' and tax=" & dr1("igstp")) & " and substring(type,1,1)='" & Mid(dr1("gsttype"), 1, 1) & "' and substring(type,3,1)='S'"
            Dim tdr() As DataRow = dtSupportAll.Select(whstr)

            ' Only the first row that reads without an exception is used, because Exit For follows
            ' the reads. A row that throws is skipped and the next one is tried. If nothing
            ' matches, scode, tcode and scode1 stay empty. scode1 (misc2) is filled only for
            ' LOCAL.
            For Each tdr1 As DataRow In tdr
                Try
                    If txtType.Text = "LOCAL" Then
                        scode = tdr1("scode")
                        tcode = tdr1("tcode")
                        scode1 = tdr1("misc2")
                    ElseIf txtType.Text = "CENTRAL" Then
                        scode = tdr1("scode")
                        tcode = tdr1("tcode")
                    End If
                    Exit For
                Catch ex As Exception
                End Try
            Next

            newVchForm(VFindex).myPartyCode = scode
            newVchForm(VFindex).LoadLedger_Detail()
            newVchForm(VFindex).rep = False

            If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "CP" Or newVchForm(VFindex).myBook = "CS" Then
                newVchForm(VFindex).txtCD.Text = "Dr"
            Else
                newVchForm(VFindex).txtCD.Text = "Cr"
            End If

            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
            newVchForm(VFindex).txtParty.Visible = True
            newVchForm(VFindex).lblBalance.Visible = True

            If newVchForm(VFindex).myCurDrCr = "Dr" Then
                newVchForm(VFindex).txtDebit.Text = IIf(newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "O", "0.00", dr1("taxable"))
                newVchForm(VFindex).txtDebit.Visible = True
                newVchForm(VFindex).txtCredit.Visible = False
                newVchForm(VFindex).txtDebit.Focus()
            Else
                newVchForm(VFindex).txtCredit.Text = IIf(newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "O", "0.00", dr1("taxable"))
                newVchForm(VFindex).txtDebit.Visible = False
                newVchForm(VFindex).txtCredit.Visible = True
                newVchForm(VFindex).txtCredit.Focus()
            End If

            newVchForm(VFindex).funUpdate()
            newVchForm(VFindex).Refresh()


            ' Tax lines are added only when gsttype starts with "T". They use the same direction
            ' rule as the scode line.
            If Mid(dr1("gsttype"), 1, 1) = "T" Then
                'cgst
                If txtType.Text = "LOCAL" Then

                    ' The tcode line carries cgsta, and then the scode1 line carries sgsta.
                    newVchForm(VFindex).myPartyCode = tcode
                    newVchForm(VFindex).LoadLedger_Detail()
                    newVchForm(VFindex).rep = False

                    If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "CP" Or newVchForm(VFindex).myBook = "CS" Then
                        newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        newVchForm(VFindex).txtCD.Text = "Cr"
                    End If

                    newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                    newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                    newVchForm(VFindex).txtParty.Visible = True
                    newVchForm(VFindex).lblBalance.Visible = True

                    If newVchForm(VFindex).myCurDrCr = "Dr" Then
                        newVchForm(VFindex).txtDebit.Text = dr1("cgsta")
                        newVchForm(VFindex).txtDebit.Visible = True
                        newVchForm(VFindex).txtCredit.Visible = False
                        newVchForm(VFindex).txtDebit.Focus()
                    Else
                        newVchForm(VFindex).txtCredit.Text = dr1("cgsta")
                        newVchForm(VFindex).txtDebit.Visible = False
                        newVchForm(VFindex).txtCredit.Visible = True
                        newVchForm(VFindex).txtCredit.Focus()
                    End If

                    newVchForm(VFindex).funUpdate()
                    newVchForm(VFindex).Refresh()
                    'sgst
                    newVchForm(VFindex).myPartyCode = scode1
                    newVchForm(VFindex).LoadLedger_Detail()
                    newVchForm(VFindex).rep = False

                    If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "CP" Or newVchForm(VFindex).myBook = "CS" Then
                        newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        newVchForm(VFindex).txtCD.Text = "Cr"
                    End If

                    newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                    newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                    newVchForm(VFindex).txtParty.Visible = True
                    newVchForm(VFindex).lblBalance.Visible = True

                    If newVchForm(VFindex).myCurDrCr = "Dr" Then
                        newVchForm(VFindex).txtDebit.Text = dr1("sgsta")
                        newVchForm(VFindex).txtDebit.Visible = True
                        newVchForm(VFindex).txtCredit.Visible = False
                        newVchForm(VFindex).txtDebit.Focus()
                    Else
                        newVchForm(VFindex).txtCredit.Text = dr1("sgsta")
                        newVchForm(VFindex).txtDebit.Visible = False
                        newVchForm(VFindex).txtCredit.Visible = True
                        newVchForm(VFindex).txtCredit.Focus()
                    End If

                    newVchForm(VFindex).funUpdate()
                    newVchForm(VFindex).Refresh()
                Else
                    ' For any type other than LOCAL, a single tcode line carries igsta.
                    newVchForm(VFindex).myPartyCode = tcode
                    newVchForm(VFindex).LoadLedger_Detail()
                    newVchForm(VFindex).rep = False

                    If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "CP" Or newVchForm(VFindex).myBook = "CS" Then
                        newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        newVchForm(VFindex).txtCD.Text = "Cr"
                    End If

                    newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                    newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                    newVchForm(VFindex).txtParty.Visible = True
                    newVchForm(VFindex).lblBalance.Visible = True

                    If newVchForm(VFindex).myCurDrCr = "Dr" Then
                        newVchForm(VFindex).txtDebit.Text = dr1("igsta")
                        newVchForm(VFindex).txtDebit.Visible = True
                        newVchForm(VFindex).txtCredit.Visible = False
                        newVchForm(VFindex).txtDebit.Focus()
                    Else
                        newVchForm(VFindex).txtCredit.Text = dr1("igsta")
                        newVchForm(VFindex).txtDebit.Visible = False
                        newVchForm(VFindex).txtCredit.Visible = True
                        newVchForm(VFindex).txtCredit.Focus()
                    End If

                    newVchForm(VFindex).funUpdate()
                    newVchForm(VFindex).Refresh()
                End If
            End If
        Next

        If Val(lblNetAmount.Text) <> Val(txtPartyAmount.Text) Then
            newVchForm(VFindex).myPartyCode = "121"
            newVchForm(VFindex).LoadLedger_Detail()
            newVchForm(VFindex).rep = False

            If newVchForm(VFindex).myBook = "O" Or newVchForm(VFindex).myBook = "DP" Or newVchForm(VFindex).myBook = "DS" Then
                If Val(lblNetAmount.Text) < Val(txtPartyAmount.Text) Then
                    newVchForm(VFindex).txtCD.Text = "Cr"
                Else
                    newVchForm(VFindex).txtCD.Text = "Dr"
                End If
            Else
                If Val(lblNetAmount.Text) < Val(txtPartyAmount.Text) Then
                    newVchForm(VFindex).txtCD.Text = "Dr"
                Else
                    newVchForm(VFindex).txtCD.Text = "Cr"
                End If
            End If

            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
            newVchForm(VFindex).txtParty.Visible = True
            newVchForm(VFindex).lblBalance.Visible = True

            If newVchForm(VFindex).myCurDrCr = "Dr" Then
                ' Math.Abs drops the sign, because the direction is already carried by txtCD.
                newVchForm(VFindex).txtDebit.Text = CStr(Math.Abs(Val(lblNetAmount.Text) - Val(txtPartyAmount.Text)))
                newVchForm(VFindex).txtDebit.Visible = True
                newVchForm(VFindex).txtCredit.Visible = False
                newVchForm(VFindex).txtDebit.Focus()
            Else
                newVchForm(VFindex).txtCredit.Text = CStr(Math.Abs(Val(lblNetAmount.Text) - Val(txtPartyAmount.Text)))
                newVchForm(VFindex).txtDebit.Visible = False
                newVchForm(VFindex).txtCredit.Visible = True
                newVchForm(VFindex).txtCredit.Focus()
            End If

            newVchForm(VFindex).funUpdate()
            newVchForm(VFindex).Refresh()
        End If

        ' After this form closes, the voucher form is re-enabled. Focus goes to txtCD if it is
        ' visible; otherwise the footer and first remark box are enabled and focused, and the wait
        ' windows close last.
        Me.Close()
        newVchForm(VFindex).Enabled = True

        If newVchForm(VFindex).txtCD.Visible Then
            newVchForm(VFindex).txtCD.Focus()
        Else
            newVchForm(VFindex).panelFooter.Enabled = True
            newVchForm(VFindex).txtRemark1.Enabled = True
            newVchForm(VFindex).txtRemark1.Focus()
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class

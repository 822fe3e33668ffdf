' Turns each GST detail row of the voucher form at transactionmodule.newVchForm(VFindex) into tax
' ledger postings on that form, then adds balancing entries. Rows are handled in srno order: a
' lookup code is chosen from the form's myBook and the LOCAL/CENTRAL text in txtType, and the
' first matching row of dtSupportAll supplies the ledger codes. Rows whose gsttype starts with T
' then post one amount (CENTRAL) or two (LOCAL). Each posting runs through the voucher form's own
' fields and calls. Amounts are summed into three totals, and each positive total gets one
' opposite-side entry against a fixed ledger code before this form closes.
Partial Public Class GSTdetailsForm
    Inherits System.Windows.Forms.Form

    Private Sub Update_Voucher_ReverseCharge()

        Dim index As Integer = transactionmodule.newVchForm(VFindex).di

        ' Running sums of the amounts posted in the row loop, each driving one balancing entry
        ' after it: PartyTotal collects LOCAL sgsta, LocalGSTTotal collects LOCAL cgsta and
        ' CentralGSTTotal collects CENTRAL igsta.
        Dim Voucher_PartyTotal As Double = 0
        Dim Voucher_LocalGSTTotal As Double = 0
        Dim Voucher_CentralGSTTotal As Double = 0

        '''''GST WORK'

        Dim finalROWS() As DataRow
        ' An empty filter selects every GST row, and the srno sort fixes the order in which
        ' entries are added to the voucher.
        finalROWS = transactionmodule.newVchForm(VFindex).dtGst.Select("", "srno")

        ' Each row is resolved and posted before the next is read, so entries from earlier rows
        ' stay on the voucher if a later row fails its lookup and the method exits.
        For Each dr In finalROWS

            ' These are reset for every row, so a code found for one row never carries over to the
            ' next.
            Dim LocalPartyCode As String = String.Empty
            Dim centralPartyCode As String = String.Empty
            Dim LocalGSTcode As String = String.Empty
            Dim centralGSTCODE As String = String.Empty

            ' The lookup code depends on both the book and the type, for example book O with LOCAL
            ' gives J62. A book outside RC, RV, O, DS and CS leaves the code empty, so the lookup
            ' then matches sgcode=''.
            If transactionmodule.newVchForm(VFindex).myBook = "RC" Or transactionmodule.newVchForm(VFindex).myBook = "RV" Then
                If txtType.Text = "LOCAL" Then
                    centralGSTCODE = "J52"
                ElseIf txtType.Text = "CENTRAL" Then
                    centralGSTCODE = "J51"
                End If
            ElseIf transactionmodule.newVchForm(VFindex).myBook = "O" Or transactionmodule.newVchForm(VFindex).myBook = "DS" Or transactionmodule.newVchForm(VFindex).myBook = "CS" Then
                If txtType.Text = "LOCAL" Then
                    centralGSTCODE = "J62"
                ElseIf txtType.Text = "CENTRAL" Then
                    centralGSTCODE = "J61"
                End If
            End If


            ' Set only when a matching row of dtSupportAll is read without error, and it decides
            ' whether the method goes on or abandons the posting.
            Dim flagtrue As Boolean = False
            ' For LOCAL the filter matches both rates; otherwise it matches igstp alone. For
            ' example a LOCAL row with sgstp 9, cgstp 9 and a gsttype starting with T on book O
            ' gives "misc4='gst'  and sgcode='J62' and tax=9 and iper=9 and
            ' substring(type,1,1)='T' and substring(type,3,1)='S'".
            Dim MyFilterString As String = "misc4='gst' " & IIf(txtType.Text = "LOCAL", " and sgcode='" & centralGSTCODE & "' and tax=" & dr("sgstp") & " and iper=" & dr("cgstp"), " and sgcode='" & centralGSTCODE & "' and tax=" & dr("igstp")) & " and substring(type,1,1)='" & Mid(dr("gsttype"), 1, 1) & "' and substring(type,3,1)='S'"
            ' Uses DataTable.Select filter syntax, so the rate values are placed into the
            ' expression as text.
            Dim Lrows() As DataRow = dtSupportAll.Select(MyFilterString)

            ' Only the first candidate that reads without error is used. tcode gives the party for
            ' the cgsta or igsta posting, and for LOCAL misc2 gives the ledger for the sgsta
            ' posting.
            For Each R2 In Lrows
                ' If reading a column throws, the catch swallows it, flagtrue stays False and the
                ' loop moves on to the next candidate.
                Try
                    If txtType.Text = "LOCAL" Then
                        Dim scode As String = R2.Item("scode")
                        centralPartyCode = R2.Item("tcode")
                        LocalGSTcode = R2.Item("misc2")
                    ElseIf txtType.Text = "CENTRAL" Then
                        Dim scode As String = R2.Item("scode")
                        centralPartyCode = R2.Item("tcode")
                    End If
                    ' Any text other than LOCAL or CENTRAL reaches this line without setting a
                    ' code, so the row still counts as found.
                    flagtrue = True
                    Exit For
                Catch ex As Exception
                End Try
            Next

            ' With no usable lookup row, the user is told to create the type first, and the
            ' voucher form is handed back the same way as at the normal end, but the balancing
            ' entries and the wait forms are skipped.
            If flagtrue = False Then
                MsgBox(txtType.Text & " type not found, Please first create type using Sales/Purchase invoice.")
                DGV.Enabled = True
                DGV.Focus()
                ' Closing this form before re-enabling the voucher form lets focus land on the
                ' voucher form's controls.
                Me.Close()
                transactionmodule.newVchForm(VFindex).Enabled = True

                ' Focus goes to the Dr/Cr box if it is visible; otherwise the footer and first
                ' remark field are enabled so the user can finish the voucher.
                If transactionmodule.newVchForm(VFindex).txtCD.Visible Then
                    transactionmodule.newVchForm(VFindex).txtCD.Focus()
                Else
                    transactionmodule.newVchForm(VFindex).panelFooter.Enabled = True
                    transactionmodule.newVchForm(VFindex).txtRemark1.Enabled = True
                    transactionmodule.newVchForm(VFindex).txtRemark1.Focus()
                End If

                Exit Sub
            End If

            ' Only rows whose gsttype starts with T post anything. Other rows still need a lookup
            ' match, or the whole method stops.
            If Mid(dr("gsttype"), 1, 1) = "T" Then

                ' LOCAL posts two lines per row, cgsta then sgsta; anything else posts a single
                ' igsta line.
                If txtType.Text = "LOCAL" Then

                    'LOCAL
                    transactionmodule.newVchForm(VFindex).myPartyCode = centralPartyCode
                    ' myPartyCode has to be set before LoadLedger_Detail so the voucher form loads
                    ' the ledger the entry is for.
                    transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                    transactionmodule.newVchForm(VFindex).rep = False
                    ' Only book RC posts the tax lines on the debit side. RV, O, DS, CS and any
                    ' other book post them as credits.
                    If transactionmodule.newVchForm(VFindex).myBook = "RC" Then
                        transactionmodule.newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        transactionmodule.newVchForm(VFindex).txtCD.Text = "Cr"
                    End If
                    ' myCurDrCr is copied from txtCD after txtCD is set, so both always agree for
                    ' the entry built next.
                    transactionmodule.newVchForm(VFindex).myCurDrCr = transactionmodule.newVchForm(VFindex).txtCD.Text
                    ' modifyvoucherentry takes the voucher form's own di, and only after that are
                    ' the party, balance and amount boxes shown and filled.
                    transactionmodule.newVchForm(VFindex).modifyvoucherentry(transactionmodule.newVchForm(VFindex).di)
                    transactionmodule.newVchForm(VFindex).txtParty.Visible = True
                    transactionmodule.newVchForm(VFindex).lblBalance.Visible = True
                    ' The amount goes into whichever of the debit or credit boxes matches the
                    ' side, and only that box is left visible and focused.
                    If transactionmodule.newVchForm(VFindex).myCurDrCr = "Dr" Then
                        transactionmodule.newVchForm(VFindex).txtDebit.Text = dr("cgsta")
                        transactionmodule.newVchForm(VFindex).txtDebit.Visible = True
                        transactionmodule.newVchForm(VFindex).txtCredit.Visible = False
                        transactionmodule.newVchForm(VFindex).txtDebit.Focus()


                    Else
                        transactionmodule.newVchForm(VFindex).txtCredit.Text = dr("cgsta")
                        transactionmodule.newVchForm(VFindex).txtDebit.Visible = False
                        transactionmodule.newVchForm(VFindex).txtCredit.Visible = True
                        transactionmodule.newVchForm(VFindex).txtCredit.Focus()

                    End If
                    ' The cgsta amount of a LOCAL row is summed into the local GST total that the
                    ' 106/109 balancing entry uses.
                    Voucher_LocalGSTTotal += dr("cgsta")
                    ' funUpdate and Refresh commit this entry on the voucher form before the next
                    ' posting reuses the same fields.
                    transactionmodule.newVchForm(VFindex).funUpdate()
                    transactionmodule.newVchForm(VFindex).Refresh()

                    'LOCAL
                    transactionmodule.newVchForm(VFindex).myPartyCode = LocalGSTcode
                    ' Same posting steps as above, now for the misc2 ledger from the lookup with
                    ' the row's sgsta amount.
                    transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                    transactionmodule.newVchForm(VFindex).rep = False
                    If transactionmodule.newVchForm(VFindex).myBook = "RC" Then
                        transactionmodule.newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        transactionmodule.newVchForm(VFindex).txtCD.Text = "Cr"
                    End If
                    transactionmodule.newVchForm(VFindex).myCurDrCr = transactionmodule.newVchForm(VFindex).txtCD.Text
                    transactionmodule.newVchForm(VFindex).modifyvoucherentry(transactionmodule.newVchForm(VFindex).di)
                    transactionmodule.newVchForm(VFindex).txtParty.Visible = True
                    transactionmodule.newVchForm(VFindex).lblBalance.Visible = True
                    If transactionmodule.newVchForm(VFindex).myCurDrCr = "Dr" Then
                        transactionmodule.newVchForm(VFindex).txtDebit.Text = dr("sgsta")
                        transactionmodule.newVchForm(VFindex).txtDebit.Visible = True
                        transactionmodule.newVchForm(VFindex).txtCredit.Visible = False
                        transactionmodule.newVchForm(VFindex).txtDebit.Focus()


                    Else
                        transactionmodule.newVchForm(VFindex).txtCredit.Text = dr("sgsta")
                        transactionmodule.newVchForm(VFindex).txtDebit.Visible = False
                        transactionmodule.newVchForm(VFindex).txtCredit.Visible = True
                        transactionmodule.newVchForm(VFindex).txtCredit.Focus()

                    End If
                    ' The sgsta amount is summed into the party total, which later balances
                    ' against ledger 105 or 108.
                    Voucher_PartyTotal += dr("sgsta")
                    transactionmodule.newVchForm(VFindex).funUpdate()
                    transactionmodule.newVchForm(VFindex).Refresh()


                Else
                    'CENTRAL

                    transactionmodule.newVchForm(VFindex).myPartyCode = centralPartyCode
                    ' The CENTRAL case makes one posting per row against the tcode ledger, using
                    ' the row's igsta amount.
                    transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                    transactionmodule.newVchForm(VFindex).rep = False
                    If transactionmodule.newVchForm(VFindex).myBook = "RC" Then
                        transactionmodule.newVchForm(VFindex).txtCD.Text = "Dr"
                    Else
                        transactionmodule.newVchForm(VFindex).txtCD.Text = "Cr"
                    End If
                    transactionmodule.newVchForm(VFindex).myCurDrCr = transactionmodule.newVchForm(VFindex).txtCD.Text
                    transactionmodule.newVchForm(VFindex).modifyvoucherentry(transactionmodule.newVchForm(VFindex).di)
                    transactionmodule.newVchForm(VFindex).txtParty.Visible = True
                    transactionmodule.newVchForm(VFindex).lblBalance.Visible = True
                    If transactionmodule.newVchForm(VFindex).myCurDrCr = "Dr" Then
                        transactionmodule.newVchForm(VFindex).txtDebit.Text = dr("igsta")
                        transactionmodule.newVchForm(VFindex).txtDebit.Visible = True
                        transactionmodule.newVchForm(VFindex).txtCredit.Visible = False
                        transactionmodule.newVchForm(VFindex).txtDebit.Focus()


                    Else
                        transactionmodule.newVchForm(VFindex).txtCredit.Text = dr("igsta")
                        transactionmodule.newVchForm(VFindex).txtDebit.Visible = False
                        transactionmodule.newVchForm(VFindex).txtCredit.Visible = True
                        transactionmodule.newVchForm(VFindex).txtCredit.Focus()

                    End If
                    ' Summed into the central total, which later balances against ledger 107 or
                    ' 110.
                    Voucher_CentralGSTTotal += dr("igsta")
                    transactionmodule.newVchForm(VFindex).funUpdate()
                    transactionmodule.newVchForm(VFindex).Refresh()

                End If

            End If

        Next

        ' A total of zero, for example when no row had a gsttype starting with T, posts no
        ' balancing line for that total. Each balancing entry takes the side opposite the tax
        ' lines.
        If Voucher_PartyTotal > 0 Then

            ' RC credits ledger 105. Every other book debits ledger 108, so a total of 18 posted
            ' as credits on book O comes back as an 18 debit here.
            If transactionmodule.newVchForm(VFindex).myBook = "RC" Then
                transactionmodule.newVchForm(VFindex).myPartyCode = "105"
                transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                transactionmodule.newVchForm(VFindex).rep = False
                transactionmodule.newVchForm(VFindex).txtCD.Text = "Cr"
            Else
                transactionmodule.newVchForm(VFindex).myPartyCode = "108"
                transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                transactionmodule.newVchForm(VFindex).rep = False
                transactionmodule.newVchForm(VFindex).txtCD.Text = "Dr"
            End If

            ' The balancing entry follows the same order of steps as the row postings, with the
            ' summed total as its amount.
            transactionmodule.newVchForm(VFindex).myCurDrCr = transactionmodule.newVchForm(VFindex).txtCD.Text
            transactionmodule.newVchForm(VFindex).modifyvoucherentry(transactionmodule.newVchForm(VFindex).di)
            transactionmodule.newVchForm(VFindex).txtParty.Visible = True
            transactionmodule.newVchForm(VFindex).lblBalance.Visible = True

            If transactionmodule.newVchForm(VFindex).myCurDrCr = "Dr" Then
                transactionmodule.newVchForm(VFindex).txtDebit.Text = Voucher_PartyTotal
                transactionmodule.newVchForm(VFindex).txtDebit.Visible = True
                transactionmodule.newVchForm(VFindex).txtCredit.Visible = False
                transactionmodule.newVchForm(VFindex).txtDebit.Focus()

            Else
                transactionmodule.newVchForm(VFindex).txtCredit.Text = Voucher_PartyTotal
                transactionmodule.newVchForm(VFindex).txtDebit.Visible = False
                transactionmodule.newVchForm(VFindex).txtCredit.Visible = True
                transactionmodule.newVchForm(VFindex).txtCredit.Focus()

            End If

            transactionmodule.newVchForm(VFindex).funUpdate()
            transactionmodule.newVchForm(VFindex).Refresh()

        End If

        ' Balances the local GST total: credit to 106 on RC, otherwise debit to 109.
        If Voucher_LocalGSTTotal > 0 Then

            If transactionmodule.newVchForm(VFindex).myBook = "RC" Then
                transactionmodule.newVchForm(VFindex).myPartyCode = "106"
                transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                transactionmodule.newVchForm(VFindex).rep = False
                transactionmodule.newVchForm(VFindex).txtCD.Text = "Cr"
            Else
                transactionmodule.newVchForm(VFindex).myPartyCode = "109"
                transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                transactionmodule.newVchForm(VFindex).rep = False
                transactionmodule.newVchForm(VFindex).txtCD.Text = "Dr"
            End If


            transactionmodule.newVchForm(VFindex).myCurDrCr = transactionmodule.newVchForm(VFindex).txtCD.Text
            transactionmodule.newVchForm(VFindex).modifyvoucherentry(transactionmodule.newVchForm(VFindex).di)
            transactionmodule.newVchForm(VFindex).txtParty.Visible = True
            transactionmodule.newVchForm(VFindex).lblBalance.Visible = True

            If transactionmodule.newVchForm(VFindex).myCurDrCr = "Dr" Then
                transactionmodule.newVchForm(VFindex).txtDebit.Text = Voucher_LocalGSTTotal
                transactionmodule.newVchForm(VFindex).txtDebit.Visible = True
                transactionmodule.newVchForm(VFindex).txtCredit.Visible = False
                transactionmodule.newVchForm(VFindex).txtDebit.Focus()

            Else
                transactionmodule.newVchForm(VFindex).txtCredit.Text = Voucher_LocalGSTTotal
                transactionmodule.newVchForm(VFindex).txtDebit.Visible = False
                transactionmodule.newVchForm(VFindex).txtCredit.Visible = True
                transactionmodule.newVchForm(VFindex).txtCredit.Focus()

            End If

            transactionmodule.newVchForm(VFindex).funUpdate()
            transactionmodule.newVchForm(VFindex).Refresh()

        End If


        ' Balances the central GST total: credit to 107 on RC, otherwise debit to 110.
        If Voucher_CentralGSTTotal > 0 Then

            If transactionmodule.newVchForm(VFindex).myBook = "RC" Then
                transactionmodule.newVchForm(VFindex).myPartyCode = "107"
                transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                transactionmodule.newVchForm(VFindex).rep = False
                transactionmodule.newVchForm(VFindex).txtCD.Text = "Cr"
            Else
                transactionmodule.newVchForm(VFindex).myPartyCode = "110"
                transactionmodule.newVchForm(VFindex).LoadLedger_Detail()
                transactionmodule.newVchForm(VFindex).rep = False
                transactionmodule.newVchForm(VFindex).txtCD.Text = "Dr"
            End If


            transactionmodule.newVchForm(VFindex).myCurDrCr = transactionmodule.newVchForm(VFindex).txtCD.Text
            transactionmodule.newVchForm(VFindex).modifyvoucherentry(transactionmodule.newVchForm(VFindex).di)
            transactionmodule.newVchForm(VFindex).txtParty.Visible = True
            transactionmodule.newVchForm(VFindex).lblBalance.Visible = True

            If transactionmodule.newVchForm(VFindex).myCurDrCr = "Dr" Then
                transactionmodule.newVchForm(VFindex).txtDebit.Text = Voucher_CentralGSTTotal
                transactionmodule.newVchForm(VFindex).txtDebit.Visible = True
                transactionmodule.newVchForm(VFindex).txtCredit.Visible = False
                transactionmodule.newVchForm(VFindex).txtDebit.Focus()

            Else
                transactionmodule.newVchForm(VFindex).txtCredit.Text = Voucher_CentralGSTTotal
                transactionmodule.newVchForm(VFindex).txtDebit.Visible = False
                transactionmodule.newVchForm(VFindex).txtCredit.Visible = True
                transactionmodule.newVchForm(VFindex).txtCredit.Focus()

            End If

            transactionmodule.newVchForm(VFindex).funUpdate()
            transactionmodule.newVchForm(VFindex).Refresh()

        End If

        ' Reached only when every row found a lookup match. This form closes and the voucher form
        ' is re-enabled for further input.
        Me.Close()

        transactionmodule.newVchForm(VFindex).Enabled = True

        ' Focus is handed back the same way as on the early exit: the Dr/Cr box if it is visible,
        ' otherwise the footer remark field.
        If transactionmodule.newVchForm(VFindex).txtCD.Visible Then
            transactionmodule.newVchForm(VFindex).txtCD.Focus()
        Else
            transactionmodule.newVchForm(VFindex).panelFooter.Enabled = True
            transactionmodule.newVchForm(VFindex).txtRemark1.Enabled = True
            transactionmodule.newVchForm(VFindex).txtRemark1.Focus()
        End If

        ' Closes the wait form and its shadow form. The early exit above returns without closing
        ' them.
        pleasewaitform.Close()
        WaitShadow.Close()


    End Sub


End Class

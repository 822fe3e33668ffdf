' Writes the item-wise test report entered on this form into DataRow objects and then closes the
' form, handing focus back to the transaction form at index TFindex. Save overwrites every row of
' myDt that has the current voucher and item serial number. If none match, it appends a new keyed
' row to that transaction form's testRptDt. Exit_to closes the report window at ITRindex and moves
' that counter back by one. It then runs exactly one next step, chosen from a fixed order of
' setting checks.
Partial Public Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields for the fifth report layout. Save copies them into info3 and info2 when the type is
    ''' "5 Report".
    ''' </summary>
    Public WithEvents txtRep5Info3 As TextBox
    Public WithEvents txtRep5Info2 As TextBox

    ''' <summary>
    ''' Update-or-insert. The report type must equal one of five literal strings to fill any info
    ''' columns. Each type fills a different count: 20, 12, 17, 13 and 8 for types 1 to 5. On
    ''' update, info columns beyond that count keep their earlier values. Any other type text skips
    ''' the info columns, but the transport, GR and packing fields are still written.
    ''' </summary>
    Public Sub Save()
        Dim myFlag As Boolean = False
        ' The filter joins the values without quotes, so voucher 12 and serial 3 give "voucher=12
        ' and srno=3". Every matching row is overwritten the same way, duplicates included.
        For Each r As DataRow In myDt.Select("voucher=" & myVoucherNo & " and srno=" & myItemSrno)
            r.Item("rpType") = txtReportType.Text
            ' The type text picks which group of text boxes feeds info1 onward, so the same column
            ' means different things under different types.
            If txtReportType.Text = "1 Report" Then
                r.Item("info1") = txtRep1Info1.Text
                r.Item("info2") = txtRep1Info2.Text
                r.Item("info3") = txtRep1Info3.Text
                r.Item("info4") = txtRep1Info4.Text
                r.Item("info5") = txtRep1Info5.Text
                r.Item("info6") = txtRep1Info6.Text
                r.Item("info7") = txtRep1Info7.Text
                r.Item("info8") = txtRep1Info8.Text
                r.Item("info9") = txtRep1Info9.Text

                r.Item("info10") = txtRep1Info10.Text
                r.Item("info11") = txtRep1Info11.Text
                r.Item("info12") = txtRep1Info12.Text
                r.Item("info13") = txtRep1Info13.Text
                r.Item("info14") = txtRep1Info14.Text
                r.Item("info15") = txtRep1Info15.Text
                r.Item("info16") = txtRep1Info16.Text
                r.Item("info17") = txtRep1Info17.Text
                r.Item("info18") = txtRep1Info18.Text
                r.Item("info19") = txtRep1Info19.Text
                r.Item("info20") = txtRep1Info20.Text
            ElseIf txtReportType.Text = "2 Report" Then
                r.Item("info1") = txtRep2Info1.Text
                r.Item("info2") = txtRep2Info2.Text
                r.Item("info3") = txtRep2Info3.Text
                r.Item("info4") = txtRep2Info4.Text
                r.Item("info5") = txtRep2Info5.Text
                r.Item("info6") = txtRep2Info6.Text
                r.Item("info7") = txtRep2Info7.Text
                r.Item("info8") = txtRep2Info8.Text
                r.Item("info9") = txtRep2Info9.Text
                r.Item("info10") = txtRep2Info10.Text
                r.Item("info11") = txtRep2Info11.Text
                r.Item("info12") = txtRep2Info12.Text
            ElseIf txtReportType.Text = "3 Report" Then
                r.Item("info1") = txtRep3Info1.Text
                r.Item("info2") = txtRep3Info2.Text
                r.Item("info3") = txtRep3Info3.Text
                r.Item("info4") = txtRep3Info4.Text
                r.Item("info5") = txtRep3Info5.Text
                r.Item("info6") = txtRep3Info6.Text
                r.Item("info7") = txtRep3Info7.Text
                r.Item("info8") = txtRep3Info8.Text
                r.Item("info9") = txtRep3Info9.Text
                r.Item("info10") = txtRep3Info10.Text
                r.Item("info11") = txtRep3Info11.Text
                r.Item("info12") = txtRep3Info12.Text
                r.Item("info13") = txtRep3Info13.Text
                r.Item("info14") = txtRep3Info14.Text
                r.Item("info15") = txtRep3Info15.Text
                r.Item("info16") = txtRep3Info16.Text
                r.Item("info17") = txtRep3Info17.Text
            ElseIf txtReportType.Text = "4 Report" Then
                r.Item("info1") = txtRep4Info1.Text
                r.Item("info2") = txtRep4Info2.Text
                r.Item("info3") = txtRep4Info3.Text
                r.Item("info4") = txtRep4Info4.Text
                r.Item("info5") = txtRep4Info5.Text
                r.Item("info6") = txtRep4Info6.Text
                r.Item("info7") = txtRep4Info7.Text
                r.Item("info8") = txtRep4Info8.Text
                r.Item("info9") = txtRep4Info9.Text
                r.Item("info10") = txtRep4Info10.Text
                r.Item("info11") = txtRep4Info11.Text
                r.Item("info12") = txtRep4Info12.Text
                r.Item("info13") = txtRep4Info13.Text
            ElseIf txtReportType.Text = "5 Report" Then
                r.Item("info1") = txtRep5Info1.Text
                r.Item("info2") = txtRep5Info2.Text
                r.Item("info3") = txtRep5Info3.Text
                r.Item("info4") = txtRep5Info4.Text
                r.Item("info5") = txtRep5Info5.Text
                r.Item("info6") = txtRep5Info6.Text
                r.Item("info7") = txtRep5Info7.Text
                r.Item("info8") = txtRep5Info8.Text
            End If
            ' These fields are written for every report type.
            r.Item("tpt") = txtTpt.Text
            r.Item("lori") = txtLori.Text
            r.Item("grno") = txtGRno.Text
            ' Convert.ToDateTime throws on blank or unparsable text. The catch stores DBNull
            ' instead, so a bad date clears grdt rather than stopping the save.
            Try
                r.Item("grdt") = Convert.ToDateTime(txtGrDate.Text)
            Catch ex As Exception
                r.Item("grdt") = DBNull.Value
            End Try

            r.Item("cases") = txtCases.Text
            r.Item("packing") = txtPack.Text
            r.Item("marka") = txtMarka.Text


            ' Marks that at least one row was updated, which stops the insert below from also
            ' adding a row.
            myFlag = True
        Next
        ' Reached only when the Select found no row, so a new row is created in the transaction
        ' form's testRptDt.
        If myFlag = False Then
            ' Adding with no values creates a row whose columns start at their defaults.
            newTranForm(TFindex).testRptDt.Rows.Add()
            ' The row just added is the last one, at index Rows.Count - 1. For example, a table
            ' that had 4 rows now has 5, and this picks index 4.
            With newTranForm(TFindex).testRptDt.Rows(newTranForm(TFindex).testRptDt.Rows.Count - 1)
                ' The key and identity columns are set only on insert. An update leaves the
                ' existing row's key values alone.
                .Item("voucher") = myVoucherNo
                .Item("name") = myItemCodeName
                .Item("code") = myItemCode
                .Item("codep") = myPartyCode
                .Item("srno") = myItemSrno
                .Item("rpType") = txtReportType.Text
                ' Same type-to-column mapping as the update branch above.
                If txtReportType.Text = "1 Report" Then
                    .Item("info1") = txtRep1Info1.Text
                    .Item("info2") = txtRep1Info2.Text
                    .Item("info3") = txtRep1Info3.Text
                    .Item("info4") = txtRep1Info4.Text
                    .Item("info5") = txtRep1Info5.Text
                    .Item("info6") = txtRep1Info6.Text
                    .Item("info7") = txtRep1Info7.Text
                    .Item("info8") = txtRep1Info8.Text
                    .Item("info9") = txtRep1Info9.Text

                    .Item("info10") = txtRep1Info10.Text
                    .Item("info11") = txtRep1Info11.Text
                    .Item("info12") = txtRep1Info12.Text
                    .Item("info13") = txtRep1Info13.Text
                    .Item("info14") = txtRep1Info14.Text
                    .Item("info15") = txtRep1Info15.Text
                    .Item("info16") = txtRep1Info16.Text
                    .Item("info17") = txtRep1Info17.Text
                    .Item("info18") = txtRep1Info18.Text
                    .Item("info19") = txtRep1Info19.Text
                    .Item("info20") = txtRep1Info20.Text
                ElseIf txtReportType.Text = "2 Report" Then
                    .Item("info1") = txtRep2Info1.Text
                    .Item("info2") = txtRep2Info2.Text
                    .Item("info3") = txtRep2Info3.Text
                    .Item("info4") = txtRep2Info4.Text
                    .Item("info5") = txtRep2Info5.Text
                    .Item("info6") = txtRep2Info6.Text
                    .Item("info7") = txtRep2Info7.Text
                    .Item("info8") = txtRep2Info8.Text
                    .Item("info9") = txtRep2Info9.Text
                    .Item("info10") = txtRep2Info10.Text
                    .Item("info11") = txtRep2Info11.Text
                    .Item("info12") = txtRep2Info12.Text
                ElseIf txtReportType.Text = "3 Report" Then
                    .Item("info1") = txtRep3Info1.Text
                    .Item("info2") = txtRep3Info2.Text
                    .Item("info3") = txtRep3Info3.Text
                    .Item("info4") = txtRep3Info4.Text
                    .Item("info5") = txtRep3Info5.Text
                    .Item("info6") = txtRep3Info6.Text
                    .Item("info7") = txtRep3Info7.Text
                    .Item("info8") = txtRep3Info8.Text
                    .Item("info9") = txtRep3Info9.Text
                    .Item("info10") = txtRep3Info10.Text
                    .Item("info11") = txtRep3Info11.Text
                    .Item("info12") = txtRep3Info12.Text
                    .Item("info13") = txtRep3Info13.Text
                    .Item("info14") = txtRep3Info14.Text
                    .Item("info15") = txtRep3Info15.Text
                    .Item("info16") = txtRep3Info16.Text
                    .Item("info17") = txtRep3Info17.Text
                ElseIf txtReportType.Text = "4 Report" Then
                    .Item("info1") = txtRep4Info1.Text
                    .Item("info2") = txtRep4Info2.Text
                    .Item("info3") = txtRep4Info3.Text
                    .Item("info4") = txtRep4Info4.Text
                    .Item("info5") = txtRep4Info5.Text
                    .Item("info6") = txtRep4Info6.Text
                    .Item("info7") = txtRep4Info7.Text
                    .Item("info8") = txtRep4Info8.Text
                    .Item("info9") = txtRep4Info9.Text
                    .Item("info10") = txtRep4Info10.Text
                    .Item("info11") = txtRep4Info11.Text
                    .Item("info12") = txtRep4Info12.Text
                    .Item("info13") = txtRep4Info13.Text
                ElseIf txtReportType.Text = "5 Report" Then
                    .Item("info1") = txtRep5Info1.Text
                    .Item("info2") = txtRep5Info2.Text
                    .Item("info3") = txtRep5Info3.Text
                    .Item("info4") = txtRep5Info4.Text
                    .Item("info5") = txtRep5Info5.Text
                    .Item("info6") = txtRep5Info6.Text
                    .Item("info7") = txtRep5Info7.Text
                    .Item("info8") = txtRep5Info8.Text
                End If
                .Item("tpt") = txtTpt.Text
                .Item("lori") = txtLori.Text
                .Item("grno") = txtGRno.Text

                ' Same blank-or-invalid date fallback as in the update branch.
                Try
                    .Item("grdt") = Convert.ToDateTime(txtGrDate.Text)
                Catch ex As Exception
                    .Item("grdt") = DBNull.Value
                End Try


                .Item("cases") = txtCases.Text
                .Item("packing") = txtPack.Text
                .Item("marka") = txtMarka.Text
            End With
        End If
    End Sub
    ''' <summary>
    ''' Each check below ends with Exit Sub, so only the first one that applies runs. Reordering
    ''' them changes which follow-up the user sees.
    ''' </summary>
    Public Sub Exit_to()
        ' Closes the current test report instance before its index is stepped back.
        newTestReportWiseForm(ITRindex).Close()
        ' After the decrement, ITRindex points to the previous instance slot.
        ITRindex = ITRindex - 1
        ' Closing the shadow form and re-enabling the transaction form must happen before any of
        ' the focus calls below can take effect.
        My.Forms.ShadowForm.Close()
        newTranForm(TFindex).Enabled = True
        newTranForm(TFindex).Focus()
        ' When the form was opened "direct", focus returns to the grid and no further checks run.
        If meLoadFrom = "direct" Then
            newTranForm(TFindex).DGV.Focus()
            Exit Sub
        End If
        ' The item-wise salesman prompt opens when the setting is "B" for any type, "I" for types
        ' S or R, or "R" for type P. For example, type "R" with setting "I" opens it, while type
        ' "P" with setting "I" does not.
        If (Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I")) Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
            newTranForm(TFindex).shado("itemwise")
            newTranForm(TFindex).txtItemWiseSalMan.Focus()
            Exit Sub
        End If
        ' Any AutoRemark value other than "N" is passed on to rearrange the item-detail panel, and
        ' the later steps are skipped.
        If Setting.AutoRemark <> "N" Then
            newTranForm(TFindex).panelItemDetail_ReArrange(Setting.AutoRemark)
            Exit Sub
        End If
        ' Val turns the rate text into a number before comparing it with MyItemSrate. For example,
        ' "105.5" against 100 differs, so the rate-change prompt opens with focus on its button.
        If Setting.RateChangeSave = "Y" And Not Val(newTranForm(TFindex).txtItemRate.Text) = newTranForm(TFindex).MyItemSrate Then
            newTranForm(TFindex).shado("ratechange")
            newTranForm(TFindex).btnRateChangeDont.Focus()
            Exit Sub
        End If
        ' The item is saved when any of the three quantities is non-zero. Val reads blank or
        ' non-numeric text as 0.
        If Not Val(newTranForm(TFindex).txtItemQty.Text) = 0 Or Not Val(newTranForm(TFindex).txtItemQty1.Text) = 0 Or Not Val(newTranForm(TFindex).txtItemQtyFree.Text) = 0 Then
            ' Saves the item in the transaction form, passing False.
            newTranForm(TFindex).SaveItemInDis(False)
        Else
            ' With all three quantities zero, nothing is saved: checknewbatch is reset to 0 and
            ' disabletext is called.
            checknewbatch = 0 : newTranForm(TFindex).disabletext()
        End If
    End Sub

End Class

' Handles the amount box and the rate-change prompt of the transaction form's item entry. Pressing
' Enter in the amount box works out a missing quantity or rate, then goes to one next step: an
' item-wise test report form, the item-wise salesman box, the tax detail step, the rate-change
' panel, or saving the line straight away. The four rate-change buttons end the same way. When any
' quantity is set, or the type "D"/party "176" case holds, the line is saved through
' SaveItemInDis; otherwise disabletext clears the entry, the panels are hidden and focus returns
' to the grid. Group, Party and List first write the entered rate back to the database over OleDb,
' while Don't and Escape save without touching stored rates.
Imports System.Data.OleDb
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtItemAmount_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtItemAmount.KeyPress
        ' Asc gives the character code, and JetLoad_KeyDown receives it with the sender and the
        ' form before any of the checks below run.
        Dim KeyAscii As Short = Asc(E.KeyChar)
        JetLoad_KeyDown(KeyAscii, eventSender, Me)
        ' 27 is Escape. It abandons the item entry, turns the entry boxes off and puts the grid
        ' back on the cell the entry started from (row RowIndex, column myDgvCurrentCellName).
        If KeyAscii = 27 Then
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        ' 13 is Enter, which confirms the amount and picks the next step.
        If KeyAscii = 13 Then

            ' Works out whichever of quantity or rate is still zero. Example: amount 250 and rate
            ' 12.5 with an empty quantity give 250 / 12.5 = 20, formatted with Setting.DeciStock
            ' decimals, so a setting of 3 gives "20.000". When both are nonzero or both are zero,
            ' nothing is derived, so this division never divides by zero.
            If Val(txtItemQty.Text) = 0 And Val(txtItemRate.Text) > 0 Then
                ' amountEnter and amountEnterQtyRate record that the amount was typed and which
                ' field, "Q" or "R", was derived from it.
                amountEnter = True
                amountEnterQtyRate = "Q"
                txtItemQty.Text = Format(Val(txtItemAmount.Text) / Val(txtItemRate.Text), "0." & New String("0", Setting.DeciStock))

            ElseIf Val(txtItemQty.Text) > 0 And Val(txtItemRate.Text) = 0 Then
                amountEnter = True
                amountEnterQtyRate = "R"
                ' The number of decimals in a derived rate depends on the document type: sales,
                ' purchase, the issue group B/Q/O/L/V, or the receive group R/W/C/D/X. Example:
                ' amount 100, quantity 8 and type "S" with DecimalSales 2 give "12.50". A type
                ' outside these groups leaves the rate box unchanged.
                If mdistype(TFindex) = "S" Then
                    txtItemRate.Text = Format(Val(txtItemAmount.Text) / Val(txtItemQty.Text), "0." & New String("0", CInt(Setting.DecimalSales)))

                ElseIf mdistype(TFindex) = "P" Then
                    txtItemRate.Text = Format(Val(txtItemAmount.Text) / Val(txtItemQty.Text), "0." & New String("0", CInt(Setting.DecimalPurchase)))
                ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                    txtItemRate.Text = Format(Val(txtItemAmount.Text) / Val(txtItemQty.Text), "0." & New String("0", CInt(Setting.DecimalIssues)))
                ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                    txtItemRate.Text = Format(Val(txtItemAmount.Text) / Val(txtItemQty.Text), "0." & New String("0", CInt(Setting.DecimalReceives)))
                End If
            End If
            ' With setting "A", every confirmed item goes to the test report form, and none of the
            ' salesman, tax, rate or save steps below run from here.
            If Setting.TestReportItemWise = "A" Then

                ShadowForm.Close()
                ' Each report form takes a new slot in newTestReportWiseForm. ITRindex is advanced
                ' before it is used, so the slot written is always the fresh one.
                ITRindex = ITRindex + 1
                newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                newTestReportWiseForm(ITRindex).myDt = testRptDt

                newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                ' The serial is 1-based, while RowIndex is the 0-based grid row.
                newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                newTestReportWiseForm(ITRindex).myItemName = myItemName
                newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch


                ShadowForm.Show()
                ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                newTestReportWiseForm(ITRindex).txtReportType.Focus()
                ' The transaction form is disabled after the report form is shown, so input goes
                ' only to the report form.
                Me.Enabled = False

            Else


                ' Item-wise salesman entry applies to every type with "B", only to types "S" and
                ' "R" with "I", and only to type "P" with "R".
                If Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                    shado("itemwise")
                    txtItemWiseSalMan.Focus()
                Else
                    ' Any AutoRemark value other than "N" goes to the item tax detail step instead
                    ' of the rate check.
                    If Setting.AutoRemark <> "N" Then
                        shado("ItemTaxDetail")

                    Else
                        ' The rate-change panel appears only when RateChangeSave is "Y" and the
                        ' rate in the box differs from MyItemSrate. Otherwise the line is saved or
                        ' dropped right here.
                        If Setting.RateChangeSave = "Y" And Val(txtItemRate.Text) <> MyItemSrate Then
                            shado("ratechange")
                        Else
                            ' Val reads an empty quantity box as 0. The line is saved
                            ' if any quantity is nonzero, or for type "D" with party "176" even
                            ' when all quantities are zero.
                            If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then

                                SaveItemInDis(False)
                            Else

                                ' A line with no quantity is not saved; setting checknewbatch back
                                ' to 0 and disabling the entry boxes discards it.
                                checknewbatch = 0
                                disabletext()

                            End If
                        End If
                    End If


                End If
            End If
        End If
        ' A KeyAscii of 38 sends focus back to the rate box.
        If KeyAscii = 38 Then
            txtItemRate.Focus()
        End If
        ' Only digits, the decimal point (46) and Backspace (8) reach the box. Every other code
        ' becomes 0, including the Enter, Escape and 38 handled above.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 AndAlso KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        ' Marking the event handled keeps the rejected character out of the text box.
        If KeyAscii = 0 Then
            E.Handled = True
        End If
    End Sub

    Private Sub btnRateChange_Enter(sender As Object, e As EventArgs) Handles btnRateChangeDont.Enter, btnRateChangeList.Enter, btnRateChangeParty.Enter, btnRateChangeGroup.Enter
        ' sender arrives as Object, so these property sets are late-bound and work for any of the
        ' four buttons. A focused button shows white on blue, and Leave restores blue on white.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnRateChange_Leave(sender As Object, e As EventArgs) Handles btnRateChangeDont.Leave, btnRateChangeList.Leave, btnRateChangeParty.Leave, btnRateChangeGroup.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue

    End Sub

    Private Sub btnRateChange_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRateChangeDont.KeyDown, btnRateChangeList.KeyDown, btnRateChangeParty.KeyDown, btnRateChangeGroup.KeyDown
        ' Escape on any rate-change button acts like the Don't button: the line is saved or
        ' dropped and no stored rate is changed.
        If e.KeyCode = Keys.Escape Then
            If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then

                SaveItemInDis(False)
            Else

                checknewbatch = 0
                disabletext()

            End If
            panelRateChange.Visible = False
            panelShadow.Visible = False

            DGV.Enabled = True
            DGV.Focus()

        End If
    End Sub

    Private Sub btnRateChangeGroup_Click(sender As Object, e As EventArgs) Handles btnRateChangeGroup.Click
        If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
            Dim newCon As New OleDbConnection
            newCon.ConnectionString = CompanyModule.connectionString
            newCon.Open()
            ' The string starts as "0", so the IN list is "0" followed by each group item's code,
            ' for example "0,12,15". If the group has no items the list is just "in(0)", which is
            ' still valid SQL.
            Dim mycode As String = 0

            ' Every item in item_module.itemDt that shares the current item's gcode gets the new
            ' rate.
            Dim cyl = item_module.itemDt.Select("gcode='" & myItemGcode & "'")
            For Each dr7 As DataRow In cyl
                mycode = mycode & "," & dr7.Item("code")
            Next


            Dim newCmd11 As New OleDbCommand
            newCmd11.Connection = newCon
            ' The party's rate rows for the group's items are deleted first, so the rows inserted
            ' below do not sit beside older rows for the same items.
            newCmd11.CommandText = "delete from rate where pcode=? and code in(" & mycode & ")"
            newCmd11.Parameters.AddWithValue("@pcode", MyPartyCode)
            newCmd11.ExecuteNonQuery()
            cyl = item_module.itemDt.Select("gcode='" & myItemGcode & "'")
            For Each dr7 As DataRow In cyl
                Dim newCmd As New OleDbCommand
                newCmd.Connection = newCon
                ' Each group item gets a new row with an empty billname, the entered rate in
                ' ratea, zero discounts and syncs "N".
                newCmd.CommandText = "insert into rate(billname,pcode,code,ratea,disc1,disc2,syncs) values(?,?,?,?,?,?,?)"
                newCmd.Parameters.AddWithValue("@billname", "")
                newCmd.Parameters.AddWithValue("@pcode", MyPartyCode)
                newCmd.Parameters.AddWithValue("@code", dr7.Item("code"))
                newCmd.Parameters.AddWithValue("@ratea", Val(txtItemRate.Text))
                newCmd.Parameters.AddWithValue("@disc1", 0)
                newCmd.Parameters.AddWithValue("@disc2", 0)
                newCmd.Parameters.AddWithValue("@syncs", "N")
                newCmd.ExecuteNonQuery()

            Next
            newCon.Close()
            SaveItemInDis(False)
        Else
            checknewbatch = 0
            disabletext()

        End If
        ' In both branches the panel and its shadow are hidden and the grid gets focus back.
        panelRateChange.Visible = False
        panelShadow.Visible = False

        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnRateChangeParty_Click(sender As Object, e As EventArgs) Handles btnRateChangeParty.Click
        If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
            Dim newCon As New OleDbConnection
            newCon.ConnectionString = CompanyModule.connectionString
            newCon.Open()
            Dim newCmd123 As New OleDbCommand
            newCmd123.Connection = newCon
            ' There are three keying modes. With batch rates and both optical settings "Y", the
            ' rate is kept in optRate, keyed by party, item and the four power fields. With batch
            ' rates alone, it is kept in rate, keyed also by billname, which holds the batch text.
            ' Otherwise it is keyed by party and item only.
            If Setting.RatesFrom = "B" And Setting.OpticalPowerMatrix = "Y" And Setting.OpticalPower = "Y" Then
                newCmd123.CommandText = "select * from optRate where pcode=? and code=? and sph=? and cyl=? and axis=? and addd=? "

            ElseIf Setting.RatesFrom = "B" Then
                newCmd123.CommandText = "select * from rate where billname=? and pcode=? and code=? "
                ' OleDb binds ? markers by position, not by name, so billname is added first here
                ' to match the "billname=?" that leads the WHERE clause.
                newCmd123.Parameters.AddWithValue("@billname", txtItemBatch.Text)
            Else
                newCmd123.CommandText = "select * from rate where pcode=? and code=? "
            End If

            newCmd123.Parameters.AddWithValue("@pcode", MyPartyCode)
            newCmd123.Parameters.AddWithValue("@code", MyItemCode)
            If Setting.RatesFrom = "B" And Setting.OpticalPowerMatrix = "Y" And Setting.OpticalPower = "Y" Then
                newCmd123.Parameters.AddWithValue("@sph", txtSph.Text)
                newCmd123.Parameters.AddWithValue("@cyl", txtCyl.Text)
                newCmd123.Parameters.AddWithValue("@axis", txtAxis.Text)
                newCmd123.Parameters.AddWithValue("@addd", txtAdd.Text)
            End If
            Dim newDa As New OleDbDataAdapter(newCmd123)
            Dim newDt As New DataTable
            newDa.Fill(newDt)
            ' An existing row is updated and a missing one is inserted, so either way the party
            ' ends up with the entered rate.
            If newDt.Rows.Count > 0 Then
                newCmd123 = New OleDbCommand
                newCmd123.Connection = newCon
                If Setting.RatesFrom = "B" And Setting.OpticalPowerMatrix = "Y" And Setting.OpticalPower = "Y" Then
                    newCmd123.CommandText = "update optRate set ratea=?,syncs='N' where pcode=? and code=? and sph=? and cyl=? and axis=? and addd=? "
                    newCmd123.Parameters.AddWithValue("@ratea", Val(txtItemRate.Text))
                    newCmd123.Parameters.AddWithValue("@pcode", MyPartyCode)
                    newCmd123.Parameters.AddWithValue("@code", MyItemCode)
                    newCmd123.Parameters.AddWithValue("@sph", txtSph.Text)
                    newCmd123.Parameters.AddWithValue("@cyl", txtCyl.Text)
                    newCmd123.Parameters.AddWithValue("@axis", txtAxis.Text)
                    newCmd123.Parameters.AddWithValue("@addd", txtAdd.Text)
                    newCmd123.ExecuteNonQuery()
                Else
                    If Setting.RatesFrom = "B" Then
                        newCmd123.CommandText = "update rate set ratea=?,syncs='N' where pcode=? and code=? and billname=? "
                    Else
                        newCmd123.CommandText = "update rate set ratea=?,syncs='N' where pcode=? and code=? "
                    End If
                    newCmd123.Parameters.AddWithValue("@ratea", Val(txtItemRate.Text))
                    newCmd123.Parameters.AddWithValue("@pcode", MyPartyCode)
                    newCmd123.Parameters.AddWithValue("@code", MyItemCode)
                    ' In the update the batch marker comes last, so billname is added after pcode
                    ' and code, the reverse of the order in the select above.
                    If Setting.RatesFrom = "B" Then
                        newCmd123.Parameters.AddWithValue("@billname", txtItemBatch.Text)
                    End If
                    newCmd123.ExecuteNonQuery()
                End If

            Else
                newCmd123 = New OleDbCommand
                newCmd123.Connection = newCon
                ' The values for the chosen mode are added first and the shared party, item, rate,
                ' discount and syncs values after them, which matches the column order of either
                ' insert.
                If Setting.RatesFrom = "B" And Setting.OpticalPowerMatrix = "Y" And Setting.OpticalPower = "Y" Then
                    newCmd123.CommandText = "insert into optRate(sph,cyl,axis,addd,pcode,code,ratea,disc1,disc2,syncs) values(?,?,?,?,?,?,?,?,?,?)"
                    newCmd123.Parameters.AddWithValue("@sph", txtSph.Text.ToString)
                    newCmd123.Parameters.AddWithValue("@cyl", txtCyl.Text.ToString)
                    newCmd123.Parameters.AddWithValue("@axis", txtAxis.Text.ToString)
                    newCmd123.Parameters.AddWithValue("@addd", txtAdd.Text.ToString)
                Else
                    newCmd123.CommandText = "insert into rate(billname,pcode,code,ratea,disc1,disc2,syncs) values(?,?,?,?,?,?,?)"
                    newCmd123.Parameters.AddWithValue("@billname", txtItemBatch.Text)
                End If

                newCmd123.Parameters.AddWithValue("@pcode", MyPartyCode)
                newCmd123.Parameters.AddWithValue("@code", MyItemCode)
                newCmd123.Parameters.AddWithValue("@ratea", Val(txtItemRate.Text))
                newCmd123.Parameters.AddWithValue("@disc1", 0)
                newCmd123.Parameters.AddWithValue("@disc2", 0)
                newCmd123.Parameters.AddWithValue("@syncs", "N")
                newCmd123.ExecuteNonQuery()
            End If
            newCon.Close()
            SaveItemInDis(False)
        Else
            checknewbatch = 0
            disabletext()

        End If
        panelRateChange.Visible = False
        panelShadow.Visible = False

        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnRateChangeList_Click(sender As Object, e As EventArgs) Handles btnRateChangeList.Click
        If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
            Dim newCon As New OleDbConnection
            newCon.ConnectionString = CompanyModule.connectionString
            newCon.Open()
            Dim newCmd11 As New OleDbCommand
            newCmd11.Connection = newCon
            Dim list As String = String.Empty
            If MyPartyRate = "Default" Then
                list = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
            Else
                list = IIf(MyPartyRate = "A-Rate", "ratea", IIf(MyPartyRate = "B-Rate", "rateb", IIf(MyPartyRate = "C-Rate", "ratec", IIf(MyPartyRate = "D-Rate", "rated", IIf(MyPartyRate = "E-Rate", "ratee", IIf(MyPartyRate = "F-Rate", "ratef", IIf(MyPartyRate = "G-Rate", "rateg", IIf(MyPartyRate = "H-Rate", "rateh", IIf(MyPartyRate = "I-Rate", "ratei", IIf(MyPartyRate = "M.R.P.", "mrp", IIf(MyPartyRate = "Pur.Rate", "prate", "ratea")))))))))))

            End If
            ' Types "P", "C" and "D" always write the purchase rate. Example: a "C-Rate" party
            ' gives ratec on a type "S" document but prate on type "P".
            If mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then

                list = "prate"
            End If
            ' The column name is joined into the SQL text because a parameter cannot name a
            ' column, and it can only be one of the fixed names chosen above. With batch rates,
            ' the matching batch row in probat is changed, found by the trimmed batch text.
            ' Otherwise the item's own row in items is changed.
            If Setting.RatesFrom = "B" Then
                newCmd11.CommandText = "update probat set " & list & "=?,syncs='N' where code=? and batchno=? "
                newCmd11.Parameters.AddWithValue("@ratea", Val(txtItemRate.Text))
                newCmd11.Parameters.AddWithValue("@code", MyItemCode)
                newCmd11.Parameters.AddWithValue("@batchno", Trim(txtItemBatch.Text))

            Else
                newCmd11.CommandText = "update items set " & list & "=?,syncs='N' where code=?  "
                newCmd11.Parameters.AddWithValue("@ratea", Val(txtItemRate.Text))
                newCmd11.Parameters.AddWithValue("@code", MyItemCode)

            End If


            newCmd11.ExecuteNonQuery()
            newCon.Close()
            SaveItemInDis(False)

        Else
            checknewbatch = 0
            disabletext()

        End If
        panelRateChange.Visible = False
        panelShadow.Visible = False

        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnRateChangeDont_Click(sender As Object, e As EventArgs) Handles btnRateChangeDont.Click
        ' Saves or drops the line with the same quantity test as the other buttons, but writes no
        ' rate.
        If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then

            SaveItemInDis(False)
        Else

            checknewbatch = 0
            disabletext()

        End If
        panelRateChange.Visible = False
        panelShadow.Visible = False

        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub txtExpensesItemType1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpensesItemType1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' ChangeTextForAll receives the key and the form along with this box and the options
        ' "LumSum,UnitWise,No".
        ChangeTextForAll(Me, KeyAscii, txtExpensesItemType1, "LumSum,UnitWise,No")
        ' Escape closes the expenses panel and its shadow and returns the grid to the cell the
        ' entry started from, as the amount box does.
        If KeyAscii = 27 Then
            panelExpensesItemWise.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            disabletext()

            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If

        ' Enter moves on to the expenses field txtExpensesItem1.
        If KeyAscii = 13 Then
            txtExpensesItem1.Focus()

        End If


    End Sub

End Class

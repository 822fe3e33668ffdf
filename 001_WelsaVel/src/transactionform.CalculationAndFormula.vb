' Refreshes the transaction grid's rate and tax fields from the database and runs the formula
' entry panel. Pressing Enter in the calculation box with rate or tax loading turned on re-queries
' each non-deleted row of dtDis, one connection per row, and writes the rate, tax code and tax
' percentages back into the row. Bill_Calculations and list1_refresh then recompute and redraw the
' bill. The focus handlers recolor the panel text boxes. LoadFormulaSetting saves the grid row in
' RowIndex so Escape can return to that cell, and Enter in the multiply box passes the formula
' number to Fill_Formula.
Imports System.Data.OleDb

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtCalculation_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCalculation.KeyDown
        ' Captured on every key down, before anything else can change the text, so the comparison
        ' after the load block can tell whether this key changed the calculation choice.
        oldCalc = txtCalculation.Text

        ' MyPartyRate takes the rate label only when rates are being reloaded; otherwise it keeps
        ' its earlier value.
        If txtLoadRate.Text = "Yes" Then MyPartyRate = txtRate.Text

        ChangeTextForAll(Me, e.KeyCode, txtCalculation, "P,I,E")
        If e.KeyCode = Keys.Enter Then
            If txtLoadRate.Text = "Yes" Or txtLoadTax.Text = "Yes" Then
                pleasewaitform.lblMsg1.Text = "Loading Details"
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.pgBar.Show()
                pleasewaitform.Refresh()
                myListModify = False

                Dim RateFieldName, taxable, GstTaxType, Gstaltax, mySql As String, LocalOrCentral As String
                mySql = String.Empty
                pleasewaitform.pgBar.Minimum = 0
                ' The maximum counts every row, including rows marked DELETE that the loop below
                ' skips, so the bar can stop short of full.
                pleasewaitform.pgBar.Maximum = dtDis.Rows.Count
                pleasewaitform.pgBar.Value = 0
                ' Only rows whose mfritem is not DELETE are processed, in misc1 order.
                For Each drMfrdue In dtDis.Select("mfritem<>'DELETE'", "misc1")
                    ' Maps the displayed rate label to a column name, for example "C-Rate" gives
                    ' "ratec" and "Pur.Rate" gives "prate". Any other text gives an empty name.
                    RateFieldName = IIf(txtRate.Text = "A-Rate", "ratea", IIf(txtRate.Text = "B-Rate", "rateb", IIf(txtRate.Text = "C-Rate", "ratec", IIf(txtRate.Text = "D-Rate", "rated", IIf(txtRate.Text = "E-Rate", "ratee", IIf(txtRate.Text = "F-Rate", "ratef", IIf(txtRate.Text = "G-Rate", "rateg", IIf(txtRate.Text = "H-Rate", "rateh", IIf(txtRate.Text = "I-Rate", "ratei", IIf(txtRate.Text = "M.R.P.", "mrp", IIf(txtRate.Text = "Pur.Rate", "prate", "")))))))))))
                    Dim sqlParams As New List(Of Object)
                    ' Setting "B" reads the rate from the batch table probat with party rates from
                    ' optRate. Any other setting reads it from items with party rates from rate.
                    If setupmodule.Setting.RatesFrom = "B" Then
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            ' OleDb binds ? markers by position, so the adds below must follow the
                            ' marker order: sph, cyl, axis, addd, [batch], party code, sph, cyl,
                            ' axis, addd, [batch], item code. That is 12 values with
                            ' OpticalPowerMatrix "Y" and 10 without.
                            mySql = "select b." & RateFieldName & ",i.taxl,i.saltax,i.salinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " &
                                ",r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 " &
                                "from (items as i left join probat as b on (b.code=I.CODE and b.sph=? and b.cyl=? and b.axis=? and b.addd=?" & IIf(setupmodule.Setting.OpticalPowerMatrix = "Y", " and b.batchno=?", "") & ")" &
                                ") left join optRate as r on (r.code=I.CODE and r.pcode=? and r.sph=? and r.cyl=? and r.axis=? and r.addd=?" & IIf(setupmodule.Setting.OpticalPowerMatrix = "Y", " and r.batchno=?", "") & ") where i.code=? "
                            sqlParams.Add(drMfrdue("sph").ToString)
                            sqlParams.Add(drMfrdue("cyl").ToString)
                            sqlParams.Add(drMfrdue("axis").ToString)
                            sqlParams.Add(drMfrdue("addd").ToString)
                            If setupmodule.Setting.OpticalPowerMatrix = "Y" Then sqlParams.Add(drMfrdue("batch").ToString)
                            sqlParams.Add(MyPartyCode & "")
                            sqlParams.Add(drMfrdue("sph").ToString)
                            sqlParams.Add(drMfrdue("cyl").ToString)
                            sqlParams.Add(drMfrdue("axis").ToString)
                            sqlParams.Add(drMfrdue("addd").ToString)
                            If setupmodule.Setting.OpticalPowerMatrix = "Y" Then sqlParams.Add(drMfrdue("batch").ToString)
                            sqlParams.Add(drMfrdue("code"))
                        Else
                            ' Four positional markers, bound in order: batch, party code, batch,
                            ' item code.
                            mySql = "select b." & RateFieldName & ",i.taxl,i.saltax,i.salinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " &
                                ",r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 " &
                                "from (items as i left join probat as b on(b.code=I.CODE and b.batchno=?)) " &
                                "left join optRate as r on (r.code=I.CODE and r.pcode=? and r.batchno=?) " &
                                     "where i.code=? "
                            sqlParams.Add(drMfrdue("batch").ToString)
                            sqlParams.Add(MyPartyCode & "")
                            sqlParams.Add(drMfrdue("batch").ToString)
                            sqlParams.Add(drMfrdue("code"))
                        End If

                    Else


                        ' Two positional markers: party code for the rate join, then the item
                        ' code.
                        mySql = "select i." & RateFieldName & ",i.taxl,i.saltax,i.salinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " &
                                ",r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 " &
                                "from items as i " &
                                "left join rate as r on (r.code=i.code and r.pcode=?) " &
                                "where i.code=?"
                        sqlParams.Add(MyPartyCode & "")
                        sqlParams.Add(drMfrdue("code"))
                    End If
                    ' A new connection is opened and closed for each row, so a bill with many rows
                    ' makes that many round trips.
                    Dim cnSub As OleDbConnection = New OleDbConnection()
                    Dim mySqlCmd As OleDbCommand = New OleDbCommand()
                    Dim mySqlDa As OleDbDataAdapter
                    Dim dsSub As DataSet
                    cnSub.ConnectionString = connectionString
                    cnSub.Open()
                    mySqlCmd = New OleDbCommand()
                    mySqlCmd.Connection = cnSub
                    mySqlCmd.CommandText = mySql
                    For Each sqlParam In sqlParams
                        ' The "?" name is ignored by OleDb; only the order of sqlParams matters.
                        mySqlCmd.Parameters.AddWithValue("?", sqlParam)
                    Next
                    mySqlDa = New OleDbDataAdapter(mySqlCmd)
                    dsSub = New DataSet
                    Try
                        mySqlDa.Fill(dsSub, "items")
                    Catch
                        WaitShadow.Close()
                        pleasewaitform.Close()
                        Throw
                    Finally
                        cnSub.Close()
                    End Try

                    ' If no item row is found, the grid row is left unchanged but the progress bar
                    ' still advances.
                    If dsSub.Tables("items").Rows.Count > 0 Then
                        If txtLoadRate.Text = "Yes" Then
                            ' A positive party-specific rate takes precedence. A null or zero
                            ' special rate gives Val("") or Val("0") = 0, so the rate column
                            ' chosen above is used instead.
                            If Val(dsSub.Tables("items").Rows(0)("splRates").ToString) > 0 Then
                                drMfrdue("rate") = Val(dsSub.Tables("items").Rows(0)("splRates").ToString)
                            Else
                                drMfrdue("rate") = Val(dsSub.Tables("items").Rows(0)(RateFieldName).ToString)
                            End If
                            ' Replaces only the first character of misc5 with "R" and keeps up to
                            ' 250 following characters, e.g. "XABC" becomes "RABC" and an empty
                            ' value becomes "R".
                            drMfrdue("misc5") = "R" & Mid(drMfrdue("misc5") & String.Empty, 2, 250)
                        End If
                        If txtLoadTax.Text = "Yes" Then
                            If meAsGst = "yes" Then
                                GstTaxType = dsSub.Tables("items").Rows(0)("gsttype").ToString
                                ' LOCAL bills use the state and central percentages with the
                                ' sgstinex setting and zero igst. Any other type uses igst with
                                ' pgstinex and zeroes sgst and cgst.
                                If txtType.Text = "LOCAL" Then
                                    LocalOrCentral = dsSub.Tables("items").Rows(0)("sgstinex").ToString
                                    ' The tax code is one letter from the GST type (T, P, else E)
                                    ' plus two from the inclusive/exclusive setting (IM, IS, EM,
                                    ' else ES). For example "Taxable" with "Exclusive MRP" gives
                                    ' "TEM", and unrecognised text gives "EES".
                                    taxable = IIf(Trim(GstTaxType) = "Taxable", "T", IIf(Trim(GstTaxType) = "Tax Paid", "P", "E")) + IIf(Trim(LocalOrCentral) = "Inclusive MRP", "IM", IIf(Trim(LocalOrCentral) = "Inclusive S/R", "IS", IIf(Trim(LocalOrCentral) = "Exclusive MRP", "EM", "ES")))
                                    drMfrdue("tax") = taxable
                                    drMfrdue("igstp") = 0
                                    drMfrdue("sgstp") = Val(dsSub.Tables("items").Rows(0)("sgst").ToString)
                                    drMfrdue("cgstp") = Val(dsSub.Tables("items").Rows(0)("cgst").ToString)
                                Else
                                    LocalOrCentral = dsSub.Tables("items").Rows(0)("pgstinex").ToString
                                    taxable = IIf(Trim(GstTaxType) = "Taxable", "T", IIf(Trim(GstTaxType) = "Tax Paid", "P", "E")) + IIf(Trim(LocalOrCentral) = "Inclusive MRP", "IM", IIf(Trim(LocalOrCentral) = "Inclusive S/R", "IS", IIf(Trim(LocalOrCentral) = "Exclusive MRP", "EM", "ES")))
                                    drMfrdue("tax") = taxable
                                    drMfrdue("igstp") = Val(dsSub.Tables("items").Rows(0)("igst").ToString)
                                    drMfrdue("sgstp") = 0
                                    drMfrdue("cgstp") = 0
                                End If
                            Else
                                ' Without GST, the type and inclusive setting come from taxl and
                                ' salinex, and the single rate saltax goes into ssta.
                                GstTaxType = dsSub.Tables("items").Rows(0)("taxl").ToString
                                LocalOrCentral = dsSub.Tables("items").Rows(0)("salinex").ToString
                                taxable = IIf(Trim(GstTaxType) = "Taxable", "T", IIf(Trim(GstTaxType) = "Tax Paid", "P", "E")) + IIf(Trim(LocalOrCentral) = "Inclusive MRP", "IM", IIf(Trim(LocalOrCentral) = "Inclusive S/R", "IS", IIf(Trim(LocalOrCentral) = "Exclusive MRP", "EM", "ES")))
                                drMfrdue("tax") = taxable
                                drMfrdue("ssta") = Val(dsSub.Tables("items").Rows(0)("saltax").ToString)
                            End If
                        End If
                    End If
                    pleasewaitform.pgBar.Value += 1
                Next
                ' Totals are recomputed only once, after every row has been updated.
                Bill_Calculations()
                list1_refresh("All")
                WaitShadow.Close()
                pleasewaitform.Close()

            End If
            ' Recalculates when the chosen calculation differs from the sale default or was
            ' changed by this key. This can run a second Bill_Calculations right after the load
            ' block.
            If setupmodule.Setting.CalculatioSale <> txtCalculation.Text Or oldCalc <> txtCalculation.Text Then
                myListModify = False
                Bill_Calculations()
                If dtDis.Rows.Count > 0 Then
                    list1_refresh("All")
                End If
            End If
            ' On Enter the panel always closes and both load flags reset to "No", whether or not
            ' anything was loaded.
            DGV.Enabled = True
            DGV.Focus()
            txtLoadRate.Text = "No"
            txtRate.Enabled = False
            txtLoadTax.Text = "No"
            panelLoadBillDetail.Visible = False
            panelShadow.Visible = False
        ElseIf e.KeyCode = Keys.Up Then
            txtLoadTax.Focus()
        End If

    End Sub
    Private Sub TextBox_LoadDetail_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtLoadRate.Leave, txtLoadTax.Leave, txtRate.Leave, txtCalculation.Leave
        ' Sender is typed Object, so these property sets are late-bound and rely on Option Strict
        ' being off.
        Sender.BackColor = Color.MistyRose
        Sender.ForeColor = Color.Navy
    End Sub


    Private Sub TextBox_LoadDetail_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtLoadRate.GotFocus, txtLoadTax.GotFocus, txtRate.GotFocus, txtCalculation.GotFocus
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
        ' Puts the caret at the start of the box each time it gains focus.
        SendKeys.Send("{Home}")
    End Sub
    Sub LoadFormulaSetting()
        DGV.Enabled = False
        panelFormula.Visible = True
        ' Saves the grid row so Escape in any formula box can restore the same cell.
        ' DGV.CurrentRow must not be Nothing here.
        RowIndex = DGV.CurrentRow.Index
        shado("Formula")

        txtFormulaNo.Focus()

    End Sub

    Private Sub TextBox_Formula_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtFormulaMultiply.Enter, txtFormulaWidth.Enter, txtFormulaNo.Enter
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
    End Sub
    Private Sub TextBox_Formula_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtFormulaMultiply.Leave, txtFormulaWidth.Leave, txtFormulaNo.Leave
        Sender.BackColor = panelFormula.BackColor
        Sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtFormulaNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormulaNo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Escape closes the panel and returns to the saved row, in the column named by
        ' myDgvCurrentCellName.
        If KeyAscii = 27 Then
            panelFormula.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        ' Enter jumps straight to the multiply box rather than the width box.
        If KeyAscii = 13 Then
            txtFormulaMultiply.Focus()
        End If

        ' Only digits (48–57), '.' (46) and backspace (8) reach the box. Everything else,
        ' including the Enter and Escape handled above, is marked handled; for example 'a' (97) is
        ' dropped.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtFormulaWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormulaWidth.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 27 Then
            panelFormula.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If KeyAscii = 13 Then
            txtFormulaMultiply.Focus()
        End If
        ' A character with code 38 moves focus back to the number box and is then filtered out by
        ' the check below.
        If KeyAscii = 38 Then

            txtFormulaNo.Focus()

        End If

        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtFormulaMultiply_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormulaMultiply.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 27 Then
            panelFormula.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If KeyAscii = 13 Then
            ' Val turns non-numeric text into 0, so an empty number box passes formula 0.
            Fill_Formula(Val(txtFormulaNo.Text))
        End If
        If KeyAscii = 38 Then
            txtFormulaWidth.Focus()
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub LblShowImageBachat_Click(sender As Object, e As EventArgs) Handles LblShowImageBachat.Click
        ' An empty path skips loading. The value must not be Nothing, or Length fails.
        If WeldaLioImage.Length > 0 Then

            Try
                ' Any failure to load the path shows the built-in no-photo image instead of
                ' raising an error.
                PictureBox1.Load(WeldaLioImage)
            Catch ex As Exception
                PictureBox1.Image = My.Resources.nophotoicon
            End Try
        End If
    End Sub
End Class

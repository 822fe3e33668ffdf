' Drives the stock grid's keyboard search and the detail panel for the selected row. Typed
' characters build up in lblSearch. Each keystroke rebuilds a DataView row filter over dt, joined
' with filt and sorted by ord, and rebinds DGV, so the grid narrows as the user types. Ctrl+F
' switches the search mode and Ctrl+P prints. Moving the current row raises SelectionChanged,
' which reads that row's columns into the rate, tax, group and stock labels, looks up names in
' dtSupportAll and starts a background image load. Both handlers rely on uset_ItemIndex, meAt and
' Setting values held outside these methods.
Imports System.Data
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles every key typed in the grid: control shortcuts first, then incremental search.
    ''' KeyAscii ends at 0 when a search filter was applied, which marks the key handled so the grid
    ''' does not act on it as well.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii = Asc(e.KeyChar)
        ' JetLoad_KeyPress sees every key before the form's own handling below.
        JetLoad_KeyPress(KeyAscii, sender, Me)
        If KeyAscii = 16 Then 'Ctrl+P
            pbPrint_Click(pbPrint, New System.EventArgs())
        End If
        ' Ctrl+F leaves the grid disabled and moves focus to txtSeachMethod, where the mode is
        ' chosen. The mode text follows uset_ItemIndex and falls back to Setting.Itmcode when the
        ' index is none of C, A or I.
        If KeyAscii = 6 Then 'Ctrl+F
            DGV.Enabled = False
            Shadow("changesearch")
            If uset_ItemIndex = "C" Then
                txtSeachMethod.Text = "FIND CODE"
                txtSeachMethod.Focus()

            ElseIf uset_ItemIndex = "A" Then
                txtSeachMethod.Text = "FIND TEXT ANYWHERE"
                txtSeachMethod.Focus()

            ElseIf uset_ItemIndex = "I" Then
                txtSeachMethod.Text = "FIND NAME"
                txtSeachMethod.Focus()

            Else
                If Setting.Itmcode <> "N" Then
                    txtSeachMethod.Text = "FIND CODE"
                    txtSeachMethod.Focus()
                Else
                    txtSeachMethod.Text = "FIND TEXT ANYWHERE"
                    txtSeachMethod.Focus()
                End If
            End If
            ' oldIndex keeps the mode text shown at the start, and the typed term is cleared so
            ' the new mode starts from an empty search.
            oldIndex = txtSeachMethod.Text
            lblSearch.Text = ""
            e.Handled = True

        End If
        ' Shortcut keys, and presses while KeySave holds 17, never reach the search text; Enter
        ' and Escape are ignored as well.
        If (KeyAscii = 16) Or (KeySave = 17) _
            Or (KeyAscii = 6) Then
        Else
            If KeyAscii = 13 Then
            Else
                If KeyAscii = 27 Then
                Else
                    ' Backspace trims the last character and then falls through to re-filter with
                    ' the shorter term.
                    If (KeyAscii = 8) Then
                        Dim TempLen As Int16 = Len(lblSearch.Text)
                        If TempLen > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, TempLen - 1)
                        End If
                    Else
                        If (KeyAscii = 27) Or (KeyAscii = 13) Or (KeyAscii = 37) Or (KeyAscii = 18) Or (KeyAscii = 91) Then
                            ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
                        Else
                            ' The whole term is kept upper case, so typing a then b gives "AB".
                            lblSearch.Text = UCase(lblSearch.Text + Chr(KeyAscii))
                        End If
                    End If
                    ' Every key that reaches here, Backspace included, rebuilds the filter from
                    ' scratch, so search is reset first.
                    If (KeyAscii = 27) Or (KeyAscii = 13) Or (KeyAscii = 37) Or (KeyAscii = 18) Or (KeyAscii = 91) Then
                    Else
                        search = String.Empty
                        Try
                            If uset_ItemIndex = "I" Then
                                ' Name mode with several words: the first word must start billname
                                ' and each later word must start a word inside it. For example,
                                ' "AB CD" becomes (billname like 'AB%') and (billname like '%
                                ' CD%').
                                If InStr(lblSearch.Text, " ") > 0 Then

                                    Try
                                        ' The loop bound is the character count, which exceeds the
                                        ' word count. Indexing past the last word throws, and the
                                        ' empty Catch ends the loop with one clause per word
                                        ' already in search.
                                        For i As Integer = 0 To Len(lblSearch.Text)
                                            ' Asterisks are bracketed so the LIKE filter treats
                                            ' them literally, and single quotes are doubled so
                                            ' they stay inside the string literal.
                                            Dim a1 = Split(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''"), " ")(i)
                                            If i = 0 Then
                                                search = search + " (billname like '" + a1 + "%') "
                                            Else
                                                search = search + " and (billname like '% " + a1 + "%') "
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' A single word in name mode is a plain prefix match on
                                    ' billname.
                                    search = " (billname like '" + UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) + "%') "
                                End If
                            Else
                                If uset_ItemIndex = "C" Then
                                    ' Code mode matches a prefix of name.
                                    search = " (name like '" + UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) + "%') "
                                Else
                                    ' Anywhere mode with several words: the first word may occur
                                    ' anywhere in billname, and each later word must begin a word.
                                    If InStr(lblSearch.Text, " ") > 0 Then
                                        Try
                                            For i As Integer = 0 To Len(lblSearch.Text)
                                                Dim a1 = Split(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''"), " ")(i)
                                                If i = 0 Then
                                                    search = search + " (billname like '%" + a1 + "%') "
                                                Else
                                                    search = search + " and (billname like '% " + a1 + "%') "
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Else
                                        ' A single term matches anywhere in either billname or
                                        ' product.
                                        search = " (billname like '%" + UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) + "%' OR product like '%" + UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) + "%')  "
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' Any failure while building the filter falls back to the single-term
                            ' contains match over billname and product.
                            search = " (billname like '%" + UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) + "%' OR product like '%" + UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) + "%')  "
                        End Try

                        Dim dv As DataView
                        ' filt, when set, is a standing filter that must also hold, so the two are
                        ' joined with AND.
                        If filt.Length > 0 Then
                            dv = New DataView(dt, filt + " AND " + search, ord, DataViewRowState.CurrentRows)
                        Else
                            dv = New DataView(dt, search, ord, DataViewRowState.CurrentRows)
                        End If
                        ' Only a non-empty result is bound, so typing never leaves the grid empty.
                        ' The row count goes into lblTotalValue and Label5.
                        If dv.Count > 0 Then
                            DGV.DataSource = dv
                            ReAlign_DGVcolumn()
                            lblTotalValue.Text = DGV.Rows.Count
                            Label5.Text = "> " & DGV.Rows.Count
                        Else
                            ' With no match, MessageForm shows the term and returns focus to DGV,
                            ' the grid keeps its previous view, and the last character is dropped.
                            ' For example, "ABX" with no hits goes back to "AB".
                            MessageForm.meLoadFrom = Me
                            MessageForm.meFocusTo = DGV
                            MessageForm.msg1 = "Sorry !"
                            MessageForm.msg2 = Trim(lblSearch.Text)
                            MessageForm.msg3 = "Not found"
                            MessageForm.Show()
                            Dim TempLen As Int16 = Len(lblSearch.Text)
                            If TempLen > 0 Then
                                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, TempLen - 1)
                            End If
                        End If
                        ' Marks the key as consumed once the filter has run, so the check below
                        ' sets e.Handled.
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail labels from the current grid row, but only when meAt is "item". All labels
    ''' are blanked first. Any exception ends the update silently and leaves the labels set up to
    ''' the failing step.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV.SelectionChanged
        Try
            lblMRP.Text = ""
            lblRateA.Text = ""
            lblStax.Text = ""
            lblStaxRate.Text = ""
            lblPrate.Text = ""
            lblPcost.Text = ""
            lblPtax.Text = ""
            lblPtaxRate.Text = ""
            lblGroupName.Text = ""
            lblConv.Text = ""
            If meAt = "item" Then
                If IsNothing(DGV.CurrentRow) Then Exit Sub
                If Not (IsDBNull(DGV.Item("mrp", DGV.CurrentRow.Index).Value)) Then
                    ' Amounts use Setting.Deci decimals: Deci 2 gives the format "0.00", so 12.5
                    ' shows as 12.50. A null MRP shows 0.00, while a null sale rate shows blank.
                    lblMRP.Text = Format(Me.DGV.Item("mrp", Me.DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0"))
                Else
                    lblMRP.Text = "0.00"
                End If
                If Not (IsDBNull(DGV.Item("ratea", DGV.CurrentRow.Index).Value)) Then
                    lblRateA.Text = Format(Me.DGV.Item("ratea", Me.DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0"))
                Else
                    lblRateA.Text = ""
                End If
                ' Builds a tax summary from type, rate and inclusion. taxl "Taxable" gives T,
                ' "Taxpaid" gives P, and anything else gives E. salinex "Inclusive S/R" gives IS,
                ' "Inclusive MRP" gives IM, and anything else gives ES. For example, Taxable, 5
                ' and Exclusive S/R give "T  5.00%  ES".
                lblStax.Text = IIf(DGV.Item("taxl", DGV.CurrentRow.Index).Value = "Taxable", "T", IIf(DGV.Item("taxl", DGV.CurrentRow.Index).Value = "Taxpaid", "P", "E")) & "  " & Format(Me.DGV.Item("saltax", Me.DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0")) & "%  " & (IIf(Trim(DGV.Item("salinex", DGV.CurrentRow.Index).Value) = "Inclusive S/R", "IS", IIf(Trim(DGV.Item("salinex", DGV.CurrentRow.Index).Value) = "Inclusive MRP", "IM", IIf(Trim(DGV.Item("salinex", DGV.CurrentRow.Index).Value) = "Exclusive S/R", "ES", "ES"))))

                ' Only an exclusive sale rate gets tax added: ratea 100 with saltax 5 shows
                ' 105.00. Inclusive rates show ratea unchanged.
                If Trim(DGV.Item("salinex", Me.DGV.CurrentRow.Index).Value) = "Exclusive S/R" Then
                    lblStaxRate.Text = Format(DGV.Item("ratea", DGV.CurrentRow.Index).Value + (Val(DGV.Item("ratea", DGV.CurrentRow.Index).Value) * Val(DGV.Item("saltax", DGV.CurrentRow.Index).Value) / 100), "0." & StrDup(Setting.Deci, "0"))
                Else
                    lblStaxRate.Text = Format(DGV.Item("ratea", DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0"))
                End If

                ' Builds the same summary for the purchase side, from taxc, purtax and purinex.
                lblPtax.Text = IIf(DGV.Item("taxc", DGV.CurrentRow.Index).Value = "Taxable", "T", IIf(DGV.Item("taxc", DGV.CurrentRow.Index).Value = "Taxpaid", "P", "E")) & "  " & Format(Me.DGV.Item("purtax", Me.DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0")) & "%  " & IIf(Trim(DGV.Item("purinex", DGV.CurrentRow.Index).Value) = "Inclusive S/R", "IS", IIf(Trim(DGV.Item("purinex", DGV.CurrentRow.Index).Value) = "Inclusive MRP", "IM", IIf(Trim(DGV.Item("purinex", DGV.CurrentRow.Index).Value) = "Exclusive S/R", "ES", "ES")))
                If Trim(DGV.Item("purinex", Me.DGV.CurrentRow.Index).Value) = "Exclusive S/R" Then
                    Dim rHead1 = "prate"
                    ' With Setting.PurFullTaxRate "C", the exclusive purchase rate is built on
                    ' lprate instead of prate. The inclusive branch always shows prate.
                    If Setting.PurFullTaxRate = "C" Then rHead1 = "lprate"
                    lblPtaxRate.Text = Format(DGV.Item(rHead1, DGV.CurrentRow.Index).Value + (Val(DGV.Item(rHead1, DGV.CurrentRow.Index).Value) * Val(DGV.Item("purtax", DGV.CurrentRow.Index).Value) / 100), "0." & StrDup(Setting.Deci, "0"))
                Else
                    lblPtaxRate.Text = Format(DGV.Item("prate", DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0"))
                End If
                If Not (IsDBNull(DGV.Item("pack", DGV.CurrentRow.Index).Value)) Then
                    lblConv.Text = Trim(DGV.Item("pack", DGV.CurrentRow.Index).Value)
                Else
                    lblConv.Text = ""
                End If
                ' Purchase rate and lprate cost are shown only when uset_TabItemForm is "O";
                ' otherwise they stay blank from the reset above.
                If uset_TabItemForm = "O" Then
                    lblPrate.Text = Format(Me.DGV.Item("prate", Me.DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0"))
                    lblPcost.Text = Format(Me.DGV.Item("lprate", Me.DGV.CurrentRow.Index).Value, "0." & StrDup(Setting.Deci, "0"))
                End If
                ' Looks up the group name in dtSupportAll by sgcode GROUP and the row's gcode.
                ' Both branches exit on the first row, so only the first match counts; with no
                ' match the label stays blank.
                Dim dr = dtSupportAll.Select("sgcode='GROUP' and code='" & DGV.Item("gcode", DGV.CurrentRow.Index).Value & "' ")
                Dim i1 As Integer = 0
                While i1 < dr.Length
                    With dr(i1)
                        If Not (IsDBNull(.Item("sname"))) Then
                            lblGroupName.Text = Trim(.Item("sname"))
                            Exit While
                        Else
                            lblGroupName.Text = ""
                            Exit While
                        End If
                    End With
                    i1 += 1
                End While
                ' Category (gcode2) and salt (gcode3) names are looked up the same way, each only
                ' when its Setting flag is "Y".
                If Setting.AskCategary = "Y" Then
                    Dim dr1 = dtSupportAll.Select("sgcode='CATEG' and code='" & DGV.Item("gcode2", DGV.CurrentRow.Index).Value & "' ")
                    Dim i2 As Integer = 0
                    While i2 < dr1.Length
                        With dr1(i2)
                            If Not (IsDBNull(.Item("sname"))) Then
                                lblCategName.Text = Trim(.Item("sname"))
                                Exit While
                            Else
                                lblCategName.Text = ""
                                Exit While
                            End If
                        End With
                        i2 += 1
                    End While
                End If
                If Setting.Salt = "Y" Then
                    Dim dr1 = dtSupportAll.Select("sgcode='SALT' and code='" & DGV.Item("gcode3", DGV.CurrentRow.Index).Value & "' ")
                    Dim i2 As Integer = 0
                    While i2 < dr1.Length
                        With dr1(i2)
                            If Not (IsDBNull(.Item("sname"))) Then
                                lblSaltName.Text = Trim(.Item("sname"))
                                Exit While
                            Else
                                lblSaltName.Text = ""
                                Exit While
                            End If
                        End With
                        i2 += 1
                    End While
                End If
                ' With a pack size above zero and StockInUnit other than "S", stock is split into
                ' whole cartons.
                If Val(DGV.Item("pack", DGV.CurrentRow.Index).Value & String.Empty) > 0 And Setting.StockInUnit <> "S" Then
                    ' lCarton keeps the whole-carton count: bal 25 and pack 12 give 2.0833..., and
                    ' splitting at the point leaves "2". With StockInUnit "B" and DeciStock 2,
                    ' that shows "2 : 25.00".
                    Dim lCarton As String = Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty) / Val(DGV.Item("pack", DGV.CurrentRow.Index).Value & String.Empty)
                    lCarton = Split(lCarton, ".")(0)
                    If Setting.StockInUnit = "B" Then
                        lblOpening.Text = Val(lCarton) & " : " & Format(Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    Else
                        lblOpening.Text = Val(lCarton) & " : " & Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty) - (Val(lCarton) * Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty))
                    End If
                Else
                    ' Without a carton split, zero stock shows as a dash.
                    If Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty) = 0 Then
                        lblOpening.Text = "-"
                    Else
                        lblOpening.Text = Format(Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    End If
                End If
                ' Lists loaded with "batch" in myLoadList carry op, debit, credit and bal columns;
                ' other lists use opening, o_y, b_y and balance. Either way, lblOpening is
                ' rewritten here.
                If InStr(myLoadList, "batch") > 0 Then
                    lblOpening.Text = Format(Val(DGV.Item("op", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    lblTotalSale.Text = Format(Val(DGV.Item("debit", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    lblTotalPurchase.Text = Format(Val(DGV.Item("credit", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    lblBalance.Text = Format(Val(DGV.Item("bal", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                Else
                    lblOpening.Text = Format(Val(DGV.Item("opening", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    lblTotalSale.Text = Format(Val(DGV.Item("o_y", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    lblTotalPurchase.Text = Format(Val(DGV.Item("b_y", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                    lblBalance.Text = Format(Val(DGV.Item("balance", DGV.CurrentRow.Index).Value & String.Empty), "0." & StrDup(Setting.DeciStock, "0"))
                End If
                ' The image paths go to BgImage_DoWork on a new BackgroundWorker for each
                ' selection, so the image load runs off the UI thread.
                Dim imgUrl = New Images() With {.myImageLocal = Trim(DGV.Item("images", DGV.CurrentRow.Index).Value & String.Empty), .myImageServer = Trim(DGV.Item("imgServer", DGV.CurrentRow.Index).Value & String.Empty)}
                Dim uu = New System.ComponentModel.BackgroundWorker()
                AddHandler uu.DoWork, AddressOf BgImage_DoWork
                uu.RunWorkerAsync(imgUrl)
                DGV.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

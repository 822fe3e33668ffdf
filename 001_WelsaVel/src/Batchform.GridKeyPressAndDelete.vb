' Filters the batch grid as the user types and shows details for the selected batch. Each
' printable key pressed in DGV is added, upper-cased, to lblSearch. That text becomes a LIKE
' filter on batchno over myBAtchDt, joined to any existing filt, and a filter with no match is
' undone by one character. When the selection changes, itemDt and the grid row fill DGV_SALE and
' DGV_PURCHASE, mybg is started, and a query on probat writes the current stock into the row's
' balance and avStock cells.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Class Batchform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives focus when Tab is pressed in the grid and comptype contains "OPTICAL".
    ''' </summary>
    Public WithEvents txtSph As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Shows how many grid rows are left after each successful search filter.
    ''' </summary>
    Public WithEvents lblCount As System.Windows.Forms.Label

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress

        ' The character code drives every later test, so Keys members are compared by their
        ' numeric value; for example, Keys.Enter is 13.
        Dim mykey As Integer = Asc(e.KeyChar)
        ' Runs the shared key handling for this form before the search logic below.
        JetLoadModule.JetLoad_KeyPress(mykey, sender, Me)

        ' Column name that each LIKE clause below is built on.
        Const bth As String = "batchno"

        ' These are KeyChar codes, not Keys values. 4, 12, 16 and 20 are the control characters
        ' from Ctrl+D, Ctrl+L, Ctrl+P and Ctrl+T.
        If mykey <> Keys.Enter And mykey <> 27 And mykey <> 9 _
      And mykey <> 16 And mykey <> 4 And mykey <> 12 And mykey <> 20 Then


            Dim mylen As Integer


            ' Backspace drops the last search character; the filter is then rebuilt from the
            ' shorter text, so removing every character gives '%%', which matches every row.
            If mykey = 8 Then
                mylen = Len(lblSearch.Text)
                If mylen > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, mylen - 1)
                End If

            ElseIf mykey <> Keys.Escape And mykey <> 13 And mykey <> 37 And mykey <> 18 And mykey <> 91 Then


                ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
                lblSearch.Text = UCase(lblSearch.Text & Chr(mykey))

            End If

            ' The filter is rebuilt after both a backspace and an added character.
            If mykey <> 27 And mykey <> 13 And mykey <> 37 And mykey <> 18 And mykey <> 91 Then


                Dim mysch As String = String.Empty
                ' Text with spaces is treated as several words, and every word must match. For "AB
                ' C" the result is (batchno like 'AB%') and (batchno like '% C%'): the first word
                ' must start the value, and each later word must start a word inside it.
                If InStr(lblSearch.Text, " ") > 0 Then

                    Try
                        ' The loop bound is the character count, not the word count, so the index
                        ' runs past the last word. The index error that follows is caught below,
                        ' which ends the loop and keeps the clauses already built.
                        For i = 0 To Len(lblSearch.Text)


                            ' Escaping is done on every pass: * becomes [*] so LIKE treats it as a
                            ' literal, and ' is doubled so it cannot end the quoted literal.
                            Dim j As String = Split(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''"), " ")(i)

                            If i = 0 Then
                                ' A leading space makes Split return an empty first word, so " AB"
                                ' gives (batchno like '% %') and (batchno like '% AB%'). These two
                                ' clauses require a space before AB inside the value.
                                If Mid(lblSearch.Text, 1, 1) = " " Then
                                    mysch &= " (" + bth + " like '% " & j & "%') "
                                Else
                                    mysch &= " (" + bth + " like '" & j & "%') "
                                End If
                            Else
                                mysch &= " and (" + bth + " like '% " & j & "%') "
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                Else
                    ' Text without spaces matches anywhere in the batch number. For example, "12"
                    ' gives (batchno like '%12%').
                    mysch = " (" + bth + " like '%" & Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''") & "%') "
                End If

                Dim v As DataView
                ' filt and order are form-level state. Any existing filter is ANDed with the
                ' search, so typing only narrows the batches already allowed.
                If filt.Length > 0 Then
                    v = New DataView(myBAtchDt, filt & " AND " & mysch, order, DataViewRowState.CurrentRows)
                Else
                    v = New DataView(myBAtchDt, mysch, order, DataViewRowState.CurrentRows)
                End If

                ' The grid is rebound only when something matches, so a miss leaves the previous
                ' result on screen.
                If v.Count > 0 Then
                    DGV.DataSource = v
                    lblCount.Text = DGV.Rows.Count
                Else

                    ' The message form is told which form and control to return focus to after it
                    ' closes.
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()

                    ' The character that caused the miss is removed, so lblSearch goes back to the
                    ' last text that matched.
                    mylen = Len(lblSearch.Text)
                    If mylen > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, mylen - 1)
                    End If
                End If


            End If

        End If


        ' Tab (9) is excluded from the search block above, so it reaches this test unchanged. In
        ' optical mode it moves input to txtSph and marks the key as handled so the grid does not
        ' also act on it.
        If mykey = Keys.Tab And InStr(comptype, "OPTICAL") > 0 Then

            txtSph.Focus()
            e.Handled = True
            Exit Sub
        End If

        ' Keys.ShiftKey equals 16, the KeyChar code produced by Ctrl+P. That press disables the
        ' form and shows the wait forms while Report_Summary("view") runs, then closes them and
        ' re-enables the form.
        If mykey = Keys.ShiftKey Then
            Me.Enabled = False
            Me.Refresh()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.lblMsg1.Text = "Generating Report"
            pleasewaitform.Refresh()
            Me.Refresh()
            Call Report_Summary("view")
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End If

    End Sub
    Sub _Delete()
    End Sub

    ''' <summary>
    ''' The whole body is wrapped in a Try that swallows every exception. A failure at any step ends
    ''' the handler silently and leaves filled whichever panels were done before it.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            If DGV.Columns.Count > 0 AndAlso DGV.Rows.Count > 0 AndAlso DGV.CurrentRow IsNot Nothing Then


                Dim tax As String = String.Empty, igstP As Double = 0, flagg As String = String.Empty

                ' Every itemDt row with the current item code is visited. tax collects text from
                ' all of them, while igstP and flagg keep the values from the last row.
                For Each r As DataRow In itemDt.Select("code=" & DGV("code", DGV.CurrentRow.Index).Value)
                    ' Each row adds a letter and a rate, for example "T  18.00%" when Setting.Deci
                    ' is 2. Taxable gives T, Taxpaid gives P, and any other gsttype gives E.
                    tax &= IIf(r!gsttype = "Taxable", "T", IIf(r!gsttype = "Taxpaid", "P", "E")) & "  " & Format(Val(r!igst), "0." & New String("0", Setting.Deci)) & "%"
                    igstP = Val(r!igst & String.Empty)
                    ' Inclusive S/R maps to IS and Inclusive MRP to IM; Exclusive S/R and any
                    ' other text both map to ES.
                    flagg = IIf(Trim(r.Item("sgstinex")) = "Inclusive S/R", "IS", IIf(Trim(r.Item("sgstinex")) = "Inclusive MRP", "IM", IIf(Trim(r.Item("sgstinex")) = "Exclusive S/R", "ES", "ES")))
                Next

                ' The panel is cleared and then rebuilt row by row, with each row filled through
                ' the last row index just added.
                DGV_SALE.Rows.Clear()
                DGV_SALE.Rows.Add()
                With DGV_SALE.Rows(DGV_SALE.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Rate-A"
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = Format(DGV("ratea", DGV.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci))
                End With
                DGV_SALE.Rows.Add()
                With DGV_SALE.Rows(DGV_SALE.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Tax "
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = tax & " " & flagg
                    .Cells("colTotValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                End With

                DGV_SALE.Rows.Add()
                With DGV_SALE.Rows(DGV_SALE.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Rate-A+Tax"
                    .Cells("colTotColon").Value = ":"
                    ' Tax is added only for exclusive pricing. For example, ratea 100 with igst 18
                    ' gives 118.00, while inclusive flags show ratea unchanged because it already
                    ' contains tax.
                    If flagg = "ES" Then
                        .Cells("colTotValue").Value = Format(Math.Round(Val(DGV("ratea", DGV.CurrentRow.Index).Value & String.Empty) + (Val(DGV("ratea", DGV.CurrentRow.Index).Value & String.Empty) * igstP / 100), Setting.Deci), "0.00")
                    Else
                        .Cells("colTotValue").Value = Format(Val(DGV("ratea", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                    End If
                End With
                DGV_SALE.Rows.Add()
                With DGV_SALE.Rows(DGV_SALE.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Free Scheme"
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = ""
                    .Cells("colTotValue").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                End With
                DGV_SALE.Rows.Add()
                With DGV_SALE.Rows(DGV_SALE.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Rack No."
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = ""
                    .Cells("colTotValue").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                End With

                ' The barcode row is added only when Setting.Barcode is "B", so the panel has
                ' either five or six rows.
                If Setting.Barcode = "B" Then
                    DGV_SALE.Rows.Add()
                    With DGV_SALE.Rows(DGV_SALE.Rows.Count - 1)
                        .Cells("colTotHed").Value = "Barcode"
                        .Cells("colTotColon").Value = ":"
                        .Cells("colTotValue").Value = DGV("barcode", DGV.CurrentRow.Index).Value & String.Empty
                        .Cells("colTotValue").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End With
                End If


                DGV_PURCHASE.Rows.Clear()
                DGV_PURCHASE.Rows.Add()
                With DGV_PURCHASE.Rows(DGV_PURCHASE.Rows.Count - 1)
                    .Cells("colHed").Value = "Purchase Rate"
                    .Cells("colColon").Value = ":"
                    ' Purchase figures are filled only when uset_TabItemForm is "O"; otherwise the
                    ' rows still appear but with blank values.
                    If uset_TabItemForm = "O" Then
                        .Cells("colValue").Value = Format(Val(DGV("prate", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                    Else
                        .Cells("colValue").Value = ""
                    End If
                End With

                DGV_PURCHASE.Rows.Add()
                With DGV_PURCHASE.Rows(DGV_PURCHASE.Rows.Count - 1)
                    .Cells("colHed").Value = "Purchase Cost"
                    .Cells("colColon").Value = ":"

                    If uset_TabItemForm = "O" Then
                        .Cells("colValue").Value = Format(Val(DGV("lprate", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                    Else
                        .Cells("colValue").Value = ""
                    End If
                End With
                DGV_PURCHASE.Rows.Add()
                With DGV_PURCHASE.Rows(DGV_PURCHASE.Rows.Count - 1)
                    .Cells("colHed").Value = "MRP - Cost"
                    .Cells("colColon").Value = ":"
                    ' Margin over cost is shown in absolute and percentage terms. For example, mrp
                    ' 150 and lprate 100 give "50 (50%)".
                    Dim diffMrp As Double = Val(DGV("mrp", DGV.CurrentRow.Index).Value & String.Empty) - Val(DGV("lprate", DGV.CurrentRow.Index).Value & String.Empty)

                    Dim prcntMrp As Double = Math.Round(diffMrp / Val(DGV("lprate", DGV.CurrentRow.Index).Value & String.Empty) * 100, 2)

                    If uset_TabItemForm = "O" Then
                        .Cells("colValue").Value = diffMrp & " (" & prcntMrp & "%)"
                    Else
                        .Cells("colValue").Value = ""
                    End If
                    .Cells("colValue").Style.Font = New Font("Calibri", 10, FontStyle.Regular)
                End With

                DGV_PURCHASE.Rows.Add()
                With DGV_PURCHASE.Rows(DGV_PURCHASE.Rows.Count - 1)
                    .Cells("colHed").Value = "Rate-A - Cost"
                    .Cells("colColon").Value = ":"
                    ' Same calculation against ratea, with the difference rounded to Setting.Deci
                    ' places. For example, ratea 120 and lprate 100 give "20 (20%)".
                    Dim diffMrp As Double = Math.Round(Val(DGV("ratea", DGV.CurrentRow.Index).Value & String.Empty) - Val(DGV("lprate", DGV.CurrentRow.Index).Value & String.Empty), Setting.Deci)
                    Dim prcntMrp As Double = Math.Round(diffMrp / Val(DGV("lprate", DGV.CurrentRow.Index).Value & String.Empty) * 100, 2)

                    If uset_TabItemForm = "O" Then
                        .Cells("colValue").Value = diffMrp & " (" & prcntMrp & "%)"
                    Else
                        .Cells("colValue").Value = ""
                    End If
                    .Cells("colValue").Style.Font = New Font("Calibri", 10, FontStyle.Regular)
                End With

                DGV_PURCHASE.Rows.Add()
                With DGV_PURCHASE.Rows(DGV_PURCHASE.Rows.Count - 1)
                    .Cells("colHed").Value = "Conversion"
                    .Cells("colColon").Value = ":"
                    .Cells("colValue").Value = Trim(DGV("packk", DGV.CurrentRow.Index).Value & String.Empty)
                End With

                ' DGV_LASTPURCH starts with a header row only, and mybg is started if it is not
                ' already running. A selection change while it is busy does not start a second
                ' run.
                Try
                    'is for fill last purchase log for selected barcode
                    DGV_LASTPURCH.Rows.Clear()
                    DGV_LASTPURCH.Rows.Add()
                    With DGV_LASTPURCH.Rows(DGV_LASTPURCH.Rows.Count - 1)
                        .Cells("SuppName").Value = "Supplier"
                        .Cells("SuppDate").Value = "Date"
                        .Cells("SuppQty").Value = "Qty"
                        .Cells("SuppRate").Value = "Rate"
                        .Cells("SuppCost").Value = "Cost"
                        .DefaultCellStyle.Font = New Font("Calibri", 12, FontStyle.Bold)
                    End With

                    If mybg.IsBusy = False Then
                        mybg.RunWorkerAsync()
                    End If
                Catch ex As Exception

                End Try

                Dim myBatchField As String = String.Empty
                ' The stock column depends on the caller and the store. The opening-balance form
                ' reads opening or STO_<store>; every other caller reads balance or STQ_<store>.
                ' In VB, comparing a String to Nothing with = is also true for an empty string, so
                ' an empty myStore takes the first branch.
                If meLoadFrom = "ItemOpeningBalanceForm" Then
                    If myStore = Nothing Then
                        myBatchField = "opening"
                    ElseIf myStore.Length > 0 Then
                        myBatchField = "STO_" + myStore
                    Else
                        myBatchField = "opening"
                    End If
                Else
                    If myStore = Nothing Then
                        myBatchField = "balance"
                    ElseIf myStore.Length > 0 Then
                        myBatchField = "STQ_" + myStore
                    Else
                        myBatchField = "balance"
                    End If
                End If

                Dim balCmd As String = Nothing

                balCmd = "select i.pack as pack, "

                ' Store columns are used only for a non-empty store other than "Z", and only when
                ' Setting.Store is not "01"; otherwise the plain opening or balance column is
                ' read. Outside the opening form, b_d is added and o_d subtracted to get the
                ' available quantity.
                If myStore <> "" And Setting.Store <> "01" And myStore <> "Z" Then
                    lblStore.Text = "Store  " & myStoreName
                    If meLoadFrom = "ItemOpeningBalanceForm" Then
                        balCmd &= " (P." & myBatchField & ") AS balance1 " ' for Closing while selling inventory
                    Else
                        balCmd &= " (P." & myBatchField & "+P.b_d-P.o_d) AS balance1 " ' for Closing while selling inventory
                    End If
                ElseIf meLoadFrom = "ItemOpeningBalanceForm" Then
                    balCmd = balCmd & " (P.opening) AS balance1 " ' for Closing while selling inventory

                Else
                    balCmd = balCmd & " (P.balance+P.b_d-P.o_d) AS balance1 " ' for Closing while selling inventory
                End If

                ' myItemCode is placed directly into the SQL text, while the batch key values are
                ' passed as parameters below.
                balCmd &= " from probat AS P,items as i where p.code=" & myItemCode & " And i.code=p.code "

                If InStr(comptype, "OPTICAL") > 0 Then
                    ' Optical items are identified by sph, cyl, axis and addd; all other items are
                    ' identified by batchno. tempid is appended to both.
                    balCmd = balCmd & " And sph=? And cyl=? And axis=? And addd=? "
                Else
                    balCmd = balCmd & " And batchno=? "
                End If

                balCmd = balCmd & " And tempid=?"

                Dim balCn As OleDb.OleDbConnection = New OleDb.OleDbConnection
                balCn.ConnectionString = connectionString
                balCn.Open()
                Dim balCmmd As OleDbCommand = New OleDbCommand
                balCmmd.Connection = balCn
                balCmmd.CommandText = balCmd

                ' OleDb parameters are bound by position to the ? marks, so these must be added in
                ' the same order as the clauses above; the @ names are not used for matching.
                If InStr(comptype, "OPTICAL") > 0 Then
                    balCmmd.Parameters.AddWithValue("@sph", DGV("sph", DGV.CurrentRow.Index).Value & String.Empty)
                    balCmmd.Parameters.AddWithValue("@cyl", DGV("cyl", DGV.CurrentRow.Index).Value & String.Empty)
                    balCmmd.Parameters.AddWithValue("@axis", DGV("axis", DGV.CurrentRow.Index).Value & String.Empty)
                    balCmmd.Parameters.AddWithValue("@addd", DGV("addd", DGV.CurrentRow.Index).Value & String.Empty)
                Else
                    balCmmd.Parameters.AddWithValue("@batch", DGV("batchno", DGV.CurrentRow.Index).Value & String.Empty)
                End If
                balCmmd.Parameters.AddWithValue("@tempid", DGV("tempid", DGV.CurrentRow.Index).Value)



                Dim balDa As New OleDb.OleDbDataAdapter(balCmmd)

                Dim balDs As New DataSet
                ' The Finally closes the connection whether or not Fill throws.
                Try
                    balDa.Fill(balDs, "batch")
                Finally
                    balCn.Close()
                End Try


                ' Only the first returned row is used; if no row matches, the cells keep their
                ' previous values.
                If balDs.Tables("batch").Rows.Count > 0 Then
                    Dim r As DataRow = balDs.Tables("batch").Rows(0)

                    ' StockInUnit "S" shows plain decimal stock. Other settings split the stock
                    ' into packs whenever pack is positive.
                    If Setting.StockInUnit <> "S" Then
                        If r!pack > 0 And Setting.StockInUnit <> "S" Then
                            ' The whole-pack count is taken by cutting the quotient's text at the
                            ' decimal point. For example, balance1 25 with pack 12 gives 2.0833,
                            ' which becomes "2".
                            Dim PackBal As String = r!balance1 / r!pack
                            PackBal = Split(PackBal, ".")(0)
                            ' "B" shows packs followed by the total units, for example "2  25".
                            ' The other branch shows packs followed by the leftover units, 25 -
                            ' 2*12, giving "2  1".
                            If Setting.StockInUnit = "B" Then
                                DGV("balance", DGV.CurrentRow.Index).Value = IIf(Val(r!balance1) = 0, "-", Val(PackBal) & "  " & Val(r!balance1) & "")
                                DGV("avStock", DGV.CurrentRow.Index).Value = Val(r!balance1)

                            Else
                                DGV("balance", DGV.CurrentRow.Index).Value = IIf(Val(r!balance1) = 0, "-", Val(PackBal) & "  " & Val(r!balance1) - (Val(PackBal) * r!pack) & "")
                                DGV("avStock", DGV.CurrentRow.Index).Value = Val(r!balance1)

                            End If
                        Else

                            ' With no pack size, the stock is shown to Setting.DeciStock places. A
                            ' zero stock shows "-" in every branch, while avStock always receives
                            ' the numeric total.
                            DGV("balance", DGV.CurrentRow.Index).Value = IIf(Val(r!balance1) = 0, "-", Format(r!balance1, "0." & New String("0", Setting.DeciStock)) & "")
                            DGV("avStock", DGV.CurrentRow.Index).Value = Val(r!balance1)

                        End If

                    Else
                        DGV("balance", DGV.CurrentRow.Index).Value = IIf(Val(Val(r!balance1 & String.Empty)) = 0, "-", Format(Val(r!balance1 & String.Empty), "0." & New String("0", Setting.DeciStock)) & "")
                        DGV("avStock", DGV.CurrentRow.Index).Value = Val(r!balance1 & String.Empty)
                    End If

                End If

            End If


        Catch ex As Exception

        End Try
    End Sub


End Class

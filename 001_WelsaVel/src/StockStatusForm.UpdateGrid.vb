' Rebuilds the stock status grid by composing a DataTable filter from the list mode and balance
' options, then walking the filtered rows of dt to fill the display columns balance1, amount and
' diff and to add up quantity and value totals. After the loop it either folds rows into GST
' groups in dtTax or shows dt through a filtered DataView, lays out the columns, reselects
' ItemCodeSearch and writes the totals labels. The method reads and writes form state it shares
' with other code: filt, Rate, dt, dtTax and the mode fields myLoadList, meAt and meBalanceOnly.
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception that escapes the inner handlers stops the rebuild partway and is shown in full
    ''' in a message box.
    ''' </summary>
    Public Sub Update_DGV()
        Dim Opval As Double = 0, Qty As Double = 0, QtyLocal As Double = 0
        Try
            lblSearch.Text = ""
            filt = String.Empty
            ' In batch lists the sign box picks the comparison against the number in txtStockType,
            ' which Val reads as 0 when it is not numeric. For example, "<" with "5" gives "bal<5
            ' AND bal<>0", so zero balances drop out. Any other sign adds no condition.
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                If TxtStockSign.Text.Trim = ">" Then
                    filt &= " bal>" & Val(txtStockType.Text) & " "
                ElseIf TxtStockSign.Text.Trim = "<" Then
                    filt &= " bal<" & Val(txtStockType.Text) & " AND bal<>0 "
                ElseIf TxtStockSign.Text.Trim = "=" Then
                    filt &= " bal=" & Val(txtStockType.Text) & " "
                ElseIf TxtStockSign.Text.Trim = "<>" Then
                    filt &= " bal<>" & Val(txtStockType.Text) & " "
                End If
            Else
                ' Item-level "available" lists drop zero balances here. The balance-only flag
                ' below may add the same condition again, which the filter accepts.
                If Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then
                    If meAt = "item" Then
                        filt = filt & " bal<>0 "
                    End If
                End If
                ' Minimum and maximum lists skip this step because their balance-only flag is
                ' applied to diff after the loop fills it.
                If myLoadList <> "minimum" And myLoadList <> "maximum" Then
                    If meBalanceOnly = "yes" Then
                        ' Item rows carry their stock in bal and group rows carry it in balance,
                        ' so the column name depends on the level. "neg" always tests bal.
                        If meAt = "item" Then
                            If filt.Length > 0 Then
                                filt = filt & " and bal<>0 "
                            Else
                                filt = " bal<>0 "
                            End If
                        Else
                            If filt.Length > 0 Then
                                filt = filt & " and balance<>0 "
                            Else
                                filt = " balance<>0 "
                            End If
                        End If
                    ElseIf meBalanceOnly = "neg" Then
                        If filt.Length > 0 Then
                            filt = filt & " and bal<0 "
                        Else
                            filt = " bal<0 "
                        End If
                    End If
                End If
            End If
            ' Rows need status 'Yes' only when both settings are "N".
            If setupmodule.Setting.ItemsDiscontinueInStockStatus = "N" And setupmodule.Setting.GroupWiseStockStatus = "N" Then
                If filt.Length > 0 Then
                    filt = filt & " and status='Yes' "
                Else
                    filt = filt & " status='Yes' "
                End If
            End If

            ' Turns the chosen valuation into the name of a rate column. For example, "C-RATE"
            ' gives "ratec", and any value not listed falls back to "lprate". Rate then indexes
            ' row(Rate) below.
            Rate = IIf(txtStockValueOn.Text = "A-RATE", "ratea", IIf(txtStockValueOn.Text = "B-RATE", "rateb", IIf(txtStockValueOn.Text = "C-RATE", "ratec", IIf(txtStockValueOn.Text = "D-RATE", "rated", IIf(txtStockValueOn.Text = "E-RATE", "ratee", IIf(txtStockValueOn.Text = "F-RATE", "ratef", IIf(txtStockValueOn.Text = "G-RATE", "rateg", IIf(txtStockValueOn.Text = "H-RATE", "rateh", IIf(txtStockValueOn.Text = "I-RATE", "ratei", IIf(txtStockValueOn.Text = "M.R.P.", "mrp", IIf(txtStockValueOn.Text = "PUR.RATE", "prate", "lprate")))))))))))
            ' Drops the computed columns so repeated calls can add them fresh. On the first call
            ' they are absent and the exception is ignored. All three share one Try, so the first
            ' missing column skips the remaining removals.
            Try
                dt.Columns.Remove("amount")
                dt.Columns.Remove("balance1")
                dt.Columns.Remove("diff")
            Catch ex As Exception

            End Try
            ' amount is typed Double, while balance1 and diff keep the default string type because
            ' balance1 holds text such as "2 : 3".
            dt.Columns.Add("amount", GetType(Double))
            dt.Columns.Add("balance1")
            dt.Columns.Add("diff")
            ' The batch query has no maximum column: the IEMS comparison keeps the closing stock of IEMS in one.
            If myLoadList = "Evsano" AndAlso Not dt.Columns.Contains("maximum") Then dt.Columns.Add("maximum", GetType(Double))
            ' Item rows sort by myIndexOn and group rows by sname. This filter does not yet
            ' contain the diff condition, so the loop visits rows that may be hidden later.
            Dim dr() As DataRow = dt.Select(filt, IIf(meAt = "item", myIndexOn, "sname"))
            For Each row As DataRow In dr
                If meAt = "item" Then
                    ' These snapshots let the totals for this row be rolled back when the diff
                    ' filter will hide it.
                    Dim qtyBefore As Double = Qty, qtyLocalBefore As Double = QtyLocal, opvalBefore As Double = Opval
                    If IsDBNull(row!bal) Then
                        row!bal = 0
                    End If
                    If setupmodule.Setting.WithItem = "B" And setupmodule.Setting.Barcode = "I" And setupmodule.Setting.Itmcode = "A" Then
                        Try
                            row("name") = row("barcode") & String.Empty
                        Catch ex As Exception
                        End Try
                    End If
                    ' Only the first three characters of the unit are kept for display.
                    row!unit = Mid(row!unit, 1, 3)
                    If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                        If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                            row("batchno") = row("power")
                        Else
                            row("batchno") = row!batchno
                        End If
                    End If
                    Try
                        ' When StockInUnit is not "S" and pack > 0, the balance is split into
                        ' whole packs and a remainder. Example with bal 27, pack 12, DeciStock 2:
                        ' 27/12 rounds to 2.25, giving 2 packs. Mode "B" shows "2 : 27" and adds
                        ' the full 27 to Qty; otherwise it shows "2 : 3" and adds only the loose
                        ' 3. QtyLocal gains 2 in both cases.
                        If setupmodule.Setting.StockInUnit <> "S" Then
                            If row!pack > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                                ' The rounding happens before the integer part is cut, so with
                                ' DeciStock 0 a ratio of 2.75 gives 3 packs.
                                Dim xs As String = Math.Round(row!bal / row!pack, Setting.DeciStock)
                                xs = Split(xs, ".")(0)
                                If setupmodule.Setting.StockInUnit = "B" Then
                                    row("balance1") = Val(xs) & " : " & Math.Round(row!bal, Setting.DeciStock)
                                    QtyLocal += Val(xs)
                                    Qty += row!bal
                                    row("amount") = (row(Rate) * row!bal) / row!pack
                                Else
                                    row("balance1") = Val(xs) & " : " & row!bal - (Val(xs) * row!pack)
                                    QtyLocal += Val(xs)
                                    Qty += row!bal - (Val(xs) * row!pack)
                                    row("amount") = (row(Rate) * row!bal) / row!pack
                                End If
                            ElseIf row!bal = 0 Then
                                row("balance1") = ""
                            Else
                                row("balance1") = Format(row!bal, "0." & New String("0", Setting.DeciStock))
                                Qty += row!bal
                            End If
                        Else
                            If row!bal = 0 Then
                                row("balance1") = ""
                            Else
                                row("balance1") = Format(row!bal, "0." & New String("0", Setting.DeciStock))
                                Qty += row!bal
                            End If
                        End If
                        ' This step overwrites the amount set above. With RateOnUnit "2" the rate
                        ' is per pack: rate 120, bal 27, pack 12 gives 270. With "I" and "Q" as
                        ' the fourth character of misc1 the rate is per 100 units: rate 50, bal
                        ' 300 gives 150. Otherwise amount is rate × bal, rounded to Deci.
                        If setupmodule.Setting.RateOnUnit = "2" And row!pack > 0 Then
                            row("amount") = IIf(row!pack > 0, (row(Rate) * (row!bal / row!pack)), (row(Rate) * row!bal))
                        ElseIf setupmodule.Setting.RateOnUnit = "I" AndAlso Mid(row("misc1"), 4, 1) = "Q" Then
                            row("amount") = Math.Round((Val(row(Rate) & String.Empty) * row!bal) / 100, Setting.Deci)
                        Else
                            row("amount") = Math.Round((Val(row(Rate) & String.Empty) * row!bal), Setting.Deci)
                        End If
                        ' For a minimum list, diff is the shortfall (minimum 10, bal 4 gives 6);
                        ' for a maximum list it is the excess. Either way a positive diff passes
                        ' the "yes" filter.
                        If myLoadList = "minimum" Then
                            row!diff = row!minimum - row!bal
                        ElseIf myLoadList = "maximum" Then
                            row!diff = row!bal - row!maximum
                        End If
                        ' Evsano rows follow the MpDt mappings of their code to matching brand and
                        ' batch rows in the first Evsano table. Each match stores closing in
                        ' maximum and recomputes diff, so the last match wins. A row with no match
                        ' keeps both columns null.
                        If myLoadList = "Evsano" Then
                            Dim ff() As DataRow = MpDt.Select("myitemcode=" & row!code)
                            For Each brand As DataRow In ff
                                Dim b() As DataRow = EvsanoDs.Tables(0).Select("brand_code='" & brand!mapitemcname & "' and batch='" & row!batchno & "'")
                                For Each br As DataRow In b
                                    row!maximum = br!closing
                                    row!diff = row!bal - row!maximum
                                Next
                            Next
                        End If
                    Catch ex As Exception
                        ' A failure on one row shows its billname and the loop moves on. Totals
                        ' already added for that row stay counted.
                        MsgBox(row!billname)
                    End Try
                    ' Value totals are kept only for "value_" lists and use the same rate rules as
                    ' amount, but the per-pack and plain products are not rounded.
                    If Mid(myLoadList, 1, 6) = "value_" Then
                        If setupmodule.Setting.RateOnUnit = "2" And row!pack > 0 Then
                            Opval += (Val(row(Rate) & String.Empty) * row!bal) / row!pack
                        Else
                            If setupmodule.Setting.RateOnUnit = "I" AndAlso Mid(row("misc1") & String.Empty, 4, 1) = "Q" Then
                                Opval += Math.Round((Val(row(Rate) & String.Empty) * row!bal) / 100, Setting.Deci)
                            Else
                                Opval += (Val(row(Rate) & String.Empty) * row!bal)
                            End If
                        End If
                    End If
                    ' Undoes this row's contribution to the totals when its diff is null or the
                    ' diff filter added after the loop would reject it.
                    If (myLoadList = "minimum" Or myLoadList = "maximum") AndAlso (meBalanceOnly = "yes" Or meBalanceOnly = "neg") Then
                        ' Totals count only the rows that the diff filter below keeps.
                        If IsDBNull(row!diff) OrElse Not If(meBalanceOnly = "yes", CDbl(row!diff) > 0, CDbl(row!diff) < 0) Then
                            Qty = qtyBefore
                            QtyLocal = qtyLocalBefore
                            Opval = opvalBefore
                        End If
                    End If
                Else
                    ' Group rows only format their balance and add nothing to the totals.
                    If IsDBNull(row!balance) Then
                        row!balance1 = ""
                    Else
                        row!balance1 = Format(row!balance, "0." & New String("0", Setting.DeciStock))
                    End If
                End If

            Next
            ' The diff condition is appended only now, because diff is filled inside the loop.
            If myLoadList = "minimum" Or myLoadList = "maximum" Then
                If meBalanceOnly = "yes" Then
                    If filt.Length > 0 Then
                        filt = filt & " and diff>0 "
                    Else
                        filt = " diff>0 "
                    End If
                ElseIf meBalanceOnly = "neg" Then
                    If filt.Length > 0 Then
                        filt = filt & " and diff<0 "
                    Else
                        filt = " diff<0 "
                    End If
                End If
            End If
            ' dtTax is recreated on every call, so no earlier grouping carries over.
            dtTax = New DataTable
            If Microsoft.VisualBasic.Right(myLoadList, 3) = "tax" Then
                dtTax = dt.Clone
                Dim gsttype As String = String.Empty
                Dim cntr As Double = 1
                Dim gstqty As Double = 0
                Dim gstamt As Double = 0
                ' Rows come sorted by gsttype and igst. Each new gsttype&igst key imports its
                ' first row as a summary and zeroes balance1 and amount before the sums start. For
                ' example, three GST 18 rows with bal 2, 3 and 5 give one row "GST 18.00%" with
                ' packing 3 and balance1 10.
                For Each row As DataRow In dt.Select(filt, "gsttype,igst")
                    If gsttype <> row!gsttype & row!igst Then
                        dtTax.ImportRow(row)
                        cntr = 1
                        dtTax.Rows(dtTax.Rows.Count - 1)!balance1 = 0
                        dtTax.Rows(dtTax.Rows.Count - 1)!amount = 0
                    End If
                    With dtTax.Rows(dtTax.Rows.Count - 1)
                        !billname = row!gsttype & " " & Format(Val(row!igst), "0.00") & "%"
                        !packing = cntr
                        !balance1 = Val(!balance1) + Val(row!bal)
                        ' gstqty and gstamt are grand totals over all groups and go to the group
                        ' labels.
                        gstqty += Val(row!bal)
                        !amount = Val(!amount) + Val(row!amount)
                        gstamt += Val(row!amount)
                    End With
                    gsttype = row!gsttype & row!igst
                    cntr += 1
                Next
                ' rowtype marks summary ("tax") and item rows in the expanded view; in the
                ' collapsed view it stays null.
                dtTax.Columns.Add("rowtype", GetType(String))
                ' The expanded view lists each summary row, then its items prefixed "--> " and
                ' sorted by billname, then an empty spacer row.
                If meAtTax = "expanded" Then
                    Dim tempdtTax As New DataTable
                    tempdtTax = dtTax.Copy
                    dtTax.Rows.Clear()
                    For Each taxRow As DataRow In tempdtTax.Rows
                        dtTax.ImportRow(taxRow)
                        dtTax.Rows(dtTax.Rows.Count - 1)("rowtype") = "tax"
                        ' igst is compared as quoted text, the same value that formed the group
                        ' key.
                        Dim dr33() As DataRow = dt.Select(filt & IIf(filt.Length > 0, " and ", "") & " gsttype='" & taxRow!gsttype & "' and igst='" & taxRow!igst & "'", "billname")
                        For Each rr As DataRow In dr33
                            dtTax.ImportRow(rr)
                            dtTax.Rows(dtTax.Rows.Count - 1)("billname") = "--> " & rr!billname
                            dtTax.Rows(dtTax.Rows.Count - 1)("rowtype") = "item"
                        Next
                        dtTax.Rows.Add()
                    Next
                    ' Removes the spacer left after the last group. With no tax group there is
                    ' nothing to remove.
                    If dtTax.Rows.Count > 0 Then
                        dtTax.Rows(dtTax.Rows.Count - 1).Delete()
                    End If
                End If
                Me.lblGroupTotalQty.Text = gstqty
                Me.lblGroupTotalAmount.Text = gstamt
                DGV.DataSource = Nothing
                ' The tax view needs no filter because its rows were already chosen with filt. The
                ' plain view applies filt, including the diff condition.
                Dim dv = New DataView(dtTax, "", "", DataViewRowState.CurrentRows)
                DGV.DataSource = dv
            Else
                DGV.DataSource = Nothing
                Dim dv = New DataView(dt, filt, "", DataViewRowState.CurrentRows)
                DGV.DataSource = dv
            End If

            If meAt = "item" Then
                alignDGV_column()
            Else
                alignDGV_column_GroupList()
            End If
            lblSearch.Text = ""
            If DGV.Rows.Count > 0 Then
                ' ix counts rows in filt order sorted by billname, or by name then billname when
                ' uset_ItemIndex is "C", and is used directly as the grid row index. If the code
                ' is not found, the first row becomes current.
                If ItemCodeSearch <> 0 AndAlso Microsoft.VisualBasic.Right(myLoadList, 3) <> "tax" Then
                    Dim ix As Integer = 0
                    Dim pos As Boolean = False
                    Dim sort As String = "billname"
                    If uset_ItemIndex = "C" Then
                        sort = "name,billname"
                    End If
                    For Each dr1 In dt.Select(filt, sort)
                        If dr1!code = ItemCodeSearch Then
                            DGV.Rows(ix).Selected = True
                            DGV.CurrentCell = DGV.Rows(ix).Cells("billname")
                            pos = True
                            Exit For
                        Else
                            ix += 1
                        End If
                    Next
                    If pos = False Then
                        DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                    End If
                Else
                    DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                End If
                DGV.Focus()
                ' In tax mode this count includes summary rows, and in the expanded view item and
                ' spacer rows too.
                Label5.Text = "> " & DGV.Rows.Count
                If Mid(myLoadList, 1, 6) = "value_" Then
                    lblTotalValue.Text = Format(Opval, "0." & New String("0", Setting.Deci))
                Else
                    ' This method never makes these labels visible again.
                    lblTotalValue.Visible = False
                    lblValueHead.Visible = False
                End If

                ' A nonzero QtyLocal means packs were split out, giving text such as "2:3.00";
                ' otherwise only the unit total shows.
                If QtyLocal <> 0 Then
                    lblTotalQty.Text = QtyLocal & ":" & Format(Qty, "0." & New String("0", Setting.DeciStock))
                Else
                    lblTotalQty.Text = Format(Qty, "0." & New String("0", Setting.DeciStock))
                End If
                ' Runs the selection handler once by hand for the row made current above.
                DGV_SelectionChanged(DGV, New System.EventArgs())
            Else
                ' With no rows, the totals labels keep whatever text they held before.
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class

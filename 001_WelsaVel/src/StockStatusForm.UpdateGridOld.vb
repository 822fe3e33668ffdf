' Fills the stock-status grid from the rows of `dt`, one grid row per record, in either item mode
' or party mode depending on `meAt`. Before the loop it appends a nonzero-balance clause to `filt`
' and picks the rate column named by `txtStockValueOn`. In item mode it shows each balance as
' packs and loose units, works out an amount, and keeps a running total. After the loop it binds
' the grid to a `DataView` over `dtItemClone`, using `filt` and `ord`. If the grid ends up empty,
' it reports this and, unless the report is group-wise, closes the form and hands control back to
' the main form.
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Public Sub Update_DGV_old()
        Try
            Dim meValueTotal As Double = 0.0
            lblSearch.Text = ""
            Dim selectFilter As String = String.Empty
            ' The " bal<>0 " clause is added only when the report is not group-wise, and the
            ' group-wise branches add nothing. It is appended to `filt`, which later filters the
            ' data view. Lists starting with "value" get it only for AVAILABLE stock, while lists
            ' starting with "available" always get it.
            If meGroupWise <> "YES" Then

                If Strings.Left(myLoadList, Len("value")) = "value" Then
                    If txtStockType.Text = "AVAILABLE" Then
                        filt = filt & " bal" & "<>" & "0 "
                    End If
                ElseIf Strings.Left(myLoadList, Len("available")) = "available" Then
                    filt = filt & " bal" & "<>" & "0 "
                End If
            Else
                If Strings.Left(myLoadList, Len("value")) = "value" Then
                    If txtStockType.Text = "AVAILABLE" Then

                    End If
                Else
                    If Strings.Left(myLoadList, Len("available")) = "available" Then
                    End If
                End If
            End If

            ' Turns the valuation label into a rate column name, for example "C-RATE" gives
            ' "ratec". Any label not matched, including an empty one, falls through to "lprate".
            Rate = IIf(txtStockValueOn.Text = "A-RATE", "ratea", IIf(txtStockValueOn.Text = "B-RATE", "rateb", IIf(txtStockValueOn.Text = "C-RATE", "ratec", IIf(txtStockValueOn.Text = "D-RATE", "rated", IIf(txtStockValueOn.Text = "E-RATE", "ratee", IIf(txtStockValueOn.Text = "F-RATE", "ratef", IIf(txtStockValueOn.Text = "G-RATE", "rateg", IIf(txtStockValueOn.Text = "H-RATE", "rateh", IIf(txtStockValueOn.Text = "I-RATE", "ratei", IIf(txtStockValueOn.Text = "M.R.P.", "mrp", IIf(txtStockValueOn.Text = "PUR.RATE", "prate", "lprate")))))))))))

            DGV.Rows.Clear()
            Dim Rowno As Double = 0
            ' The `srno` column is dropped before being added back so that a repeat call does not
            ' fail on a duplicate column. The error thrown when the column is absent is ignored.
            Try
                dt.Columns.Remove("srno")
            Catch ex As Exception

            End Try
            dt.Columns.Add("srno")
            ' `selectFilter` is empty, so every row is returned, sorted by `myIndexOn` in item
            ' mode or by `parnam` otherwise. `srno` records each row's zero-based position in that
            ' order.
            For Each dr As DataRow In dt.Select(selectFilter, IIf(meAt = "item", myIndexOn, "parnam"))
                dr("srno") = Rowno
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    If meAt = "item" Then

                        ' A null balance is written back as 0 in the source row, so the arithmetic
                        ' below does not meet DBNull.
                        If IsDBNull(dr("bal")) Then dr("bal") = 0
                        .Cells("code").Value = dr("code")
                        ' The barcode replaces the name only when all three settings match
                        ' together.
                        If Setting.WithItem = "B" And Setting.Barcode = "I" And Setting.Itmcode = "A" Then
                            .Cells("name").Value = dr("barcode") & String.Empty
                        Else
                            .Cells("name").Value = dr("name")
                        End If


                        .Cells("billname").Value = dr("billname")
                        .Cells("packing").Value = dr("packing")
                        .Cells("barcode").Value = dr("barcode")
                        ' Batch cells are filled only for lists ending in "batch". Optical
                        ' companies with `OpticalPower` set show the power instead of the batch
                        ' number.
                        If Strings.Right(myLoadList, Len("batch")) = "batch" Then
                            If InStr(CompanyModule.comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                .Cells("batch").Value = dr("power")
                            Else
                                .Cells("batch").Value = dr("batchno")
                            End If
                            .Cells("tempid").Value = dr("tempid")
                        End If

                        .Cells("unit").Value = dr("unit")
                        .Cells("rate").Value = dr(Rate)
                        Try

                            If Setting.StockInUnit <> "S" Then
                                If dr("pack") > 0 And Setting.StockInUnit <> "S" Then
                                    ' Whole packs come from cutting the quotient's text at ".".
                                    ' With bal=25 and pack=12, 25/12 gives "2.0833…", which
                                    ' becomes "2". Mode "B" then shows "2 : 25", and the other
                                    ' modes show "2 : 1" (25−2×12).
                                    Dim packs As String = dr("bal") / dr("pack")
                                    packs = Split(packs, ".")(0)
                                    If Setting.StockInUnit = "B" Then
                                        .Cells("balance").Value = Val(packs) & " : " & dr("bal")

                                        .Cells("amount").Value = dr(Rate) * dr("bal") / dr("pack")
                                    Else
                                        .Cells("balance").Value = Val(packs) & " : " & dr("bal") - (Val(packs) * dr("pack"))

                                        .Cells("amount").Value = dr(Rate) * dr("bal") / dr("pack")
                                    End If
                                Else
                                    ' Without a positive pack size, a zero balance is shown as "-"
                                    ' and any other balance as the raw quantity.
                                    If dr("bal") = 0 Then
                                        .Cells("balance").Value = "-"
                                    Else
                                        .Cells("balance").Value = dr("bal")
                                    End If
                                End If
                            Else
                                If dr("bal") = 0 Then
                                    .Cells("balance").Value = "-"
                                Else
                                    .Cells("balance").Value = dr("bal")
                                End If
                            End If
                            ' This overwrites any amount set above. When `RateOnUnit` is "2" and
                            ' pack>0, the rate applies per pack: rate 120, bal 25, pack 12 gives
                            ' 250. Otherwise the rate applies per unit, and `Val` turns a null or
                            ' blank rate into 0.
                            If Setting.RateOnUnit = "2" And dr("pack") > 0 Then
                                .Cells("amount").Value = IIf(dr("pack") > 0,
                                                             (dr(Rate) * (dr("bal") / dr("pack"))),
                                                             (dr(Rate) * dr("bal")))
                            Else
                                .Cells("amount").Value = Val(dr(Rate) & String.Empty) * dr("bal")
                            End If
                        Catch ex As Exception
                            ' A conversion failure in the balance or amount cells shows the bill
                            ' name and carries on with the remaining cells.
                            MsgBox(dr("billname"))
                        End Try


                        .Cells("mrp").Value = dr("mrp")
                        .Cells("ratea").Value = dr("ratea")
                        .Cells("rateb").Value = dr("rateb")
                        .Cells("taxl").Value = dr("taxl")
                        .Cells("saltax").Value = dr("saltax")
                        .Cells("salinex").Value = dr("salinex")
                        .Cells("prate").Value = dr("prate")
                        .Cells("lprate").Value = dr("lprate")
                        .Cells("taxc").Value = dr("taxc")
                        .Cells("purtax").Value = dr("purtax")
                        .Cells("purinex").Value = dr("purinex")
                        .Cells("images").Value = dr("images")
                        .Cells("pack").Value = dr("pack")
                        .Cells("opening").Value = dr("op")
                        .Cells("o_y").Value = dr("debit")
                        .Cells("b_y").Value = dr("credit")
                        .Cells("bal").Value = dr("bal")
                        .Cells("gcode").Value = dr("gcode")
                        .Cells("gcode2").Value = dr("gcode2")
                        .Cells("gcode3").Value = dr("gcode3")
                        If setupmodule.Setting.Excise = "Y" Then
                            ' The heading is shown only when excise is enabled, otherwise it is
                            ' blanked.
                            .Cells("terHed").Value = dr("terHed") & ""
                        Else
                            .Cells("terHed").Value = ""

                        End If

                        ' Lists starting with "value_" total the valuation, using the same
                        ' per-pack or per-unit rule as the amount cell. Every other list totals
                        ' the quantity `bal`.
                        If Mid(myLoadList, 1, 6) = "value_" Then
                            If setupmodule.Setting.RateOnUnit = "2" And dr("pack") > 0 Then
                                meValueTotal = meValueTotal + (dr(Rate) * dr("bal") / dr("pack"))
                            Else
                                meValueTotal = meValueTotal + (dr(Rate) * dr("bal"))
                            End If
                        Else
                            meValueTotal = meValueTotal + dr("bal")
                        End If

                    Else
                        ' Party mode reads the summary columns `balance`, `opening` and `amount`,
                        ' and blanks the item-only cells.
                        If IsDBNull(dr("balance")) Then dr("balance") = 0

                        .Cells("code").Value = dr("code")
                        .Cells("billname").Value = dr("parnam")
                        .Cells("packing").Value = ""
                        .Cells("barcode").Value = ""
                        If Strings.Right(myLoadList, Len("batch")) = "batch" Then
                            If InStr(CompanyModule.comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                .Cells("batch").Value = ""
                            Else
                                .Cells("batch").Value = ""
                            End If
                        End If
                        .Cells("unit").Value = ""
                        .Cells("rate").Value = ""

                        If IsDBNull(dr("balance")) Then
                            .Cells("balance").Value = "-"
                        Else
                            .Cells("balance").Value = dr("balance")
                        End If
                        .Cells("opening").Value = dr("opening")
                        .Cells("amount").Value = dr("amount")

                    End If
                End With

                ' `Rowno` advances once per source row, giving `srno` its sequence.
                Rowno = Rowno + 1
            Next
            ' The data source is cleared before the new view is bound, and the view replaces the
            ' rows added by hand.
            DGV.DataSource = Nothing
            myDtItemClone = New DataTable
            ' The clone copies only `itemDt`'s schema and then adds four working columns. No rows
            ' are copied.
            myDtItemClone = itemDt.Clone
            myDtItemClone.Columns.Add("balance1", GetType(String))
            myDtItemClone.Columns.Add("avStock", GetType(Double))
            myDtItemClone.Columns.Add("srno", GetType(Double))
            myDtItemClone.Columns.Add("groupName", GetType(String))

            ' The view shows only current rows of `dtItemClone`, filtered by the accumulated
            ' `filt` and sorted by `ord`.
            Dim dv1 As New DataView(dtItemClone, filt, ord, DataViewRowState.CurrentRows)
            DGV.DataSource = dv1
            lblSearch.Text = ""
            If DGV.Rows.Count > 0 Then
                ' The first row's bill name cell is selected and focused so that keyboard
                ' navigation starts at the top.
                DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                DGV.Focus()
                lblTotalValue.Text = DGV.Rows.Count
                If Mid(myLoadList, 1, 6) = "value_" Then
                    ' The total uses `Setting.Deci` decimals for value lists and `DeciStock`
                    ' decimals for quantity lists. With Deci=2 the pattern is "0.00", so 250 shows
                    ' as "250.00".
                    lblTotalQty.Text = Format(meValueTotal, "0." & New String("0", Setting.Deci))
                Else
                    lblTotalQty.Text = Format(meValueTotal, "0." & New String("0", Setting.DeciStock))
                End If
                ' The selection handler is called directly so that anything it updates reflects
                ' the first row straight away.
                Call DGV_SelectionChanged(DGV, New System.EventArgs())
            Else
                MsgBox("Items not found")
                ' Only a non-group-wise report closes the form, reloads the frame, re-enables the
                ' main form and focuses its first button. A group-wise report stays open after the
                ' message.
                If meGroupWise <> "YES" Then
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()

                End If
            End If
        Catch ex As Exception
            ' Any other failure is shown as the full exception text, and the grid is left as far
            ' as it got.
            MsgBox(ex.ToString)
        End Try


    End Sub
End Class

' Fills the detail panels for the transaction row selected in DGV: a totals grid, a grid of
' dispatch and order fields plus the form's cash and credit totals, and a party contact grid.
' GetBillDetail reads each value by column name from the current row of DGV. It formats money with
' currencyFormat and picks labels from flags on Setting, such as whether GST applies on the bill's
' date. For a bill that is not cancelled, the three grids are cleared and refilled, so each call
' replaces what an earlier call left. Any exception inside the method leaves all three grids empty
' and lblCancel hidden.
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the three detail grids from the current row of DGV. A cancelled bill shows lblCancel
    ''' over the totals grids and empties the party grid.
    ''' </summary>
    Public Sub GetBillDetail()
        ' Every failure below, whether a bad date, an unparsable setting or a missing column,
        ' lands in the single Catch. The Catch empties all three grids instead of letting the
        ' error reach the caller.
        Try
            ' With no selected row, nothing is touched, so the grids keep whatever an earlier call
            ' put in them.
            If DGV.CurrentRow Is Nothing Then Exit Sub

            ' In the cancelled branch only DGV_PARTY is cleared. DGV_TOTAL and DGV_OTHER are not
            ' cleared here, and lblCancel is made visible over them.
            If DGV.Item("canc", DGV.CurrentRow.Index).Value = "Y" Then
                lblCancel.Visible = True
                DGV_PARTY.Rows.Clear()
            Else
                ' The bill date decides below whether the tax row and the party tax-number row use
                ' GST or VAT/Tin wording. meChallan selects the chdate column instead of date. If
                ' the chosen cell cannot be converted, the Catch empties the grids.
                Dim tDate As Date

                If meChallan Then
                    tDate = Convert.ToDateTime(DGV.Item("chdate", DGV.CurrentRow.Index).Value)
                Else
                    tDate = Convert.ToDateTime(DGV.Item("date", DGV.CurrentRow.Index).Value)
                End If


                ' DGV_TOTAL is cleared and then gets seven rows in a fixed order: Sub Total,
                ' Discount, tax, three other add/less rows and Round Off.
                DGV_TOTAL.Rows.Clear()

                DGV_TOTAL.Rows.Add()
                ' Rows.Add appends, so index Count - 1 is the row just added, as long as the grid
                ' shows no user new-row placeholder as its last row. The same pattern is used for
                ' every row in all three grids.
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Sub Total"
                    .Cells("colTotColon").Value = ":"
                    ' Val reads the leading number of each cell's text, and empty or non-numeric
                    ' text gives 0. For example, amountt "100", amountp "50.5" and amounte "" sum
                    ' to 150.5 before formatting.
                    .Cells("colTotValue").Value = Format(Val(DGV.Item("amountt", DGV.CurrentRow.Index).Value) + Val(DGV.Item("amountp", DGV.CurrentRow.Index).Value) + Val(DGV.Item("amounte", DGV.CurrentRow.Index).Value), currencyFormat)
                End With
                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Discount"
                    .Cells("colTotColon").Value = ":"
                    ' Discount is shown with the sign it has in the data. This method does not
                    ' subtract it from the sub total.
                    .Cells("colTotValue").Value = Format(Val(DGV.Item("discount", DGV.CurrentRow.Index).Value), currencyFormat)
                End With

                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    ' AndAlso parses GstApplyFromDate only when GstApply is "Y". If it does not
                    ' parse, the exception ends the method and the grids are cleared.
                    If Setting.GstApply = "Y" AndAlso tDate >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                        .Cells("colTotHed").Value = "GST Total"
                    Else
                        .Cells("colTotHed").Value = "VAT Total"
                    End If
                    .Cells("colTotColon").Value = ":"
                    ' The tax amount comes from the single taxamo column. Only the heading changes
                    ' between GST and VAT.
                    .Cells("colTotValue").Value = Format(Val(DGV.Item("taxamo", DGV.CurrentRow.Index).Value), currencyFormat)
                End With

                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    ' A non-zero amount gets a heading looked up from the ledger code in othcode1.
                    ' A zero amount keeps the placeholder heading, so no lookup is made for unused
                    ' charges.
                    If Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value) <> 0 Then
                        .Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode1", DGV.CurrentRow.Index).Value, "")
                    Else
                        .Cells("colTotHed").Value = "Other +- 1"
                    End If
                    .Cells("colTotColon").Value = ":"
                    ' The negative setting flips only the displayed sign. A stored 25 is shown as
                    ' -25 when OtherAddLess1Negative is "Y", and as 25 otherwise.
                    If Setting.OtherAddLess1Negative = "Y" Then
                        .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value) * -1, currencyFormat)
                    Else
                        .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value), currencyFormat)
                    End If
                End With

                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    ' Same rule as the first add/less row, using othamt2, othcode2 and
                    ' OtherAddLess2Negative.
                    If Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value) <> 0 Then
                        .Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode2", DGV.CurrentRow.Index).Value, "")
                    Else
                        .Cells("colTotHed").Value = "Other +- 2"
                    End If
                    .Cells("colTotColon").Value = ":"
                    If Setting.OtherAddLess2Negative = "Y" Then
                        .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value) * -1, currencyFormat)
                    Else
                        .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value), currencyFormat)
                    End If
                End With

                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    ' Same rule again for the third pair, othamt3 and othcode3, with its own
                    ' OtherAddLess3Negative flag.
                    If Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value) <> 0 Then
                        .Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode3", DGV.CurrentRow.Index).Value, "")
                    Else
                        .Cells("colTotHed").Value = "Other +- 3"
                    End If
                    .Cells("colTotColon").Value = ":"

                    If Setting.OtherAddLess3Negative = "Y" Then
                        .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value) * -1, currencyFormat)
                    Else
                        .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value), currencyFormat)
                    End If
                End With

                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Round Off"
                    .Cells("colTotColon").Value = ":"
                    ' Round Off is shown as stored. The seven rows are not summed into a grand
                    ' total anywhere in this method.
                    .Cells("colTotValue").Value = Format(Val(DGV.Item("round", DGV.CurrentRow.Index).Value), currencyFormat)
                End With

                ' DGV_OTHER gets three rows chosen by DriverMobileInSale, then five shared rows,
                ' so it holds eight rows in either case.
                DGV_OTHER.Rows.Clear()

                ' When DriverMobileInSale is "Y", the rows show Transport, vehicle (docu1) and
                ' driver mobile (docu2). Otherwise they show Order By (book), Order No. (orn) and
                ' Transport.
                If Setting.DriverMobileInSale = "Y" Then
                    DGV_OTHER.Rows.Add()
                    With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                        .Cells("colHed").Value = "Transport"
                        .Cells("colColon").Value = ":"
                        ' In VB, & turns a DBNull cell into an empty string, so Trim gets ""
                        ' instead of throwing. Every text cell read this way shows blank for a
                        ' missing value.
                        .Cells("colValue").Value = Trim(DGV.Item("transport", DGV.CurrentRow.Index).Value & String.Empty)
                        .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End With
                    DGV_OTHER.Rows.Add()
                    With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                        .Cells("colHed").Value = "Vehicle No."
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = Trim(DGV.Item("docu1", DGV.CurrentRow.Index).Value & String.Empty)
                        .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End With
                    DGV_OTHER.Rows.Add()
                    With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                        .Cells("colHed").Value = "Drv. Mobile"
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = Trim(DGV.Item("docu2", DGV.CurrentRow.Index).Value & String.Empty)
                        .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End With
                Else
                    DGV_OTHER.Rows.Add()
                    With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                        .Cells("colHed").Value = "Order By"
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = Trim(DGV.Item("book", DGV.CurrentRow.Index).Value & String.Empty)
                        .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End With

                    DGV_OTHER.Rows.Add()
                    With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                        .Cells("colHed").Value = "Order No."
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = Trim(DGV.Item("orn", DGV.CurrentRow.Index).Value & String.Empty)
                        .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End With

                    DGV_OTHER.Rows.Add()
                    With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                        .Cells("colHed").Value = "Transport"
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = Trim(DGV.Item("transport", DGV.CurrentRow.Index).Value & String.Empty)
                        .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End With
                End If

                ' These five rows follow either branch, so their positions are rows 4 to 8
                ' whichever option is set.
                DGV_OTHER.Rows.Add()
                With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                    .Cells("colHed").Value = "G.R.No."
                    .Cells("colColon").Value = ":"
                    .Cells("colValue").Value = Trim(DGV.Item("lrno", DGV.CurrentRow.Index).Value & String.Empty)
                    .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                End With

                DGV_OTHER.Rows.Add()
                With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                    .Cells("colHed").Value = "Cases/Box"
                    .Cells("colColon").Value = ":"
                    .Cells("colValue").Value = Trim(DGV.Item("nocs", DGV.CurrentRow.Index).Value & String.Empty)
                    .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                End With

                DGV_OTHER.Rows.Add()
                With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                    .Cells("colHed").Value = "Time"
                    .Cells("colColon").Value = ":"
                    ' The Time row shows the isuedate column as text, with no date formatting
                    ' applied.
                    .Cells("colValue").Value = Trim(DGV.Item("isuedate", DGV.CurrentRow.Index).Value & String.Empty)
                    .Cells("colValue").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                End With

                DGV_OTHER.Rows.Add()
                With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                    .Cells("colHed").Value = "Total CASH"
                    .Cells("colColon").Value = ":"
                    ' totCashB and totCreditB are values held by the form, not read from the
                    ' current row. They show the same figures for every selected row until
                    ' something else changes them.
                    .Cells("colValue").Value = Format(totCashB, currencyFormat)
                    ' DefaultCellStyle colours the whole cash row green, heading included. The two
                    ' money rows keep the column's default alignment, while the text rows above
                    ' are set to left.
                    .DefaultCellStyle.ForeColor = Color.Green
                End With
                DGV_OTHER.Rows.Add()
                With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                    .Cells("colHed").Value = "CREDIT"
                    .Cells("colColon").Value = ":"
                    .Cells("colValue").Value = Format(totCreditB, currencyFormat)
                End With

                ' The label is hidden only after both grids above are filled. An exception earlier
                ' in this branch also hides it and clears the grids.
                lblCancel.Visible = False

                ' DGV_PARTY is rebuilt with eight rows: two address lines, City, State, tax
                ' number, and three phone rows.
                DGV_PARTY.Rows.Clear()
                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = "Address"
                    .Cells("PIcon").Value = My.Resources.blank
                    .Cells("PartyColon").Value = ":"
                    ' The gene3 fallback is used only when Add1 is DBNull and AskPatient is "Y".
                    ' An Add1 that is an empty string is still shown, as blank, and gene3 is
                    ' ignored.
                    If Not IsDBNull(DGV.Item("Add1", DGV.CurrentRow.Index).Value) Then
                        .Cells("PValue").Value = Trim(DGV.Item("Add1", DGV.CurrentRow.Index).Value)
                    ElseIf Not IsDBNull(DGV.Item("gene3", DGV.CurrentRow.Index).Value) And Setting.AskPatient = "Y" Then
                        .Cells("PValue").Value = Trim(DGV.Item("gene3", DGV.CurrentRow.Index).Value)
                    Else
                        .Cells("PValue").Value = ""
                    End If
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = ""
                    .Cells("PIcon").Value = My.Resources.blank
                    .Cells("PartyColon").Value = ":"
                    ' The second address row has an empty heading, so it reads as a continuation
                    ' of the Address row above it.
                    If Not IsDBNull(DGV.Item("Add2", DGV.CurrentRow.Index).Value) Then
                        .Cells("PValue").Value = Trim(DGV.Item("Add2", DGV.CurrentRow.Index).Value)
                    Else
                        .Cells("PValue").Value = ""
                    End If
                    ' Trimmed Add3 is appended directly after trimmed Add2, with nothing placed
                    ' between them.
                    If Not IsDBNull(DGV.Item("Add3", DGV.CurrentRow.Index).Value) Then
                        .Cells("PValue").Value = .Cells("PValue").Value & Trim(DGV.Item("Add3", DGV.CurrentRow.Index).Value)
                    End If
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = "City"
                    .Cells("PIcon").Value = My.Resources.blank
                    .Cells("PartyColon").Value = ":"
                    If Not IsDBNull(DGV.Item("Lcity", DGV.CurrentRow.Index).Value) Then
                        .Cells("PValue").Value = Trim(DGV.Item("Lcity", DGV.CurrentRow.Index).Value)
                    Else
                        .Cells("PValue").Value = ""
                    End If
                    ' paradd2 is joined to the city with three spaces, and the outer Trim removes
                    ' them when the city is blank. For example, a DBNull Lcity with paradd2 "X"
                    ' gives "   X", which is trimmed to "X".
                    If Trim(DGV.Item("paradd2", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                        .Cells("PValue").Value = Trim(.Cells("PValue").Value & "   " & Trim(DGV.Item("paradd2", DGV.CurrentRow.Index).Value))
                    End If
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = "State"
                    .Cells("PIcon").Value = My.Resources.blank
                    .Cells("PartyColon").Value = ":"
                    ' The State row shows paradd as stored, or blank for DBNull.
                    .Cells("PValue").Value = Trim(DGV.Item("paradd", DGV.CurrentRow.Index).Value & String.Empty)
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PIcon").Value = My.Resources.blank
                    .Cells("PartyColon").Value = ":"

                    ' This repeats the test used for the tax row of DGV_TOTAL, so both grids agree
                    ' on GST versus Tin. If GstApplyFromDate fails to parse here, lblCancel is
                    ' already hidden, and the Catch still empties all three grids.
                    If Setting.GstApply = "Y" AndAlso tDate >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                        ' A blank gsthead falls back to the fixed "GSTIN" heading. Otherwise the
                        ' row's own heading text is used.
                        If Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty).Length = 0 Then
                            .Cells("PHead").Value = "GSTIN"
                        Else
                            .Cells("PHead").Value = Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty)
                        End If

                        If Not IsDBNull(DGV.Item("gstno", DGV.CurrentRow.Index).Value) Then
                            ' A non-null number is shown with one trailing space appended.
                            .Cells("PValue").Value = Trim(DGV.Item("gstno", DGV.CurrentRow.Index).Value) & " "
                        Else
                            .Cells("PValue").Value = ""
                        End If
                    Else
                        .Cells("PHead").Value = "Tin"

                        If Not IsDBNull(DGV.Item("tin", DGV.CurrentRow.Index).Value) Then
                            .Cells("PValue").Value = Trim(DGV.Item("tin", DGV.CurrentRow.Index).Value) & " "
                        Else
                            .Cells("PValue").Value = ""
                        End If
                    End If
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = "Mobile"
                    ' The three phone rows carry the _call image in PIcon, while the address rows
                    ' above use the blank image. A DBNull phone shows as an empty value.
                    .Cells("PIcon").Value = My.Resources._call
                    .Cells("PartyColon").Value = ":"
                    .Cells("PValue").Value = Trim(DGV.Item("phone4", DGV.CurrentRow.Index).Value & String.Empty)
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = "WhatsApp"
                    .Cells("PIcon").Value = My.Resources._call
                    .Cells("PartyColon").Value = ":"
                    .Cells("PValue").Value = Trim(DGV.Item("phone3", DGV.CurrentRow.Index).Value & String.Empty)
                End With

                DGV_PARTY.Rows.Add()
                With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                    .Cells("PHead").Value = "Office"
                    .Cells("PIcon").Value = My.Resources._call
                    .Cells("PartyColon").Value = ":"
                    .Cells("PValue").Value = Trim(DGV.Item("phone2", DGV.CurrentRow.Index).Value & String.Empty)
                End With

            End If
        Catch ex As Exception
            ' All three grids are emptied and the label hidden, so a failure leaves no mix of old
            ' and new rows on screen.
            DGV_TOTAL.Rows.Clear()
            DGV_OTHER.Rows.Clear()
            DGV_PARTY.Rows.Clear()
            lblCancel.Visible = False
        End Try
    End Sub

End Class

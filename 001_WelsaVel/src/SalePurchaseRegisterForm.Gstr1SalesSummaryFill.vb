' Builds a GSTR-1 sales summary in the DGVN grid. After preparing the columns and showing a wait
' overlay, it awaits the transaction data set and walks the sale rows of its "led" table in date,
' invoice-number and rate order. Rows of one voucher that share a combined IGST+SGST rate merge
' into one grid line whose tax cells accumulate, and a change of voucher or rate starts a new
' line. Rows with flag "9" add to the running totals and all other rows subtract, and the totals
' are written into a frozen header row at the top.
Imports WavesControlsLib
Imports System.Security.Cryptography
Imports System.Collections.Concurrent
Imports Google.Apis.Gmail.v1

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Being an Async Sub it cannot be awaited by callers, so the form is disabled below to keep
    ''' the user from starting another action while the data call is pending.
    ''' </summary>
    Public Async Sub Fill_Ledger_NewFormat_GSTR1_Sales_Summery()
        Call Align_DGV_NewFormat_GSTR1Sales_Summary()
        ' The same tag is written into the typ cell of every detail line built below.
        meAs = "gstr1ss"
        btnExpotOnly.Text = "Sales Only"
        pleasewaitform.lblMsg1.Text = "Getting Data"
        ' Closing before showing resets the overlay if it is already open; it is then aligned over
        ' the wait form.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Repaints the "Getting Data" message before the await.
        pleasewaitform.Refresh()
        Me.Enabled = False
        ' Clearing first makes the header row added below sit at index 0, which the totals block
        ' later addresses directly as DGVN.Rows(0).
        DGVN.Rows.Clear()
        Dim data As DataSet
        Dim whrClient As String = String.Empty, ord As String = String.Empty
        'get all transactions
        data = Await GstR1_Sales_SummeryGetData()
        ' With no rows the grid stays empty and only the cleanup at the end runs.
        If data.Tables("led").Rows.Count > 0 Then
            pleasewaitform.lblMsg2.Text = "Generating Summary"
            Dim amtT As Double = 0.0
            Dim taxT As Double = 0.0
            Dim igstToT As Double = 0.0
            Dim cgstToT As Double = 0.0
            Dim sgstToT As Double = 0.0
            Dim cessToT As Double = 0.0

            ' The "head" values in typ and ORDNO set this line apart from detail lines tagged
            ' "gstr1ss".
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sales Summary Total"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With
            ' vchCnt, cnt and vchToAmt change once per distinct voucher, so a voucher split over
            ' two rates is counted and summed only once.
            Dim cnt As Integer = 0, totamt As Double = 0.0, vchCnt As Double = 0.0, vchToAmt As Double = 0.0, tottax As Double = 0.0
            ' avc holds the previous row's voucher and tottax its combined rate; starting both at
            ' zero makes the first row open a line unless its voucher and rate are both zero.
            Dim avc As Double = 0.0
            Dim igstPercnt As Double
            ' Ordering by date and then vcn keeps a voucher's rows next to each other, which the
            ' previous-row comparisons below depend on.
            For Each row As DataRow In data.Tables("led").Select("type='S'", "date,vcn,igstp,sgstp")
                ' Example: rows (voucher 12, igstp 0, sgstp 2.5), (12, 0, 2.5), (12, 0, 6) give
                ' two lines: the first two merge and the third opens a new one.
                If avc <> row!voucher Or (tottax <> Val(row!igstp + row!sgstp)) Then
                    DGVN.Rows.Add()
                End If
                If avc <> row!voucher Then
                    ' Payment total for the voucher: cash + final + two card amounts + cheque,
                    ' each read through Val so blanks count as zero.
                    vchToAmt += Val(Val(row!cash & String.Empty) + Val(row!final & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty))
                    vchCnt += 1
                    cnt += 1
                End If
                ' Flag "9" rows add; other rows fill the same cells but subtract, giving negative
                ' figures.
                If row.Item("flag") = "9" Then
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = row!voucher
                        .Cells("unid").Value = row!unid
                        .Cells("vchType").Value = row!type
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = row!lname
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = row!gstno
                        .Cells("invno").Value = row!vcn
                        .Cells("invdate").Value = Format(row!date, "dd-MMM-yy")
                        .Cells("rate").Value = IIf(row!igstp > 0,
                                                   Format(Val(row!igstp), "0.00"),
                                                   Format(Val(row!cgstp + row!sgstp), "0.00"))
                        ' Overwritten on every merged row, so a merged line shows the payment sum
                        ' of its last row.
                        .Cells("amount").Value = Format(Val(row!cash & String.Empty) + Val(row!final & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty), currencyFormat)
                        amtT += Val(row!cash & String.Empty) + Val(row!final & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty)
                        totamt += Val(row!cash & String.Empty) + Val(row!final & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty)

                        ' The cell's own text is the running value. Commas are stripped because
                        ' Val stops at the first comma, so "1,200.00" plus taxable 300 becomes
                        ' 1,500.00 rather than 301.
                        .Cells("taxable").Value = Format((Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(row!taxable)), currencyFormat)

                        .Cells("igst").Value = Format((Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(row!igstamo & String.Empty)), currencyFormat)
                        .Cells("sgst").Value = Format((Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(row!sgstamo & String.Empty)), currencyFormat)
                        .Cells("cgst").Value = Format((Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(row!cgstamo & String.Empty)), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(row!igstamo) + Val(row!sgstamo) + Val(row!cgstamo)), currencyFormat)
                        ' Shows "- " while the accumulated cess is nil. On the next merge, Val("-
                        ' ") reads as 0, so accumulation continues correctly.
                        .Cells("ntax").Value = IIf(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(row!cess + row!adcess) > 0.0,
                                                   Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(row!cess + row!adcess), currencyFormat),
                                                   "- ")
                        ' Marks the source row in the data set as included in the summary.
                        row!prt = "YES"
                        .Cells("typ").Value = "gstr1ss"
                        taxT += Val(row!taxable)
                        igstToT += row!igstamo
                        cgstToT += row!cgstamo
                        sgstToT += row!sgstamo
                        cessToT += row!cess + row!adcess
                        ' All rows of a voucher share cnt, so whole vouchers alternate colour: the
                        ' first is purple, the second default, the third purple.
                        If cnt Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                    End With
                Else
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = row!voucher
                        .Cells("unid").Value = row!unid
                        .Cells("vchType").Value = row!type
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = row!lname
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = row!gstno
                        .Cells("invno").Value = row!vcn
                        .Cells("invdate").Value = Format(row!date, "dd-MMM-yy")
                        .Cells("rate").Value = IIf(row!igstp > 0,
                                                   Format(Val(row!igstp), "0.00"),
                                                   Format(Val(row!cgstp + row!sgstp), "0.00"))
                        .Cells("amount").Value = Format(Val(row!cash & String.Empty) + Val(row!final & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty), currencyFormat)
                        amtT -= Val(row!cash & String.Empty) + Val(row!cash & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty)
                        totamt -= Val(row!cash & String.Empty) + Val(row!cash & String.Empty) + Val(row!amtCard1 & String.Empty) + Val(row!amtCard2 & String.Empty) + Val(row!amtCheque & String.Empty)
                        ' Subtracts from the line's running value, so a line built only from these
                        ' rows holds negative totals.
                        .Cells("taxable").Value = Format((Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(row!taxable)), currencyFormat)
                        .Cells("igst").Value = Format((Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(row!igstamo & String.Empty)), currencyFormat)
                        .Cells("sgst").Value = Format((Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(row!sgstamo & String.Empty)), currencyFormat)
                        .Cells("cgst").Value = Format((Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(row!cgstamo & String.Empty)), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) - ((Val(row!igstamo) + Val(row!sgstamo) + Val(row!cgstamo))), currencyFormat)
                        taxT -= Val(row!taxable)
                        ' Unlike the adding branch, a zero or negative cess is shown as a number
                        ' rather than "- ".
                        .Cells("ntax").Value = Format((Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) - Val(row!cess + row!adcess)), currencyFormat)
                        row!prt = "YES"
                        .Cells("typ").Value = "gstr1ss"
                        igstToT -= row!igstamo
                        cgstToT -= row!cgstamo
                        sgstToT -= row!sgstamo
                        cessToT -= (row!cess + row!adcess)
                        If cnt Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                    End With
                End If
                ' Remembers this row's voucher and rate for the next row's new-line test.
                avc = row!voucher
                tottax = Val(row!igstp + row!sgstp)
            Next
            ' Header totals: the amount comes from the per-voucher sum vchToAmt, and the tax
            ' figures use "0.00" rather than currencyFormat.
            With DGVN.Rows(0)
                .Cells("invno").Value = "Count " & vchCnt
                .Cells("amount").Value = Format(vchToAmt, currencyFormat)
                .Cells("taxable").Value = Format(taxT, "0.00")
                .Cells("igst").Value = Format(igstToT, "0.00")
                .Cells("cgst").Value = Format(cgstToT, "0.00")
                .Cells("sgst").Value = Format(sgstToT, "0.00")
                .Cells("namount").Value = Format(igstToT + sgstToT + cgstToT, "0.00")
                .Cells("ntax").Value = Format(cessToT, "0.00")
            End With
            ' Freezing keeps the totals row visible while the detail lines scroll.
            DGVN.Rows(0).Frozen = True
        End If
        ' Re-enables the form and removes the wait overlay once the grid is filled, or at once
        ' when no data came back.
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Focus()
    End Sub

End Class

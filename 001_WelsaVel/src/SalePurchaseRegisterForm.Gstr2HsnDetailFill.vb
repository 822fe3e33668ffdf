' Builds a GSTR-2 HSN detail view in the DGVN grid for one HSN code, unit and combined GST rate
' over a date range. It runs two queries in turn on one connection. The first gets item-level
' purchase lines from dis, mdis and items, and the second gets tax entries from gstdetail and
' hsnmst. Each result row is added to or subtracted from a grid row for its item. Running totals
' from both passes are then written into a frozen header row at index 0. The form fields
' myDateFrom, myDateTo, myHsn, myUnit, myHsnGst, myHsnCode, DataFrom and currencyFormat must be
' set before the call.
Imports System.Data.OleDb

Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Callers see a filled grid with row 0 as the HSN total and one row per item or tax-entry name
    ''' below it. All filtering comes from form-level fields, not arguments.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR2_HSN_Details()
        Align_DGV_NewFormat_GSTR2_HSN_Detail()
        meAs = "gstr2HSNdetail"
        btnExpotOnly.Text = "HSN Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        ' Any shadow already on screen is closed before it is shown again and aligned to the wait
        ' form. Refresh paints the message now, because the queries below block the UI thread.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' The form stays disabled while both queries run. The Finally block re-enables it even
        ' when a query throws.
        Me.Enabled = False
        ' Clearing first matters because the header row added below is later addressed as index 0.
        DGVN.Rows.Clear()
        Dim sql As String = String.Empty
        Dim sqlW As String = String.Empty
        Dim oCn As OleDbConnection
        oCn = New OleDbConnection
        oCn.ConnectionString = connectionString
        Try
        oCn.Open()
        ' The two query texts differ only in how the type column is bracketed, m.[type] versus
        ' [m.type]. DataFrom = "server" picks the first form.
        If DataFrom = "server" Then
            ' Sums quantity (qty plus free), taxable value, each tax and both cess columns per
            ' item and flag/flg pair. It uses only posted (account Y), uncancelled P or B vouchers
            ' whose lines are not marked CANCEL or DELETE. myHsnGst is concatenated into the text,
            ' so it must render as a number the database accepts.
            sql = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,i.code,i.billname,i.name,i.unit from dis as d,mdis as m,items as i where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND (m.[type]='P' or m.[type]='B') and m.account='Y' and m.canc<>'Y' and i.hsn=? and i.unit=? and d.igstp+d.sgstp+d.cgstp=" & myHsnGst & " group by d.flag,d.flg,i.code,i.billname,i.unit,i.name order by i.billname"
        Else
            sql = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,i.code,i.billname,i.name,i.unit from dis as d,mdis as m,items as i where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND ([m.type]='P' or [m.type]='B') and m.account='Y' and m.canc<>'Y' and i.hsn=? and i.unit=? and d.igstp+d.sgstp+d.cgstp=" & myHsnGst & " group by d.flag,d.flg,i.code,i.billname,i.unit,i.name order by i.billname"
        End If
        Dim oDA As OleDbDataAdapter
        Dim dst As DataSet
        Dim oCmd As OleDbCommand
        oCmd = New OleDbCommand()
        oCmd.Connection = oCn
        oCmd.CommandText = sql
        ' OleDb binds ? markers by position, not by name. These four must stay in the order date
        ' from, date to, HSN, unit that the markers appear in.
        oCmd.Parameters.AddWithValue("@df", myDateFrom)
        oCmd.Parameters.AddWithValue("@dt", myDateTo)
        oCmd.Parameters.AddWithValue("@hsn", myHsn)
        oCmd.Parameters.AddWithValue("@unit", myUnit)
        oDA = New OleDbDataAdapter(oCmd)
        dst = New DataSet()
        oDA.Fill(dst, "led")

        ' These running totals collect both passes and are written to the header row at the end.
        Dim igst As Double = 0, cgst As Double = 0, sgst As Double = 0, cess As Double = 0
        ' The header row is always the first row after the clear, so it stays at index 0.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "HSN/SAC " & myHsnCode & " Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        Dim qtyQty As Double = 0, qtyTaxable As Double = 0
        Dim i As Integer = 0
        ' pCode holds the previous data row's code. A grid row is added only when the code
        ' changes, so the several grouped rows of one item fold into one grid row.
        Dim pCode As String = String.Empty
        Dim tqty As Double = 0, itemCr As Double = 0
        For Each dtr As DataRow In dst.Tables("led").Rows
            If pCode <> Trim(dtr("code") & String.Empty) Then
                DGVN.Rows.Add()
            End If
            ' Rows whose flag is "5" add to the item's row and to the totals. Every other flag
            ' subtracts the same amounts.
            If dtr("flag") = "5" Then
                i += 1
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("code").Value = dtr("code")
                    .Cells("NAME").Value = dtr("billname")
                    .Cells("desc").Value = dtr("name")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("uqc").Value = dtr("unit")
                    ' Each cell is read back as text: commas and the "- " placeholder are removed
                    ' before Val, then this row's value is added. A zero result is shown as "- ".
                    ' For example, a cell "1,250.00" plus qty 50 gives "1300.00".
                    .Cells("tqty").Value = IIf(Val(Replace(Replace(.Cells("tqty").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("qty")) <> 0, Format(Val(Replace(Replace(.Cells("tqty").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("qty")), "0.00"), "- ")
                    ' The amount is taxable plus IGST, CGST and SGST without cess. It always
                    ' receives a formatted number, never the placeholder.
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(dtr("taxable")) + Val(dtr("igstamo")) + Val(dtr("cgstamo")) + Val(dtr("sgstamo"))), currencyFormat)
                    .Cells("taxable").Value = IIf(Val(Val(Replace(Replace(.Cells("taxable").Value & String.Empty, ",", ""), "- ", "")) + dtr("taxable")) <> 0, Format(Val(Replace(Replace(.Cells("taxable").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + dtr("igstamo")) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("igstamo")), currencyFormat), "- ")
                    .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + dtr("cgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("cgstamo")), currencyFormat), "- ")
                    .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + dtr("sgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("sgstamo")), currencyFormat), "- ")
                    .Cells("cess").Value = IIf((Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("cess") + dtr("adcess"))) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(dtr("cess") + dtr("adcess")), currencyFormat), "- ")
                    ' i rises once per flag-5 data row, not per grid row, and odd values turn the
                    ' row purple.
                    If i Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    dtr("prt") = "YES"
                    .Cells("typ").Value = "hsn2item"

                    ' The totals rise by the same values just added to the cells, so the header
                    ' stays the sum of all item rows.
                    itemCr += Val(dtr("taxable"))
                    igst += dtr("igstamo")
                    cgst += dtr("cgstamo")
                    sgst += dtr("sgstamo")
                    cess += (dtr("cess") + dtr("adcess"))
                    qtyTaxable += 1
                End With
            Else
                ' The subtracting branch writes the same columns except uqc. A grid row first
                ' started by a non-5 row has no unit until a flag-5 row for that code follows.
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("code").Value = dtr("code")
                    .Cells("NAME").Value = dtr("billname")
                    .Cells("desc").Value = dtr("name")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    ' This works like the adding branch with minus signs. An empty cell and a row
                    ' qty of 20 give "-20.00", while a cell of "20.00" minus 20 gives "- ".
                    .Cells("tqty").Value = IIf(Val(Replace(Replace(.Cells("tqty").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("qty")) <> 0, Format(Val(Replace(Replace(.Cells("tqty").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("qty")), "0.00"), "- ")
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(dtr("taxable")) + Val(dtr("igstamo")) + Val(dtr("cgstamo")) + Val(dtr("sgstamo"))), currencyFormat)
                    .Cells("taxable").Value = IIf(Val(Replace(Replace(.Cells("taxable").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("taxable")) <> 0, Format(Val(Replace(Replace(.Cells("taxable").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - dtr("igstamo")) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("igstamo")), currencyFormat), "- ")
                    .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - dtr("cgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("cgstamo")), currencyFormat), "- ")
                    .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - dtr("sgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("sgstamo")), currencyFormat), "- ")
                    .Cells("cess").Value = IIf((Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("cess") + dtr("adcess"))) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(dtr("cess") + dtr("adcess")), currencyFormat), "- ")
                    ' The totals fall by the subtracted amounts, so the header nets these rows
                    ' against the flag-5 rows.
                    igst -= dtr("igstamo")
                    cgst -= dtr("cgstamo")
                    sgst -= dtr("sgstamo")
                    cess -= (dtr("cess") + dtr("adcess"))
                    If i Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    itemCr -= Val(dtr("taxable"))
                    dtr("prt") = "YES"
                    .Cells("typ").Value = "hsn2item"
                End With
            End If
            ' The trimmed code is stored here and compared against the next row's code to decide
            ' whether to start a new grid row.
            pCode = Trim(dtr("code") & String.Empty)
        Next
        '=========================================== CHALLAN ===========================================================
        '=========================================== CHALLAN ===========================================================
        '=========================================== CHALLAN ===========================================================
        If DataFrom = "server" Then
            ' This query reads tax entries of this HSN, unit and rate by date. Cess and additional
            ' cess are fixed at 0, so these rows never change the cess total.
            sql = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details as billname from gstdetail as d,hsnmst as h where h.nid=hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='I' or d.mybook='DP' or d.mybook='CP') and d.hsnid=? and d.unit=? and d.igstp+d.sgstp+d.cgstp=" & myHsnGst & "  group by d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details order by d.mybook,h.details"
        Else
            ' This form differs from the one above only in qualifying the join column as d.hsnid.
            sql = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details as billname from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='I' or d.mybook='DP' or d.mybook='CP') and d.hsnid=? and d.unit=? and d.igstp+d.sgstp+d.cgstp=" & myHsnGst & "  group by d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details order by d.mybook,h.details"
        End If
        ' The command is rebuilt with the same four positional values in the same order. The HSN
        ' is passed as a number through Val for the hsnid match.
        oCmd = New OleDbCommand()
        oCmd.Connection = oCn
        oCmd.CommandText = sql
        oCmd.Parameters.AddWithValue("@df", myDateFrom)
        oCmd.Parameters.AddWithValue("@dt", myDateTo)
        oCmd.Parameters.AddWithValue("@hsn", Val(myHsn))
        oCmd.Parameters.AddWithValue("@unit", myUnit)
        oDA = New OleDbDataAdapter(oCmd)
        ' A fresh DataSet replaces the first one, so only the tax-entry rows are read from here
        ' on.
        dst = New DataSet()
        oDA.Fill(dst, "led")
        ' Select with an empty filter and "billname" sorts every row by name. I, DP and CP entries
        ' of one name become neighbours even though the SQL orders by mybook first.
        For Each dtr As DataRow In dst.Tables("led").Select("", "billname")
            ' Rows are now keyed on billname, not code. On entry pCode still holds the last item
            ' code from the first loop. Here i rises once per new grid row, so colours alternate
            ' row by row.
            If pCode <> dtr("billname") Then
                DGVN.Rows.Add()
                i += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("ORDNO").Value = ""
                .Cells("code").Value = dtr("code")
                .Cells("NAME").Value = dtr("billname")
                .Cells("desc").Value = ""
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("uqc").Value = dtr("unit")
                If dtr("mybook") = "I" Or dtr("mybook") = "CP" Then

                    ' Unlike the first loop, the "- " placeholder is not stripped. The test looks
                    ' at this row's own value, not the sum, so a row with zero taxable sets the
                    ' cell to "- " whatever it held before.
                    .Cells("tqty").Value = IIf(dtr("qty") <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(dtr("qty")), "0.00"), "- ")
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(dtr("taxable")) + Val(dtr("igstamo")) + Val(dtr("cgstamo")) + Val(dtr("sgstamo"))), currencyFormat)
                    .Cells("taxable").Value = IIf(dtr("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(dtr("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = IIf(dtr("igstamo") > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(dtr("igstamo")), currencyFormat), "- ")
                    .Cells("cgst").Value = IIf(dtr("cgstamo") > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(dtr("cgstamo")), currencyFormat), "- ")
                    .Cells("sgst").Value = IIf(dtr("sgstamo") > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(dtr("sgstamo")), currencyFormat), "- ")
                    .Cells("cess").Value = IIf((Val(dtr("cess") + dtr("adcess"))) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) + Val(dtr("cess") + dtr("adcess")), currencyFormat), "- ")
                    If i Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    dtr("prt") = "YES"
                    .Cells("typ").Value = "hsnitem"
                    itemCr += Val(dtr("taxable"))
                    igst += dtr("igstamo")
                    cgst += dtr("cgstamo")
                    sgst += dtr("sgstamo")
                    cess += (dtr("cess") + dtr("adcess"))
                    qtyTaxable += 1
                ElseIf dtr("mybook") = "DP" Then
                    ' A DP entry subtracts from whatever the cell holds. An empty cell and a DP
                    ' taxable of 200 give minus 200 in currencyFormat.
                    .Cells("tqty").Value = IIf(dtr("qty") > 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(dtr("qty")), "0.00"), "- ")
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(dtr("taxable")) + Val(dtr("igstamo")) + Val(dtr("cgstamo")) + Val(dtr("sgstamo"))), currencyFormat)
                    .Cells("taxable").Value = IIf(dtr("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(dtr("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = IIf(dtr("igstamo") > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(dtr("igstamo")), currencyFormat), "- ")
                    .Cells("cgst").Value = IIf(dtr("cgstamo") > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(dtr("cgstamo")), currencyFormat), "- ")
                    .Cells("sgst").Value = IIf(dtr("sgstamo") > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(dtr("sgstamo")), currencyFormat), "- ")
                    .Cells("cess").Value = IIf((Val(dtr("cess") + dtr("adcess"))) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) - Val(dtr("cess") + dtr("adcess")), currencyFormat), "- ")
                    igst -= dtr("igstamo")
                    cgst -= dtr("cgstamo")
                    sgst -= dtr("sgstamo")
                    cess -= (dtr("cess") + dtr("adcess"))
                    If i Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    itemCr -= Val(dtr("taxable"))
                    dtr("prt") = "YES"
                    .Cells("typ").Value = "hsnitem"
                End If
                ' These lines run after either branch for every row. typ therefore always ends as
                ' "hsn2item", replacing the "hsnitem" set inside the branch.
                If i Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                dtr("prt") = "YES"
                .Cells("typ").Value = "hsn2item"
                qtyTaxable += 1
            End With
            ' The name is stored because the next row is compared against it to decide whether to
            ' start a new grid row.
            pCode = dtr("billname")
        Next
        ' The header gets the net totals of both passes. For example, an item taxable of 1000 with
        ' IGST 180 and a DP entry of 200 with IGST 36 give taxable 800, IGST 144 and amount 944
        ' plus any CGST, SGST and cess.
        With DGVN.Rows(0)
            .Cells("amount").Value = Format(itemCr + igst + cgst + sgst + cess, currencyFormat)
            .Cells("taxable").Value = Format((itemCr), currencyFormat)
            .Cells("igst").Value = Format((igst), currencyFormat)
            .Cells("cgst").Value = Format((cgst), currencyFormat)
            .Cells("sgst").Value = Format((sgst), currencyFormat)
            .Cells("cess").Value = Format((cess), currencyFormat)
        End With

        ' Freezing row 0 keeps the total visible at the top while the item rows scroll.
        DGVN.Rows(0).Frozen = True
        Finally
        ' Finally closes the connection, re-enables the form and closes both wait forms even on
        ' failure. With no Catch, an error still reaches the caller and the focus call below is
        ' skipped.
        oCn.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        DGVN.Focus()
    End Sub

End Class

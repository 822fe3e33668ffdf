' Builds a day-wise sales tax summary in the DGVN grid for the sale vouchers dated between
' myDateFrom and myDateTo. One query returns each sale voucher's item amounts and taxes, summed
' per tax rate and flag. A loop folds these rows into a local DataTable with one row per date and
' rate, along with the first and last voucher numbers for each day. A second pass copies that
' table into the grid under a red header row, which then receives the grand totals and stays
' frozen at the top. A wait form is shown and the form is disabled until the Finally block undoes
' both.
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Web.Script.Serialization
Imports OfficeOpenXml
Imports TaxProEInvoice.API.EWayBill.DTO
Imports System.Text.RegularExpressions
Imports CyvaVio

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub Fill_Ledger_NewFormat_GSTR1_Sales_DayWiseSummery()
        Align_DGV_NewFormat_GSTR1Sales_DayWiseSummary()
        ' meAs records which report the grid is showing, so that export code elsewhere in the
        ' class can tell this layout apart.
        meAs = "gstr1ssdaywise"
        btnExpotOnly.Text = "Sales Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The form stays disabled while the query runs; the Finally block re-enables it even if
        ' the query or the grid fill throws.
        Me.Enabled = False

        DGVN.Rows.Clear()

        Dim stri As String = String.Empty
        Dim strNowf As String = String.Empty

        Dim con As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim cmd As OleDbCommand
        con.ConnectionString = connectionString
        Try
        con.Open()
        ' The two queries differ only in how the type column is bracketed, which depends on
        ' whether DataFrom is "server". Both exclude cancelled or deleted items and cancelled
        ' vouchers, and keep only sales rows with account='Y'.
        If DataFrom = "server" Then
            stri = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax from dis as d,mdis as m where  d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.unid order by m.[type],m.date,m.vcn"
        Else
            stri = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax from dis as d,mdis as m where  d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.unid order by m.type,m.date,m.vcn"
        End If

        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = stri

        ' OleDb binds parameters by position, not by name, so these must stay in the same order as
        ' the two ? placeholders for the date range.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)

        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds, "led")

        ' With no matching vouchers the grid stays empty and gets no header row.
        If ds.Tables("led").Rows.Count > 0 Then
            Dim totIgsts As Double = 0
            Dim totCgsts As Double = 0
            Dim totSgsts As Double = 0
            Dim totCess As Double = 0
            ' This header row becomes grid row 0, and the totals are written into it after the
            ' loop.
            DGVN.Rows.Add()
            With DGVN.Rows.Item(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sales Summary Total"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With
            ' The loop keeps state from the previous source row: voucher and meDate are that row's
            ' voucher and formatted date. firstNo is the voucher that began the latest summary
            ' row, and nextNo is the last voucher folded in.
            Dim sno As Integer = 0
            Dim voucher As Double = 0.0
            Dim meDate As String = String.Empty
            Dim meCount As Double = 0
            Dim meAmount As Double = 0
            Dim meTaxable As Double = 0
            Dim firstNo As String = String.Empty
            Dim nextNo As String = String.Empty
            ' Every column is added without a type, so values are stored as text; each sum is
            ' re-parsed with Val before it is added to.
            Dim dtSumm As New DataTable
            dtSumm.Columns.Add("fromno")
            dtSumm.Columns.Add("tono")
            dtSumm.Columns.Add("date")
            dtSumm.Columns.Add("billamount")
            dtSumm.Columns.Add("taxable")
            dtSumm.Columns.Add("rate")
            dtSumm.Columns.Add("igst")
            dtSumm.Columns.Add("sgst")
            dtSumm.Columns.Add("cgst")
            dtSumm.Columns.Add("totgst")
            dtSumm.Columns.Add("cess")
            dtSumm.Columns.Add("sno")
            ' The order by date, vcn and rates is required, because the date-change test below
            ' only works when all rows for a day arrive together.
            For Each dt As DataRow In ds.Tables("led").Select("type='S'", "date,vcn,igstp,sgstp")
                Dim billFound As Boolean = False
                ' The rate key is the IGST percent when it is above zero, and otherwise CGST plus
                ' SGST. For example, cgstp 9 and sgstp 9 give "18.00", and igstp 18 also gives
                ' "18.00", so both fall in the same rate row for that day.
                Dim dtS() As DataRow = dtSumm.Select("date='" & Format(dt("date"), "dd-MMM-yy") & "' and rate='" & IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00")) & "'")
                For Each dd As DataRow In dtS
                    billFound = True

                Next
                Dim exDSr() As DataRow
                ' Widens the range of the previous day: the first summary row of meDate, in sno
                ' order, gets tono set to the latest voucher folded in. Because this runs on every
                ' row, the value on that day's final pass is the one kept. Example: bills 101 and
                ' 102 on day A, then 201 on day B. When 201 arrives, firstNo is 101 and nextNo is
                ' 102, so day A's row reads 101 to 102.
                If Not firstNo = nextNo Then
                    exDSr = dtSumm.Select("date='" & meDate & "'", "sno")
                    For Each drw As DataRow In exDSr
                        drw("tono") = nextNo
                        Exit For
                    Next
                End If
                ' A new date opens a row that carries fromno and tono. A new rate on the same date
                ' opens a row with only date, rate and sno, so the voucher range appears only on
                ' each day's first row.
                If meDate <> Format(dt("date"), "dd-MMM-yy") Then
                    dtSumm.Rows.Add()
                    firstNo = dt("vcn")
                    With dtSumm.Rows.Item(dtSumm.Rows.Count - 1)
                        .Item("fromno") = firstNo
                        .Item("tono") = dt("vcn")
                        .Item("date") = Format(dt("date"), "dd-MMM-yy")
                        .Item("rate") = IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00"))
                        .Item("sno") = sno
                    End With
                ElseIf Not billFound Then
                    dtSumm.Rows.Add()
                    firstNo = dt("vcn")
                    With dtSumm.Rows.Item(dtSumm.Rows.Count - 1)
                        .Item("date") = Format(dt("date"), "dd-MMM-yy")
                        .Item("rate") = IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00"))
                        .Item("sno") = sno
                    End With
                End If
                ' The bill amount is counted once for each change of voucher, and again whenever a
                ' new summary row was just opened. It is added to the most recently added summary
                ' row. The stored value is currency-formatted text, so commas are removed before
                ' it is re-parsed.
                If voucher <> dt("voucher") Or Not billFound Then
                    With dtSumm.Rows.Item(dtSumm.Rows.Count - 1)
                        .Item("billamount") = Format(Val(Replace(.Item("billamount") & String.Empty, ",", "")) + Val(dt("cash") & String.Empty) + Val(dt("final") & String.Empty) + Val(dt("amtCard1") & String.Empty) + Val(dt("amtCard2") & String.Empty) + Val(dt("amtCheque") & String.Empty), currencyFormat)
                    End With
                    meAmount += Val(Val(dt("cash") & String.Empty) + Val(dt("final") & String.Empty) + Val(dt("amtCard1") & String.Empty) + Val(dt("amtCard2") & String.Empty) + Val(dt("amtCheque") & String.Empty))
                    ' meCount and meAmount feed the header row, so they rise on the same
                    ' conditions as the per-row bill amount.
                    meCount += 1
                    sno += 1
                End If
                ' Rows with flag "9" add their taxable value, taxes and cess (cess plus adcess) to
                ' the matching day-and-rate row and to the grand totals. Every other flag
                ' subtracts the same amounts.
                If dt("flag") = "9" Then
                    For Each dtD As DataRow In dtSumm.Select("date='" & Format(dt("date"), "dd-MMM-yy") & "' and rate='" & IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00")) & "'")
                        nextNo = dt("vcn")
                        dtD("rate") = IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00"))
                        dtD("taxable") = Val(dtD("taxable") & String.Empty) + Val(dt("taxable"))
                        dtD("igst") = Val(dtD("igst") & String.Empty) + Val(dt("igstamo") & String.Empty)
                        dtD("sgst") = Val(dtD("sgst") & String.Empty) + Val(dt("sgstamo") & String.Empty)
                        dtD("cgst") = Val(dtD("cgst") & String.Empty) + Val(dt("cgstamo") & String.Empty)
                        dtD("totgst") = Val(dtD("totgst") & String.Empty) + Val(dt("igstamo")) + Val(dt("sgstamo")) + Val(dt("cgstamo"))
                        dtD("cess") = Val(dtD("cess") & String.Empty) + Val(dt("cess") + dt("adcess"))
                        meTaxable += Val(dt("taxable"))
                        totIgsts += dt("igstamo")
                        totCgsts += dt("cgstamo")
                        totSgsts += dt("sgstamo")
                        totCess += dt("cess") + dt("adcess")

                    Next
                Else
                    For Each dtD As DataRow In dtSumm.Select("date='" & Format(dt("date"), "dd-MMM-yy") & "' and rate='" & IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00")) & "'")
                        nextNo = dt("vcn")
                        dtD("rate") = IIf(dt("igstp") > 0, Format(Val(dt("igstp")), "0.00"), Format(Val(dt("cgstp") + dt("sgstp")), "0.00"))
                        dtD("taxable") = Val(dtD("taxable") & String.Empty) - Val(dt("taxable"))
                        dtD("igst") = Val(dtD("igst") & String.Empty) - Val(dt("igstamo") & String.Empty)
                        dtD("sgst") = Val(dtD("sgst") & String.Empty) - Val(dt("sgstamo") & String.Empty)
                        dtD("cgst") = Val(dtD("cgst") & String.Empty) - Val(dt("cgstamo") & String.Empty)
                        dtD("totgst") = Val(dtD("totgst") & String.Empty) - (Val(dt("igstamo")) + Val(dt("sgstamo")) + Val(dt("cgstamo")))
                        dtD("cess") = Val(dtD("cess") & String.Empty) - Val(dt("cess") + dt("adcess"))
                        meTaxable -= Val(dt("taxable"))
                        totIgsts -= dt("igstamo")
                        totCgsts -= dt("cgstamo")
                        totSgsts -= dt("sgstamo")
                        totCess -= dt("cess") + dt("adcess")
                    Next

                End If
                ' These values become the "previous row" for the next pass. The date uses the same
                ' dd-MMM-yy text as the summary keys, so the string comparisons stay consistent.
                voucher = dt("voucher")
                meDate = Format(dt("date"), "dd-MMM-yy")
                Dim meamt As Double = Val(dt("igstp") + dt("sgstp"))
            Next
            Dim exDRNw() As DataRow
            ' The loop widens the previous day only when the next source row arrives, so the last
            ' day in the range needs this same update once after the loop.
            If Not firstNo = nextNo Then
                exDRNw = dtSumm.Select("date='" & meDate & "'", "sno")
                For Each drw As DataRow In exDRNw
                    drw("tono") = nextNo
                    Exit For
                Next
            End If
            sno = 0
            meDate = String.Empty
            Dim meClr As Color
            ' Each summary row becomes a grid row under the header. From number, to number and
            ' rate go into the NAME, gstin and rate columns, and typ is set to "gstr1ss".
            For Each dr As DataRow In dtSumm.Rows
                DGVN.Rows.Add()
                With DGVN.Rows.Item(DGVN.Rows.Count - 1)
                    .Cells("NAME").Value = dr("fromno")
                    .Cells("gstin").Value = dr("tono")
                    .Cells("invdate").Value = dr("date")
                    .Cells("rate").Value = dr("rate")
                    .Cells("amount").Value = dr("billamount")
                    .Cells("taxable").Value = Format(Val(dr("taxable")), currencyFormat)
                    .Cells("igst").Value = Format(Val(dr("igst")), currencyFormat)
                    .Cells("sgst").Value = Format(Val(dr("sgst")), currencyFormat)
                    .Cells("cgst").Value = Format(Val(dr("cgst")), currencyFormat)
                    .Cells("namount").Value = Format(Val(dr("totgst")), currencyFormat)
                    .Cells("ntax").Value = Format(Val(dr("cess")), currencyFormat)
                    .Cells("typ").Value = "gstr1ss"
                    ' Only the first grid row of each date is colored, alternating between purple
                    ' and blue. meClr starts as an empty Color, so the first day is purple.
                    If meDate <> dr("date") Then
                        If Not meClr = Purple Then
                            .DefaultCellStyle.ForeColor = Purple
                            meClr = Purple
                        Else
                            .DefaultCellStyle.ForeColor = Blue
                            meClr = Blue
                        End If
                    End If
                End With
                meDate = dr("date")
            Next
            ' Row 0 is the header added before the loop. The bill amount uses currencyFormat,
            ' while the tax totals use a plain two-decimal format.
            With DGVN.Rows.Item(0)
                .Cells("invno").Value = "Count " & meCount
                .Cells("amount").Value = Format(meAmount, currencyFormat)
                .Cells("taxable").Value = Format(meTaxable, "0.00")
                .Cells("igst").Value = Format(totIgsts, "0.00")
                .Cells("cgst").Value = Format(totCgsts, "0.00")
                .Cells("sgst").Value = Format(totSgsts, "0.00")
                .Cells("namount").Value = Format(totIgsts + totSgsts + totCgsts, "0.00")
                .Cells("ntax").Value = Format(totCess, "0.00")
            End With
            DGVN.Rows.Item(0).Frozen = True
        End If
        Finally
        ' No Catch block exists, so an error still reaches the caller after the connection is
        ' closed, the form is re-enabled and the wait forms are closed.
        con.Close()
        Me.Enabled = True

        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' This line sits outside the Try block, so the grid gets focus only when the fill finishes
        ' without an error.
        DGVN.Focus()
    End Sub

End Class

' Builds a bill-wise breakdown of one item's purchase-side vouchers between two dates in the DGVN
' grid, headed by a red total row. One query fetches that item's detail rows, already grouped and
' summed per voucher line. A loop then merges consecutive result rows that share a voucher into
' one grid row. Rows whose flag is "5" add to the figures and all other rows subtract from them,
' and the same signed values are summed into the header. The wait form is shown and the form is
' disabled before the query; the Finally block undoes both even if the query throws.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Drawing2D
Imports CyvaVio.Waves_RestApiServices


Partial Class SalePurchaseRegisterForm
    Inherits Form


    Public Sub Fill_Ledger_NewFormat_GSTR2_HSN_Details_BillWise()
        Align_DGV_NewFormat_GSTR2_HSN_Detail_BillWise()
        ' meAs records which report the grid now holds, and the export button's text is switched
        ' to match.
        meAs = "gstr2HSNdetailbillwise"
        btnExpotOnly.Text = "HSN Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The form stays disabled until the Finally block re-enables it, so no input reaches the
        ' grid while it is being rebuilt.
        Me.Enabled = False

        Dim c, s1 As String

        ' With the grid cleared, the header row added later is always row 0, which is what the
        ' totals step relies on.
        DGVN.Rows.Clear()
        s1 = String.Empty
        c = String.Empty

        Dim sqlConnection1 As New OleDbConnection
        sqlConnection1.ConnectionString = connectionString

        Try
        sqlConnection1.Open()
        ' The two query texts differ only in how the type column is bracketed. Everything else,
        ' including the placeholder order, must stay the same in both.
        If DataFrom = "server" Then

            s1 = "select 'NO' AS prt,m.unid,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg," _
                            + "d.vcn,d.date,d.voucher,d.rate,i.code,i.billname,i.name,i.unit,m.[type] from dis as d,mdis as m,items as i where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn " _
                            + "and m.date>=? and m.date<=? AND (m.[type]='P' or m.[type]='B') and m.account='Y' and m.canc<>'Y' and d.code=? group by m.[type],d.flag,d.flg,i.code,i.billname,i.unit,i.name,d.vcn,d.date,d.voucher,d.rate,m.unid order by d.vcn"

        Else
            s1 = "select 'NO' AS prt,m.unid,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg," _
                            + "d.vcn,d.date,d.voucher,d.rate,i.code,i.billname,i.name,i.unit,m.type from dis as d,mdis as m,items as i where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn " _
                            + "and m.date>=? and m.date<=? AND ([m.type]='P' or [m.type]='B') and m.account='Y' and m.canc<>'Y' and d.code=? group by [m.type],d.flag,d.flg,i.code,i.billname,i.unit,i.name,d.vcn,d.date,d.voucher,d.rate,m.unid order by d.vcn"
        End If


        Dim cmd1 As New OleDbCommand()
        cmd1.Connection = sqlConnection1
        cmd1.CommandText = s1
        ' OleDb binds "?" placeholders by position, not by name. These three parameters must
        ' therefore stay in the order date-from, date-to, item code.
        cmd1.Parameters.AddWithValue("@df", myDateFrom)
        cmd1.Parameters.AddWithValue("@dt", myDateTo)
        cmd1.Parameters.AddWithValue("@code", myItemCode)

        Dim da1 As New OleDbDataAdapter(cmd1)
        Dim ds1 As New DataSet

        da1.Fill(ds1, "led")

        ' If the item has no matching lines, the grid stays empty and gets no header row.
        If ds1.Tables("led").Rows.Count > 0 Then

            Dim tigst, tsgst, ttaxable, tcgst, ttlcess As Double

            tigst = 0
            tcgst = 0
            tsgst = 0
            ttlcess = 0

            DGVN.Rows.Add()


            Dim j As Integer
            Dim myRow As DataGridViewRow
            myRow = Me.DGVN.Rows(DGVN.Rows.Count - 1)
            myRow.Cells("typ").Value = "head"
            myRow.Cells("ORDNO").Value = "head"
            myRow.Cells("NAME").Value = myItemName & " Total"
            myRow.Cells("NAME").Style.ForeColor = Color.Red

            j = 0
            Dim oldbill As String = String.Empty
            Dim slno As Double = 0
            ttaxable = 0
            For Each row As DataRow In ds1.Tables("led").Rows
                ' The query is ordered by vcn, not by voucher. Only result rows that are next to
                ' each other with the same voucher share a grid row; any other voucher change
                ' starts a new row.
                If oldbill <> Trim(row("voucher") & String.Empty) Then
                    DGVN.Rows.Add()
                End If
                ' A flag of "5" adds the line to the current grid row and the totals. Any other
                ' flag takes the same kinds of amounts away instead.
                If row!flag = "5" Then
                    ' j counts only flag-5 lines, so it alone decides the alternate purple
                    ' colouring.
                    j = j + 1

                    Dim myRow2 As DataGridViewRow

                    myRow2 = Me.DGVN.Rows(DGVN.Rows.Count - 1)

                    myRow2.Cells("vchType").Value = row!type
                    myRow2.Cells("voucher").Value = row!voucher
                    myRow2.Cells("unid").Value = row!unid

                    myRow2.Cells("ORDNO").Value = String.Empty

                    myRow2.Cells("code").Value = row!code
                    myRow2.Cells("NAME").Value = row!vcn

                    myRow2.Cells("desc").Value = Format(Convert.ToDateTime(row!date), "dd-MM-yy")

                    ' mth and yr carry the report's date-from and date-to on every detail row, not
                    ' anything taken from the voucher.
                    myRow2.Cells("mth").Value = myDateFrom
                    myRow2.Cells("yr").Value = myDateTo

                    myRow2.Cells("uqc").Value = row!rate
                    ' IIf evaluates both branches every time. A line with zero quantity puts "- "
                    ' in the cell even when an earlier merged line had already set a quantity.
                    myRow2.Cells("tqty").Value = IIf(row!qty > 0, Format(Val(Replace(myRow2.Cells("tqty").Value & String.Empty, ",", "")) + Val(row!qty), "0.00"), "- ")
                    ' The amount column sums taxable, IGST, CGST and SGST but leaves out cess. For
                    ' example, taxable 1000 with IGST 180 gives 1180.
                    myRow2.Cells("amount").Value = Format(Val(Replace(myRow2.Cells("amount").Value, ",", "")) + (Val(row!taxable) + Val(row!igstamo) + Val(row!cgstamo) + Val(row!sgstamo)), currencyFormat)
                    myRow2.Cells("taxable").Value = IIf(row!taxable <> 0, Format(Val(Replace(myRow2.Cells("taxable").Value & String.Empty, ",", "")) + Val(row("taxable")), currencyFormat), "- ")
                    ' The existing cell text has commas and the "- " placeholder removed before
                    ' Val, so an empty or dashed cell counts as 0. For example, "- " with igstamo
                    ' 90 becomes 90 formatted with currencyFormat. A sum of exactly zero shows "-
                    ' " again.
                    myRow2.Cells("igst").Value = IIf(Val(Val(Replace(Replace(myRow2.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + row!igstamo) <> 0, Format(Val(Replace(Replace(myRow2.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Val(row!igstamo), currencyFormat), "- ")
                    myRow2.Cells("cgst").Value = IIf(Val(Val(Replace(Replace(myRow2.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + row!cgstamo) <> 0, Format(Val(Replace(Replace(myRow2.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Val(row!cgstamo), currencyFormat), "- ")
                    myRow2.Cells("sgst").Value = IIf(Val(Val(Replace(Replace(myRow2.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + row!sgstamo) <> 0, Format(Val(Replace(Replace(myRow2.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Val(row!sgstamo), currencyFormat), "- ")
                    ' Cess and additional cess are combined into one column.
                    myRow2.Cells("cess").Value = IIf(Val(Replace(Replace(myRow2.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(row!cess + row!adcess) <> 0, Format(Val(Replace(Replace(myRow2.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(row!cess + row!adcess), currencyFormat), "- ")

                    If j Mod 2 <> 0 Then
                        myRow2.DefaultCellStyle.ForeColor = Color.Purple
                    End If

                    ' This marks the row in the in-memory DataTable only; nothing is written back
                    ' to the database.
                    row!prt = "YES"
                    myRow2.Cells("typ").Value = "hsn2itembill"
                    ttaxable = ttaxable + Val(row!taxable)
                    tigst = tigst + row!igstamo
                    tcgst = tcgst + row!cgstamo
                    tsgst = tsgst + row!sgstamo
                    ttlcess = ttlcess + (row!cess + row!adcess)
                    slno = slno + 1

                    myRow2 = Nothing
                Else

                    ' This branch mirrors the flag-5 branch with subtraction. It leaves uqc (rate)
                    ' unset, and it does not advance j.
                    Dim myRow4 As DataGridViewRow

                    myRow4 = Me.DGVN.Rows(DGVN.Rows.Count - 1)

                    myRow4.Cells("vchType").Value = row!type
                    myRow4.Cells("voucher").Value = row!voucher
                    myRow4.Cells("unid").Value = row!unid

                    myRow4.Cells("ORDNO").Value = String.Empty

                    myRow4.Cells("code").Value = row!code
                    myRow4.Cells("NAME").Value = row!vcn

                    myRow4.Cells("desc").Value = Format(Convert.ToDateTime(row!date), "dd-MM-yy")


                    myRow4.Cells("mth").Value = myDateFrom
                    myRow4.Cells("yr").Value = myDateTo


                    ' Val of an empty cell is 0, so a non-5 line that opens a new grid row shows a
                    ' negative quantity. For example, qty 5 gives "-5.00".
                    myRow4.Cells("tqty").Value = IIf(row!qty > 0, Format(Val(Replace(myRow4.Cells("tqty").Value & String.Empty, ",", "")) - (Val(row!qty)), "0.00"), "- ")


                    myRow4.Cells("amount").Value = Format(Val(Replace(myRow4.Cells("amount").Value, ",", "")) - (Val(row!taxable) + Val(row!igstamo) + Val(row!cgstamo) + Val(row!sgstamo)), currencyFormat)
                    myRow4.Cells("taxable").Value = IIf(row!taxable <> 0, Format(Val(Replace(myRow4.Cells("taxable").Value & String.Empty, ",", "")) - Val(row("taxable")), currencyFormat), "- ")
                    myRow4.Cells("igst").Value = IIf(Val(Val(Replace(Replace(myRow4.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - row!igstamo) <> 0, Format(Val(Replace(Replace(myRow4.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Val(row!igstamo), currencyFormat), "- ")
                    myRow4.Cells("cgst").Value = IIf(Val(Val(Replace(Replace(myRow4.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - row!cgstamo) <> 0, Format(Val(Replace(Replace(myRow4.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Val(row!cgstamo), currencyFormat), "- ")
                    myRow4.Cells("sgst").Value = IIf(Val(Val(Replace(Replace(myRow4.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - row!sgstamo) <> 0, Format(Val(Replace(Replace(myRow4.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Val(row!sgstamo), currencyFormat), "- ")
                    myRow4.Cells("cess").Value = IIf(Val(Replace(Replace(myRow4.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(row!cess + row!adcess) <> 0, Format(Val(Replace(Replace(myRow4.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(row!cess + row!adcess), currencyFormat), "- ")


                    ' The header totals receive the same signed values as the detail cells, so
                    ' they net out the non-5 lines.
                    tigst = tigst - row!igstamo
                    tcgst = tcgst - row!cgstamo
                    tsgst = tsgst - row!sgstamo
                    ttlcess = ttlcess - (row!cess + row!adcess)
                    If j Mod 2 <> 0 Then
                        myRow4.DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    ttaxable = ttaxable - Val(row!taxable)
                    row!prt = "YES"
                    myRow4.Cells("typ").Value = "hsn2itembill"
                    myRow4 = Nothing
                End If
                ' oldbill holds the previous row's trimmed voucher and drives the merge test on
                ' the next pass.
                oldbill = Trim(row("voucher") & String.Empty)
            Next
            ' Unlike the detail rows, the header amount includes cess. For example, taxable 1000,
            ' IGST 180 and cess 10 give 1190.
            With DGVN.Rows(0)
                .Cells("amount").Value = Format(ttaxable + tigst + tcgst + tsgst + ttlcess, currencyFormat)
                .Cells("taxable").Value = Format(ttaxable, currencyFormat)
                .Cells("igst").Value = Format(tigst, currencyFormat)
                .Cells("cgst").Value = Format(tcgst, currencyFormat)
                .Cells("sgst").Value = Format(tsgst, currencyFormat)
                .Cells("cess").Value = Format(ttlcess, currencyFormat)
            End With
            ' Freezing row 0 keeps the total line in view while the detail rows scroll.
            DGVN.Rows(0).Frozen = True
        End If

        Finally
        ' This runs even when Open, the query or the loop throws, so the connection is closed and
        ' the form is usable again. The wait form and its shadow are also closed.
        sqlConnection1.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Focus moves to the grid whether or not any rows were loaded.
        DGVN.Focus()

    End Sub


End Class

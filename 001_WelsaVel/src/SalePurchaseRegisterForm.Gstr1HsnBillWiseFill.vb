' Builds a bill-wise breakdown for one item in the grid DGVN. Sale and return lines for myItemCode
' between myDateFrom and myDateTo are grouped per bill and rate. Consecutive lines of the same
' voucher merge into one grid row, with flag "9" lines added and all others subtracted. A red
' header row at index 0 takes the running totals and is frozen. Wait forms are shown and the form
' is disabled until the Finally block restores them.
Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports Ionic.Zip.ZipFile
Imports TaxProEWB.API
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Newtonsoft
Imports Google.Apis.Gmail.v1.Data
Imports System.Math

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assumes myItemCode, myItemName, myDateFrom, myDateTo and DataFrom are set before the call,
    ''' since all of them feed the query or the header row.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_GSTR1_HSN_Details_BillWise()
        Call Align_DGV_NewFormat_GSTR1_HSN_Detail_BillWise()
        ' Sets meAs to a mode tag and relabels the export button for this report.
        meAs = "gstr1HSNdetailbillwise"
        btnExpotOnly.Text = "HSN Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        Me.Enabled = False
        ' Clearing the grid first is what lets row 0 become the header row added below.
        DGVN.Rows.Clear()
        Dim sql, WhereTrue As String
        sql = String.Empty
        WhereTrue = String.Empty
        Dim txaccconn As New OleDbConnection
        txaccconn.ConnectionString = connectionString
        Try
        txaccconn.Open()
        ' The two queries differ only in how the type column is bracketed: the server text uses
        ' m.[type], the other uses [m.type].
        If DataFrom = "server" Then
            sql = "select 'NO' AS prt,m.unid,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,d.vcn,d.date,d.voucher,d.rate,i.code,i.billname,i.name,i.unit,m.[type] from dis as d,mdis as m,items as i where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R') and m.account='Y' and m.canc<>'Y' and d.code=? group by m.[type],d.flag,d.flg,i.code,i.billname,i.unit,i.name,d.vcn,d.date,d.voucher,d.rate,m.unid order by d.vcn"
        Else
            sql = "select 'NO' AS prt,m.unid,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,d.vcn,d.date,d.voucher,d.rate,i.code,i.billname,i.name,i.unit,m.type from dis as d,mdis as m,items as i where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R') and m.account='Y' and m.canc<>'Y' and d.code=? group by [m.type],d.flag,d.flg,i.code,i.billname,i.unit,i.name,d.vcn,d.date,d.voucher,d.rate,m.unid order by d.vcn"
        End If
        Dim cmd As New OleDbCommand
        cmd.Connection = txaccconn
        cmd.CommandText = sql
        ' OleDb binds ? placeholders by position, not by name, so these three adds must keep the
        ' order from-date, to-date, item code.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        cmd.Parameters.AddWithValue("@code", myItemCode)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "led")

        If ds.Tables("led").Rows.Count > 0 Then
            ' Assigning Nothing to a Double gives 0, so every total starts at zero.
            Dim totIGST As Double = Nothing
            Dim totCGST As Double = Nothing
            Dim totSGST As Double = Nothing
            Dim totCESS As Double = Nothing

            ' The header row is added before the loop so it stays at index 0 and can be filled
            ' with totals afterwards.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = myItemName & " Total"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With

            ' cnt counts only flag "9" rows, and its odd values colour rows purple; subtracted
            ' rows take the colour of the last count.
            Dim cnt As Integer = 0
            Dim tmpBot1 As String = String.Empty
            Dim itemCount As Double = Nothing
            Dim totTaxable As Double = Nothing

            For Each dtr As DataRow In ds.Tables("led").Rows

                ' A new grid row starts only when the voucher differs from the previous source
                ' row. Rows come ordered by vcn, so same-voucher lines merge only when they are
                ' adjacent.
                If tmpBot1 <> Trim(dtr!voucher & String.Empty) Then
                    DGVN.Rows.Add()
                End If

                ' Flag "9" rows add to the current grid row and totals; any other flag subtracts
                ' the same amounts.
                If dtr!flag = "9" Then
                    cnt += 1
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("vchType").Value = dtr!type
                        .Cells("voucher").Value = dtr!voucher
                        .Cells("unid").Value = dtr!unid
                        .Cells("ORDNO").Value = ""
                        .Cells("code").Value = dtr!code
                        .Cells("NAME").Value = dtr!vcn
                        .Cells("desc").Value = Format(Convert.ToDateTime(dtr!date), "dd-MM-yy")
                        ' The mth and yr cells receive the report's start and end dates, not parts
                        ' of the bill date.
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("uqc").Value = dtr!rate
                        ' Each cell re-reads its current text, strips thousands commas and adds
                        ' the new amount. For example, taxable 100 then 50 on one voucher yields
                        ' 150 in currencyFormat. A non-positive value writes "- " instead.
                        .Cells("tqty").Value = IIf(dtr!qty > 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(dtr!qty), "0.00"), "- ")
                        ' The per-row amount is taxable plus IGST, CGST and SGST; cess is not
                        ' included here.
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(dtr!taxable) + Val(dtr!igstamo) + Val(dtr!cgstamo) + Val(dtr!sgstamo)), currencyFormat)
                        .Cells("taxable").Value = IIf(dtr!taxable > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(dtr!taxable), currencyFormat), "- ")
                        .Cells("igst").Value = IIf(dtr!igstamo > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(dtr!igstamo), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(dtr!cgstamo > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(dtr!cgstamo), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(dtr!sgstamo > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(dtr!sgstamo), currencyFormat), "- ")
                        ' Cess and additional cess are summed into the single cess column.
                        .Cells("cess").Value = IIf(Val(dtr!cess + dtr!adcess) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) + Val(dtr!cess + dtr!adcess), currencyFormat), "- ")
                        If cnt Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        ' Marks the source row's prt field, which the query initialises to 'NO',
                        ' as "YES" in the local table.
                        dtr!prt = "YES"
                        .Cells("typ").Value = "hsnitembill"
                        ' Running totals are kept as numbers, separate from the formatted cells,
                        ' so the header does not depend on parsing grid text.
                        totTaxable += Val(dtr!taxable)
                        totIGST += dtr!igstamo
                        totCGST += dtr!cgstamo
                        totSGST += dtr!sgstamo
                        totCESS += dtr!cess + dtr!adcess

                        itemCount += 1
                    End With

                Else
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("vchType").Value = dtr!type
                        .Cells("voucher").Value = dtr!voucher
                        .Cells("unid").Value = dtr!unid
                        .Cells("ORDNO").Value = ""
                        .Cells("code").Value = dtr!code
                        .Cells("NAME").Value = dtr!vcn
                        .Cells("desc").Value = Format(Convert.ToDateTime(dtr!date), "dd-MM-yy")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        ' Mirrors the adding branch with subtraction: starting from an empty cell,
                        ' qty 5 gives "-5.00".
                        .Cells("tqty").Value = IIf(dtr!qty > 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(dtr!qty), "0.00"), "- ")
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(dtr!taxable) + Val(dtr!igstamo) + Val(dtr!cgstamo) + Val(dtr!sgstamo)), currencyFormat)
                        .Cells("taxable").Value = IIf(dtr!taxable > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(dtr!taxable), currencyFormat), "- ")
                        .Cells("igst").Value = IIf(dtr!igstamo > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(dtr!igstamo), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(dtr!cgstamo > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(dtr!cgstamo), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(dtr!sgstamo > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(dtr!sgstamo), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(dtr!cess + dtr!adcess) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) - Val(dtr!cess + dtr!adcess), currencyFormat), "- ")
                        ' Unlike the adding branch, cnt and itemCount are not changed here.
                        totIGST -= dtr!igstamo
                        totCGST -= dtr!cgstamo
                        totSGST -= dtr!sgstamo
                        totCESS -= dtr!cess + dtr!adcess
                        If cnt Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        totTaxable -= Val(dtr!taxable)
                        dtr!prt = "YES"
                        .Cells("typ").Value = "hsnitembill"
                    End With

                End If
                ' Remembers the trimmed voucher so the next source row can decide whether to merge
                ' into this grid row.
                tmpBot1 = Trim(dtr!voucher & String.Empty)
            Next
            With DGVN.Rows(0)
                ' The header amount adds cess to taxable and the three taxes. For example, taxable
                ' 150, IGST 27 and cess 0 gives 177.
                .Cells("amount").Value = Format(totTaxable + totIGST + totCGST + totSGST + totCESS, currencyFormat)
                .Cells("taxable").Value = Format(totTaxable, currencyFormat)
                .Cells("igst").Value = Format(totIGST, currencyFormat)
                .Cells("cgst").Value = Format(totCGST, currencyFormat)
                .Cells("sgst").Value = Format(totSGST, currencyFormat)
                .Cells("cess").Value = Format(totCESS, currencyFormat)
            End With
            ' Freezing row 0 keeps the totals visible while scrolling the bills.
            DGVN.Rows(0).Frozen = True
        End If
        Finally
        ' Runs whether or not the query throws, so the connection closes and the form is usable
        ' again. An exception still propagates and skips the focus call.
        txaccconn.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        DGVN.Focus()
    End Sub

End Class

' Builds the TCS summary grid for the form-level period from myDateFrom to myDateTo. It sets the
' title and period labels and right-aligns the header panel. It then reads posted, uncancelled
' type-P vouchers from mdis joined to ledgername into the form-level dtB2B table. Finally it
' appends one DGV row per record, marking each record printed and accumulating running totals.
Imports System.Data.OleDb
Imports Newtonsoft

Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    Public Sub TCS_Summary_fill()
        LblTitle.Text = "TCS SUMMARY"
        ' Only month numbers are compared, so 5 April to 20 June gives "April-June", while a
        ' January-to-January range across years shows one name.
        If Month(myDateFrom) <> Month(myDateTo) Then
            LblPeriod.Text = MonthName(Month(myDateFrom)) & "-" & MonthName(Month(myDateTo))
        Else
            LblPeriod.Text = MonthName(Month(myDateFrom))
        End If

        ' The panel width is the four label widths plus 30, and the panel sits 5 pixels in from
        ' the form's right edge.
        TableLayoutPanel1.Width = LblGstin.Width + LblYear.Width + LblPeriod.Width + LblCompname.Width + 30
        TableLayoutPanel1.Left = Me.Width - TableLayoutPanel1.Width - 5

        Dim COnG As New OleDbConnection
        COnG.ConnectionString = connectionString
        COnG.Open()
        Dim cmdG As OleDbCommand = New OleDbCommand


        ' Both queries fetch the same columns; only the quoting of the type column depends on
        ' DataFrom.
        If DataFrom = "server" Then
            cmdG.CommandText = "select 'NO' AS prt,m.unid,(m.amountt+m.amounte+m.amountp) as taxable,m.othamo1,m.[type],m.vcn,m.date,m.voucher,m.salun,l.lname,l.paradd,l.gstno,l.gsttype" & _
                " from mdis as m,ledgername as l where l.id=m.codep AND m.date>=? and m.date<=? AND m.[type]='P' and m.account='Y' and m.canc<>'Y' order by m.[type],m.date,m.vcn"
        Else
            cmdG.CommandText = "select 'NO' AS prt,m.unid,(m.amountt+m.amounte+m.amountp) as taxable,m.othamo1,m.type,m.vcn,m.date,m.voucher,m.salun,l.lname,l.paradd,l.gstno,l.gsttype" & _
                " from mdis as m,ledgername as l where l.id=m.codep AND m.date>=? and m.date<=? AND m.type='P' and m.account='Y' and m.canc<>'Y' order by m.type,m.date,m.vcn"
        End If


        cmdG.Connection = COnG
        ' OleDb binds ? placeholders by position, so the start date must be added before the end
        ' date. Both bounds are inclusive.
        cmdG.Parameters.AddWithValue("@df", myDateFrom)
        cmdG.Parameters.AddWithValue("@dt", myDateTo)
        Dim dagInvT As New OleDb.OleDbDataAdapter(cmdG)
        ' A fresh table replaces any rows from an earlier call.
        dtB2B = New DataTable
        dagInvT.Fill(dtB2B)

        Dim noti As Integer = 0
        Dim TotIGST As Double = 0
        Dim TotCGST As Double = 0
        Dim TotSGST As Double = 0
        Dim TotCess As Double = 0

        Dim Totamount As Double = 0.0
        Dim Tottaxable As Double = 0.0

        Dim cnt As Double = 0.0
        For Each invtRow As DataRow In dtB2B.Select("type='P'", "date,vcn,igstp,sgstp")
            DGV.Rows.Add()
            ' Each new row is the last row, so its cells start empty, and Val of an empty string
            ' gives 0.
            With DGV.Rows(DGV.Rows.Count - 1)

                .Cells("lname").Value = invtRow("lname")
                .Cells("pan").Value = invtRow("gstno")
                .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + Val(invtRow("taxable") & String.Empty), currencyFormat)
                ' Commas are stripped before Val, since Val("1,000") stops at the comma and gives
                ' 1. A non-positive taxable amount shows "- ".
                .Cells("taxable").Value = IIf(invtRow("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(invtRow("taxable")), currencyFormat), "- " & "")
                .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(invtRow("igstamo") & String.Empty), currencyFormat)
                .Cells("sgst").Value = Format(Val(.Cells("sgst").Value & String.Empty) + Val(invtRow("sgstamo") & String.Empty), currencyFormat)
                .Cells("cgst").Value = Format(Val(.Cells("cgst").Value & String.Empty) + Val(invtRow("cgstamo") & String.Empty), currencyFormat)

                .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(invtRow("igstamo")) + Val(invtRow("sgstamo")) + Val(invtRow("cgstamo"))), currencyFormat)
                .Cells("ntax").Value = IIf(Val(invtRow("cess") + invtRow("adcess")) > 0, Format(Val(invtRow("cess") + invtRow("adcess")), currencyFormat), "- " & "")
                If noti Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                ' The query selects prt as 'NO', so YES marks rows already placed in the grid.
                invtRow("prt") = "YES"
                .Cells("typ").Value = "gstr2b2b"
                ' Appending String.Empty makes a DBNull field read as 0 in Val.
                Totamount += Val(Val(invtRow("cash") & String.Empty) + Val(invtRow("final") & String.Empty) +
                        Val(invtRow("amtCard1") & String.Empty) + Val(invtRow("amtCard2") & String.Empty) +
                        Val(invtRow("amtCheque") & String.Empty))

                Tottaxable += Val(invtRow("taxable"))

                TotIGST += invtRow("igstamo")
                TotCGST += invtRow("cgstamo")
                TotSGST += invtRow("sgstamo")
                TotCess += invtRow("cess") + invtRow("adcess")
                cnt += 1

            End With

        Next

    End Sub

End Class

' Builds a quarterly tax computation in the form's DGVN grid from one grouped query over vouchers
' and ledgers in the chosen date range. The query returns debit and credit sums per ledger per
' quarter. The code then walks that in-memory table in three passes: sales ledgers (ordno starting
' J6), purchase ledgers (J5), and finally every row the first two passes did not mark. Each sales
' or purchase ledger takes its tax columns from the D1 ledger whose id is 100 higher in the same
' quarter, and a prt flag on each table row records what is already shown. Quarter, section and
' overall running totals feed the total, summary and net tax rows, so the passes must run in this
' order.
Imports System.Data.OleDb
Imports WelsaVel.CompanyModule

Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Rebuilds DGVN from scratch on each call. The set-up steps run before the Try, so the title,
    ''' the cleared grid and meAs change even when the query fails. Quarter numbers arrive from the
    ''' database as calendar quarters 1 to 4 and are relabelled on an April to March cycle.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_Quarterly()
        ' Set before the Try, so it changes even if the query later fails.
        meAs = "quarterly"
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Repaints the wait message now, because the query and the grid filling below run on the
        ' UI thread and hold up painting until they finish.
        pleasewaitform.Refresh()
        ' Blocks input to the form while the grid is rebuilt.
        Me.Enabled = False
        lblTitle.Text = "3. COMPUTATION QUARTERLY"
        Dim oledbcommand As OleDbCommand
        Dim dataAdapter As OleDbDataAdapter
        Dim dataset As dataset
        ' Cleared before the query runs, so a failed query leaves an empty grid, not the previous
        ' report.
        DGVN.Rows.Clear()
        Dim strSql As String = String.Empty
        Dim anothercondition As String = String.Empty
        Dim oraconnection As OleDbConnection = New OleDbConnection()
        oraconnection.ConnectionString = connectionString
        Try
        ' Opening inside the Try means a failed open still reaches the Finally below.
        oraconnection.Open()
        ' The two statements return the same columns and differ only in dialect: one form uses
        ' substring and DatePart(quarter, …), the other uses Mid and DatePart('q', …). In both,
        ' prt starts as 'NO' on every row, mth holds the calendar quarter (1 = Jan–Mar through 4 =
        ' Oct–Dec), and only ledger 170 and ledgers whose ordno starts with J6, J5 or D1 are kept.
        ' The join returns only ledgers that have vouchers in the range, and a sum can come back
        ' null.
        If DataFrom = "server" Then
            strSql = "select 'NO' as prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,DatePart(quarter,v.e_date) as mth,year(v.e_date) as yr from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=?  group by l.id,l.lname,l.ordno,DatePart(quarter,v.e_date),year(v.e_date) order by DatePart(quarter,v.e_date),year(v.e_date),l.lname"
        Else
            strSql = "select 'NO' as prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,DatePart('q',v.e_date) as mth,year(v.e_date) as yr from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=?  group by l.id,l.lname,l.ordno,DatePart('q',v.e_date),year(v.e_date) order by DatePart('q',v.e_date),year(v.e_date),l.lname"
        End If
        oledbcommand = New OleDbCommand
        With oledbcommand
            .Connection = oraconnection
            .CommandText = strSql
            ' OleDb binds ? placeholders by position, not by name, so the from-date must be added
            ' before the to-date. Both bounds are inclusive.
            .Parameters.AddWithValue("@df", myDateFrom)
            .Parameters.AddWithValue("@dt", myDateTo)
        End With
        dataAdapter = New OleDbDataAdapter(oledbcommand)
        dataset = New DataSet
        ' Later Select calls filter and sort this in-memory led table with DataColumn expression
        ' syntax (substring there is 1-based), whichever database produced the rows.
        dataAdapter.Fill(dataset, "led")
        ' With no rows nothing is added at all, not even headings, so the grid stays empty.
        If dataset.Tables("led").Rows.Count > 0 Then
            ' Hold the quarter and year of the previous row. Starting at 0 forces a quarter
            ' heading on the first row, since a quarter is never 0.
            Dim prim_mth, prim_yr As Integer
            prim_mth = 0
            prim_yr = 0
            Dim i, nry, r, ry As Double
            i = 0 'amount for ledger
            nry = 0 'tax for ledger
            r = 0 'return amount for ledger
            ry = 0 'return tax for ledger
            ' These quarter accumulators are printed and zeroed at each quarter break and after a
            ' section's last row, so they are back at zero when the next section starts.
            Dim G_Cr, G_Dr, R_G_Dr, Grnd_Total_Dr, R_G_Cr, Grnd_Total_Cr As Double
            G_Cr = 0 'amount of quarter
            G_Dr = 0 'tax of quarter
            R_G_Dr = 0 'return amount of quarter
            Grnd_Total_Dr = 0 'return tax of quarter
            R_G_Cr = 0 'net amount of quarter
            Grnd_Total_Cr = 0 'net tax of quarter

            ' Section totals across all quarters. They feed the section total row, the summary
            ' rows and the final net tax, and the leftover pass adds more tax to the Sale_ values.
            Dim Sale_Amt, Sale_Tax, Sale_RAmt, Sale_RTax, Sale_NAmt, Sale_NTax As Double
            Sale_Amt = 0
            Sale_Tax = 0
            Sale_RAmt = 0
            Sale_RTax = 0
            Sale_NAmt = 0
            Sale_NTax = 0
            Dim Pur_Amt, Pur_Tax, Pur_RAmt, Pur_RTax, Pur_NAmt, Pur_NTax As Double
            Pur_Amt = 0
            Pur_Tax = 0
            Pur_RAmt = 0
            Pur_RTax = 0
            Pur_NAmt = 0
            Pur_NTax = 0
            'vat ledger report start 
            DGVN.Rows.Add()
            ' Each Rows.Add is followed by a With on the row at Count - 1. Marker rows put their
            ' kind (head, head1, total, gtotal, stotal, blank) in both typ and ORDNO, while ledger
            ' rows carry the ledger id in ORDNO and ledgerq in typ.
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sales"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With
            Dim cont As Integer = 0
            ' Sales pass. Sorting by yr then mth puts an April to March year in order: for April
            ' 2023 to March 2024 the quarters come as 2023/2, 2023/3, 2023/4, 2024/1. Setting prt
            ' to YES keeps each row out of the leftover pass.
            For Each myRow As DataRow In dataset.Tables("led").Select("substring(ordno,1,2)='J6'", "yr,mth")
                myRow("prt") = "YES"
                ' A change of quarter or year closes the previous quarter and opens a heading for
                ' the new one.
                If prim_mth <> myRow("mth") Or prim_yr <> myRow("yr") Then
                    If cont > 0 Then ' Quarter total print
                        ' The quarter total shows the six accumulators, with a dash for any that
                        ' is zero, then zeroes them so the next quarter starts from nothing.
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "total"
                            .Cells("ORDNO").Value = "total"
                            .Cells("NAME").Value = "Output Totals of Quarter"
                            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                            .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells("amount").Value = IIf((G_Cr <> 0), Format(CDbl(G_Cr), currencyFormat), "- ")
                            .Cells("tax").Value = IIf(G_Dr <> 0, Format(CDbl(G_Dr), currencyFormat), "- ")
                            .Cells("ramount").Value = IIf(R_G_Dr <> 0, Format(CDbl(R_G_Dr), currencyFormat), "- ")
                            .Cells("rtax").Value = IIf(Grnd_Total_Dr <> 0, Format(CDbl(Grnd_Total_Dr), currencyFormat), "- ")
                            .Cells("namount").Value = IIf(R_G_Cr <> 0, Format(CDbl(R_G_Cr), currencyFormat), "- ")
                            .Cells("ntax").Value = IIf(Grnd_Total_Cr <> 0, Format(CDbl(Grnd_Total_Cr), currencyFormat), "- ")

                            G_Cr = 0
                            G_Dr = 0
                            R_G_Dr = 0
                            Grnd_Total_Dr = 0
                            R_G_Cr = 0
                            Grnd_Total_Cr = 0
                        End With
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "blank"
                            .Cells("ORDNO").Value = "blank"
                        End With
                    End If
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "head1"
                        .Cells("ORDNO").Value = "head1"
                        ' Maps calendar quarters to April–March labels: 2 gives I (April–June), 3
                        ' gives II, 4 gives III, and 1 gives IV (Jan.–Mar.). The year shown is the
                        ' row's calendar year, so Jan.–Mar. 2024 reads as the fourth quarter with
                        ' 2024. Any other value gives an empty label.
                        .Cells("NAME").Value = "  " & IIf(myRow("mth") = 2, "I (First) Quarter April-June " & myRow("yr"), IIf(myRow("mth") = 3, "II (Second) Quarter July-Sep. " & myRow("yr"), IIf(myRow("mth") = 4, "III (Third) Quarter Oct.-Dec. " & myRow("yr"), IIf(myRow("mth") = 1, "IV (Fourth) Quarter Jan.-Mar. " & myRow("yr"), ""))))
                        .Cells("NAME").Style.ForeColor = Color.DarkRed
                    End With
                End If
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = myRow("id")
                    .Cells("NAME").Value = "     " & myRow("lname")
                    .Cells("mth").Value = myRow("mth")
                    .Cells("yr").Value = myRow("yr")
                    ' For sales ledgers the debit sum is the return amount (r) and the credit sum
                    ' is the sale amount (i). A DBNull sum shows a dash and adds nothing. A zero
                    ' or negative sum also shows a dash but is still added to the running values
                    ' and totals.
                    If Not IsDBNull(myRow("debitd")) Then
                        .Cells("ramount").Value = IIf(myRow("debitd") > 0, Format(myRow("debitd"), currencyFormat), "- ")
                        r = myRow("debitd")
                        R_G_Dr += myRow("debitd")
                        Sale_RAmt += myRow("debitd")
                    Else
                        .Cells("ramount").Value = "- "
                    End If
                    If Not IsDBNull(myRow("creditd")) Then
                        .Cells("amount").Value = IIf(myRow("creditd") > 0, Format(myRow("creditd"), currencyFormat), "- ")
                        i = myRow("creditd")

                        G_Cr += myRow("creditd")
                        Sale_Amt += myRow("creditd")
                    Else
                        .Cells("amount").Value = "- "
                    End If

                    ' Pairs the ledger with the D1 row whose id is this id plus 100 in the same yr
                    ' and mth; for example, sales ledger 250 takes its tax from ledger 350. The id
                    ' is compared as text. Setting prt to YES on the match keeps it out of the
                    ' leftover pass. With no match, the tax cells stay unset until the check
                    ' below.
                    For Each myRow1 As DataRow In dataset.Tables("led").Select("id='" & Val(myRow("id")) + 100 & "' and substring(ordno,1,2)='D1' AND yr=" & myRow("yr") & "  and mth=" & myRow("mth"), "yr,mth")
                        myRow1("prt") = "YES"
                        ' On the sales side the tax ledger's credit is output tax (nry) and its
                        ' debit is tax on returns (ry).
                        If Not IsDBNull(myRow1("debitd")) Then
                            .Cells("rtax").Value = IIf(myRow1("debitd") > 0, Format(myRow1("debitd"), currencyFormat), "- ")
                            ry = myRow1("debitd")
                            Grnd_Total_Dr += myRow1("debitd")
                            Sale_RTax += myRow1("debitd")
                        Else
                            .Cells("rtax").Value = "- "
                        End If
                        If Not IsDBNull(myRow1("creditd")) Then
                            .Cells("tax").Value = IIf(myRow1("creditd") > 0, Format(myRow1("creditd"), currencyFormat), "- ")
                            nry = myRow1("creditd")
                            G_Dr += myRow1("creditd")
                            Sale_Tax += myRow1("creditd")
                        Else
                            .Cells("tax").Value = "- "
                        End If
                    Next

                    ' Covers a missing tax row, or one whose two sums are zero, so both tax cells
                    ' show a dash instead of staying empty.
                    If ry = 0 And nry = 0 Then
                        .Cells("tax").Value = "- "
                        .Cells("rtax").Value = "- "
                    End If
                    '----Subs
                    .Cells("namount").Value = Format(i - r, currencyFormat)
                    ' ntax is tax minus return tax, shown as a dash when zero, while namount above
                    ' is formatted even at zero. Example: credit 10,000, debit 1,000, tax credit
                    ' 500 and tax debit 50 give namount 9,000 and ntax 450. Those nets then go
                    ' into the quarter and section totals.
                    .Cells("ntax").Value = IIf(nry - ry <> 0, Format(nry - ry, currencyFormat), "- ")
                    R_G_Cr += i - r
                    Grnd_Total_Cr += nry - ry
                    Sale_NAmt += i - r
                    Sale_NTax += nry - ry

                    .Cells("typ").Value = "ledgerq"
                    ' Per-ledger values are zeroed so the next ledger, and its no-tax-row check,
                    ' starts clean.
                    i = 0
                    nry = 0
                    r = 0
                    ry = 0
                End With
                ' Writes the last quarter's total after the final sales row, since no later
                ' quarter change will trigger it. The count is recomputed on each pass, but
                ' setting prt does not affect this filter, so the count stays the same. With no J6
                ' rows the loop never runs and no quarter total appears.
                If cont = dataset.Tables("led").Select("substring(ordno,1,2)='J6'", "yr,mth").Count - 1 Then
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "total"
                        .Cells("ORDNO").Value = "total"
                        .Cells("NAME").Value = "Output Totals of Quarter"
                        .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                        .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells("amount").Value = IIf((G_Cr <> 0), Format(CDbl(G_Cr), currencyFormat), "- ")
                        .Cells("tax").Value = IIf(G_Dr <> 0, Format(CDbl(G_Dr), currencyFormat), "- ")
                        .Cells("ramount").Value = IIf(R_G_Dr <> 0, Format(CDbl(R_G_Dr), currencyFormat), "- ")
                        .Cells("rtax").Value = IIf(Grnd_Total_Dr <> 0, Format(CDbl(Grnd_Total_Dr), currencyFormat), "- ")
                        .Cells("namount").Value = IIf(R_G_Cr <> 0, Format(CDbl(R_G_Cr), currencyFormat), "- ")
                        .Cells("ntax").Value = IIf(Grnd_Total_Cr <> 0, Format(CDbl(Grnd_Total_Cr), currencyFormat), "- ")

                        G_Cr = 0
                        G_Dr = 0
                        R_G_Dr = 0
                        Grnd_Total_Dr = 0
                        R_G_Cr = 0
                        Grnd_Total_Cr = 0
                    End With
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "blank"
                        .Cells("ORDNO").Value = "blank"
                    End With
                End If
                ' Remembers this row's quarter for the break test on the next row.
                prim_mth = myRow("mth")
                prim_yr = myRow("yr")
                cont += 1
            Next
            ' Section totals follow the same rule as quarter totals: a dash for zero, otherwise
            ' the formatted sum over every quarter in the range.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .Cells("NAME").Value = "Output Totals of Sales"
                .DefaultCellStyle.ForeColor = Color.DarkMagenta
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells("amount").Value = IIf(Sale_Amt <> 0, Format(CDbl(Sale_Amt), currencyFormat), "- ")
                .Cells("tax").Value = IIf(Sale_Tax <> 0, Format(CDbl(Sale_Tax), currencyFormat), "- ")
                .Cells("ramount").Value = IIf(Sale_RAmt <> 0, Format(CDbl(Sale_RAmt), currencyFormat), "- ")
                .Cells("rtax").Value = IIf(Sale_RTax <> 0, Format(CDbl(Sale_RTax), currencyFormat), "- ")
                .Cells("namount").Value = IIf(Sale_NAmt <> 0, Format(CDbl(Sale_NAmt), currencyFormat), "- ")
                .Cells("ntax").Value = IIf(Sale_NTax <> 0, Format(CDbl(Sale_NTax), currencyFormat), "- ")
            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
            End With
            'vat ledger report stop

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Purchase"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With

            'vat ledger report start 
            prim_mth = 0
            ' Resetting the previous-quarter marker and cont lets the first purchase row open a
            ' new heading without writing a stray quarter total. The quarter accumulators are
            ' already zero after the last sales total.
            prim_yr = 0
            cont = 0
            ' Purchase pass. The layout is the same as sales, but debit and credit play opposite
            ' roles.
            For Each myRow As DataRow In dataset.Tables("led").Select("substring(ordno,1,2)='J5'", "yr,mth")
                myRow("prt") = "YES"
                If prim_mth <> myRow("mth") Or prim_yr <> myRow("yr") Then
                    If cont > 0 Then ' Quarter total print
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "total"
                            .Cells("ORDNO").Value = "total"
                            .Cells("NAME").Value = "Input Totals of Quarter"
                            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                            .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells("amount").Value = IIf((G_Cr <> 0), Format(CDbl(G_Cr), currencyFormat), "- ")
                            .Cells("tax").Value = IIf(G_Dr <> 0, Format(CDbl(G_Dr), currencyFormat), "- ")
                            .Cells("ramount").Value = IIf(R_G_Dr <> 0, Format(CDbl(R_G_Dr), currencyFormat), "- ")
                            .Cells("rtax").Value = IIf(Grnd_Total_Dr <> 0, Format(CDbl(Grnd_Total_Dr), currencyFormat), "- ")
                            .Cells("namount").Value = IIf(R_G_Cr <> 0, Format(CDbl(R_G_Cr), currencyFormat), "- ")
                            .Cells("ntax").Value = IIf(Grnd_Total_Cr <> 0, Format(CDbl(Grnd_Total_Cr), currencyFormat), "- ")

                            G_Cr = 0
                            G_Dr = 0
                            R_G_Dr = 0
                            Grnd_Total_Dr = 0
                            R_G_Cr = 0
                            Grnd_Total_Cr = 0
                        End With
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "blank"
                            .Cells("ORDNO").Value = "blank"
                        End With
                    End If
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "head1"
                        .Cells("ORDNO").Value = "head1"
                        .Cells("NAME").Value = "  " & IIf(myRow("mth") = 2, "I (First) Quarter April-June " & myRow("yr"), IIf(myRow("mth") = 3, "II (Second) Quarter July-Sep. " & myRow("yr"), IIf(myRow("mth") = 4, "III (Third) Quarter Oct.-Dec. " & myRow("yr"), IIf(myRow("mth") = 1, "IV (Fourth) Quarter Jan.-Mar. " & myRow("yr"), ""))))
                        .Cells("NAME").Style.ForeColor = Color.DarkRed
                    End With
                End If
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = myRow("id")
                    .Cells("NAME").Value = "     " & myRow("lname")
                    .Cells("mth").Value = myRow("mth")
                    .Cells("yr").Value = myRow("yr")
                    ' For purchase ledgers the debit sum is the purchase amount (i) and the credit
                    ' sum is the return amount (r), the reverse of sales.
                    If Not IsDBNull(myRow("debitd")) Then
                        .Cells("amount").Value = IIf(myRow("debitd") > 0, Format(myRow("debitd"), currencyFormat), "- ")
                        i = myRow("debitd")
                        G_Cr += myRow("debitd")
                        Pur_Amt += myRow("debitd")
                    Else
                        .Cells("amount").Value = "- "
                    End If
                    If Not IsDBNull(myRow("creditd")) Then
                        .Cells("ramount").Value = IIf(myRow("creditd") > 0, Format(myRow("creditd"), currencyFormat), "- ")
                        r = myRow("creditd")

                        R_G_Dr += myRow("creditd")
                        Pur_RAmt += myRow("creditd")
                    Else
                        .Cells("ramount").Value = "- "
                    End If

                    For Each myRow1 As DataRow In dataset.Tables("led").Select("id='" & Val(myRow("id")) + 100 & "' and substring(ordno,1,2)='D1' AND yr=" & myRow("yr") & "  and mth=" & myRow("mth"), "yr,mth")
                        myRow1("prt") = "YES"
                        ' On the purchase side the tax ledger's debit is input tax (nry) and its
                        ' credit is tax on returns (ry), again the reverse of sales.
                        If Not IsDBNull(myRow1("debitd")) Then
                            .Cells("tax").Value = IIf(myRow1("debitd") > 0, Format(myRow1("debitd"), currencyFormat), "- ")
                            nry = myRow1("debitd")
                            G_Dr += myRow1("debitd")
                            Pur_Tax += myRow1("debitd")
                        Else
                            .Cells("tax").Value = "- "
                        End If
                        If Not IsDBNull(myRow1("creditd")) Then
                            .Cells("rtax").Value = IIf(myRow1("creditd") > 0, Format(myRow1("creditd"), currencyFormat), "- ")
                            ry = myRow1("creditd")
                            Grnd_Total_Dr += myRow1("creditd")
                            Pur_RTax += myRow1("creditd")
                        Else
                            .Cells("rtax").Value = "- "
                        End If
                    Next

                    If ry = 0 And nry = 0 Then
                        .Cells("tax").Value = "- "
                        .Cells("rtax").Value = "- "
                    End If
                    '----Subs
                    .Cells("namount").Value = Format(i - r, currencyFormat)
                    .Cells("ntax").Value = IIf(nry - ry <> 0, Format(nry - ry, currencyFormat), "- ")
                    R_G_Cr += i - r
                    Grnd_Total_Cr += nry - ry
                    Pur_NAmt += i - r
                    Pur_NTax += nry - ry

                    .Cells("typ").Value = "ledgerq"
                    i = 0
                    nry = 0
                    r = 0
                    ry = 0
                End With
                ' Closes the last purchase quarter, as the sales pass does.
                If cont = dataset.Tables("led").Select("substring(ordno,1,2)='J5'", "yr,mth").Count - 1 Then
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "total"
                        .Cells("ORDNO").Value = "total"
                        .Cells("NAME").Value = "Input Totals of Quarter"
                        .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                        .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells("amount").Value = IIf((G_Cr <> 0), Format(CDbl(G_Cr), currencyFormat), "- ")
                        .Cells("tax").Value = IIf(G_Dr <> 0, Format(CDbl(G_Dr), currencyFormat), "- ")
                        .Cells("ramount").Value = IIf(R_G_Dr <> 0, Format(CDbl(R_G_Dr), currencyFormat), "- ")
                        .Cells("rtax").Value = IIf(Grnd_Total_Dr <> 0, Format(CDbl(Grnd_Total_Dr), currencyFormat), "- ")
                        .Cells("namount").Value = IIf(R_G_Cr <> 0, Format(CDbl(R_G_Cr), currencyFormat), "- ")
                        .Cells("ntax").Value = IIf(Grnd_Total_Cr <> 0, Format(CDbl(Grnd_Total_Cr), currencyFormat), "- ")

                        G_Cr = 0
                        G_Dr = 0
                        R_G_Dr = 0
                        Grnd_Total_Dr = 0
                        R_G_Cr = 0
                        Grnd_Total_Cr = 0
                    End With
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "blank"
                        .Cells("ORDNO").Value = "blank"
                    End With
                End If
                prim_mth = myRow("mth")
                prim_yr = myRow("yr")
                cont += 1
            Next
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .Cells("NAME").Value = "Input Totals of Purchase"
                .DefaultCellStyle.ForeColor = Color.DarkMagenta
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells("amount").Value = IIf((Pur_Amt <> 0), Format(CDbl(Pur_Amt), currencyFormat), "- ")
                .Cells("tax").Value = IIf(Pur_Tax <> 0, Format(CDbl(Pur_Tax), currencyFormat), "- ")
                .Cells("ramount").Value = IIf(Pur_RAmt <> 0, Format(CDbl(Pur_RAmt), currencyFormat), "- ")
                .Cells("rtax").Value = IIf(Pur_RTax <> 0, Format(CDbl(Pur_RTax), currencyFormat), "- ")
                .Cells("namount").Value = IIf(Pur_NAmt <> 0, Format(CDbl(Pur_NAmt), currencyFormat), "- ")
                .Cells("ntax").Value = IIf(Pur_NTax <> 0, Format(CDbl(Pur_NTax), currencyFormat), "- ")

            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
                .Height = 40
            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sale & Purchase Summery"
                .Cells("NAME").Style.ForeColor = Color.DarkSlateBlue
            End With
            'vat ledger report stop
            DGVN.Rows.Add()
            ' These summary rows show the section totals as they stand at this point. Tax added by
            ' the leftover pass below is not in them but is counted in the net tax at the end.
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "stotal"
                .Cells("ORDNO").Value = "stotal"
                .Cells("NAME").Value = "     Output Totals from Sales"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf(Sale_Amt <> 0, Format(CDbl(Sale_Amt), currencyFormat), "- ")
                .Cells("tax").Value = IIf(Sale_Tax <> 0, Format(CDbl(Sale_Tax), currencyFormat), "- ")
                .Cells("ramount").Value = IIf(Sale_RAmt <> 0, Format(CDbl(Sale_RAmt), currencyFormat), "- ")
                .Cells("rtax").Value = IIf(Sale_RTax <> 0, Format(CDbl(Sale_RTax), currencyFormat), "- ")
                .Cells("namount").Value = IIf(Sale_NAmt <> 0, Format(CDbl(Sale_NAmt), currencyFormat), "- ")
                .Cells("ntax").Value = IIf(Sale_NTax <> 0, Format(CDbl(Sale_NTax), currencyFormat), "- ")
            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "stotal"
                .Cells("ORDNO").Value = "stotal"
                .Cells("NAME").Value = "     Input Totals from Purchase"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf((Pur_Amt <> 0), Format(CDbl(Pur_Amt), currencyFormat), "- ")
                .Cells("tax").Value = IIf(Pur_Tax <> 0, Format(CDbl(Pur_Tax), currencyFormat), "- ")
                .Cells("ramount").Value = IIf(Pur_RAmt <> 0, Format(CDbl(Pur_RAmt), currencyFormat), "- ")
                .Cells("rtax").Value = IIf(Pur_RTax <> 0, Format(CDbl(Pur_RTax), currencyFormat), "- ")
                .Cells("namount").Value = IIf(Pur_NAmt <> 0, Format(CDbl(Pur_NAmt), currencyFormat), "- ")
                .Cells("ntax").Value = IIf(Pur_NTax <> 0, Format(CDbl(Pur_NTax), currencyFormat), "- ")
            End With

            ' Leftover pass: rows the earlier passes did not mark, such as ledger 170 and D1 rows
            ' that no J6 or J5 ledger paired with in that quarter. They are listed by name with
            ' the quarter in the label. Their sums count only as tax: a positive debit shows with
            ' (-) and adds to sales return tax, and a positive credit shows with (+) and adds to
            ' sales tax. When both are positive the cell shows the credit, but both go into the
            ' totals.
            For Each myRow As DataRow In dataset.Tables("led").Select("prt='NO'", "lname")
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = myRow("id")
                    .Cells("NAME").Value = "     " & myRow("lname") & " IN " & IIf(myRow("mth") = 2, "I (First) Quarter April-June " & myRow("yr"), IIf(myRow("mth") = 3, "II (Second) Quarter July-Sep. " & myRow("yr"), IIf(myRow("mth") = 4, "III (Third) Quarter Oct.-Dec. " & myRow("yr"), IIf(myRow("mth") = 1, "IV (Fourth) Quarter Jan.-Mar. " & myRow("yr"), ""))))
                    .Cells("mth").Value = myRow("mth")
                    .Cells("yr").Value = myRow("yr")
                    .Cells("ramount").Value = "- "
                    .Cells("amount").Value = "- "
                    myRow("prt") = "YES"
                    If Not IsDBNull(myRow("debitd")) Then
                        ' Only a positive sum counts; a zero or negative debit is neither shown
                        ' nor added.
                        If Val(myRow("debitd")) > 0 Then
                            .Cells("ntax").Value = IIf(myRow("debitd") > 0, Format(myRow("debitd"), currencyFormat), "- ") & "(-)" 'VATAC
                            ry = myRow("debitd")
                            Grnd_Total_Dr += myRow("debitd")
                            Sale_RTax += myRow("debitd")
                        End If
                    Else
                        .Cells("ntax").Value = "- "
                    End If
                    If Not IsDBNull(myRow("creditd")) Then
                        If Val(myRow("creditd")) > 0 Then
                            .Cells("ntax").Value = IIf(myRow("creditd") > 0, Format(myRow("creditd"), currencyFormat), "- ") & "(+)"  'VATAC
                            nry = myRow("creditd")
                            G_Dr += myRow("creditd")
                            Sale_Tax += myRow("creditd")
                        End If
                    End If
                    ' i and r are still zero here, so only the tax side moves Sale_NTax, as credit
                    ' minus debit. For example, a leftover debit of 200 lowers it by 200.
                    R_G_Cr += i - r
                    Grnd_Total_Cr += nry - ry
                    Sale_NAmt += i - r
                    Sale_NTax += nry - ry

                    .Cells("typ").Value = "ledgerq"
                    i = 0
                    nry = 0
                    r = 0
                    ry = 0
                End With
                cont += 1
            Next

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
                .Height = 40
            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                Dim Net_Tax As Double
                ' Net tax is sales net tax, including the leftover rows, minus purchase net tax.
                ' Example: 450 − 300 = 150, which shows with the payable caption. Zero shows a
                ' dash, and a negative result shows the figure with an empty caption.
                Net_Tax = Sale_NTax - Pur_NTax
                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Height = 40
                ' The net tax row alone is drawn taller, in 16-point bold Arial.
                .DefaultCellStyle.Font = New Drawing.Font("Arial", 16, FontStyle.Bold)
                .Cells("ntax").Value = IIf((Net_Tax <> 0), Format(CDbl(Net_Tax), currencyFormat), "- ")
                If Net_Tax > 0 Then
                    .Cells("NAME").Value = "         Net Tax Payable Is"
                End If
            End With
        End If
        Finally
        ' These steps run even when an exception escapes above. They re-enable the form and close
        ' the wait screens opened at the start.
        oraconnection.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Runs only when no exception escaped, because the Try has no Catch. After a failure the
        ' Finally runs and the exception then passes to the caller.
        DGVN.Focus()
    End Sub
End Class

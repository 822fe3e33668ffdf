' Builds a monthly tax computation in the DGVN grid from voucher sums grouped per ledger and
' calendar month. A single query fetches ledger 170 and every ledger whose ordno starts with J6,
' J5 or D1. J6 ledgers form the Sales section and J5 ledgers the Purchase section, and each is
' paired with the D1 ledger whose id is 100 higher in the same month to supply its tax figures.
' The in-memory prt column marks each fetched row once it has been shown, so a later summary can
' list what neither section used. Sums move from ledger rows to month totals, then to section
' totals, then to one net payable figure.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports NCalc.Domain
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Net.Http
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports MimeKit

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are appended in a fixed order: Sales heading, per-month blocks, Sales grand total, the
    ''' same for Purchase, then a summary, leftover rows and the net figure. Later rows reuse sums
    ''' built by earlier loops, so sections cannot be reordered without moving their accumulators.
    ''' The typ cell says what kind each row is, and non-ledger rows repeat it in ORDNO. Ledger rows
    ''' instead carry the ledger id in ORDNO and their month and year in their own cells.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat()
        meAs = "monthly"
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Refresh paints the message now, because the building loop below keeps the UI thread busy
        ' and the wait form would not repaint until it ends.
        pleasewaitform.Refresh()
        ' Input stays blocked while rows are built; the form is enabled again at the end of the
        ' method, or when loading fails.
        Me.Enabled = False

        lblTitle.Text = "5. COMPUTATION MONTHLY"
        ' Each call rebuilds the grid from scratch; if the query returns no rows nothing is added
        ' afterwards and the grid stays empty.
        DGVN.Rows.Clear()
        Dim Sql11 As String = String.Empty

        Dim Sql22 As String = String.Empty

        Dim connection6 As New System.Data.OleDb.OleDbConnection
        connection6.ConnectionString = CompanyModule.connectionString
        ' Exceptions from opening, querying or building rows are not caught here. The Finally
        ' block still closes the connection and restores the form, then the exception reaches the
        ' caller and the focus call after End Try is skipped.
        Try
        connection6.Open()

        ' The two statements differ only in the string function: substring for the server backend,
        ' mid otherwise. Each returns one row per ledger and month with summed debit and credit,
        ' plus a constant prt column of 'NO' used later as a shown-or-not flag.
        If DataFrom = "server" Then
            Sql11 = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,month(v.e_date) as mth,year(v.e_date) as yr from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=?  group by l.id,l.lname,l.ordno,month(v.e_date),year(v.e_date) order by month(v.e_date),year(v.e_date),l.lname"
        Else
            Sql11 = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,month(v.e_date) as mth,year(v.e_date) as yr from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=?  group by l.id,l.lname,l.ordno,month(v.e_date),year(v.e_date) order by month(v.e_date),year(v.e_date),l.lname"
        End If
        Dim cmd As New System.Data.OleDb.OleDbCommand
        cmd.Connection = connection6
        cmd.CommandText = Sql11
        ' OleDb binds the ? placeholders by position, not by name, so the from date must be added
        ' before the to date; both bounds are inclusive.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim adp11 As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        ' prt is an ordinary column in the filled table, so the loops below can overwrite it and
        ' later Select filters see the new value.
        adp11.Fill(ds, "led")

        If ds.Tables("led").Rows.Count > 0 Then
            ' MTH and YRD hold the month and year of the previously shown row; starting at 0
            ' guarantees the first row opens a month heading.
            Dim MTH As Integer = 0
            Dim YRD As Integer = 0
            ' Per-row scratch values: debitd and creditd hold the main ledger's sums, and debit
            ' and credit hold tax-row sums, though which column lands in which variable differs
            ' between the Sales and Purchase loops. They are reset to zero after every row because
            ' they are only assigned when a column is not null, and a stale value would otherwise
            ' leak into the next row's net figures.
            Dim debitd As Double = 0.0
            Dim creditd As Double = 0.0
            Dim debit As Double = 0.0
            Dim credit As Double = 0.0
            ' tot_* are the current month's totals within a section and are cleared each time a
            ' month total row is written; gtot_* gather the Sales section and the leftover rows
            ' for the whole period.
            Dim tot_debit As Double = 0
            Dim tot_credit As Double = 0.0
            Dim tot_debita As Double = 0
            Dim tot_credita As Double = 0.0
            Dim gtot_debit As Double = 0.0
            Dim gtot_credit As Double = 0.0
            Dim linkdebit As Double = 0.0
            Dim linkcredit As Double = 0.0

            '//////////////SALES 
            Dim stot_netd As Double = 0
            Dim stot_netc As Double = 0
            Dim stot_rtaxd As Double = 0
            Dim stot_rtaxc As Double = 0

            Dim tot_rtaxd As Double = 0
            Dim tot_rtaxc As Double = 0

            Dim tot_rtaxda As Double = 0
            Dim tot_rtaxca As Double = 0

            Dim tot_netd As Double = 0
            Dim tot_netc As Double = 0

            Dim tot_netda As Double = 0
            Dim tot_netca As Double = 0

            Dim gtot_rtaxd As Double = 0.0
            Dim gtot_rtaxc As Double = 0.0


            Dim gtot_netd As Double = 0.0
            Dim gtot_netc As Double = 0.0

            '/////////////PURCHASE 
            Dim pstot_netd As Double = 0
            Dim pstot_netc As Double = 0
            Dim pstot_rtaxd As Double = 0
            Dim pstot_rtaxc As Double = 0

            Dim ptot_rtaxd As Double = 0
            Dim ptot_rtaxc As Double = 0

            Dim ptot_rtaxda As Double = 0
            Dim ptot_rtaxca As Double = 0

            Dim ptot_netd As Double = 0
            Dim ptot_netc As Double = 0


            Dim ptot_netda As Double = 0
            Dim ptot_netca As Double = 0

            ' ptot_* gather the Purchase section for the whole period and feed its grand total,
            ' the summary and the final net figure.
            Dim ptot_debita As Double = 0
            Dim ptot_credita As Double = 0

            Dim pgtot_rtaxd As Double = 0.0
            Dim pgtot_rtaxc As Double = 0.0


            Dim pgtot_netd As Double = 0.0
            Dim pgtot_netc As Double = 0.0

            Dim dtot_rtaxd As Double = 0.0
            Dim dtot_rtaxc As Double = 0.0


            Dim dtot_netd As Double = 0.0
            Dim dtot_netc As Double = 0.0


            DGVN.Rows.Add()
            Dim R As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R.Cells("typ").Value = "head"
            R.Cells("ORDNO").Value = "head"
            R.Cells("NAME").Value = "Sales"
            R.Cells("NAME").Style.ForeColor = Color.Red
            Dim cnt As Integer = 0
            ' The SQL orders by month before year, which would interleave years. This Select sorts
            ' by yr then mth, so all rows of one calendar month are contiguous and the change test
            ' below meets each month once. SUBSTRING in a DataTable filter is 1-based, as in the
            ' SQL.
            For Each dsRow1 As DataRow In ds.Tables("led").Select("substring(ordno,1,2)='J6'", "yr,mth")

                ' Marking the row shown keeps it out of the prt='NO' leftover list built after
                ' both sections.
                dsRow1("prt") = "YES"
                ' A change of month or year closes the previous month's block. When cnt is 0 there
                ' is no previous block, so only the new heading is written.
                If MTH <> dsRow1("mth") Or YRD <> dsRow1("yr") Then

                    If cnt > 0 Then
                        DGVN.Rows.Add()
                        Dim R69 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                        R69.Cells("typ").Value = "total"
                        R69.Cells("ORDNO").Value = "total"
                        R69.Cells("NAME").Value = "Output Totals of Month"
                        R69.DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                        R69.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        R69.Cells("amount").Value = IIf(tot_debit <> 0, Format(tot_debit, setupmodule.currencyFormat), "- ")
                        R69.Cells("tax").Value = IIf(tot_rtaxd <> 0, Format(tot_rtaxd, setupmodule.currencyFormat), "- ")
                        R69.Cells("ramount").Value = IIf(tot_credit <> 0, Format(tot_credit, setupmodule.currencyFormat), "- ")
                        R69.Cells("rtax").Value = IIf(tot_rtaxc <> 0, Format(tot_rtaxc, setupmodule.currencyFormat), "- ")


                        R69.Cells("namount").Value = IIf(tot_netd <> 0, Format(tot_netd, setupmodule.currencyFormat), "- ")
                        R69.Cells("ntax").Value = IIf(tot_netc <> 0, Format(tot_netc, setupmodule.currencyFormat), "- ")
                        ' Resetting after the total row is written starts the new month's sums at
                        ' zero; the last month is closed by the separate check at the end of the
                        ' loop body.
                        tot_debit = 0.0
                        tot_rtaxd = 0
                        tot_credit = 0
                        tot_rtaxc = 0


                        tot_netd = 0
                        tot_netc = 0
                    End If


                    DGVN.Rows.Add()
                    Dim R7 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                    R7.Cells("typ").Value = "head1"
                    R7.Cells("ORDNO").Value = "head1"
                    R7.Cells("NAME").Value = "  " & MonthName(dsRow1("mth")) & ", " & dsRow1("yr")
                    R7.Cells("NAME").Style.ForeColor = Color.DarkRed
                End If


                ' One row per J6 ledger and month. For Sales the credit sum goes to the amount
                ' column and the debit sum to ramount. The monthly totals are crossed to match:
                ' tot_debit gathers credits and tot_credit gathers debits, so the month total row
                ' lines up with the ledger rows above it.
                DGVN.Rows.Add()
                Dim R8 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                R8.Cells("ORDNO").Value = dsRow1("id")
                R8.Cells("NAME").Value = "     " & dsRow1("lname")
                R8.Cells("mth").Value = dsRow1("mth")
                R8.Cells("yr").Value = dsRow1("yr")

                ' A null sum shows '- ' and leaves its variable at zero. A zero or negative sum
                ' also shows '- ', but it is still added to the totals.
                If Not IsDBNull(dsRow1("debitd")) Then
                    R8.Cells("ramount").Value = IIf(dsRow1("debitd") > 0, Format(dsRow1("debitd"), setupmodule.currencyFormat), "- ")
                    debitd = dsRow1("debitd")

                    '//////////// NEW SALES
                    tot_credit += dsRow1("debitd")
                    gtot_debit += dsRow1("debitd")
                Else
                    R8.Cells("ramount").Value = "- "
                End If
                If Not IsDBNull(dsRow1("creditd")) Then
                    R8.Cells("amount").Value = IIf(dsRow1("creditd") > 0, Format(dsRow1("creditd"), setupmodule.currencyFormat), "- ")
                    creditd = dsRow1("creditd")

                    '/////////// NEW SALE
                    tot_debit += dsRow1("creditd")

                    gtot_credit += dsRow1("creditd")
                Else
                    R8.Cells("amount").Value = "- "
                End If


                ' The tax ledger for a J6 ledger is the D1 ledger whose id is 100 higher, in the
                ' same month and year; for ledger id 12 the filter asks for id '112'. The query
                ' groups by ledger id, name, ordno, month and year, so this usually finds at most
                ' one row. When none exists, the tax cells stay empty until the check after the
                ' loop.
                For Each dsRow11 As DataRow In ds.Tables("led").Select("id='" & Val(dsRow1("id")) + 100 & "' and substring(ordno,1,2)='D1' AND yr=" & dsRow1("yr") & "  and mth=" & dsRow1("mth"), "yr,mth")
                    dsRow11("prt") = "YES"
                    ' On the Sales side the D1 debit is shown as rtax and its credit as tax,
                    ' following the same credit-first layout as the ledger amounts.
                    If Not IsDBNull(dsRow11("debitd")) Then
                        R8.Cells("rtax").Value = IIf(dsRow11("debitd") > 0, Format(dsRow11("debitd"), setupmodule.currencyFormat), "- ")
                        debit = dsRow11("debitd")

                        tot_rtaxc += dsRow11("debitd")
                        gtot_rtaxd += dsRow11("debitd")

                    Else
                        R8.Cells("rtax").Value = "- "
                    End If


                    If Not IsDBNull(dsRow11("creditd")) Then
                        R8.Cells("tax").Value = IIf(dsRow11("creditd") > 0, Format(dsRow11("creditd"), setupmodule.currencyFormat), "- ")
                        credit = dsRow11("creditd")

                        tot_rtaxd += dsRow11("creditd")
                        gtot_rtaxc += dsRow11("creditd")
                    Else
                        R8.Cells("tax").Value = "- "

                    End If

                Next
                ' Both zero means no D1 row was found, or its sums were null or zero, so both tax
                ' cells get '- ' rather than staying empty.
                If debit = 0 And credit = 0 Then
                    R8.Cells("tax").Value = "- "
                    R8.Cells("rtax").Value = "- "
                End If


                ' Net amount is credits minus debits and is always formatted, even when zero; net
                ' tax is the D1 credit minus its debit. Example: ledger 12 with credit 1000 and
                ' debit 200, paired with ledger 112 at credit 150 and debit 10, shows amount 1000,
                ' ramount 200, namount 800, tax 150, rtax 10 and ntax 140.
                R8.Cells("namount").Value = Format(creditd - debitd, setupmodule.currencyFormat)
                R8.Cells("ntax").Value = IIf((credit - debit) <> 0, Format(credit - debit, setupmodule.currencyFormat), "- ")

                tot_netd += creditd - debitd
                tot_netc += credit - debit

                ' At period level the names are crossed: gtot_netc holds the net amount and
                ' gtot_netd the net tax, and the grand total rows read them that way.
                gtot_netc += creditd - debitd
                gtot_netd += credit - debit

                R8.Cells("typ").Value = "ledger"
                creditd = 0.0
                credit = 0.0
                debitd = 0.0
                debit = 0.0
                R8 = Nothing
                ' Closes the final month: on the last J6 row its month total is written now,
                ' because no later row will trigger the change test. The Select runs again on each
                ' pass to get the count. With no J6 rows the loop never runs and the section has
                ' no month totals.
                If cnt = ds.Tables("led").Select("substring(ordno,1,2)='J6'", "yr,mth").Count - 1 Then
                    DGVN.Rows.Add()
                    Dim R69 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                    R69.Cells("typ").Value = "total"
                    R69.Cells("ORDNO").Value = "total"
                    R69.Cells("NAME").Value = "Output Totals of Month"
                    R69.DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                    R69.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    R69.Cells("amount").Value = IIf(tot_debit <> 0, Format(tot_debit, setupmodule.currencyFormat), "- ")
                    R69.Cells("tax").Value = IIf(tot_rtaxd <> 0, Format(tot_rtaxd, setupmodule.currencyFormat), "- ")
                    R69.Cells("ramount").Value = IIf(tot_credit <> 0, Format(tot_credit, setupmodule.currencyFormat), "- ")
                    R69.Cells("rtax").Value = IIf(tot_rtaxc <> 0, Format(tot_rtaxc, setupmodule.currencyFormat), "- ")


                    R69.Cells("namount").Value = IIf(tot_netd <> 0, Format(tot_netd, setupmodule.currencyFormat), "- ")
                    R69.Cells("ntax").Value = IIf(tot_netc <> 0, Format(tot_netc, setupmodule.currencyFormat), "- ")

                    tot_debit = 0.0
                    tot_rtaxd = 0
                    tot_credit = 0
                    tot_rtaxc = 0


                    tot_netd = 0
                    tot_netc = 0
                End If
                ' Stored only after the row is written, so the next row is compared against this
                ' row's month.
                MTH = dsRow1("mth")
                YRD = dsRow1("yr")
                cnt += 1
            Next

            ' The Sales grand total reads the period sums, so it covers all J6 rows and their
            ' paired D1 rows.
            DGVN.Rows.Add()
            Dim R19b As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R19b.Cells("typ").Value = "blank"
            R19b.Cells("ORDNO").Value = "blank"
            DGVN.Rows.Add()
            Dim R9c As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R9c.Cells("typ").Value = "gtotal"
            R9c.Cells("ORDNO").Value = "gtotal"
            R9c.Cells("NAME").Value = "Output Totals of Sales"
            R9c.DefaultCellStyle.ForeColor = Color.DarkMagenta
            R9c.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            R9c.Cells("amount").Value = IIf(gtot_credit <> 0, Format(gtot_credit, setupmodule.currencyFormat), "- ")
            R9c.Cells("tax").Value = IIf(gtot_rtaxc <> 0, Format(gtot_rtaxc, setupmodule.currencyFormat), "- ")
            R9c.Cells("ramount").Value = IIf(gtot_debit <> 0, Format(gtot_debit, setupmodule.currencyFormat), "- ")
            R9c.Cells("rtax").Value = IIf(gtot_rtaxd <> 0, Format(gtot_rtaxd, setupmodule.currencyFormat), "- ")
            R9c.Cells("namount").Value = IIf(gtot_netc <> 0, Format(gtot_netc, setupmodule.currencyFormat), "- ")
            R9c.Cells("ntax").Value = IIf(gtot_netd <> 0, Format(gtot_netd, setupmodule.currencyFormat), "- ")
            'PURCHASE
            DGVN.Rows.Add()
            Dim R10 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R10.Cells("typ").Value = "head"
            R10.Cells("ORDNO").Value = "head"
            R10.Cells("NAME").Value = "Purchase"
            R10.Cells("NAME").Style.ForeColor = Color.Red
            ' The month tracker and counter restart for the Purchase loop. tot_* are already zero,
            ' because the last Sales month total cleared them or no Sales rows were added.
            MTH = 0
            YRD = 0
            cnt = 0
            For Each dsRow2 As DataRow In ds.Tables("led").Select("substring(ordno,1,2)='J5'", "yr,mth")

                dsRow2("prt") = "YES"
                If MTH <> dsRow2("mth") Or YRD <> dsRow2("yr") Then

                    If cnt > 0 Then
                        DGVN.Rows.Add()
                        Dim R69 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                        R69.Cells("typ").Value = "total"
                        R69.Cells("ORDNO").Value = "total"
                        R69.Cells("NAME").Value = "Input Totals of Month"
                        R69.DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                        R69.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        R69.Cells("amount").Value = IIf(tot_debit <> 0, Format(tot_debit, setupmodule.currencyFormat), "- ")
                        R69.Cells("tax").Value = IIf(tot_rtaxd <> 0, Format(tot_rtaxd, setupmodule.currencyFormat), "- ")
                        R69.Cells("ramount").Value = IIf(tot_credit <> 0, Format(tot_credit, setupmodule.currencyFormat), "- ")
                        R69.Cells("rtax").Value = IIf(tot_rtaxc <> 0, Format(tot_rtaxc, setupmodule.currencyFormat), "- ")


                        R69.Cells("namount").Value = IIf(tot_netd <> 0, Format(tot_netd, setupmodule.currencyFormat), "- ")
                        R69.Cells("ntax").Value = IIf(tot_netc <> 0, Format(tot_netc, setupmodule.currencyFormat), "- ")
                        tot_debit = 0.0
                        tot_rtaxd = 0
                        tot_credit = 0
                        tot_rtaxc = 0


                        tot_netd = 0
                        tot_netc = 0
                    End If


                    DGVN.Rows.Add()
                    Dim R7 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                    R7.Cells("typ").Value = "head1"
                    R7.Cells("ORDNO").Value = "head1"
                    R7.Cells("NAME").Value = "  " & MonthName(dsRow2("mth")) & ", " & dsRow2("yr")
                    R7.Cells("NAME").Style.ForeColor = Color.DarkRed
                End If

                DGVN.Rows.Add()
                Dim R11 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                R11.Cells("ORDNO").Value = dsRow2("id")
                R11.Cells("NAME").Value = "     " & dsRow2("lname")
                R11.Cells("mth").Value = dsRow2("mth")
                R11.Cells("yr").Value = dsRow2("yr")

                ' For Purchase the layout flips. The debit sum goes to amount and is held in
                ' creditd, and the credit sum goes to ramount and is held in debitd, so namount
                ' below is debits minus credits. tot_debit therefore gathers debits here, and the
                ' period sums go to ptot_credita and ptot_debita.
                If Not IsDBNull(dsRow2("debitd")) Then
                    R11.Cells("amount").Value = IIf(dsRow2("debitd") > 0, Format(dsRow2("debitd"), setupmodule.currencyFormat), "- ")
                    creditd = dsRow2("debitd")

                    '//////////// NEW PURCHASE
                    tot_debit += dsRow2("debitd")

                    ptot_credita += dsRow2("debitd")
                Else
                    R11.Cells("amount").Value = "- "
                End If
                If Not IsDBNull(dsRow2("creditd")) Then
                    R11.Cells("ramount").Value = IIf(dsRow2("creditd") > 0, Format(dsRow2("creditd"), setupmodule.currencyFormat), "- ")
                    debitd = dsRow2("creditd")

                    '//////////// NEW PURCHASE

                    tot_credit += dsRow2("creditd")

                    ptot_debita += dsRow2("creditd")
                Else
                    R11.Cells("ramount").Value = "- "
                End If


                ' Same pairing rule as Sales, the D1 ledger 100 higher in the same month. Here its
                ' debit is shown as tax and held in credit, and its credit as rtax held in debit,
                ' so ntax becomes the D1 debit minus credit.
                For Each dsRow12 As DataRow In ds.Tables("led").Select("id='" & Val(dsRow2("id")) + 100 & "' and substring(ordno,1,2)='D1' AND yr=" & dsRow2("yr") & "  and mth=" & dsRow2("mth"), "yr,mth")

                    If Not IsDBNull(dsRow12("debitd")) Then
                        R11.Cells("tax").Value = IIf(dsRow12("debitd") > 0, Format(dsRow12("debitd"), setupmodule.currencyFormat), "- ")
                        credit = dsRow12("debitd")

                        '///////////// NEW PURCHASE
                        tot_rtaxd += dsRow12("debitd")

                        ptot_rtaxca += dsRow12("debitd")

                    Else
                        R11.Cells("tax").Value = "- "
                    End If
                    ' The flag is set whatever the sums are, so every paired D1 row is kept out of
                    ' the leftovers.
                    dsRow12("prt") = "YES"
                    If Not IsDBNull(dsRow12("creditd")) Then
                        R11.Cells("rtax").Value = IIf(dsRow12("creditd") > 0, Format(dsRow12("creditd"), setupmodule.currencyFormat), "- ")
                        debit = dsRow12("creditd")

                        '/////////// NEW PURCHASE

                        tot_rtaxc += dsRow12("creditd")

                        ptot_rtaxda += dsRow12("creditd")


                    Else
                        R11.Cells("rtax").Value = "- "

                    End If


                Next

                If debit = 0 And credit = 0 Then
                    R11.Cells("tax").Value = "- "
                    R11.Cells("rtax").Value = "- "
                End If
                ' Example: ledger 20 with debit 500 and credit 50, paired with ledger 120 at debit
                ' 60 and credit 5, shows amount 500, ramount 50, namount 450, tax 60, rtax 5 and
                ' ntax 55.
                R11.Cells("namount").Value = Format(creditd - debitd, setupmodule.currencyFormat)

                R11.Cells("ntax").Value = IIf((credit - debit) <> 0, Format(credit - debit, setupmodule.currencyFormat), "- ")

                'creating FOR TOTAL MONTH CALCULATION
                tot_netd += creditd - debitd
                tot_netc += credit - debit

                ' ptot_netca and ptot_netda keep the period net amount and net tax; ptot_netda is
                ' subtracted in the final payable figure.
                ptot_netca += creditd - debitd
                ptot_netda += credit - debit


                R11.Cells("typ").Value = "ledger"
                creditd = 0.0
                credit = 0.0
                debitd = 0.0
                debit = 0.0
                R11 = Nothing


                ' Same last-row close as in Sales, counted over the J5 rows.
                If cnt = ds.Tables("led").Select("substring(ordno,1,2)='J5'", "yr,mth").Count - 1 Then
                    DGVN.Rows.Add()
                    Dim R69 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                    R69.Cells("typ").Value = "total"
                    R69.Cells("ORDNO").Value = "total"
                    R69.Cells("NAME").Value = "Input Totals of Month"
                    R69.DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                    R69.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    R69.Cells("amount").Value = IIf(tot_debit <> 0, Format(tot_debit, setupmodule.currencyFormat), "- ")
                    R69.Cells("tax").Value = IIf(tot_rtaxd <> 0, Format(tot_rtaxd, setupmodule.currencyFormat), "- ")
                    R69.Cells("ramount").Value = IIf(tot_credit <> 0, Format(tot_credit, setupmodule.currencyFormat), "- ")
                    R69.Cells("rtax").Value = IIf(tot_rtaxc <> 0, Format(tot_rtaxc, setupmodule.currencyFormat), "- ")


                    R69.Cells("namount").Value = IIf(tot_netd <> 0, Format(tot_netd, setupmodule.currencyFormat), "- ")
                    R69.Cells("ntax").Value = IIf(tot_netc <> 0, Format(tot_netc, setupmodule.currencyFormat), "- ")

                    tot_debit = 0.0
                    tot_rtaxd = 0
                    tot_credit = 0
                    tot_rtaxc = 0


                    tot_netd = 0
                    tot_netc = 0
                End If

                MTH = dsRow2("mth")
                YRD = dsRow2("yr")
                cnt += 1
            Next

            DGVN.Rows.Add()
            Dim R19b2 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R19b2.Cells("typ").Value = "blank"
            R19b2.Cells("ORDNO").Value = "blank"
            DGVN.Rows.Add()
            Dim R9c2 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R9c2.Cells("typ").Value = "gtotal"
            R9c2.Cells("ORDNO").Value = "gtotal"
            R9c2.Cells("NAME").Value = "Input Totals of Purchase"
            R9c2.DefaultCellStyle.ForeColor = Color.DarkMagenta
            R9c2.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            R9c2.Cells("amount").Value = IIf(ptot_credita <> 0, Format(ptot_credita, setupmodule.currencyFormat), "- ")
            R9c2.Cells("tax").Value = IIf(ptot_rtaxca <> 0, Format(ptot_rtaxca, setupmodule.currencyFormat), "- ")
            R9c2.Cells("ramount").Value = IIf(ptot_debita <> 0, Format(ptot_debita, setupmodule.currencyFormat), "- ")
            R9c2.Cells("rtax").Value = IIf(ptot_rtaxda <> 0, Format(ptot_rtaxda, setupmodule.currencyFormat), "- ")
            R9c2.Cells("namount").Value = IIf(ptot_netca <> 0, Format(ptot_netca, setupmodule.currencyFormat), "- ")
            R9c2.Cells("ntax").Value = IIf(ptot_netda <> 0, Format(ptot_netda, setupmodule.currencyFormat), "- ")

            ' A taller blank row separates the two sections from the summary.
            DGVN.Rows.Add()
            Dim R960 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R960.Cells("typ").Value = "blank"
            R960.Cells("ORDNO").Value = "blank"
            R960.Height = 40

            'SALE & PURCHASE SUMMERY
            DGVN.Rows.Add()
            Dim R960h As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R960h.Cells("typ").Value = "head"
            R960h.Cells("ORDNO").Value = "head"
            R960h.Cells("NAME").Value = "Sale & Purchase Summery"

            R960h.Cells("NAME").Style.ForeColor = Color.DarkSlateBlue

            'ITS STOTAL
            DGVN.Rows.Add()
            ' The summary repeats the two grand totals already shown. These cells are filled now,
            ' so the leftover rows added next do not change them, even though those rows add to
            ' gtot_*.
            Dim R91 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R91.Cells("typ").Value = "stotal"
            R91.Cells("ORDNO").Value = "stotal"
            R91.Cells("NAME").Value = "     Output Totals from Sales"
            R91.DefaultCellStyle.ForeColor = Color.DodgerBlue
            R91.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            R91.Cells("amount").Value = IIf(gtot_credit <> 0, Format(gtot_credit, setupmodule.currencyFormat), "- ")
            R91.Cells("tax").Value = IIf(gtot_rtaxc <> 0, Format(gtot_rtaxc, setupmodule.currencyFormat), "- ")
            R91.Cells("ramount").Value = IIf(gtot_debit <> 0, Format(gtot_debit, setupmodule.currencyFormat), "- ")
            R91.Cells("rtax").Value = IIf(gtot_rtaxd <> 0, Format(gtot_rtaxd, setupmodule.currencyFormat), "- ")
            R91.Cells("namount").Value = IIf(gtot_netc <> 0, Format(gtot_netc, setupmodule.currencyFormat), "- ")
            R91.Cells("ntax").Value = IIf(gtot_netd <> 0, Format(gtot_netd, setupmodule.currencyFormat), "- ")


            DGVN.Rows.Add()
            Dim R911 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R911.Cells("typ").Value = "stotal"
            R911.Cells("ORDNO").Value = "stotal"
            R911.Cells("NAME").Value = "     Input Totals from Purchase"
            R911.DefaultCellStyle.ForeColor = Color.DodgerBlue
            R911.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            R911.Cells("amount").Value = IIf(ptot_credita <> 0, Format(ptot_credita, setupmodule.currencyFormat), "- ")
            R911.Cells("tax").Value = IIf(ptot_rtaxca <> 0, Format(ptot_rtaxca, setupmodule.currencyFormat), "- ")
            R911.Cells("ramount").Value = IIf(ptot_debita <> 0, Format(ptot_debita, setupmodule.currencyFormat), "- ")
            R911.Cells("rtax").Value = IIf(ptot_rtaxda <> 0, Format(ptot_rtaxda, setupmodule.currencyFormat), "- ")
            R911.Cells("namount").Value = IIf(ptot_netca <> 0, Format(ptot_netca, setupmodule.currencyFormat), "- ")
            R911.Cells("ntax").Value = IIf(ptot_netda <> 0, Format(ptot_netda, setupmodule.currencyFormat), "- ")


            ' Rows still flagged NO were used by neither section, such as ledger 170 or a D1
            ' ledger with no J6 or J5 partner that month. They are listed by name, one per ledger
            ' and month, with only their tax movement shown.
            For Each dsRow12 As DataRow In ds.Tables("led").Select("prt='NO'", "lname")
                DGVN.Rows.Add()
                Dim R12 As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
                R12.Cells("ORDNO").Value = dsRow12("id")
                R12.Cells("NAME").Value = "     " & dsRow12("lname") & " IN " & MonthName(dsRow12("mth")) & ", " & dsRow12("yr")
                R12.Cells("mth").Value = dsRow12("mth")
                R12.Cells("yr").Value = dsRow12("yr")
                R12.Cells("ramount").Value = "- "
                R12.Cells("amount").Value = "- "
                dsRow12("prt") = "YES"
                ' Only positive sums count. A debit is shown with (-) and a credit with (+) in the
                ' same ntax cell, so when both are positive the credit's text replaces the
                ' debit's, though both still enter the totals. A null debit shows '- ' unless a
                ' positive credit replaces it.
                If Not IsDBNull(dsRow12("debitd")) Then
                    If Val(dsRow12("debitd")) > 0 Then
                        R12.Cells("ntax").Value = IIf(dsRow12("debitd") > 0, Format(dsRow12("debitd"), setupmodule.currencyFormat), "- ") & "(-)"
                        debit = dsRow12("debitd")

                        tot_rtaxc += dsRow12("debitd")
                        gtot_rtaxd += dsRow12("debitd")
                    End If
                Else
                    R12.Cells("ntax").Value = "- "
                End If
                If Not IsDBNull(dsRow12("creditd")) Then
                    If Val(dsRow12("creditd")) > 0 Then
                        R12.Cells("ntax").Value = IIf(dsRow12("creditd") > 0, Format(dsRow12("creditd"), setupmodule.currencyFormat), "- ") & "(+)"
                        credit = dsRow12("creditd")
                        tot_rtaxd += dsRow12("creditd")
                        gtot_rtaxc += dsRow12("creditd")
                    End If
                End If


                ' creditd and debitd are still zero here, so only the tax difference moves the
                ' totals: gtot_netd grows by credit minus debit. Example: a leftover row with
                ' credit 30 and debit 0 raises gtot_netd by 30. tot_* change too, but no month
                ' total row follows to show them.
                tot_netd += creditd - debitd
                tot_netc += credit - debit

                gtot_netc += creditd - debitd
                gtot_netd += credit - debit

                R12.Cells("typ").Value = "ledgerm"
                creditd = 0.0
                credit = 0.0
                debitd = 0.0
                debit = 0.0
                R12 = Nothing
                cnt += 1

            Next

            DGVN.Rows.Add()
            Dim R960c As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            R960c.Cells("typ").Value = "blank"
            R960c.Cells("ORDNO").Value = "blank"
            R960c.Height = 40


            DGVN.Rows.Add()
            Dim R10h As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            ' Net payable is the Sales net tax, including leftover rows, minus the Purchase net
            ' tax. Continuing the examples: 140 + 30 = 170 from Sales, less 55 from Purchase,
            ' gives 115.
            Dim net_dbppayble As Double = gtot_netd - ptot_netda

            R10h.Cells("typ").Value = "gtotal"
            R10h.Cells("ORDNO").Value = "gtotal"


            R10h.DefaultCellStyle.ForeColor = Color.DodgerBlue
            R10h.Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            R10h.Height = 40
            R10h.DefaultCellStyle.Font = New Font("Arial", 16, FontStyle.Bold)


            R10h.Cells("ntax").Value = IIf(net_dbppayble <> 0, Format(net_dbppayble, setupmodule.currencyFormat), "- ")

            ' The label is written only for a positive result. Zero shows '- ', and a negative
            ' amount is shown with an empty name cell.
            If net_dbppayble > 0 Then
                R10h.Cells("NAME").Value = "         Net Tax Payable Is"
            End If


            R10h = Nothing
        End If

        Finally
        ' Runs on success and on failure: closes the connection, re-enables the form and closes
        ' both wait windows.
        connection6.Close()

        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Reached only when no exception escaped the Try block.
        DGVN.Focus()
    End Sub



End Class

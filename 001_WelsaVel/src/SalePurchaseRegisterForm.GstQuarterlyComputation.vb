' Builds a quarter-by-quarter tax computation in the DGVN grid from voucher totals. One query sums
' debits and credits per ledger for the chosen date range, and in gst mode also per calendar
' quarter and year. The rows are then walked in memory twice: first the ledgers whose ordno starts
' with J6 (the Sales block), then those starting with J5 (the Purchase block). Each ledger row
' pulls its linked D1 ledgers from the same result set, using the codes in dtSupportAll in gst
' mode or the ledger id plus 100 otherwise, and sets prt to YES on every row it uses. Local
' running Doubles feed quarter subtotals, section totals, a summary block and a final net figure,
' and any row still marked NO is then listed on its own. A wait form and a disabled form bracket
' the work, and the Finally block undoes both.
Imports System.Data.OleDb
Imports Ionic.Zip
Imports System.Runtime.InteropServices
Imports WavesApp

Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Fills DGVN from scratch on each call; the grid's row typ values (head, head1, ledgery,
    ''' total, gtotal, stotal, blank) tag each row's role for whatever formats or prints the grid
    ''' later.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_GST_Quaterly()
        ' The form is disabled and the wait form shown before any database work, so the Finally
        ' block at the end must always run to re-enable the form and close both wait windows. DGVN
        ' is cleared here, so a failed query leaves an empty grid rather than stale rows.
        meAs = "gstQuaterly" : pleasewaitform.lblMsg1.Text = "Generating Computation Monthly" : WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh() : Me.Enabled = False : Align_DGV_NewFormat() : DGVN.Rows.Clear()
        Dim ds As DataSet, MySql As String = String.Empty, MySqlTuple As String = String.Empty
        ' The connection is created outside the Try but is closed in the Finally block, so it is
        ' released even if Open, the query or the grid filling throws.
        Dim cn As OleDbConnection = New OleDbConnection With {.ConnectionString = connectionString}
        Try
        ' In gst mode the query also groups by quarter and year, giving one row per ledger per
        ' calendar quarter with mth and yr columns. The other mode gives one row per ledger for
        ' the whole range, with no mth or yr columns.
        cn.Open() : If meLoadAs = "gst" Then
            'J6 is for Output Taxation
            If DataFrom = "server" Then
                ' This dialect takes SUBSTRING and DatePart(quarter, ...). Ids 170, 161 and 184
                ' are pulled in beside the J6, J5 and D1 groups; nothing below selects them by id,
                ' so they appear only in the leftover list near the end unless a J6 or J5 row
                ' links to them.
                MySql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,DatePart(quarter,v.e_date)as mth,year(v.e_date)as yr from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or l.id='161' or l.id='184' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno,DatePart(quarter,v.e_date),year(v.e_date) order by l.lname,year(v.e_date),DatePart(quarter,v.e_date)"
            Else
                ' Same query written with Mid and DatePart('q', ...) for the other data source;
                ' the columns and grouping match the server form, so the code below does not
                ' depend on which one ran.
                MySql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,DatePart('q',v.e_date)as mth,year(v.e_date)as yr from vouchers as v,ledgername as l where v.pcode=l.id and (l.id='170' or l.id='161' or l.id='184' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno,DatePart('q',v.e_date),year(v.e_date) order by l.lname,year(v.e_date),DatePart('q',v.e_date)"
            End If

        Else
            'J6 is for Output Taxation
            If DataFrom = "server" Then
                ' Without the quarter grouping each ledger yields a single row for the whole date
                ' range, and ids 161 and 184 are not included.
                MySql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            Else
                MySql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (l.id='170' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            End If
        End If
        Dim cm As OleDbCommand = New OleDbCommand With {.Connection = cn}
        ' OleDb binds ? placeholders by position and ignores the parameter names, so the from date
        ' must be added before the to date to match the order of the two ? marks in every query
        ' above.
        cm.CommandText = MySql : cm.Parameters.AddWithValue("@df", myDateFrom) : cm.Parameters.AddWithValue("@dt", myDateTo)
        Dim da9 As New OleDbDataAdapter(cm) : ds = New DataSet : da9.Fill(ds, "led")
        ' When no voucher matches the range nothing is added, and only the Finally cleanup runs.
        If ds.Tables("led").Rows.Count > 0 Then
            ' lastdate and lastdatey hold the quarter and year of the previous ledger row. They
            ' start at 0, which DatePart never returns as a quarter, so the first row always opens
            ' a quarter heading.
            Dim lastdate As Integer = 0, lastdatey As Integer = 0
            ' The h* values hold one ledger row's nets and are reset after each row. The t* values
            ' are per-quarter subtotals, reset at each quarter total. The i*, pt* and tcesampler
            ' values run across a whole section and feed the grand totals and the summary.
            Dim hamount As Double = 0, hamount2 As Double = 0, hedumamount As Double = 0, hedumamount2 As Double = 0
            Dim tamount As Double = 0, tedumamount As Double = 0, tcesample As Double = 0, tamountr As Double = 0, tedumamountr As Double = 0, tcesampleA As Double = 0
            Dim icesample As Double = 0, icesample2 As Double = 0, tcesampler As Double = 0, ptamountr As Double = 0, iamount As Double = 0, iedumamount As Double = 0
            Dim ptamount As Double = 0, ptedumamount As Double = 0, ptcesample As Double = 0, ptamounta As Double = 0, ptedumamounta As Double = 0, ptcesampleA As Double = 0
            'Firstly Calculated Sale Vat And Taxation
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head" : .Cells("ORDNO").Value = "head" : .Cells("NAME").Value = "Sales" : .Cells("NAME").Style.ForeColor = Color.Red
            End With
            ' fd7 counts ledger rows written so far; a quarter total is emitted only when at least
            ' one row preceded the new quarter, which stops an empty total before the first
            ' heading.
            Dim fd7 As Integer = 0
            ' DataTable.Select supports SUBSTRING in its filter, and sorting by yr then mth keeps
            ' each quarter's ledgers together. For a range of April 2023 to March 2024 the order
            ' is 2023 q2, q3, q4, then 2024 q1, which matches headings I, II, III, IV.
            For Each r As DataRow In ds.Tables("led").Select("substring(ordno,1,2)='J6'", "yr,mth,lname")
                ' Marking the row YES keeps it out of the leftover listing at the end, which picks
                ' only rows still marked NO.
                r("prt") = "YES"
                ' A change in either quarter or year starts a new block; checking the year as well
                ' stops q1 of one year from merging with q1 of the next.
                If lastdate <> r("mth") Or lastdatey <> r("yr") Then
                    If fd7 > 0 Then
                        DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "total" : .Cells("acgrp").Value = "total" : .Cells("NAME").Value = "Output Totals of Quarter"
                            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod : .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells("amount").Value = IIf(tamount <> 0, Format(tamount, currencyFormat), "- ")
                            .Cells("tax").Value = IIf(tedumamount <> 0, Format(tedumamount, currencyFormat), "- ")
                            .Cells("ramount").Value = IIf(tcesample <> 0, Format(tcesample, currencyFormat), "- ")
                            .Cells("rtax").Value = IIf(tamountr <> 0, Format(tamountr, currencyFormat), "- ")
                            '3rd Amount
                            .Cells("namount").Value = IIf(tedumamountr <> 0, Format(tedumamountr, currencyFormat), "- ")
                            '4th Amount
                            .Cells("ntax").Value = IIf(tcesampleA <> 0, Format(tcesampleA, currencyFormat), "- ")
                            ' The quarter subtotals are cleared right after printing, so the next
                            ' quarter starts from zero while the section-wide i* totals keep
                            ' running.
                            tamount = 0 : tedumamount = 0 : tcesample = 0
                            tamountr = 0 : tedumamountr = 0 : tcesampleA = 0
                        End With
                        DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "blank" : .Cells("ORDNO").Value = "blank"
                        End With
                    End If
                    DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "head1" : .Cells("acgrp").Value = "head1" : .Cells("NAME").Value = "  " & IIf(r("mth") = 2, "I (First) Quarter April-June " & r("yr"), IIf(r("mth") = 3, "II (Second) Quarter July-Sep. " & r("yr"), IIf(r("mth") = 4, "III (Third) Quarter Oct.-Dec. " & r("yr"), IIf(r("mth") = 1, "IV (Fourth) Quarter Jan.-Mar. " & r("yr"), ""))))
                        .Cells("NAME").Style.ForeColor = Color.DarkRed
                    End With
                End If
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = r("id") : .Cells("acgrp").Value = r("ordno")
                    ' The mth and yr cells of each ledger row receive the report's from and to
                    ' dates, not the row's quarter and year.
                    .Cells("NAME").Value = "     " & r("lname") : .Cells("mth").Value = myDateFrom : .Cells("yr").Value = myDateTo
                    If meLoadAs = "gst" Then
                        'First Taken For Front Colum Calculation
                        If IsDBNull(r("creditd")) = False Then
                            ' The cell's current text is read back with commas stripped so Val can
                            ' parse what the currency format wrote; an empty cell reads as 0.
                            ' Credit adds and debit (next step) subtracts, so credit 1,000 and
                            ' debit 200 leave 800 in the cell and in tamount and icesample.
                            .Cells("amount").Value = IIf(r("creditd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(r("creditd")), currencyFormat), "- ")
                            tamount += r("creditd") : icesample += r("creditd")
                        End If
                        ' Val of the debit joined with an empty string treats a DBNull debit as 0,
                        ' so a null debit is skipped without a separate IsDBNull test.
                        If Val(r("debitd") & String.Empty) > 0.0 Then
                            .Cells("amount").Value = IIf(r("debitd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(r("debitd")), currencyFormat), "- ")
                            tamount -= r("debitd") : icesample -= r("debitd")
                        End If
                        r("prt") = "YES"
                        ' A J62 ledger links to two D1 ledgers through dtSupportAll, one by tcode
                        ' and one by misc2; any other J6 ledger links only through tcode and shows
                        ' its tax in different columns.
                        If r("ordno") = "J62" Then
                            Dim TaxId As String = "", TaxSpCode As String = ""
                            ' If several support rows match, the values from the last one are
                            ' kept.
                            For Each r2 As DataRow In dtSupportAll.Select("scode='" & r("id") & "' and sgcode='" & r("ordno") & "'", "")
                                TaxId = r2("tcode") & String.Empty : TaxSpCode = r2("misc2") & String.Empty
                            Next
                            ' Only D1 rows of the same quarter and year as the sales ledger are
                            ' taken, so each quarter's tax lines up with that quarter's sales.
                            For Each r1 As DataRow In ds.Tables("led").Select("(id='" & TaxId & "' or id='" & TaxSpCode & "') and substring(ordno,1,2)='D1' AND mth=" & r("mth") & " and yr=" & r("yr"), "lname")
                                ' The tcode ledger's net (credit minus debit) goes to the tax
                                ' column and hamount2. The misc2 ledger's net goes to the ramount
                                ' column, hedumamount and the tcesample and tcesampler totals.
                                If r1("id") = TaxId Then
                                    If IsDBNull(r1("creditd")) = False Then
                                        .Cells("tax").Value = IIf(r1("creditd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) + Val(r1("creditd")), currencyFormat), "- ")
                                        tedumamount += r1("creditd") : icesample2 += r1("creditd")
                                        ' Assignment rather than addition is used here, because
                                        ' the grouping gives one row per ledger id for a given
                                        ' quarter and year.
                                        hamount2 = r1("creditd")
                                    End If
                                    If Val(r1("debitd") & String.Empty) > 0.0 Then
                                        .Cells("tax").Value = IIf(r1("debitd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) - Val(r1("debitd")), currencyFormat), "- ")
                                        tedumamount -= r1("debitd") : icesample2 -= r1("debitd")
                                        hamount2 -= r1("debitd")
                                    End If
                                Else
                                    If IsDBNull(r1("creditd")) = False Then
                                        .Cells("ramount").Value = IIf(r1("creditd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) + Val(r1("creditd")), currencyFormat), "- ")
                                        tcesample += r1("creditd") : tcesampler += r1("creditd")
                                        hedumamount = r1("creditd")
                                    End If
                                    If Val(r1("debitd") & String.Empty) > 0.0 Then
                                        .Cells("ramount").Value = IIf(r1("debitd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) - Val(r1("debitd")), currencyFormat), "- ")
                                        tcesample -= r1("debitd") : tcesampler -= r1("debitd")
                                        hedumamount -= r1("debitd")
                                    End If
                                End If
                                r1("prt") = "YES"
                            Next
                            ' namount shows the row's combined tax from both linked ledgers; for
                            ' example, nets of 90 and 90 give 180. rtax is left as a placeholder
                            ' in this branch.
                            .Cells("namount").Value = IIf(hamount2 + hedumamount <> 0, Format(hamount2 + hedumamount, currencyFormat), "- ")
                            .Cells("rtax").Value = "- "
                        Else
                            Dim TaxId As String = ""
                            For Each r2 As DataRow In dtSupportAll.Select("scode='" & r("id") & "' and sgcode='" & r("ordno") & "'", "")
                                TaxId = r2("tcode") & String.Empty
                            Next
                            ' For ledgers other than J62 the single linked tax ledger is shown in
                            ' rtax instead, so tax and ramount are set to placeholders first.
                            .Cells("tax").Value = "- " : .Cells("ramount").Value = "- "
                            For Each r1 As DataRow In ds.Tables("led").Select("id='" & TaxId & "' and substring(ordno,1,2)='D1'  AND mth=" & r("mth") & " and yr=" & r("yr"), "lname")
                                If IsDBNull(r1("creditd")) = False Then
                                    ' Credit adds and debit subtracts as in the sales column
                                    ' above, and the net also flows into tamountr for the quarter
                                    ' and ptamountr for the sales section.
                                    .Cells("rtax").Value = IIf(r1("creditd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) + Val(r1("creditd")), currencyFormat), "- ")
                                    tamountr += r1("creditd") : ptamountr += r1("creditd")
                                    hedumamount2 = r1("creditd")
                                End If
                                If Val(r1("debitd") & String.Empty) > 0.0 Then
                                    .Cells("rtax").Value = IIf(r1("debitd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) - Val(r1("debitd")), currencyFormat), "- ")
                                    tamountr -= r1("debitd") : ptamountr -= r1("debitd")
                                    hedumamount2 -= r1("debitd")
                                End If
                                r1("prt") = "YES"
                            Next

                            ' hedumamount2 is the single linked ledger's net, shown as the row's
                            ' total tax.
                            .Cells("namount").Value = IIf(hedumamount2 <> 0, Format(hedumamount2, currencyFormat), "- ")
                        End If
                        ' In the J62 branch the tax cell is still empty when no tcode ledger row
                        ' exists for that quarter, so both tax cells receive placeholders.
                        If Trim(.Cells("tax").Value & String.Empty).Length = 0 Then
                            .Cells("tax").Value = "- " : .Cells("ramount").Value = "- "
                        End If
                        .Cells("ntax").Value = "- "

                        ' The row's combined tax is added to the quarter subtotal and to iamount.
                        ' iamount is the sales side of the final net tax difference, and only one
                        ' of hedumamount2 or the J62 pair is non-zero for a given row.
                        tedumamountr += hamount2 + hedumamount + hedumamount2 : tcesampleA += 0 : iamount += hamount2 + hedumamount + hedumamount2 : iedumamount += 0
                    Else
                        ' Outside gst mode debit and credit are shown in separate columns (debit
                        ' in ramount, credit in amount) rather than netted into one cell.
                        If IsDBNull(r("debitd")) = False Then
                            .Cells("ramount").Value = IIf(r("debitd") > 0, Format(r("debitd"), currencyFormat), "- ")
                            hedumamount = r("debitd") : tcesample += r("debitd") : tcesampler += r("debitd")
                        Else
                            .Cells("ramount").Value = "- "
                        End If
                        If IsDBNull(r("creditd")) = False Then
                            .Cells("amount").Value = IIf(r("creditd") > 0, Format(r("creditd"), currencyFormat), "- ")
                            hamount = r("creditd") : tamount += r("creditd") : icesample += r("creditd")
                        Else
                            .Cells("amount").Value = "- "
                        End If
                        r("prt") = "YES"
                        'Fine TaxAmount    
                        For Each r1 As DataRow In ds.Tables("led").Select("id='" & Val(r("id")) + 100 & "' and substring(ordno,1,2)='D1' ", "lname")
                            If IsDBNull(r1("debitd")) = False Then
                                .Cells("rtax").Value = IIf(r1("debitd") > 0, Format(r1("debitd"), currencyFormat), "- ")
                                hedumamount2 = r1("debitd") : tamountr += r1("debitd") : ptamountr += r1("debitd")
                            Else
                                .Cells("rtax").Value = "- "
                            End If
                            If IsDBNull(r1("creditd")) = False Then
                                .Cells("tax").Value = IIf(r1("creditd") > 0, Format(r1("creditd"), currencyFormat), "- ")
                                hamount2 = r1("creditd") : tedumamount += r1("creditd") : icesample2 += r1("creditd")
                            Else
                                .Cells("tax").Value = "- "
                            End If
                            r1("prt") = "YES"
                        Next
                        ' When the linked ledger shows no tax on either side, or no linked ledger
                        ' was found, both tax cells are blanked to placeholders.
                        If hedumamount2 = 0 And hamount2 = 0 Then
                            .Cells("tax").Value = "- " : .Cells("rtax").Value = "- "
                        End If
                        ' namount is credit minus debit with no placeholder, so a zero net prints
                        ' as a formatted zero; for example, credit 10,000 and debit 1,000 give
                        ' 9,000. ntax nets the tax ledger in the same way.
                        .Cells("namount").Value = Format(hamount - hedumamount, currencyFormat)
                        .Cells("ntax").Value = IIf(hamount2 - hedumamount2 <> 0, Format(hamount2 - hedumamount2, currencyFormat), "- ")
                        tedumamountr += hamount - hedumamount : tcesampleA += hamount2 - hedumamount2
                        iamount += hamount - hedumamount : iedumamount += hamount2 - hedumamount2
                    End If
                    ' The per-row h* values must be zeroed here because the J62 and tax-ledger
                    ' branches only set them when a value is present, and stale values would
                    ' otherwise be added into the next row's totals.
                    .Cells("typ").Value = "ledgery" : hamount = 0 : hamount2 = 0 : hedumamount = 0 : hedumamount2 = 0
                End With
                ' The row counter grows only here, after a ledger row has been written.
                lastdate = r("mth") : lastdatey = r("yr") : fd7 += 1
            Next
            ' The loop emits a quarter's total only when the next quarter starts, so the last
            ' quarter's total is written here after the loop.
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "total" : .Cells("acgrp").Value = "total" : .Cells("NAME").Value = "Output Totals of Quarter"
                .DefaultCellStyle.ForeColor = Color.DarkGoldenrod : .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .Cells("amount").Value = IIf(tamount <> 0, Format(tamount, currencyFormat), "- ")
                .Cells("tax").Value = IIf(tedumamount <> 0, Format(tedumamount, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(tcesample <> 0, Format(tcesample, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(tamountr <> 0, Format(tamountr, currencyFormat), "- ")
                '3rd Amount
                .Cells("namount").Value = IIf(tedumamountr <> 0, Format(tedumamountr, currencyFormat), "- ")
                '4th Amount
                .Cells("ntax").Value = IIf(tcesampleA <> 0, Format(tcesampleA, currencyFormat), "- ")
                ' Clearing the quarter subtotals lets the Purchase block reuse the same variables.
                tamount = 0 : tedumamount = 0 : tcesample = 0
                tamountr = 0 : tedumamountr = 0 : tcesampleA = 0
            End With

            ' The section total row is always added, but it is filled only in gst mode; otherwise
            ' it stays empty.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                If meLoadAs = "gst" Then
                    .Cells("typ").Value = "gtotal" : .Cells("ORDNO").Value = "gtotal"
                    .Cells("NAME").Value = "Output Totals of Sales"
                    .DefaultCellStyle.ForeColor = Color.DarkMagenta
                    .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' These section totals come from the accumulators that were never reset during
                    ' the Sales pass, so they span every quarter in the range.
                    .Cells("amount").Value = IIf(icesample <> 0, Format(icesample, currencyFormat), "- ")
                    .Cells("tax").Value = IIf(icesample2 <> 0, Format(icesample2, currencyFormat), "- ")
                    .Cells("ramount").Value = IIf(tcesampler <> 0, Format(tcesampler, currencyFormat), "- ")
                    .Cells("rtax").Value = IIf(ptamountr <> 0, Format(ptamountr, currencyFormat), "- ")
                    '3rd Amount
                    .Cells("namount").Value = IIf(iamount <> 0, Format(iamount, currencyFormat), "- ")
                    '4th Amount
                    .Cells("ntax").Value = IIf(iedumamount <> 0, Format(iedumamount, currencyFormat), "- ")
                End If
            End With

            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank" : .Cells("ORDNO").Value = "blank"
            End With
            '              Purchase Head Added
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head" : .Cells("ORDNO").Value = "head" : .Cells("NAME").Value = "Purchase" : .Cells("NAME").Style.ForeColor = Color.Red
            End With

            ' The quarter tracking is reset so the first purchase row opens its own heading and no
            ' Output quarter total is repeated at the start of the Purchase block.
            fd7 = 0
            lastdate = 0 : lastdatey = 0
            ' The purchase pass mirrors the sales pass with the signs reversed: debit adds and
            ' credit subtracts. It writes into the pt* totals instead of the i* ones.
            For Each r As DataRow In ds.Tables("led").Select("substring(ordno,1,2)='J5'", "yr,mth,lname")
                If lastdate <> r("mth") Or lastdatey <> r("yr") Then
                    If fd7 > 0 Then
                        DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "total" : .Cells("acgrp").Value = "total" : .Cells("NAME").Value = "Input Totals of Quarter"
                            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod : .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells("amount").Value = IIf(tamount <> 0, Format(tamount, currencyFormat), "- ")
                            .Cells("tax").Value = IIf(tedumamount <> 0, Format(tedumamount, currencyFormat), "- ")
                            .Cells("ramount").Value = IIf(tcesample <> 0, Format(tcesample, currencyFormat), "- ")
                            .Cells("rtax").Value = IIf(tamountr <> 0, Format(tamountr, currencyFormat), "- ")
                            .Cells("namount").Value = IIf(tedumamountr <> 0, Format(tedumamountr, currencyFormat), "- ")
                            .Cells("ntax").Value = IIf(tcesampleA <> 0, Format(tcesampleA, currencyFormat), "- ")
                            tamount = 0 : tedumamount = 0 : tcesample = 0
                            tamountr = 0 : tedumamountr = 0 : tcesampleA = 0
                        End With
                        DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "blank" : .Cells("ORDNO").Value = "blank"
                        End With
                    End If
                    DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "head1" : .Cells("acgrp").Value = "head1" : .Cells("NAME").Value = "  " & IIf(r("mth") = 2, "I (First) Quarter April-June " & r("yr"), IIf(r("mth") = 3, "II (Second) Quarter July-Sep. " & r("yr"), IIf(r("mth") = 4, "III (Third) Quarter Oct.-Dec. " & r("yr"), IIf(r("mth") = 1, "IV (Fourth) Quarter Jan.-Mar. " & r("yr"), ""))))
                        .Cells("NAME").Style.ForeColor = Color.DarkRed
                    End With
                End If
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = r("id") : .Cells("acgrp").Value = r("ordno")
                    .Cells("NAME").Value = "     " & r("lname") : .Cells("mth").Value = myDateFrom : .Cells("yr").Value = myDateTo
                    If meLoadAs = "gst" Then
                        ' A purchase ledger's net is debit minus credit; for example, debit 5,000
                        ' and credit 300 give 4,700 in amount, tamount and ptamount.
                        If Val(r("debitd") & String.Empty) > 0.0 Then
                            .Cells("amount").Value = IIf(r("debitd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(r("debitd")), currencyFormat), "- ")
                            tamount += r("debitd") : ptamount += r("debitd")
                        End If
                        If Val(r("creditd") & String.Empty) > 0.0 Then
                            .Cells("amount").Value = IIf(r("creditd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(r("creditd")), currencyFormat), "- ")
                            tamount -= r("creditd") : ptamount -= r("creditd")
                        End If
                        r("prt") = "YES"
                        ' J52 plays the role that J62 has on the sales side: two linked D1
                        ' ledgers, via tcode and misc2, shown in the tax and ramount columns.
                        If r("ordno") = "J52" Then
                            Dim TaxId As String = "", TaxSpCode As String = ""
                            For Each r2 As DataRow In dtSupportAll.Select("scode='" & r("id") & "' and sgcode='" & r("ordno") & "'", "")
                                TaxId = r2("tcode") & String.Empty : TaxSpCode = r2("misc2") & String.Empty
                            Next
                            For Each r1 As DataRow In ds.Tables("led").Select("(id='" & TaxId & "' or id='" & TaxSpCode & "') and substring(ordno,1,2)='D1'  AND mth=" & r("mth") & " and yr=" & r("yr"), "lname")
                                ' For input tax the tcode ledger's debit adds and its credit
                                ' subtracts, giving hamount2 and ptedumamount.
                                If r1("id") = TaxId Then
                                    If Val(r1("debitd") & String.Empty) > 0.0 Then
                                        .Cells("tax").Value = IIf(r1("debitd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) + Val(r1("debitd")), currencyFormat), "- ")
                                        tedumamount += r1("debitd") : ptedumamount += r1("debitd")
                                        hamount2 = r1("debitd")
                                    End If
                                    If Val(r1("creditd") & String.Empty) > 0.0 Then
                                        .Cells("tax").Value = IIf(r1("creditd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) - Val(r1("creditd")), currencyFormat), "- ")
                                        tedumamount -= r1("creditd") : ptedumamount -= r1("creditd")
                                        hamount2 -= r1("creditd")
                                    End If
                                Else
                                    If Val(r1("debitd") & String.Empty) > 0.0 Then
                                        '3rd Amount
                                        .Cells("ramount").Value = IIf(r1("debitd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) + Val(r1("debitd")), currencyFormat), "- ")
                                        tcesample += r1("debitd") : ptcesample += r1("debitd")
                                        hedumamount = r1("debitd")
                                    End If
                                    If Val(r1("creditd") & String.Empty) > 0.0 Then
                                        .Cells("ramount").Value = IIf(r1("creditd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) - Val(r1("creditd")), currencyFormat), "- ")
                                        tcesample -= r1("creditd") : ptcesample -= r1("creditd")
                                        hedumamount -= r1("creditd")
                                    End If
                                End If
                                r1("prt") = "YES"
                            Next
                            ' As on the sales side, namount carries the row's combined tax, here
                            ' the sum of the tcode and misc2 ledger nets.
                            .Cells("namount").Value = IIf(hamount2 + hedumamount <> 0, Format(hamount2 + hedumamount, currencyFormat), "- ")
                            .Cells("rtax").Value = "- "
                        Else
                            Dim TaxId As String = ""
                            For Each r2 As DataRow In dtSupportAll.Select("scode='" & r("id") & "' and sgcode='" & r("ordno") & "'", "")
                                TaxId = r2("tcode") & String.Empty
                            Next
                            .Cells("tax").Value = "- " : .Cells("ramount").Value = "- "
                            ' A single linked tax ledger filtered by the same quarter and year;
                            ' its net goes to rtax and ptamounta.
                            For Each r1 As DataRow In ds.Tables("led").Select("id='" & TaxId & "' and substring(ordno,1,2)='D1'  AND mth=" & r("mth") & " and yr=" & r("yr"), "lname")
                                If Val(r1("debitd") & String.Empty) > 0.0 Then
                                    .Cells("rtax").Value = IIf(r1("debitd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) + Val(r1("debitd")), currencyFormat), "- ")
                                    tamountr += r1("debitd") : ptamounta += r1("debitd")
                                    hedumamount2 = r1("debitd")
                                End If
                                If Val(r1("creditd") & String.Empty) > 0.0 Then
                                    .Cells("rtax").Value = IIf(r1("creditd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) - Val(r1("creditd")), currencyFormat), "- ")
                                    tamountr -= r1("creditd") : ptamounta -= r1("creditd")
                                    hedumamount2 -= r1("creditd")
                                End If
                                r1("prt") = "YES"
                            Next
                            .Cells("namount").Value = IIf(hedumamount2 <> 0, Format(hedumamount2, currencyFormat), "- ")
                        End If
                        ' The J52 branch leaves the tax cell empty when no tcode ledger row exists
                        ' for the quarter, so placeholders are set here.
                        If Trim(.Cells("tax").Value & String.Empty).Length = 0 Then
                            .Cells("tax").Value = "- " : .Cells("ramount").Value = "- "
                        End If
                        .Cells("ntax").Value = "- "
                        ' ptedumamounta collects every purchase row's combined tax across all
                        ' quarters. It is subtracted from iamount in the final net line.
                        tedumamountr += hamount2 + hedumamount + hedumamount2 : tcesampleA += 0 : ptedumamounta += hamount2 + hedumamount + hedumamount2 : ptcesampleA += 0
                    Else
                        ' Outside gst mode purchase debit goes to amount and credit to ramount,
                        ' the reverse of the sales columns.
                        If IsDBNull(r("debitd")) = False Then
                            .Cells("amount").Value = IIf(r("debitd") > 0, Format(r("debitd"), currencyFormat), "- ")
                            hamount = r("debitd") : tamount += r("debitd") : ptamount += r("debitd")
                        Else
                            .Cells("amount").Value = "- "
                        End If
                        If IsDBNull(r("creditd")) = False Then
                            .Cells("ramount").Value = IIf(r("creditd") > 0, Format(r("creditd"), currencyFormat), "- ")
                            hedumamount = r("creditd") : tcesample += r("creditd") : ptcesample += r("creditd")
                        Else
                            .Cells("ramount").Value = "- "
                        End If
                        r("prt") = "YES"
                        'Fine TaxAmount    
                        For Each r1 As DataRow In ds.Tables("led").Select("id='" & Val(r("id")) + 100 & "' and substring(ordno,1,2)='D1' ", "lname")
                            If IsDBNull(r1("debitd")) = False Then
                                .Cells("tax").Value = IIf(r1("debitd") > 0, Format(r1("debitd"), currencyFormat), "- ")
                                hamount2 = r1("debitd") : tedumamount += r1("debitd") : ptedumamount += r1("debitd")
                            Else
                                .Cells("tax").Value = "- "
                            End If
                            If IsDBNull(r1("creditd")) = False Then
                                .Cells("rtax").Value = IIf(r1("creditd") > 0, Format(r1("creditd"), currencyFormat), "- ")
                                hedumamount2 = r1("creditd") : tamountr += r1("creditd") : ptamounta += r1("creditd")
                            Else
                                .Cells("rtax").Value = "- "
                            End If
                            r1("prt") = "YES"
                        Next
                        If hedumamount2 = 0 And hamount2 = 0 Then
                            .Cells("tax").Value = "- " : .Cells("rtax").Value = "- "
                        End If
                        ' Net purchase is debit minus credit, and the tax net is tax debit minus
                        ' tax credit. Both go to the quarter subtotals and to the section totals
                        ' ptedumamounta and ptcesampleA.
                        .Cells("namount").Value = Format(hamount - hedumamount, currencyFormat)
                        .Cells("ntax").Value = IIf(hamount2 - hedumamount2 <> 0, Format(hamount2 - hedumamount2, currencyFormat), "- ")
                        tedumamountr += hamount - hedumamount : tcesampleA += hamount2 - hedumamount2
                        ptedumamounta += hamount - hedumamount : ptcesampleA += hamount2 - hedumamount2
                    End If
                    ' The per-row values are reset for the same reason as in the sales pass.
                    .Cells("typ").Value = "ledgery" : hamount = 0 : hamount2 = 0 : hedumamount = 0 : hedumamount2 = 0
                End With
                lastdate = r("mth") : lastdatey = r("yr") : fd7 += 1
            Next
            ' This closes the last purchase quarter, just as the sales pass does after its loop.
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "total" : .Cells("acgrp").Value = "total" : .Cells("NAME").Value = "Input Totals of Quarter"
                .DefaultCellStyle.ForeColor = Color.DarkGoldenrod : .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .Cells("amount").Value = IIf(tamount <> 0, Format(tamount, currencyFormat), "- ")
                .Cells("tax").Value = IIf(tedumamount <> 0, Format(tedumamount, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(tcesample <> 0, Format(tcesample, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(tamountr <> 0, Format(tamountr, currencyFormat), "- ")
                .Cells("namount").Value = IIf(tedumamountr <> 0, Format(tedumamountr, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(tcesampleA <> 0, Format(tcesampleA, currencyFormat), "- ")
                tamount = 0 : tedumamount = 0 : tcesample = 0
                tamountr = 0 : tedumamountr = 0 : tcesampleA = 0
            End With

            ' Unlike the sales section total, this purchase total is filled in whichever mode ran.
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "gtotal" : .Cells("ORDNO").Value = "gtotal"
                .Cells("NAME").Value = "Input Totals of Purchase" : .DefaultCellStyle.ForeColor = Color.DarkMagenta
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells("amount").Value = IIf(ptamount <> 0, Format(ptamount, currencyFormat), "- ")
                .Cells("tax").Value = IIf(ptedumamount <> 0, Format(ptedumamount, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(ptcesample <> 0, Format(ptcesample, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(ptamounta <> 0, Format(ptamounta, currencyFormat), "- ")
                '3rd Amount
                .Cells("namount").Value = IIf(ptedumamounta <> 0, Format(ptedumamounta, currencyFormat), "- ")
                '4th Amount
                .Cells("ntax").Value = IIf(ptcesampleA <> 0, Format(ptcesampleA, currencyFormat), "- ")
            End With

            ' A taller blank row separates the computation from the summary block.
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1) : .Cells("typ").Value = "blank" : .Cells("ORDNO").Value = "blank" : .Height = 40 : End With
            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1) : .Cells("typ").Value = "head" : .Cells("ORDNO").Value = "head" : .Cells("NAME").Value = "Sale & Purchase Summery" : .Cells("NAME").Style.ForeColor = Color.DarkSlateBlue : End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                ' The summary repeats the Sales section totals, so its figures equal the "Output
                ' Totals of Sales" row above.
                .Cells("typ").Value = "stotal" : .Cells("ORDNO").Value = "stotal" : .Cells("NAME").Value = "     Output Totals from Sales" : .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf(icesample <> 0, Format(icesample, currencyFormat), "- ")
                .Cells("tax").Value = IIf(icesample2 <> 0, Format(icesample2, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(tcesampler <> 0, Format(tcesampler, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(ptamountr <> 0, Format(ptamountr, currencyFormat), "- ")
                '3rd Amount
                .Cells("namount").Value = IIf(iamount <> 0, Format(iamount, currencyFormat), "- ")
                '4th Amount
                .Cells("ntax").Value = IIf(iedumamount <> 0, Format(iedumamount, currencyFormat), "- ")
            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                ' The same purchase totals as the "Input Totals of Purchase" row, repeated side by
                ' side with the sales line for comparison.
                .Cells("typ").Value = "stotal" : .Cells("ORDNO").Value = "stotal" : .Cells("NAME").Value = "     Input Totals from Purchase"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue : .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf(ptamount <> 0, Format(ptamount, currencyFormat), "- ")
                .Cells("tax").Value = IIf(ptedumamount <> 0, Format(ptedumamount, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(ptcesample <> 0, Format(ptcesample, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(ptamounta <> 0, Format(ptamounta, currencyFormat), "- ")
                '3rd Amount
                .Cells("namount").Value = IIf(ptedumamounta <> 0, Format(ptedumamounta, currencyFormat), "- ")
                '4th Amount
                .Cells("ntax").Value = IIf(ptcesampleA <> 0, Format(ptcesampleA, currencyFormat), "- ")
            End With
            ' This lists every ledger row that neither pass used: for example, ids 170, 161 or
            ' 184, or D1 ledgers no J6 or J5 row linked to. They are printed after the summary and
            ' ordered by name.
            For Each r As DataRow In ds.Tables("led").Select("prt='NO'", "lname")
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = r("id") : .Cells("acgrp").Value = r("ordno")
                    .Cells("NAME").Value = "     " & r("lname") : .Cells("mth").Value = myDateFrom : .Cells("yr").Value = myDateTo
                    .Cells("ramount").Value = "- " : .Cells("amount").Value = "- " : r("prt") = "YES"
                    If IsDBNull(r("debitd")) = False Then
                        If Val(r("debitd")) > 0 Then
                            ' A debit is shown in ntax with a "(-)" suffix. If the row also has a
                            ' positive credit, the credit line below overwrites the cell with a
                            ' "(+)" value.
                            .Cells("ntax").Value = IIf(r("debitd") > 0, Format(r("debitd"), currencyFormat), "- ") & "(-)" : hedumamount2 = r("debitd") : tamountr += r("debitd") : ptamountr += r("debitd")
                        End If
                    Else
                        .Cells("ntax").Value = "- "
                    End If
                    If IsDBNull(r("creditd")) = False Then
                        If Val(r("creditd")) > 0 Then
                            .Cells("ntax").Value = IIf(r("creditd") > 0, Format(r("creditd"), currencyFormat), "- ") & "(+)"
                            hamount2 = r("creditd") : tedumamount += r("creditd") : icesample2 += r("creditd")
                        End If
                    End If
                    ' hamount and hedumamount are still zero here, so iamount and tedumamountr do
                    ' not change. The net tax line below is therefore unaffected by these leftover
                    ' rows. Only iedumamount moves, by credit minus debit; a debit of 300 lowers
                    ' it by 300.
                    tedumamountr += hamount - hedumamount : tcesampleA += hamount2 - hedumamount2
                    iamount += hamount - hedumamount : iedumamount += hamount2 - hedumamount2
                    ' Resetting here keeps one leftover row's amounts from being added again on
                    ' the next row.
                    .Cells("typ").Value = "ledgery" : hamount = 0 : hamount2 = 0 : hedumamount = 0 : hedumamount2 = 0 : fd7 += 1
                End With
            Next

            DGVN.Rows.Add() : With DGVN.Rows(DGVN.Rows.Count - 1) : .Cells("typ").Value = "blank" : .Cells("ORDNO").Value = "blank" : .Height = 40 : End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                ' The net is the Sales combined tax (iamount) minus the Purchase combined tax
                ' (ptedumamounta); for example, 5,000 minus 3,200 gives 1,800.
                Dim diffamt As Double = iamount - ptedumamounta
                .Cells("typ").Value = "gtotal" : .Cells("ORDNO").Value = "gtotal" : .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft : .Height = 40 : .DefaultCellStyle.Font = New Font("Arial Narrow", 16, FontStyle.Bold)
                ' The absolute value is shown, and a negative difference gets a "(+)" suffix:
                ' 2,000 minus 2,500 shows "500.00(+)" in the currency format. A zero difference
                ' shows only the placeholder.
                .Cells("ntax").Value = IIf(diffamt <> 0, Format(Math.Abs(diffamt), currencyFormat), "- ") & IIf(diffamt < 0, "(+)", "")
                ' The payable caption is written only for a positive difference; for zero or
                ' negative results the NAME cell stays empty.
                If diffamt > 0 Then .Cells("NAME").Value = "         Net Tax Payable Is"
            End With
        End If
        Finally
        ' This runs on success or failure, closing the connection, re-enabling the form, closing
        ' the wait form and its shadow, and returning focus to the grid.
        cn.Close() : Me.Enabled = True : pleasewaitform.Close() : WaitShadow.Close() : DGVN.Focus()
        End Try
    End Sub

End Class

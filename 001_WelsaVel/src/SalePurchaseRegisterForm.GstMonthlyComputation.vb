' Builds a month-by-month GST computation in the DGVN grid from debit and credit totals per
' ledger. One query sums vouchers per ledger over the myDateFrom to myDateTo range, and in gst
' mode also per month and year. The rows are then walked in three passes: sales ledgers whose
' ordno starts with J6, purchase ledgers starting with J5, and finally every row that no pass has
' flagged through its prt column. Tax figures come from D1 ledgers matched to a sales or purchase
' ledger, either through dtSupportAll codes (tcode, misc2) or by the rule that the D1 ledger's id
' is the ledger's id plus 100. Monthly, section and summary total rows are appended along the way,
' ending with a sales-minus-purchase balance row.
Imports System.Data.OleDb
Imports MaterialSkin
Imports System.Drawing.Printing
Imports WavesWhatsApp
Partial Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Touches the grid and wait forms directly, so it must run on the UI thread. The Finally block
    ''' closes the connection, re-enables the form and closes the wait forms whichever way the Try
    ''' ends. The prt column of the filled table is the only state the three passes share.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GST_Monthly()
        ' Set first, before any query runs, so it records this report even if the query later
        ' throws.
        meAs = "gstMonthly"
        pleasewaitform.lblMsg1.Text = "Generating Computation Monthly"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Forces the wait message to paint now. The query and grid filling below run
        ' synchronously, so without this the label might not repaint until the method returns.
        pleasewaitform.Refresh()
        ' Blocks user input while the grid is rebuilt; the Finally block re-enables the form.
        Me.Enabled = False
        Align_DGV_NewFormat()

        ' Every call starts from an empty grid, and all rows below are appended in order, so the
        ' order of appends is the report's row order.
        DGVN.Rows.Clear()
        Dim SGVC1 As String = String.Empty
        Dim sgvC2 As String = String.Empty
        Dim scon As New OleDbConnection
        scon.ConnectionString = connectionString

        ' There is no Catch. An exception from the query or the grid reaches the caller after the
        ' Finally block has run, and the Focus call after End Try is then skipped.
        Try
        scon.Open()

        ' The gst queries group by month and year as well as ledger and return mth and yr columns,
        ' which the Select sort keys and month-break tests below read. They also take ledgers 161
        ' and 184 besides 170.
        If meLoadAs = "gst" Then
            ' The server variants use substring and the others use mid. Both test the same
            ' two-character ordno prefix in each database's SQL dialect, and the rest of each pair
            ' is identical.
            If DataFrom = "server" Then
                SGVC1 = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,month(v.e_date)as mth,year(v.e_date)as yr from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or l.id='161' or l.id='184' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno,month(v.e_date),year(v.e_date) order by l.lname,year(v.e_date),month(v.e_date)"
            Else
                SGVC1 = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd,month(v.e_date)as mth,year(v.e_date)as yr from vouchers as v,ledgername as l where v.pcode=l.id and (l.id='170' or l.id='161' or l.id='184' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno,month(v.e_date),year(v.e_date) order by l.lname,year(v.e_date),month(v.e_date)"
            End If
        Else
            If DataFrom = "server" Then
                ' Outside gst mode only ledger 170 joins the J6, J5 and D1 ledgers, and each
                ' ledger is summed over the whole range with no month split.
                SGVC1 = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            Else
                SGVC1 = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (l.id='170' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            End If
        End If
        Dim scmd1 As New OleDbCommand
        scmd1.Connection = scon
        scmd1.CommandText = SGVC1
        ' OleDb binds parameters to the ? markers by position, not by these names, so the from
        ' date must be added before the to date.
        scmd1.Parameters.AddWithValue("@df", myDateFrom)
        scmd1.Parameters.AddWithValue("@dt", myDateTo)
        Dim sda1 As New OleDbDataAdapter(scmd1)
        Dim sdw As New DataSet
        ' Each result row starts with prt='NO'. The passes below set it to YES on the sales,
        ' purchase and D1 rows they consume, and the last pass lists whatever is still NO.
        sda1.Fill(sdw, "led")

        ' With an empty result nothing at all is added to the grid, not even the section heads.
        If sdw.Tables("led").Rows.Count > 0 Then
            Dim sdwmth As Integer = 0
            Dim sdwyr As Integer = 0

            ' Per-row holders shared by the sales, purchase and leftover passes. They hold one
            ' ledger row's base and tax figures and are zeroed after each ledger row.
            Dim snonoutput As Double = 0
            Dim sgstoutput As Double = 0
            Dim snonoutputr As Double = 0
            Dim soutputtaxgstr As Double = 0

            ' Monthly accumulators shown on each Totals of Month row and reset right after that
            ' row is written. The purchase pass reuses the same variables.
            Dim output As Double = 0
            Dim soutputtax As Double = 0
            Dim outputr As Double = 0
            Dim soutputtaxr As Double = 0
            Dim tmpT As Double = 0
            Dim tmpTnongst As Double = 0

            ' Sales totals for the whole range, never reset. They feed the Output Totals of Sales
            ' row and the summary, and sdwreb is also the sales side of the closing balance.
            Dim soutputtaxnongstn As Double = 0
            Dim soutputtaxgstn As Double = 0
            Dim soutputtaxnongstr As Double = 0
            Dim soutputtaxgst As Double = 0
            Dim sdwreb As Double = 0
            Dim sdwprv As Double = 0

            ' Purchase counterparts of the sales totals; pdwreb is the purchase side of the
            ' closing balance.
            Dim sinputtaxnongstn As Double = 0
            Dim sinputtaxgstn As Double = 0
            Dim sinputtaxnongstr As Double = 0
            Dim sinputtaxgst As Double = 0
            Dim pdwreb As Double = 0
            Dim pdwprv As Double = 0

            ' The typ cell, together with ORDNO or acgrp, tags each row's kind: head, head1 for a
            ' month, ledgery for a ledger, total, gtotal, stotal or blank.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sales"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With

            ' Counts ledger rows written in the current pass. It is used only to tell whether a
            ' previous month's total is pending when a new month head is needed.
            Dim scn As Integer = 0


            ' DataTable.Select takes a DataColumn expression whose SUBSTRING is 1-based, so this
            ' keeps ledgers whose ordno begins with J6. Sorting by year, month, then name keeps
            ' each month's ledgers together.
            For Each sp As DataRow In sdw.Tables("led").Select("substring(ordno,1,2)='J6'", "yr,mth,lname")
                sp("prt") = "YES"
                ' sdwmth and sdwyr start at 0, so the first row always opens a month head.
                ' Afterwards a head is written whenever the year or the month differs from the
                ' previous row's, such as month 12 of one year followed by month 1 of the next.
                If (sdwmth <> sp("mth") Or sdwyr <> sp("yr")) Then
                    ' Skipped for the first month of the pass because no total is pending yet; the
                    ' last month's total is written after the loop.
                    If scn > 0 Then
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "total"
                            .Cells("acgrp").Value = "total"
                            .Cells("NAME").Value = "Output Totals of Month"
                            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                            .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells("amount").Value = IIf(output <> 0, Format(output, currencyFormat), "- ")
                            .Cells("tax").Value = IIf(soutputtax <> 0, Format(soutputtax, currencyFormat), "- ")
                            .Cells("ramount").Value = IIf(outputr <> 0, Format(outputr, currencyFormat), "- ")
                            .Cells("rtax").Value = IIf(soutputtaxr <> 0, Format(soutputtaxr, currencyFormat), "- ")
                            .Cells("namount").Value = IIf(tmpT <> 0, Format(tmpT, currencyFormat), "- ")
                            .Cells("ntax").Value = IIf(tmpTnongst <> 0, Format(tmpTnongst, currencyFormat), "- ")
                            output = 0
                            soutputtax = 0
                            outputr = 0
                            soutputtaxr = 0
                            tmpT = 0
                            tmpTnongst = 0
                        End With

                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "blank"
                            .Cells("ORDNO").Value = "blank"
                        End With
                    End If
                    ' MonthName gives the full month name for mth, so the head reads like "
                    ' March-" followed by the year.
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("typ").Value = "head1"
                        .Cells("acgrp").Value = "head1"
                        .Cells("NAME").Value = "  " & MonthName(sp("mth"), False) & "-" & sp("yr")
                        .Cells("NAME").Style.ForeColor = Color.DarkRed
                    End With
                End If

                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = sp("id")
                    .Cells("acgrp").Value = sp("ordno")
                    .Cells("NAME").Value = "     " & sp("lname")
                    ' These cells receive the report's from and to dates, not this row's month and
                    ' year.
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo

                    ' In gst mode a sales ledger's figures are netted: credit adds to the amount
                    ' cell and debit subtracts from it. The running value is read back by
                    ' stripping commas from the cell's formatted text and passing the result to
                    ' Val.
                    If meLoadAs = "gst" Then
                        If Not IsDBNull(sp("creditd")) Then
                            ' Example: credit 10000 and debit 1500 first show 10000 formatted. The
                            ' debit step then strips the commas and computes 10000 - 1500 = 8500,
                            ' and output and soutputtaxnongstn each grow by 8500 in total.
                            .Cells("amount").Value = IIf(sp("creditd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(sp("creditd")), currencyFormat), "- ")
                            output += sp("creditd")
                            soutputtaxnongstn += sp("creditd")
                        End If
                        ' Joining the debit with an empty string before Val turns a null debit
                        ' into 0, so the debit step is then skipped.
                        If Val(sp("debitd") & String.Empty) > 0 Then
                            .Cells("amount").Value = IIf(sp("debitd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(sp("debitd")), currencyFormat), "- ")
                            output -= sp("debitd")
                            soutputtaxnongstn -= sp("debitd")
                        End If

                        sp("prt") = "YES"
                        ' J62 ledgers take two D1 partners from dtSupportAll: the tcode ledger
                        ' feeds the tax column and the misc2 ledger feeds ramount. Other J6
                        ' ledgers take only the tcode ledger, which feeds rtax.
                        If sp("ordno") = "J62" Then
                            Dim ncode As String = ""
                            Dim ncode1 As String = ""
                            ' If several support rows match, the loop keeps the last one's codes.
                            ' If none match, the codes stay empty and the D1 filter matches only
                            ' rows with an empty id.
                            For Each cl As DataRow In dtSupportAll.Select("scode='" & sp("id") & "' and sgcode='" & sp("ordno") & "'", "")
                                ncode = cl("tcode") & String.Empty
                                ncode1 = cl("misc2") & String.Empty
                            Next
                            ' Only D1 ledgers in the same month and year as this sales row are
                            ' taken. A partner's figures from other months are left for those
                            ' months' rows or for the leftover list.
                            For Each cl2 As DataRow In sdw.Tables("led").Select("(id='" & ncode & "' or id='" & ncode1 & "') and substring(ordno,1,2)='D1' AND mth=" & sp("mth") & " and yr=" & sp("yr"), "lname")
                                ' The tcode ledger's credit minus debit goes to tax and to the
                                ' month (soutputtax), sales (soutputtaxgstn) and row (sgstoutput)
                                ' totals. sgstoutput is assigned from the credit, not added to,
                                ' and then reduced by the debit.
                                If cl2("id") = ncode Then
                                    'DIFFERENT
                                    If Not IsDBNull(cl2("creditd")) Then
                                        .Cells("tax").Value = IIf(cl2("creditd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) + Val(cl2("creditd")), currencyFormat), "- ")
                                        soutputtax += cl2("creditd")
                                        soutputtaxgstn += cl2("creditd")
                                        sgstoutput = cl2("creditd")
                                    End If
                                    If Val(cl2("debitd") & String.Empty) > 0 Then
                                        .Cells("tax").Value = IIf(cl2("debitd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) - Val(cl2("debitd")), currencyFormat), "- ")
                                        soutputtax -= cl2("debitd")
                                        soutputtaxgstn -= cl2("debitd")
                                        sgstoutput -= cl2("debitd")
                                    End If
                                Else

                                    ' Any other match is the misc2 ledger. Its credit minus debit
                                    ' goes to ramount, outputr, soutputtaxnongstr and the row
                                    ' holder snonoutputr.
                                    If Not IsDBNull(cl2("creditd")) Then
                                        .Cells("ramount").Value = IIf(cl2("creditd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) + Val(cl2("creditd")), currencyFormat), "- ")
                                        outputr += cl2("creditd")
                                        soutputtaxnongstr += cl2("creditd")
                                        snonoutputr = cl2("creditd")
                                    End If
                                    If Val(cl2("debitd") & String.Empty) > 0 Then
                                        .Cells("ramount").Value = IIf(cl2("debitd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) - Val(cl2("debitd")), currencyFormat), "- ")
                                        outputr -= cl2("debitd")
                                        soutputtaxnongstr -= cl2("debitd")
                                        snonoutputr -= cl2("debitd")
                                    End If

                                End If
                                ' Flagging the D1 row keeps it out of the leftover list at the
                                ' end.
                                cl2("prt") = "YES"
                            Next

                            ' namount is the sum of the two partners' nets, e.g. tax 900 plus
                            ' ramount 300 gives 1200. The rtax column is not used for J62 rows.
                            .Cells("namount").Value = IIf(sgstoutput + snonoutputr <> 0, Format(sgstoutput + snonoutputr, currencyFormat), "- ")
                            .Cells("rtax").Value = "- "
                        Else
                            ' Here ncode comes only from tcode. Its D1 net goes to rtax, and tax
                            ' and ramount are shown as "- ".
                            Dim ncode As String = ""
                            For Each cl As DataRow In dtSupportAll.Select("scode='" & sp("id") & "' and sgcode='" & sp("ordno") & "'", "")
                                ncode = cl("tcode") & String.Empty
                            Next
                            .Cells("tax").Value = "- "
                            .Cells("ramount").Value = "- "
                            For Each cl2 As DataRow In sdw.Tables("led").Select("id='" & ncode & "' and substring(ordno,1,2)='D1' AND mth=" & sp("mth") & " and yr=" & sp("yr"), "lname")
                                If Not IsDBNull(cl2("creditd")) Then
                                    .Cells("rtax").Value = IIf(cl2("creditd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) + Val(cl2("creditd")), currencyFormat), "- ")
                                    soutputtaxr += cl2("creditd")
                                    soutputtaxgst += cl2("creditd")
                                    soutputtaxgstr = cl2("creditd")
                                End If
                                If Val(cl2("debitd") & String.Empty) > 0 Then
                                    .Cells("rtax").Value = IIf(cl2("debitd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) - Val(cl2("debitd")), currencyFormat), "- ")
                                    soutputtaxr -= cl2("debitd")
                                    soutputtaxgst -= cl2("debitd")
                                    soutputtaxgstr -= cl2("debitd")
                                End If
                                cl2("prt") = "YES"
                            Next

                            ' namount repeats the rtax net, and soutputtaxgstr carries that net
                            ' into the totals below.
                            .Cells("namount").Value = IIf(soutputtaxgstr <> 0, Format(soutputtaxgstr, currencyFormat), "- ")
                        End If

                        ' When no tcode partner wrote a tax value, tax and ramount both fall back
                        ' to "- ", even if ramount was filled from the misc2 partner.
                        If Trim(.Cells("tax").Value & String.Empty).Length = 0 Then .Cells("tax").Value = "- " : .Cells("ramount").Value = "- "
                        .Cells("ntax").Value = "- "
                        ' All three holders are zeroed after every row, and only those set by the
                        ' branch taken are non-zero, so tmpT and sdwreb gain exactly this row's
                        ' namount figure. In gst mode ntax stays "- " and its totals gain nothing.
                        tmpT += sgstoutput + snonoutputr + soutputtaxgstr
                        tmpTnongst += 0
                        sdwreb += sgstoutput + snonoutputr + soutputtaxgstr
                        sdwprv += 0
                    Else
                        ' Outside gst mode the sales row shows debit in ramount and credit in
                        ' amount separately instead of netting them.
                        If Not IsDBNull(sp("debitd")) Then
                            .Cells("ramount").Value = IIf(sp("debitd") > 0, Format(sp("debitd"), currencyFormat), "- ")
                            snonoutputr = sp("debitd")
                            outputr += sp("debitd")
                            soutputtaxnongstr += sp("debitd")
                        Else
                            .Cells("ramount").Value = "- "
                        End If

                        If Not IsDBNull(sp("creditd")) Then
                            .Cells("amount").Value = IIf(sp("creditd") > 0, Format(sp("creditd"), currencyFormat), "- ")
                            snonoutput = sp("creditd")
                            output += sp("creditd")
                            soutputtaxnongstn += sp("creditd")
                        Else
                            .Cells("amount").Value = "- "
                        End If

                        sp("prt") = "YES"
                        ' The tax partner here is the D1 ledger whose id is this ledger's id plus
                        ' 100; because + binds tighter than &, id 120 gives id='220'. No month
                        ' filter is applied. The partner's debit goes to rtax and its credit to
                        ' tax.
                        For Each cl2 As DataRow In sdw.Tables("led").Select("id='" & Val(sp("id")) + 100 & "' and substring(ordno,1,2)='D1' ", "lname")
                            If Not IsDBNull(cl2("debitd")) Then
                                .Cells("rtax").Value = IIf(cl2("debitd") > 0, Format(cl2("debitd"), currencyFormat), "- ")
                                soutputtaxgstr = cl2("debitd")
                                soutputtaxr += cl2("debitd")
                                soutputtaxgst += cl2("debitd")
                            Else
                                .Cells("rtax").Value = "- "
                            End If
                            If Not IsDBNull(cl2("creditd")) Then
                                .Cells("tax").Value = IIf(cl2("creditd") > 0, Format(cl2("creditd"), currencyFormat), "- ")
                                sgstoutput = cl2("creditd")
                                soutputtax += cl2("creditd")
                                soutputtaxgstn += cl2("creditd")
                            Else
                                .Cells("tax").Value = "- "
                            End If
                            cl2("prt") = "YES"
                        Next
                        ' When both tax holders are zero, because no partner was found or both
                        ' amounts were zero, both tax cells are set to "- ".
                        If soutputtaxgstr = 0 And sgstoutput = 0 Then .Cells("tax").Value = "- " : .Cells("rtax").Value = "- "

                        ' namount is credit minus debit, e.g. 5000 - 800 = 4200, and ntax is tax
                        ' credit minus tax debit. Both are added to the month totals (tmpT,
                        ' tmpTnongst) and the sales totals (sdwreb, sdwprv).
                        .Cells("namount").Value = Format(snonoutput - snonoutputr, currencyFormat)
                        .Cells("ntax").Value = IIf(sgstoutput - soutputtaxgstr <> 0, Format(sgstoutput - soutputtaxgstr, currencyFormat), "- ")
                        tmpT += snonoutput - snonoutputr
                        tmpTnongst += sgstoutput - soutputtaxgstr

                        sdwreb += snonoutput - snonoutputr
                        sdwprv += sgstoutput - soutputtaxgstr
                    End If

                    ' Zeroing the row holders here keeps one ledger's figures from leaking into
                    ' the next ledger's nets and totals.
                    .Cells("typ").Value = "ledgery"
                    snonoutput = 0
                    sgstoutput = 0

                    snonoutputr = 0
                    soutputtaxgstr = 0
                End With

                ' Stores this row's month and year for the month-break test on the next row.
                sdwmth = sp("mth")
                sdwyr = sp("yr")
                scn += 1
            Next

            ' Closes the last sales month. It is written even when there are no J6 rows, showing
            ' "- " everywhere, and resetting the monthly accumulators here lets the purchase pass
            ' start from zero.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "total"
                .Cells("acgrp").Value = "total"
                .Cells("NAME").Value = "Output Totals of Month"
                .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .Cells("amount").Value = IIf(output <> 0, Format(output, currencyFormat), "- ")
                .Cells("tax").Value = IIf(soutputtax <> 0, Format(soutputtax, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(outputr <> 0, Format(outputr, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(soutputtaxr <> 0, Format(soutputtaxr, currencyFormat), "- ")
                .Cells("namount").Value = IIf(tmpT <> 0, Format(tmpT, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(tmpTnongst <> 0, Format(tmpTnongst, currencyFormat), "- ")
                output = 0
                soutputtax = 0

                outputr = 0
                soutputtaxr = 0
                tmpT = 0
                tmpTnongst = 0
            End With
            ' The row is always added, but it is filled only in gst mode.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                If meLoadAs = "gst" Then
                    .Cells("typ").Value = "gtotal"
                    .Cells("ORDNO").Value = "gtotal"
                    .Cells("NAME").Value = "Output Totals of Sales"
                    .DefaultCellStyle.ForeColor = Color.DarkMagenta
                    .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    .Cells("amount").Value = IIf(soutputtaxnongstn <> 0, Format(soutputtaxnongstn, currencyFormat), "- ")
                    .Cells("tax").Value = IIf(soutputtaxgstn <> 0, Format(soutputtaxgstn, currencyFormat), "- ")
                    .Cells("ramount").Value = IIf(soutputtaxnongstr <> 0, Format(soutputtaxnongstr, currencyFormat), "- ")
                    .Cells("rtax").Value = IIf(soutputtaxgst <> 0, Format(soutputtaxgst, currencyFormat), "- ")
                    .Cells("namount").Value = IIf(sdwreb <> 0, Format(sdwreb, currencyFormat), "- ")
                    .Cells("ntax").Value = IIf(sdwprv <> 0, Format(sdwprv, currencyFormat), "- ")
                End If
            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Purchase"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With

            ' Reset so the first purchase row opens a month head without writing a stale total
            ' first.
            scn = 0
            sdwmth = 0
            sdwyr = 0

            ' The purchase pass mirrors the sales pass with debit and credit swapped: debit adds
            ' and credit subtracts. It uses J52 in place of J62, and each ledger row is flagged
            ' inside its branch rather than at the top of the loop.
            For Each sp As DataRow In sdw.Tables("led").Select("substring(ordno,1,2)='J5'", "yr,mth,lname")
                If (sdwmth <> sp("mth") Or sdwyr <> sp("yr")) Then
                    If scn > 0 Then
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("typ").Value = "total"
                            .Cells("acgrp").Value = "total"
                            .Cells("NAME").Value = "Input Totals of Month"
                            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                            .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                            .Cells("amount").Value = IIf(output <> 0, Format(output, currencyFormat), "- ")
                            .Cells("tax").Value = IIf(soutputtax <> 0, Format(soutputtax, currencyFormat), "- ")
                            .Cells("ramount").Value = IIf(outputr <> 0, Format(outputr, currencyFormat), "- ")
                            .Cells("rtax").Value = IIf(soutputtaxr <> 0, Format(soutputtaxr, currencyFormat), "- ")
                            .Cells("namount").Value = IIf(tmpT <> 0, Format(tmpT, currencyFormat), "- ")
                            .Cells("ntax").Value = IIf(tmpTnongst <> 0, Format(tmpTnongst, currencyFormat), "- ")
                            output = 0
                            soutputtax = 0
                            outputr = 0
                            soutputtaxr = 0
                            tmpT = 0
                            tmpTnongst = 0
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
                        .Cells("acgrp").Value = "head1"
                        .Cells("NAME").Value = "  " & MonthName(sp("mth"), False) & "-" & sp("yr")
                        .Cells("NAME").Style.ForeColor = Color.DarkRed
                    End With
                End If


                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = sp("id")
                    .Cells("acgrp").Value = sp("ordno")
                    .Cells("NAME").Value = "     " & sp("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo

                    If meLoadAs = "gst" Then
                        ' Example: debit 7000 and credit 500 leave 6500 in amount and add 6500 to
                        ' output and sinputtaxnongstn.
                        If Val(sp("debitd") & String.Empty) > 0 Then
                            .Cells("amount").Value = IIf(sp("debitd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(sp("debitd")), currencyFormat), "- ")
                            output += sp("debitd")
                            sinputtaxnongstn += sp("debitd")
                        End If
                        If Val(sp("creditd") & String.Empty) > 0 Then
                            .Cells("amount").Value = IIf(sp("creditd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(sp("creditd")), currencyFormat), "- ")
                            output -= sp("creditd")
                            sinputtaxnongstn -= sp("creditd")
                        End If

                        sp("prt") = "YES"
                        ' Codes are read from dtSupportAll as for J62. Which column a partner
                        ' feeds is decided below by its id, not by which code it matched.
                        If sp("ordno") = "J52" Then
                            Dim ncode As String = ""
                            Dim ncode1 As String = ""
                            For Each cl As DataRow In dtSupportAll.Select("scode='" & sp("id") & "' and sgcode='" & sp("ordno") & "'", "")
                                ncode = cl("tcode") & String.Empty
                                ncode1 = cl("misc2") & String.Empty
                            Next

                            For Each cl2 As DataRow In sdw.Tables("led").Select("(id='" & ncode & "' or id='" & ncode1 & "') and substring(ordno,1,2)='D1'  AND mth=" & sp("mth") & " and yr=" & sp("yr"), "lname")
                                ' A partner whose id is this ledger's id plus 100 goes to tax as
                                ' debit minus credit, and any other matched ledger goes to
                                ' ramount. Because the filter uses tcode and misc2, a tcode ledger
                                ' with a different id lands in ramount.
                                If cl2("id") = Val(sp("id")) + 100 Then
                                    'DIFFERENT
                                    If Val(cl2("debitd") & String.Empty) > 0 Then
                                        .Cells("tax").Value = IIf(cl2("debitd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) + Val(cl2("debitd")), currencyFormat), "- ")
                                        soutputtax += cl2("debitd")
                                        sinputtaxgstn += cl2("debitd")
                                        sgstoutput = cl2("debitd")
                                    End If
                                    If Val(cl2("creditd") & String.Empty) > 0 Then
                                        .Cells("tax").Value = IIf(cl2("creditd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) - Val(cl2("creditd")), currencyFormat), "- ")
                                        soutputtax -= cl2("creditd")
                                        sinputtaxgstn -= cl2("creditd")
                                        sgstoutput -= cl2("creditd")
                                    End If
                                Else
                                    If Val(cl2("debitd") & String.Empty) > 0 Then
                                        .Cells("ramount").Value = IIf(cl2("debitd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) + Val(cl2("debitd")), currencyFormat), "- ")
                                        outputr += cl2("debitd")
                                        sinputtaxnongstr += cl2("debitd")
                                        snonoutputr = cl2("debitd")
                                    End If
                                    If Val(cl2("creditd") & String.Empty) > 0 Then
                                        .Cells("ramount").Value = IIf(cl2("creditd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) - Val(cl2("creditd")), currencyFormat), "- ")
                                        outputr -= cl2("creditd")
                                        sinputtaxnongstr -= cl2("creditd")
                                        snonoutputr -= cl2("creditd")
                                    End If
                                End If
                                cl2("prt") = "YES"
                            Next

                            .Cells("namount").Value = IIf(sgstoutput + snonoutputr <> 0, Format(sgstoutput + snonoutputr, currencyFormat), "- ")
                            .Cells("rtax").Value = "- "
                        Else
                            .Cells("tax").Value = "- "
                            .Cells("ramount").Value = "- "
                            ' Purchase ledgers other than J52 skip dtSupportAll in gst mode. They
                            ' take the same-month D1 ledger with id plus 100 and net its debit
                            ' minus credit into rtax.
                            For Each cl2 As DataRow In sdw.Tables("led").Select("id='" & Val(sp("id")) + 100 & "' and substring(ordno,1,2)='D1'  AND mth=" & sp("mth") & " and yr=" & sp("yr"), "lname")
                                If Val(cl2("debitd") & String.Empty) > 0 Then
                                    .Cells("rtax").Value = IIf(cl2("debitd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) + Val(cl2("debitd")), currencyFormat), "- ")
                                    soutputtaxr += cl2("debitd")
                                    sinputtaxgst += cl2("debitd")
                                    soutputtaxgstr = cl2("debitd")
                                End If
                                If Val(cl2("creditd") & String.Empty) > 0 Then
                                    .Cells("rtax").Value = IIf(cl2("creditd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) - Val(cl2("creditd")), currencyFormat), "- ")
                                    soutputtaxr -= cl2("creditd")
                                    sinputtaxgst -= cl2("creditd")
                                    soutputtaxgstr -= cl2("creditd")
                                End If
                                cl2("prt") = "YES"
                            Next

                            .Cells("namount").Value = IIf(soutputtaxgstr <> 0, Format(soutputtaxgstr, currencyFormat), "- ")
                        End If

                        If Trim(.Cells("tax").Value & String.Empty).Length = 0 Then .Cells("tax").Value = "- " : .Cells("ramount").Value = "- "
                        .Cells("ntax").Value = "- "
                        ' As in sales, the row's namount figure goes into the month and purchase
                        ' totals, and pdwreb becomes the purchase side of the closing balance.
                        tmpT += sgstoutput + snonoutputr + soutputtaxgstr
                        tmpTnongst += 0
                        pdwreb += sgstoutput + snonoutputr + soutputtaxgstr
                        pdwprv += 0
                    Else
                        ' Outside gst mode the purchase row shows debit in amount and credit in
                        ' ramount. Its id-plus-100 D1 partner gives tax from its debit and rtax
                        ' from its credit, and namount is debit minus credit.
                        If Not IsDBNull(sp("debitd")) Then
                            .Cells("amount").Value = IIf(sp("debitd") > 0, Format(sp("debitd"), currencyFormat), "- ")
                            snonoutput = sp("debitd")
                            output += sp("debitd")
                            sinputtaxnongstn += sp("debitd")
                        Else
                            .Cells("amount").Value = "- "
                        End If

                        If Not IsDBNull(sp("creditd")) Then
                            .Cells("ramount").Value = IIf(sp("creditd") > 0, Format(sp("creditd"), currencyFormat), "- ")
                            snonoutputr = sp("creditd")
                            outputr += sp("creditd")
                            sinputtaxnongstr += sp("creditd")
                        Else
                            .Cells("ramount").Value = "- "
                        End If
                        sp("prt") = "YES"

                        ' Unlike the gst branch, no month filter is applied here.
                        For Each cl2 As DataRow In sdw.Tables("led").Select("id='" & Val(sp("id")) + 100 & "' and substring(ordno,1,2)='D1' ", "lname")
                            If Not IsDBNull(cl2("debitd")) Then
                                .Cells("tax").Value = IIf(cl2("debitd") > 0, Format(cl2("debitd"), currencyFormat), "- ")
                                sgstoutput = cl2("debitd")
                                soutputtax += cl2("debitd")
                                sinputtaxgstn += cl2("debitd")
                            Else
                                .Cells("tax").Value = "- "
                            End If
                            If Not IsDBNull(cl2("creditd")) Then
                                .Cells("rtax").Value = IIf(cl2("creditd") > 0, Format(cl2("creditd"), currencyFormat), "- ")
                                soutputtaxgstr = cl2("creditd")
                                soutputtaxr += cl2("creditd")
                                sinputtaxgst += cl2("creditd")
                            Else
                                .Cells("rtax").Value = "- "
                            End If
                            cl2("prt") = "YES"
                        Next
                        If soutputtaxgstr = 0 And sgstoutput = 0 Then .Cells("tax").Value = "- " : .Cells("rtax").Value = "- "

                        .Cells("namount").Value = Format(snonoutput - snonoutputr, currencyFormat)
                        .Cells("ntax").Value = IIf(sgstoutput - soutputtaxgstr <> 0, Format(sgstoutput - soutputtaxgstr, currencyFormat), "- ")
                        tmpT += snonoutput - snonoutputr
                        tmpTnongst += sgstoutput - soutputtaxgstr

                        pdwreb += snonoutput - snonoutputr
                        pdwprv += sgstoutput - soutputtaxgstr
                    End If

                    .Cells("typ").Value = "ledgery"
                    snonoutput = 0
                    sgstoutput = 0

                    snonoutputr = 0
                    soutputtaxgstr = 0
                End With

                sdwmth = sp("mth")
                sdwyr = sp("yr")
                scn += 1
            Next

            ' Closes the last purchase month and resets the monthly accumulators.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "total"
                .Cells("acgrp").Value = "total"
                .Cells("NAME").Value = "Input Totals of Month"
                .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .Cells("amount").Value = IIf(output <> 0, Format(output, currencyFormat), "- ")
                .Cells("tax").Value = IIf(soutputtax <> 0, Format(soutputtax, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(outputr <> 0, Format(outputr, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(soutputtaxr <> 0, Format(soutputtaxr, currencyFormat), "- ")
                .Cells("namount").Value = IIf(tmpT <> 0, Format(tmpT, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(tmpTnongst <> 0, Format(tmpTnongst, currencyFormat), "- ")
                output = 0
                soutputtax = 0

                outputr = 0
                soutputtaxr = 0
                tmpT = 0
                tmpTnongst = 0
            End With

            ' Unlike the sales grand total, this row is filled in every mode.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .Cells("NAME").Value = "Input Totals of Purchase"
                .DefaultCellStyle.ForeColor = Color.DarkMagenta
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells("amount").Value = IIf(sinputtaxnongstn <> 0, Format(sinputtaxnongstn, currencyFormat), "- ")
                .Cells("tax").Value = IIf(sinputtaxgstn <> 0, Format(sinputtaxgstn, currencyFormat), "- ")

                .Cells("ramount").Value = IIf(sinputtaxnongstr <> 0, Format(sinputtaxnongstr, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(sinputtaxgst <> 0, Format(sinputtaxgst, currencyFormat), "- ")
                .Cells("namount").Value = IIf(pdwreb <> 0, Format(pdwreb, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(pdwprv <> 0, Format(pdwprv, currencyFormat), "- ")
            End With

            ' A taller blank row separates the sections above from the summary.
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


            ' The summary rows restate the two section grand totals side by side. They are written
            ' before the leftover pass, so amounts that pass adds to the sales totals do not
            ' appear in them.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "stotal"
                .Cells("ORDNO").Value = "stotal"
                .Cells("NAME").Value = "     Output Totals from Sales"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf(soutputtaxnongstn <> 0, Format(soutputtaxnongstn, currencyFormat), "- ")
                .Cells("tax").Value = IIf(soutputtaxgstn <> 0, Format(soutputtaxgstn, currencyFormat), "- ")

                .Cells("ramount").Value = IIf(soutputtaxnongstr <> 0, Format(soutputtaxnongstr, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(soutputtaxgst <> 0, Format(soutputtaxgst, currencyFormat), "- ")
                .Cells("namount").Value = IIf(sdwreb <> 0, Format(sdwreb, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(sdwprv <> 0, Format(sdwprv, currencyFormat), "- ")

            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "stotal"
                .Cells("ORDNO").Value = "stotal"
                .Cells("NAME").Value = "     Input Totals from Purchase"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                .Cells("amount").Value = IIf(sinputtaxnongstn <> 0, Format(sinputtaxnongstn, currencyFormat), "- ")
                .Cells("tax").Value = IIf(sinputtaxgstn <> 0, Format(sinputtaxgstn, currencyFormat), "- ")

                .Cells("ramount").Value = IIf(sinputtaxnongstr <> 0, Format(sinputtaxnongstr, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(sinputtaxgst <> 0, Format(sinputtaxgst, currencyFormat), "- ")
                .Cells("namount").Value = IIf(pdwreb <> 0, Format(pdwreb, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(pdwprv <> 0, Format(pdwprv, currencyFormat), "- ")
            End With

            ' Lists every result row still unflagged, such as ledgers 170, 161 or 184 when no pass
            ' claimed them and D1 ledgers no sales or purchase row matched. Rows are ordered by
            ' name only, and in gst mode a ledger appears once for each month it has vouchers in.
            For Each sp As DataRow In sdw.Tables("led").Select("prt='NO'", "lname")
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = sp("id")
                    .Cells("acgrp").Value = sp("ordno")
                    .Cells("NAME").Value = "     " & sp("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("ramount").Value = "- "
                    .Cells("amount").Value = "- "
                    sp("prt") = "YES"
                    ' Only ntax is filled: a positive debit shows with "(-)" appended and a
                    ' positive credit with "(+)", and when both are positive the credit text
                    ' overwrites the debit text. A zero debit leaves the cell as it was, and a
                    ' null debit shows "- ".
                    If Not IsDBNull(sp("debitd")) Then
                        If Val(sp("debitd")) > 0 Then
                            .Cells("ntax").Value = IIf(sp("debitd") > 0, Format(sp("debitd"), currencyFormat), "- ") & "(-)"
                            soutputtaxgstr = sp("debitd")
                            soutputtaxr += sp("debitd")
                            soutputtaxgst += sp("debitd")
                        End If
                    Else
                        .Cells("ntax").Value = "- "
                    End If
                    If Not IsDBNull(sp("creditd")) Then
                        If Val(sp("creditd")) > 0 Then
                            .Cells("ntax").Value = IIf(sp("creditd") > 0, Format(sp("creditd"), currencyFormat), "- ") & "(+)"
                            sgstoutput = sp("creditd")
                            soutputtax += sp("creditd")
                            soutputtaxgstn += sp("creditd")
                        End If
                    End If

                    ' snonoutput and snonoutputr are always zero here, so only credit minus debit
                    ' reaches tmpTnongst and sdwprv (credit 300 with debit 0 adds 300). sdwreb,
                    ' and therefore the closing balance, is unchanged.
                    tmpT += snonoutput - snonoutputr
                    tmpTnongst += sgstoutput - soutputtaxgstr
                    sdwreb += snonoutput - snonoutputr
                    sdwprv += sgstoutput - soutputtaxgstr

                    .Cells("typ").Value = "ledgery"
                    snonoutput = 0
                    sgstoutput = 0

                    snonoutputr = 0
                    soutputtaxgstr = 0
                End With
                scn += 1
            Next

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
                .Height = 40
            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                Dim bal As Double
                ' The balance uses only the namount-based totals: the sales total sdwreb minus the
                ' purchase total pdwreb.
                bal = sdwreb - pdwreb

                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue

                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Height = 40
                .DefaultCellStyle.Font = New Font("Arial Narrow", 16, FontStyle.Bold)
                ' Shows the magnitude, with "(+)" appended when purchases exceed sales. For
                ' example, 4000 - 6000 = -2000 shows 2000 formatted plus "(+)", 18000 - 12500 =
                ' 5500 shows 5500 with no suffix, and a zero balance shows "- ".
                .Cells("ntax").Value = IIf(bal <> 0, Format(Math.Abs(bal), currencyFormat), "- ") & IIf(bal < 0, "(+)", "")

                ' The label is set only for a positive balance; a zero or negative balance leaves
                ' the NAME cell empty.
                If bal > 0 Then .Cells("NAME").Value = "         Net Tax Payable Is"
            End With

        End If
        Finally
        ' Runs whether or not the query or grid work threw, so the connection is closed and the
        ' form becomes usable again.
        scon.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Returns focus to the grid once the wait forms are closed; this line is reached only when
        ' no exception escaped.
        DGVN.Focus()
    End Sub

End Class

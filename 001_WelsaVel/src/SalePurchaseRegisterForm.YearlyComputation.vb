' Builds a yearly sales-and-purchase computation in the DGVN grid from ledger totals between
' myDateFrom and myDateTo. One OleDb query sums debits and credits per ledger into an in-memory
' table named led. The method then walks that table in a fixed order: sales ledgers (ordno
' starting J6), purchase ledgers (J5), a summary, then every ledger still unprinted, writing one
' grid row per ledger plus header, blank and total rows. Each consumed row of led, including the
' linked D1 tax ledgers, has its prt column set to YES, and that flag is what keeps it out of the
' final unprinted pass. meLoadAs chooses between a gst layout, where linked ledgers come from
' dtSupportAll, and a plain layout, where the tax ledger is the one whose id is the main ledger's
' id plus 100.
Imports System.Data.OleDb
Imports System.Math
Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call. It reads the form-level values meLoadAs,
    ''' DataFrom, myDateFrom, myDateTo, currencyFormat and dtSupportAll, and it keeps all of its
    ''' running totals in locals, so nothing carries over between calls except the grid itself.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_Yearly()
        meAs = "yearly"
        ' The wait form is set up and repainted before the long synchronous build, because the UI
        ' thread gets no other chance to paint until this method returns.
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' Input stays blocked while rows are added, and only the Finally block turns it back on.
        ' Any new early exit must therefore stay inside the Try, or the form is left disabled.
        Me.Enabled = False

        ' Rows are cleared after the layout call. If the query returns nothing, the grid is left
        ' with no rows at all, not even the headings.
        Align_DGV_NewFormat()
        DGVN.Rows.Clear()

        Dim strsql As String = String.Empty

        Dim srcdt As DataSet
        Dim config As OleDb.OleDbDataAdapter

        Dim IConnection As New OleDbConnection
        IConnection.ConnectionString = CompanyModule.connectionString
        ' The Try starts before Open, so a failed connection still runs the Finally cleanup and
        ' re-enables the form.
        Try
        IConnection.Open()
        Dim IDbCommand As OleDbCommand
        ' All four queries return the same columns: a literal prt of 'NO', the ledger id, the
        ' name, the ordno, and the summed debit and credit per ledger over vouchers dated inside
        ' the range. gst mode adds ledgers 161 and 184 to the fixed ledger 170 and the J6, J5 and
        ' D1 groups.
        If meLoadAs = "gst" Then
            ' The server text uses substring and the local text uses mid for the same
            ' two-character ordno prefix test, which matches the SQL dialect of each store.
            If DataFrom = "server" Then
                strsql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or l.id='161' or l.id='184' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            Else
                strsql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (l.id='170' or l.id='161' or l.id='184' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            End If
        Else
            If DataFrom = "server" Then
                strsql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (L.id='170' or substring(l.ordno,1,2)='J6' or substring(l.ordno,1,2)='J5' or substring(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            Else
                strsql = "select 'NO' AS prt,l.id,l.lname,l.ordno,sum(v.debit) as debitd,sum(v.credit) as creditd from vouchers as v,ledgername as l where v.pcode=l.id and (l.id='170' or mid(l.ordno,1,2)='J6' or mid(l.ordno,1,2)='J5' or mid(l.ordno,1,2)='D1') and v.e_date>=? and v.e_date<=? group by l.id,l.lname,l.ordno order by l.lname"
            End If
        End If

        IDbCommand = New OleDbCommand
        IDbCommand.Connection = IConnection
        IDbCommand.CommandText = strsql
        ' OleDb binds ? placeholders by position, not by name, so the start date must be added
        ' before the end date to match the order e_date>=? and then e_date<=?.
        IDbCommand.Parameters.AddWithValue("@df", myDateFrom)
        IDbCommand.Parameters.AddWithValue("@dt", myDateTo)
        config = New OleDb.OleDbDataAdapter(IDbCommand)
        srcdt = New DataSet
        ' The prt column arrives as an ordinary writable DataTable column. The loops below change
        ' it in memory only, and the DataSet is local, so the flags live only for this call.
        config.Fill(srcdt, "led")

        ' Everything below runs only when at least one ledger had vouchers in the range; otherwise
        ' only the Finally cleanup runs.
        If srcdt.Tables("led").Rows.Count > 0 Then
            ' sdb, scr, tred and trcr hold one ledger's values for the amount, tax, ramount and
            ' rtax sides and are zeroed after each ledger row. gstot, gtottax, gsrtot, gsrtax,
            ' gnamt and gntax feed the sales total rows, and gptot, gtaxptot, gprtot, gprtax,
            ' gnpamt and gnptax feed the purchase total rows.
            Dim sdb As Double = 0
            Dim scr As Double = 0
            Dim tred As Double = 0
            Dim trcr As Double = 0
            Dim snedb As Double = 0
            Dim sncr As Double = 0
            Dim gtned As Double = 0
            Dim gtncr As Double = 0
            Dim stot As Double = 0
            Dim taxtot As Double = 0
            Dim gstot As Double = 0
            Dim gtottax As Double = 0
            Dim gsrtot As Double = 0
            Dim gsrtax As Double = 0
            Dim gnamt As Double = 0
            Dim gntax As Double = 0
            Dim gptot As Double = 0
            Dim gtaxptot As Double = 0
            Dim gprtot As Double = 0
            Dim gprtax As Double = 0
            Dim gnpamt As Double = 0
            Dim gnptax As Double = 0
            DGVN.Rows.Add()
            ' Each row is filled through Rows(Count - 1), the row Rows.Add just appended. typ and
            ' ORDNO carry the row kind: head, ledgery, gtotal, stotal or blank.
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sales"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With
            Dim lcnt As Integer = 0
            ' The DataTable expression SUBSTRING is 1-based like the SQL versions, so this picks
            ' the ledgers whose ordno starts with J6, sorted by name.
            Dim srmdr() As DataRow = srcdt.Tables("led").Select("substring(ordno,1,2)='J6'", "lname")
            For Each sdr As DataRow In srmdr
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = sdr("id")
                    .Cells("acgrp").Value = sdr("ordno")
                    ' Five leading spaces indent each ledger name under its heading. mth and yr
                    ' receive the start and end of the range.
                    .Cells("NAME").Value = "     " & sdr("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    If meLoadAs = "gst" Then
                        ' In gst mode the amount is credit minus debit. The cell starts empty and
                        ' Val of an empty string is 0, so a credit of 1,000 gives 1,000. The debit
                        ' step strips commas first, because Val stops at the first comma, then
                        ' subtracts, so a debit of 200 leaves 800.
                        If IsDBNull(sdr("creditd")) = False Then
                            .Cells("amount").Value = IIf(sdr("creditd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(sdr("creditd")), currencyFormat), "- ")
                            snedb = snedb + sdr("creditd")
                            gstot = gstot + sdr("creditd")
                        End If
                        If Val(sdr("debitd") & String.Empty) > 0 Then
                            .Cells("amount").Value = IIf(sdr("debitd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(sdr("debitd")), currencyFormat), "- ")
                            snedb = snedb - sdr("debitd")
                            gstot = gstot - sdr("debitd")
                        End If
                        ''''taxes
                        sdr("prt") = "YES"
                        ' For ordno J62 two linked ledgers are read from dtSupportAll: tcode feeds
                        ' the tax column and misc2 feeds the ramount column. When several support
                        ' rows match, the loop keeps the last one's codes. When none match, both
                        ' codes stay empty and no led row is found.
                        If sdr("ordno") = "J62" Then
                            Dim stcde As String = "" : Dim stcdeg As String = ""
                            Dim stdr() As DataRow = dtSupportAll.Select("scode='" & sdr("id") & "' and sgcode='" & sdr("ordno") & "'", "")
                            For Each srw As DataRow In stdr
                                stcde = srw("tcode") & String.Empty : stcdeg = srw("misc2") & String.Empty
                            Next
                            ' Both linked ledgers are looked up in led itself. A linked ledger
                            ' with no vouchers in the range therefore yields no row, and its cells
                            ' stay empty until they are turned into dashes below.
                            Dim sredr() As DataRow = srcdt.Tables("led").Select("(id='" & stcde & "' or id='" & stcdeg & "') and substring(ordno,1,2)='D1' ", "lname")
                            For Each sedr In sredr
                                ' scr is assigned from the credit rather than added to, then
                                ' reduced by the debit, giving this ledger's net credit on the tax
                                ' side. tred is built the same way for the misc2 ledger.
                                If sedr("id") = stcde Then
                                    If IsDBNull(sedr("creditd")) = False Then
                                        .Cells("tax").Value = IIf(sedr("creditd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) + Val(sedr("creditd")), currencyFormat), "- ")
                                        sncr = sncr + sedr("creditd")
                                        gtottax = gtottax + sedr("creditd")
                                        scr = sedr("creditd")
                                    End If
                                    If Val(sedr("debitd") & String.Empty) > 0 Then
                                        .Cells("tax").Value = IIf(sedr("debitd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) - Val(sedr("debitd")), currencyFormat), "- ")
                                        sncr = sncr - sedr("debitd")
                                        gtottax = gtottax - sedr("debitd")
                                        scr = scr - sedr("debitd")
                                    End If
                                Else
                                    If IsDBNull(sedr("creditd")) = False Then
                                        .Cells("ramount").Value = IIf(sedr("creditd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) + Val(sedr("creditd")), currencyFormat), "- ")
                                        gtned = gtned + sedr("creditd")
                                        gsrtot = gsrtot + sedr("creditd")
                                        tred = sedr("creditd")
                                    End If
                                    If Val(sedr("debitd") & String.Empty) > 0 Then
                                        .Cells("ramount").Value = IIf(sedr("debitd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) - Val(sedr("debitd")), currencyFormat), "- ")
                                        gtned = gtned - sedr("debitd")
                                        gsrtot = gsrtot - sedr("debitd")
                                        tred = tred - sedr("debitd")
                                    End If
                                End If
                                sedr("prt") = "YES"
                            Next
                            ' namount for J62 is the sum of both linked nets. For example, a tax
                            ' net of 180 plus a misc2 net of 20 shows 200, and a zero sum shows a
                            ' dash.
                            .Cells("namount").Value = IIf(scr + tred <> 0, Format((scr + tred), currencyFormat), "- ")
                            .Cells("rtax").Value = "- "
                        Else
                            ' Other J6 ledgers link only a tcode ledger. Its net credit goes into
                            ' rtax and namount rather than tax, and tax and ramount are preset to
                            ' dashes.
                            Dim stcde As String = ""
                            Dim stdr() As DataRow = dtSupportAll.Select("scode='" & sdr("id") & "' and sgcode='" & sdr("ordno") & "'", "")
                            For Each srw As DataRow In stdr
                                stcde = srw("tcode") & String.Empty
                            Next
                            .Cells("tax").Value = "- "
                            .Cells("ramount").Value = "- "
                            Dim sredr() As DataRow = srcdt.Tables("led").Select("id='" & stcde & "' and substring(ordno,1,2)='D1' ", "lname")
                            For Each sedr In sredr
                                If IsDBNull(sedr("creditd")) = False Then
                                    .Cells("rtax").Value = IIf(sedr("creditd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) + Val(sedr("creditd")), currencyFormat), "- ")
                                    gtncr = gtncr + sedr("creditd")
                                    gsrtax = gsrtax + sedr("creditd")
                                    trcr = sedr("creditd")
                                End If
                                If Val(sedr("debitd") & String.Empty) > 0 Then
                                    .Cells("rtax").Value = IIf(sedr("debitd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) - Val(sedr("debitd")), currencyFormat), "- ")
                                    gtncr = gtncr - sedr("debitd")
                                    gsrtax = gsrtax - sedr("debitd")
                                    trcr = trcr - sedr("debitd")
                                End If
                                sedr("prt") = "YES"
                            Next

                            .Cells("namount").Value = IIf(trcr <> 0, Format(trcr, currencyFormat), "- ")
                        End If
                        ' A tax cell that is still empty, as when a J62 ledger found no linked tax
                        ' row, is shown as dashes for both tax and ramount.
                        If Trim(.Cells("tax").Value & String.Empty).Length = 0 Then
                            .Cells("tax").Value = "- "
                            .Cells("ramount").Value = "- "
                        End If
                        .Cells("ntax").Value = "- "
                        ' In gst mode gnamt adds scr + tred + trcr, the linked-ledger nets rather
                        ' than the sale amount. gntax is left unchanged, so ntax shows a dash on
                        ' every gst ledger row.
                        stot = stot + (sdb - tred)
                        taxtot = taxtot + (scr - trcr)
                        gnamt = gnamt + (scr + tred + trcr)
                        gntax = gntax + (0)
                    Else
                        ' In plain mode the sale ledger's credit is its amount and its debit is
                        ' its ramount. Each is shown as it stands rather than netted, and a zero
                        ' shows a dash.
                        If IsDBNull(sdr("debitd")) = False Then
                            .Cells("ramount").Value = IIf(sdr("debitd") > 0, Format(sdr("debitd"), currencyFormat), "- ")
                            tred = sdr("debitd") : gtned = gtned + sdr("debitd") : gsrtot = gsrtot + sdr("debitd")
                        Else
                            .Cells("ramount").Value = "- "
                        End If
                        If IsDBNull(sdr("creditd")) = False Then
                            .Cells("amount").Value = IIf(sdr("creditd") > 0, Format(sdr("creditd"), currencyFormat), "- ")
                            sdb = sdr("creditd") : snedb = snedb + sdr("creditd") : gstot = gstot + sdr("creditd")
                        Else
                            .Cells("amount").Value = "- "
                        End If
                        sdr("prt") = "YES"

                        ''' taxes
                        Dim sredr() As DataRow = srcdt.Tables("led").Select("id='" & Val(sdr("id")) + 100 & "' and substring(ordno,1,2)='D1' ", "lname")
                        ' The tax ledger is the D1 ledger whose id equals this ledger's numeric id
                        ' plus 100. Because + binds tighter than &, ledger 25 looks up id '125'.
                        ' That ledger's credit goes to tax and its debit to rtax.
                        For Each sedr In sredr
                            If IsDBNull(sedr("debitd")) = False Then
                                .Cells("rtax").Value = IIf(sedr("debitd") > 0, Format(sedr("debitd"), currencyFormat), "- ")
                                trcr = sedr("debitd") : gtncr = gtncr + sedr("debitd") : gsrtax = gsrtax + sedr("debitd")
                            Else
                                .Cells("rtax").Value = "- "
                            End If
                            If IsDBNull(sedr("creditd")) = False Then
                                .Cells("tax").Value = IIf(sedr("creditd") > 0, Format(sedr("creditd"), currencyFormat), "- ")
                                scr = sedr("creditd") : sncr = sncr + sedr("creditd") : gtottax = gtottax + sedr("creditd")
                            Else
                                .Cells("tax").Value = "- "
                            End If
                            sedr("prt") = "YES"
                        Next
                        ' When both tax sides are zero, tax and rtax show dashes even if a D1 row
                        ' was found.
                        If trcr = 0 And scr = 0 Then
                            .Cells("tax").Value = "- "
                            .Cells("rtax").Value = "- "
                        End If
                        ' namount is credit minus debit and is formatted even when it is zero.
                        ' ntax is the net tax, so a credit tax of 90 and a debit tax of 10 give
                        ' 80.
                        .Cells("namount").Value = Format(sdb - tred, currencyFormat)
                        .Cells("ntax").Value = IIf(scr - trcr <> 0, Format(scr - trcr, currencyFormat), "- ")
                        stot = stot + (sdb - tred)
                        taxtot = taxtot + (scr - trcr)
                        gnamt = gnamt + (sdb - tred)
                        gntax = gntax + (scr - trcr)
                    End If
                    .Cells("typ").Value = "ledgery"
                    ' These per-row values are declared outside the loop. They must be zeroed
                    ' here, or the next ledger would carry them into its totals, especially in gst
                    ' branches that set only some of them.
                    sdb = 0 : scr = 0 : tred = 0 : trcr = 0
                End With
                lcnt = lcnt + 1
            Next
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                ' Only in gst mode does this sales total row get values. In plain mode the row is
                ' still appended, but with no typ or values.
                If meLoadAs = "gst" Then
                    .Cells("typ").Value = "gtotal"
                    .Cells("ORDNO").Value = "gtotal"
                    .Cells("NAME").Value = "Output Totals of Sales"
                    .DefaultCellStyle.ForeColor = Color.DarkMagenta
                    .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Cells("amount").Value = IIf(gstot <> 0, Format(gstot, currencyFormat), "- ")
                    .Cells("tax").Value = IIf(gtottax <> 0, Format(gtottax, currencyFormat), "- ")
                    .Cells("ramount").Value = IIf(gsrtot <> 0, Format(gsrtot, currencyFormat), "- ")
                    .Cells("rtax").Value = IIf(gsrtax <> 0, Format(gsrtax, currencyFormat), "- ")
                    .Cells("namount").Value = IIf(gnamt <> 0, Format(gnamt, currencyFormat), "- ")
                    .Cells("ntax").Value = IIf(gntax <> 0, Format(gntax, currencyFormat), "- ")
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
            lcnt = 0
            ' The purchase pass repeats the sales pass for ledgers whose ordno starts with J5,
            ' with debit and credit swapped.
            Dim srmdrp() As DataRow = srcdt.Tables("led").Select("substring(ordno,1,2)='J5'", "lname")
            For Each sdr As DataRow In srmdrp
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = sdr("id")
                    .Cells("acgrp").Value = sdr("ordno")
                    .Cells("NAME").Value = "     " & sdr("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    If meLoadAs = "gst" Then
                        ''''debit if there
                        If Val(sdr("debitd") & String.Empty) > 0 Then
                            .Cells("amount").Value = IIf(sdr("debitd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(sdr("debitd")), currencyFormat), "- ")
                            snedb = snedb + sdr("debitd")
                            gptot = gptot + sdr("debitd")
                        End If
                        ''''credit if there
                        If Val(sdr("creditd") & String.Empty) > 0 Then
                            .Cells("amount").Value = IIf(sdr("creditd") > 0, Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(sdr("creditd")), currencyFormat), "- ")
                            snedb = snedb - sdr("creditd")
                            gptot = gptot - sdr("creditd")
                        End If
                        sdr("prt") = "YES"
                        ' J52 reads the same two codes as J62. Below, however, the tax ledger is
                        ' recognised as the one whose id equals the purchase ledger's id plus 100,
                        ' and any other matched ledger goes to ramount.
                        If sdr("ordno") = "J52" Then
                            Dim stcde As String = "" : Dim stcdeg As String = ""
                            Dim stdr() As DataRow = dtSupportAll.Select("scode='" & sdr("id") & "' and sgcode='" & sdr("ordno") & "'", "")
                            For Each srw As DataRow In stdr
                                stcde = srw("tcode") & String.Empty : stcdeg = srw("misc2") & String.Empty
                            Next
                            Dim sredr() As DataRow = srcdt.Tables("led").Select("(id='" & stcde & "' or id='" & stcdeg & "') and substring(ordno,1,2)='D1' ", "lname")
                            For Each sedr In sredr
                                ' sedr("id") is an object compared with a Double, so the id text
                                ' is converted to a number: '125' matches ledger 25 plus 100.
                                If sedr("id") = Val(sdr("id")) + 100 Then
                                    ''' debit if there
                                    If Val(sedr("debitd") & String.Empty) > 0 Then
                                        .Cells("tax").Value = IIf(sedr("debitd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) + Val(sedr("debitd")), currencyFormat), "- ")
                                        sncr = sncr + sedr("debitd")
                                        gtaxptot = gtaxptot + sedr("debitd")
                                        scr = sedr("debitd")
                                    End If
                                    ''' credit if there
                                    If Val(sedr("creditd") & String.Empty) > 0 Then
                                        .Cells("tax").Value = IIf(sedr("creditd") > 0, Format(Val(Replace(.Cells("tax").Value & String.Empty, ",", "")) - Val(sedr("creditd")), currencyFormat), "- ")
                                        sncr = sncr - sedr("creditd")
                                        gtaxptot = gtaxptot - sedr("creditd")
                                        scr = scr - sedr("creditd")
                                    End If
                                Else
                                    ''' debit if there
                                    If Val(sedr("debitd") & String.Empty) > 0 Then
                                        .Cells("ramount").Value = IIf(sedr("debitd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) + Val(sedr("debitd")), currencyFormat), "- ")
                                        gtned = gtned + sedr("debitd")
                                        gprtot = gprtot + sedr("debitd")
                                        tred = sedr("debitd")
                                    End If
                                    ''' credit if there
                                    If Val(sedr("creditd") & String.Empty) > 0 Then
                                        .Cells("ramount").Value = IIf(sedr("creditd") > 0, Format(Val(Replace(.Cells("ramount").Value & String.Empty, ",", "")) - Val(sedr("creditd")), currencyFormat), "- ")
                                        gtned = gtned - sedr("creditd")
                                        gprtot = gprtot - sedr("creditd")
                                        tred = tred - sedr("creditd")
                                    End If
                                End If
                                sedr("prt") = "YES"
                            Next
                            ' As with J62, namount is the tax net plus the ramount net, and a zero
                            ' sum shows a dash.
                            .Cells("namount").Value = IIf(scr + tred <> 0, Format((scr + tred), currencyFormat), "- ")
                            .Cells("rtax").Value = "- "
                        Else
                            ' Other J5 ledgers use only the tcode ledger. Its debit minus credit
                            ' fills rtax and namount, while tax and ramount are set to dashes.
                            Dim stcde As String = ""
                            Dim stdr() As DataRow = dtSupportAll.Select("scode='" & sdr("id") & "' and sgcode='" & sdr("ordno") & "'", "")
                            For Each srw As DataRow In stdr
                                stcde = srw("tcode") & String.Empty
                            Next
                            .Cells("tax").Value = "- "
                            .Cells("ramount").Value = "- "
                            Dim sredr() As DataRow = srcdt.Tables("led").Select("id='" & stcde & "' and substring(ordno,1,2)='D1' ", "lname")
                            For Each sedr In sredr
                                ''' debit if there
                                If Val(sedr("debitd") & String.Empty) > 0 Then
                                    .Cells("rtax").Value = IIf(sedr("debitd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) + Val(sedr("debitd")), currencyFormat), "- ")
                                    gtncr = gtncr + sedr("debitd")
                                    gprtax = gprtax + sedr("debitd")
                                    trcr = sedr("debitd")
                                End If
                                ''' credit if there
                                If Val(sedr("creditd") & String.Empty) > 0 Then
                                    .Cells("rtax").Value = IIf(sedr("creditd") > 0, Format(Val(Replace(.Cells("rtax").Value & String.Empty, ",", "")) - Val(sedr("creditd")), currencyFormat), "- ")
                                    gtncr = gtncr - sedr("creditd")
                                    gprtax = gprtax - sedr("creditd")
                                    trcr = trcr - sedr("creditd")
                                End If
                                sedr("prt") = "YES"
                            Next
                            .Cells("namount").Value = IIf(trcr <> 0, Format(trcr, currencyFormat), "- ")
                        End If
                        If Trim(.Cells("tax").Value & String.Empty).Length = 0 Then
                            .Cells("tax").Value = "- "
                            .Cells("ramount").Value = "- "
                        End If
                        .Cells("ntax").Value = "- "
                        stot = stot + (sdb - tred)
                        taxtot = taxtot + (scr - trcr)
                        ' gnpamt gathers the linked-ledger nets just as gnamt does for sales, and
                        ' gnptax stays unchanged in gst mode.
                        gnpamt = gnpamt + (scr + tred + trcr)
                        gnptax = gnptax + (0)
                    Else
                        ' In plain mode the purchase debit is its amount and its credit is its
                        ' ramount, each shown unnetted.
                        If IsDBNull(sdr("debitd")) = False Then
                            .Cells("amount").Value = IIf(sdr("debitd") > 0, Format(sdr("debitd"), currencyFormat), "- ")
                            sdb = sdr("debitd") : snedb = snedb + sdr("debitd") : gptot = gptot + sdr("debitd")
                        Else
                            .Cells("amount").Value = "- "
                        End If
                        If IsDBNull(sdr("creditd")) = False Then
                            .Cells("ramount").Value = IIf(sdr("creditd") > 0, Format(sdr("creditd"), currencyFormat), "- ")
                            tred = sdr("creditd") : gtned = gtned + sdr("creditd") : gprtot = gprtot + sdr("creditd")
                        Else
                            .Cells("ramount").Value = "- "
                        End If
                        sdr("prt") = "YES"

                        ''' taxes
                        Dim sredr() As DataRow = srcdt.Tables("led").Select("id='" & Val(sdr("id")) + 100 & "' and substring(ordno,1,2)='D1' ", "lname")
                        ' The id-plus-100 ledger supplies the tax from its debit and the rtax from
                        ' its credit, the reverse of the sales side.
                        For Each sedr In sredr
                            If IsDBNull(sedr("debitd")) = False Then
                                .Cells("tax").Value = IIf(sedr("debitd") > 0, Format(sedr("debitd"), currencyFormat), "- ")
                                scr = sedr("debitd") : sncr = sncr + sedr("debitd") : gtaxptot = gtaxptot + sedr("debitd")
                            Else
                                .Cells("tax").Value = "- "
                            End If
                            If IsDBNull(sedr("creditd")) = False Then
                                .Cells("rtax").Value = IIf(sedr("creditd") > 0, Format(sedr("creditd"), currencyFormat), "- ")
                                trcr = sedr("creditd") : gtncr = gtncr + sedr("creditd") : gprtax = gprtax + sedr("creditd")
                            Else
                                .Cells("rtax").Value = "- "
                            End If
                            sedr("prt") = "YES"
                        Next
                        If trcr = 0 And scr = 0 Then
                            .Cells("tax").Value = "- "
                            .Cells("rtax").Value = "- "
                        End If
                        ' namount is debit minus credit, because sdb holds the debit here. ntax is
                        ' scr - trcr, so a debit tax of 120 and a credit tax of 20 give 100.
                        .Cells("namount").Value = Format(sdb - tred, currencyFormat)
                        .Cells("ntax").Value = IIf(scr - trcr <> 0, Format(scr - trcr, currencyFormat), "- ")
                        stot = stot + (sdb - tred)
                        taxtot = taxtot + (scr - trcr)
                        gnpamt = gnpamt + (sdb - tred)
                        gnptax = gnptax + (scr - trcr)
                    End If
                    .Cells("typ").Value = "ledgery"
                    ' The per-row values are reset for the same reason as in the sales loop.
                    sdb = 0 : scr = 0 : tred = 0 : trcr = 0
                End With
                lcnt = lcnt + 1
            Next
            ' Unlike the sales total row, this purchase total row is filled in both modes.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .Cells("NAME").Value = "Input Totals of Purchase"
                .DefaultCellStyle.ForeColor = Color.DarkMagenta
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells("amount").Value = IIf(gptot <> 0, Format(gptot, currencyFormat), "- ")
                .Cells("tax").Value = IIf(gtaxptot <> 0, Format(gtaxptot, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(gprtot <> 0, Format(gprtot, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(gprtax <> 0, Format(gprtax, currencyFormat), "- ")
                .Cells("namount").Value = IIf(gnpamt <> 0, Format(gnpamt, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(gnptax <> 0, Format(gnptax, currencyFormat), "- ")
            End With

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
                ' A taller blank row separates the sections and carries no values.
                .Height = 40
            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Sale & Purchase Summery"
                .Cells("NAME").Style.ForeColor = Color.DarkSlateBlue
            End With
            ' Both summary rows repeat the section totals from the same accumulators, so they
            ' always match the total rows above them.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "stotal"
                .Cells("ORDNO").Value = "stotal"
                .Cells("NAME").Value = "     Output Totals from Sales"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf(gstot <> 0, Format(gstot, currencyFormat), "- ")
                .Cells("tax").Value = IIf(gtottax <> 0, Format(gtottax, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(gsrtot <> 0, Format(gsrtot, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(gsrtax <> 0, Format(gsrtax, currencyFormat), "- ")
                .Cells("namount").Value = IIf(gnamt <> 0, Format(gnamt, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(gntax <> 0, Format(gntax, currencyFormat), "- ")
            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "stotal"
                .Cells("ORDNO").Value = "stotal"
                .Cells("NAME").Value = "     Input Totals from Purchase"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("amount").Value = IIf(gptot <> 0, Format(gptot, currencyFormat), "- ")
                .Cells("tax").Value = IIf(gtaxptot <> 0, Format(gtaxptot, currencyFormat), "- ")
                .Cells("ramount").Value = IIf(gprtot <> 0, Format(gprtot, currencyFormat), "- ")
                .Cells("rtax").Value = IIf(gprtax <> 0, Format(gprtax, currencyFormat), "- ")
                .Cells("namount").Value = IIf(gnpamt <> 0, Format(gnpamt, currencyFormat), "- ")
                .Cells("ntax").Value = IIf(gnptax <> 0, Format(gnptax, currencyFormat), "- ")
            End With
            ''''  not connected with sales & purchase
            Dim srmdrn() As DataRow = srcdt.Tables("led").Select("prt='NO'", "lname")
            ' The rows still marked NO are those not reached above: the fixed ids 170, 161 and
            ' 184, unless one of them served as a linked ledger, and any D1 ledger that no sale or
            ' purchase ledger linked to.
            For Each sdr As DataRow In srmdrn
                DGVN.Rows.Add()
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = sdr("id")
                    .Cells("acgrp").Value = sdr("ordno")
                    .Cells("NAME").Value = "     " & sdr("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("ramount").Value = "- "
                    .Cells("amount").Value = "- "
                    sdr("prt") = "YES"

                    ' ntax shows the debit followed by (-) or the credit followed by (+). When
                    ' both are positive, the credit is written second and replaces the debit text.
                    ' A debit of exactly 0 leaves the cell to the credit check, or empty.
                    If IsDBNull(sdr("debitd")) = False Then
                        If Val(sdr("debitd")) > 0 Then
                            .Cells("ntax").Value = IIf(sdr("debitd") > 0, Format(sdr("debitd"), currencyFormat), "- ") & "(-)"
                            trcr = sdr("debitd") : gtncr = gtncr + sdr("debitd") : gsrtax = gsrtax + sdr("debitd")
                        End If
                    Else
                        .Cells("ntax").Value = "- "
                    End If
                    If IsDBNull(sdr("creditd")) = False Then
                        If Val(sdr("creditd")) > 0 Then
                            .Cells("ntax").Value = IIf(sdr("creditd") > 0, Format(sdr("creditd"), currencyFormat), "- ") & "(+)"
                            scr = sdr("creditd") : sncr = sncr + sdr("creditd") : gtottax = gtottax + sdr("creditd")
                        End If
                    End If
                    ' sdb and tred are never set in this loop and stay 0, so gnamt does not
                    ' change. gntax gains credit minus debit, for example +50 for a credit of 50.
                    stot = stot + (sdb - tred)
                    taxtot = taxtot + (scr - trcr)
                    gnamt = gnamt + (sdb - tred)
                    gntax = gntax + (scr - trcr)
                    .Cells("typ").Value = "ledgery"
                    sdb = 0 : scr = 0 : tred = 0 : trcr = 0
                End With
                lcnt = lcnt + 1
            Next

            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "blank"
                .Cells("ORDNO").Value = "blank"
                .Height = 40
            End With
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                ' fin_tot is the sales-side gnamt minus the purchase-side gnpamt. For example,
                ' gnamt 7,000 and gnpamt 5,000 give 2,000 under the label Net Tax Payable Is. The
                ' reverse gives 2,000(+) with no label, and equal totals show a dash.
                Dim fin_tot As Double = gnamt - gnpamt
                .Cells("typ").Value = "gtotal"
                .Cells("ORDNO").Value = "gtotal"
                .DefaultCellStyle.ForeColor = Color.DodgerBlue
                .Cells("NAME").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Height = 40
                ' The final row is set larger and in bold.
                .DefaultCellStyle.Font = New Font("Arial Narrow", 16, FontStyle.Bold)
                .Cells("ntax").Value = IIf(fin_tot <> 0, Format(Math.Abs(fin_tot), currencyFormat), "- ") & IIf(fin_tot < 0, "(+)", "")
                If fin_tot > 0 Then
                    .Cells("NAME").Value = "         Net Tax Payable Is"
                End If
            End With
        End If
        ' The connection and the wait forms are closed here, after all rows are added or when an
        ' error stops the build.
        Finally
        IConnection.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' The Try has no Catch, so after an exception the cleanup still runs, but the error
        ' reaches the caller and focus never moves to the grid.
        DGVN.Focus()
    End Sub
End Class

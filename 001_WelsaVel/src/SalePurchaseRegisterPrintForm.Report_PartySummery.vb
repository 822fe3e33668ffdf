' Builds a party-wise summary of the sale or purchase register and sends it to print preview, the
' printer, or an export. Report_PARTYSUMMERY filters vouchers by date and by the form's settings.
' It reads the supportall table to decide which ledgers become amount columns, then folds every
' entry of each party's vouchers into one row per party, with optional status sub-groups. The
' result goes into the shared repDt table, and the tp column tags each row's role. The class
' fields repDs, repDa, sdt and the page counters are also set here, and three dictionaries keep
' running sums per column.
Imports System.Data.OleDb
Imports System.Math
Imports System.Text.RegularExpressions
Imports MaterialSkin.MaterialSkinManager
Imports MaterialSkin
Imports WelsaVel.AI
Imports WavesWhatsApp
Imports WavesWhatsApp.MController
Imports WavesWhatsApp.MModel.Tables
Imports ZXing

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "view" opens a landscape preview, "print" prints directly, and any
    ''' other value exports through reportExport_PARTYSUMMERY_Excel, with "email" also sending the
    ''' result afterwards.
    ''' </summary>
    Public Sub Report_PARTYSUMMERY(pp As String)
        Dim pd As New Printing.PrintDocument()
        Dim sq As String = String.Empty
        ' The page handler is attached before any data is read, so the same PrintDocument serves
        ' both the preview and direct printing.
        AddHandler pd.PrintPage, AddressOf report_PARTYSUMMERYPRINT
        ' In VB a String compared with = Nothing is also true for an empty string, so these lines
        ' turn Nothing into "" and leave every other value unchanged.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A store value of "Z" is cleared like a missing one, but the store name is kept. When
        ' myStore is Nothing, the name is cleared as well.
        If myStore = Nothing Then
            myStore = "" : myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        ' Fixed row count per printed page; the page total near the end is derived from it.
        RowPerPage = 28

        '--------locading vouchers-------
        sq = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "
        ' The series matches a prefix of v.remark of the same length as mySeries. The server
        ' dialect needs substring, while the other connection uses Mid.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                sq += " AND substring(v.remark,1," & Len(mySeries) & ")=? "
            Else
                sq += " AND mid(v.remark,1," & Len(mySeries) & ")=? "
            End If
        End If
        ' A ledger filter keeps a voucher when its party is in either the ledger list or the tax
        ' ledger list, so both lists are expected to be ready-made SQL lists.
        If myLedgerCode IsNot Nothing AndAlso myLedgerCode.Length > 0 Then
            sq += " and (v.pcode in (" & myLedgerCode & ") or v.pcode in (" & myTaxLedgerCode & ")) "
        End If
        ' The voucher selector limits the type codes. INVENTORY keeps the two Y-prefixed codes,
        ' ACCOUNTING keeps the two space-prefixed ones, and BOTH keeps all four. Any other text
        ' adds no type filter, but the book filter still applies.
        If myType = "sale" Then
            sq += " and (v.book='S' or v.book='E') "
            If txtVoucher.Text = "BOTH" Then      'inventory can inactivated/highligthed
                sq += " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "
            ElseIf txtVoucher.Text = "INVENTORY" Then                                            'inventory can inactivated/highligthed
                sq += " and (v.type='YA' or v.type='YF') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then                                            'inventory can inactivated/highligthed
                sq += " and (v.type=' A' or v.type=' F') "
            End If
        ElseIf myType = "purchase" Then
            sq += " and (v.book='A' OR v.book='D') "
            If txtVoucher.Text = "BOTH" Then      'inventory can inactivated/highligthed
                sq += " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "
            ElseIf txtVoucher.Text = "INVENTORY" Then                                            'inventory can inactivated/highligthed
                sq += " and (v.type='YE' OR v.type='YB') "
            ElseIf txtVoucher.Text = "ACCOUNTING" Then                                            'inventory can inactivated/highligthed
                sq += " and (v.type=' E' OR v.type=' B') "
            End If
        End If
        ' The party, city, area and route lists each add a separate IN test on v.pcode. When
        ' several are set, they combine with AND, so only parties present in every list survive.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            sq += " and v.pcode in (" & myPartyCodeList & ") "
        End If
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            sq += " and v.pcode in (" & myCityCodeList & ") "
        End If
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            sq += " and v.mr in (" & myMrId & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            sq += " and v.pcode in (" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            sq += " and v.pcode in (" & myRoutCodeList & ") "
        End If


        ' The TIN choice tests the ledger's stno. Any other selector text keeps ledgers both with
        ' and without a number.
        If txtTinNo.Text = "WITH TIN ONLY" Then
            sq += " and L.stno<>'' "
        ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
            sq += " and L.stno=''  "
        End If

        ' Grouping makes each voucher and party pair appear once, whatever the number of entries.
        sq += " group by v.voucher,v.pcode "

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        Dim repCmd As New OleDbCommand
        repCmd.Connection = cn
        repCmd.CommandText = sq
        ' OleDb binds ? placeholders by position, not by name. The values must therefore be added
        ' in the order the placeholders appear in sq: date from, date to, then the series.
        repCmd.Parameters.AddWithValue("@df", repDateFrom)
        repCmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            repCmd.Parameters.AddWithValue("@series", mySeries)
        End If
        repDa = New OleDbDataAdapter(repCmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        '------end here-------

        Dim totalDic As New Dictionary(Of String, Double)
        Dim centralTaxDic As New Dictionary(Of String, Double)
        Dim stateTaxDic As New Dictionary(Of String, Double)

        '-----------calculating vouchers----
        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim sqa = String.Empty, sqv = String.Empty
            ' Distinct voucher numbers become a comma list such as "101,102,". The voucher column
            ' has to be readable as Double, or Field(Of Double) throws.
            For Each r In (From p In repDs.Tables("mdis")
                           Group p By voucher = p.Field(Of Double)("voucher") Into g = Group
                           Select New With {voucher})
                sqv = sqv & r.voucher & ","
            Next
            ' Drops the trailing comma, so "101,102," becomes "101,102".
            If sqv.Length > 0 Then sqv = Mid(sqv, 1, Len(sqv) - 1)
            '---------local no-------
            repCmd = New OleDbCommand
            repCmd.Connection = cn
            ' Collects every party posted anywhere in those vouchers, not only the ones that
            ' passed the filters, so counter ledgers are found too.
            repCmd.CommandText = "select pcode from vouchers where voucher in (" & sqv & ") group by pcode"
            repDa = New OleDbDataAdapter(repCmd)
            Dim locadt As New DataTable
            repDa.Fill(locadt)

            For Each r As DataRow In locadt.Rows
                sqa = sqa & "'" & r("pcode") & "',"
            Next
            If sqa.Length > 0 Then sqa = Mid(sqa, 1, Len(sqa) - 1)
            '-------------end local no-------


            repCmd = New OleDbCommand
            repCmd.Connection = cn
            ' Keeps supportall rows whose scode or tcode is one of those parties. The sgcode test
            ' that follows narrows them by the LOCAL or CENTRAL choice, and any other text takes
            ' both codes of the current type.
            repCmd.CommandText = "select * from supportall where (scode in (" & sqa & ") or tcode in (" & sqa & ")) "


            If myType = "sale" Then
                If txtType.Text = "LOCAL" Then
                    repCmd.CommandText += " and sgcode='J62' "
                ElseIf txtType.Text = "CENTRAL" Then
                    repCmd.CommandText += " and sgcode='J61' "
                Else
                    repCmd.CommandText += " and (sgcode='J61' OR sgcode='J62') "
                End If
            ElseIf myType = "purchase" Then
                If txtType.Text = "LOCAL" Then
                    repCmd.CommandText += " and sgcode='J52' "
                ElseIf txtType.Text = "CENTRAL" Then
                    repCmd.CommandText += " and sgcode='J51' "
                Else
                    repCmd.CommandText += " and (sgcode='J51' OR sgcode='J52') "
                End If
            End If
            ' With a ledger filter, only support rows whose scode is in that list become columns.
            If myLedgerCode IsNot Nothing AndAlso myLedgerCode.Length > 0 Then
                repCmd.CommandText += " and scode in (" & myLedgerCode & ")  "
            End If
            ' Ordering by tax fixes the left-to-right order of the amount columns built from sdt.
            repCmd.CommandText += " order by tax"
            repDa = New OleDbDataAdapter(repCmd)
            sdt = New DataTable
            repDa.Fill(sdt)

            '--------need to calc from or mdis as per condition-----
            If sdt.Rows.Count > 0 Then
                '----------contra voucher------
                Dim sqc = String.Empty
                ' Gathers both the scode and the tcode of every support row into one quoted list.
                For Each r As DataRow In sdt.Rows
                    sqc = sqc & "'" & r("scode") & "','" & r("tcode") & "',"
                Next
                If sqc.Length > 0 Then sqc = Mid(sqc, 1, Len(sqc) - 1)
                '-------
                repCmd = New OleDbCommand
                repCmd.Connection = cn
                ' Narrows the voucher list to vouchers that touch at least one of those ledgers.
                ' sqv is then rebuilt from the result and used by every later query.
                repCmd.CommandText = "select voucher from vouchers where pcode in (" & sqc & ") AND voucher in(" & sqv & ") group by voucher"
                repDa = New OleDbDataAdapter(repCmd)
                Dim ds1 As New DataSet
                repDa.Fill(ds1, "voucher")

                sqv = String.Empty
                For Each r In (From p In ds1.Tables("voucher")
                               Group p By voucher = p.Field(Of Double)("voucher") Into g = Group
                               Select New With {voucher})
                    sqv = sqv & r.voucher & ","
                Next
                If sqv.Length > 0 Then sqv = Mid(sqv, 1, Len(sqv) - 1)


                '—--------end here--------

                repCmd = New OleDbCommand
                repCmd.Connection = cn
                ' The parties shown are those on the first entry of each remaining voucher
                ' (eno=1), one row each, sorted by name and then city.
                repCmd.CommandText = "select l.id,l.lname,l.city,l.stno from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) where v.voucher in(" & sqv & ") and v.eno=1"

                If txtTinNo.Text = "WITH TIN ONLY" Then
                    repCmd.CommandText += " and L.stno<>'' "
                ElseIf txtTinNo.Text = "WITHOUT TIN ONLY" Then
                    repCmd.CommandText += " and L.stno='' "
                End If

                repCmd.CommandText += " group by l.id,l.lname,l.city,l.stno ORDER BY l.lname,l.city"
                repDa = New OleDbDataAdapter(repCmd)
                Dim ds As New DataTable
                repDa.Fill(ds)

                ' Columns added by name alone are string columns. Amounts are therefore stored as
                ' text and read back through Val before any addition.
                repDt = New DataTable
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")

                repDt.Columns.Add("total")
                ' Every column that carries an amount gets a matching zero entry in all three
                ' dictionaries. This keeps later lookups by column name from failing.
                totalDic.Add("total", 0) : centralTaxDic.Add("total", 0) : stateTaxDic.Add("total", 0) '-----dictionary initialize for centaral tax

                For Each r As DataRow In sdt.Rows
                    ' Each support row adds a column for scode, and also one for tcode when its
                    ' tax is non-zero. Dictionary.Add and Columns.Add both throw on a repeated
                    ' name, so no code may repeat or clash with total, others or roff.
                    repDt.Columns.Add(r("scode"))
                    totalDic.Add(r("scode"), 0) : centralTaxDic.Add(r("scode"), 0) : stateTaxDic.Add(r("scode"), 0)     '-----dictionary initialize for centaral tax
                    If r("tax") <> 0 Then
                        repDt.Columns.Add(r("tcode"))
                        totalDic.Add(r("tcode"), 0) : centralTaxDic.Add(r("tcode"), 0) : stateTaxDic.Add(r("tcode"), 0)           '-----dictionary initialize for centaral tax
                    End If
                Next

                repDt.Columns.Add("others")
                totalDic.Add("others", 0) : centralTaxDic.Add("others", 0) : stateTaxDic.Add("others", 0)           '-----dictionary initialize for centaral tax
                repDt.Columns.Add("roff")
                totalDic.Add("roff", 0) : centralTaxDic.Add("roff", 0) : stateTaxDic.Add("roff", 0)           '-----dictionary initialize for centaral tax
                repDt.Columns.Add("tp") '------total type in some cases its not math adding so manual total are adding
                ' status is filled from the mdis join, and tp marks each row as line, head,
                ' headtotal or total.
                repDt.Columns.Add("status")


                Dim mSqLine = String.Empty   '----for multilpe ledger sales only 
                ' prevStatus is not reset between parties. A new status head appears only when the
                ' status differs from the last entry processed, even if that entry belonged to the
                ' previous party.
                Dim prevStatus = String.Empty
                Dim rowCount As Double = 0
                For i = 0 To ds.Rows.Count - 1 '---ledgers loop
                    Dim r As DataRow = ds.Rows(i)
                    repCmd = New OleDbCommand
                    repCmd.Connection = cn
                    ' Finds this party's vouchers among sqv where it is the first entry. A party
                    ' with none is skipped entirely and gets no row.
                    repCmd.CommandText = "select voucher from vouchers where voucher in(" & sqv & ") and pcode=? AND eno=1  group by voucher"
                    repCmd.Parameters.AddWithValue("@pcode", r("id") & String.Empty)
                    Dim da1 As New OleDbDataAdapter(repCmd)

                    Dim dt1 As New DataTable
                    da1.Fill(dt1)
                    '----curNo starts------
                    If dt1.Rows.Count > 0 Then
                        Dim voucher = String.Empty
                        For Each r1 As DataRow In dt1.Rows
                            voucher = voucher & r1("voucher") & ","
                        Next
                        ' Builds a plain comma list of voucher numbers for the IN clause below;
                        ' numbers need no quotes.
                        If voucher.Length > 0 Then voucher = Mid(voucher, 1, Len(voucher) - 1)

                        ' One row is opened per party. All of its vouchers accumulate into the
                        ' last row of repDt, which is this one unless status rows are inserted
                        ' later.
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("lname") = r("lname") & String.Empty
                            .Item("city") = r("city") & String.Empty
                            .Item("tin") = r("stno") & String.Empty
                            .Item("tp") = "line"
                        End With

                        repCmd = New OleDbCommand
                        repCmd.Connection = cn
                        ' Loads every non-zero entry of the party's vouchers. The left join with
                        ' mdis rows flagged account='Y' supplies the status, which stays empty
                        ' when no such row exists.
                        repCmd.CommandText = "select v.*,m.status from (VOUCHERS as v LEFT JOIN mdis as m ON (m.voucher=v.voucher and m.account='Y')) where v.voucher in(" & voucher & ") and (v.debit>0 or v.credit>0) "
                        ' A specific status choice filters on it through the only placeholder in
                        ' this command. ALL and SEPERATE load every status.
                        If txtStatus.Text <> "ALL" And txtStatus.Text <> "SEPERATE" Then
                            repCmd.CommandText += " AND m.status=? "
                            repCmd.Parameters.AddWithValue("@status", Trim(txtStatus.Text))
                        End If
                        ' SEPERATE sorts by status first so each status forms one contiguous run.
                        ' Both orders then keep a voucher's entries together and in entry order.
                        If txtStatus.Text = "SEPERATE" Then
                            repCmd.CommandText += " ORDER BY M.STATUS,year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                        Else
                            repCmd.CommandText += " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"
                        End If

                        repDa = New OleDbDataAdapter(repCmd)
                        Dim dt As New DataTable
                        repDa.Fill(dt)
                        ' typeCharge is the sign applied to amounts. It is set again at each
                        ' voucher's first entry and otherwise carries over from the previous
                        ' voucher.
                        Dim typeCharge As Double = 1
                        Dim curvoucher As Integer = 0
                        rowCount = 0
                        For j = 0 To dt.Rows.Count - 1
                            Dim rd As DataRow = dt.Rows(j)
                            If rd("eno") = 1 Then
                                ' And binds tighter than Or, so the sign flips for a sale whose
                                ' first entry is Cr or a purchase whose first entry is Dr. For
                                ' example, a sale voucher opening with Cr 500 gives typeCharge -1
                                ' and adds -500 to total.
                                If myType = "sale" And rd("cd") = "Cr" Or myType = "purchase" And rd("cd") = "Dr" Then typeCharge = -1 Else typeCharge = 1
                            End If

                            '----grouping on status for single voucher works-----
                            If txtStatus.Text = "SEPERATE" And prevStatus <> rd("status") & String.Empty Then

                                ' When entries were already handled for this party, the running
                                ' sums of the group that is ending are written to a new headtotal
                                ' row first. Each written sum is then reset to zero.
                                If rowCount > 0 Then
                                    repDt.Rows.Add()
                                    For Each r3 As DataRow In sdt.Rows
                                        With repDt.Rows(repDt.Rows.Count - 1)
                                            .Item(r3("scode")) = centralTaxDic(r3("scode"))
                                            centralTaxDic(r3("scode")) = 0 '-----------reset
                                            If r3("tax") <> 0 Then
                                                .Item(r3("tcode")) = centralTaxDic(r3("tcode"))
                                                centralTaxDic(r3("tcode")) = 0
                                            End If
                                        End With
                                    Next
                                    With repDt.Rows(repDt.Rows.Count - 1)
                                        .Item("total") = centralTaxDic("total")
                                        .Item("roff") = centralTaxDic("roff")
                                        .Item("others") = centralTaxDic("others")
                                        .Item("tp") = "headtotal"
                                    End With
                                    centralTaxDic("total") = 0
                                    centralTaxDic("roff") = 0
                                    centralTaxDic("others") = 0
                                End If
                                '---------if seperate then status wiil be print on seperate row
                                repDt.Rows.Add()
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("status") = rd("status")
                                    .Item("tp") = "head"
                                End With
                            End If
                            '------end here-----


                            If curvoucher <> rd("voucher") Then '----while changing voucher that is status is headtotal
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("status") = rd("status") & String.Empty
                                    ' The text is formatted with Setting.Deci decimals. With 2
                                    ' decimals the pattern is "0.00", so 12.5 is stored as
                                    ' "12.50".
                                    .Item("total") = Format(Val(.Item("total") & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge), "0." & StrDup(Setting.Deci, "0"))
                                    .Item("tp") = "line"
                                End With

                                totalDic("total") = Val(totalDic("total")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                centralTaxDic("total") = Val(centralTaxDic("total")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                stateTaxDic("total") = Val(stateTaxDic("total")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                            Else
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    ' Later entries of the same voucher go to a column chosen by
                                    ' their ledger. Entries whose debit and credit sum to zero
                                    ' only copy name, city and stno into the row.
                                    If (Val(rd("debit")) + Val(rd("credit") & String.Empty)) <> 0 Then
                                        ' Ledger "121" always goes to roff. A Dr entry there is
                                        ' negated a second time, so with typeCharge 1 a Dr 0.40
                                        ' gives -0.40 and a Cr 0.40 gives +0.40.
                                        If rd("pcode") = "121" Then 'round off
                                            If rd("cd") = "Dr" Then
                                                .Item("roff") = Format(Val(.Item("roff") & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * -1 * Val(typeCharge), "0." & StrDup(Setting.Deci, "0")) '----in round off if type is Dr/Cr then multiply with -1 otherwise
                                                totalDic("roff") = Val(totalDic("roff")) + (Val(rd("debit")) + Val(rd("credit"))) * -1 * Val(typeCharge)
                                                centralTaxDic("roff") = Val(centralTaxDic("roff")) + (Val(rd("debit")) + Val(rd("credit"))) * -1 * Val(typeCharge)
                                                stateTaxDic("roff") = Val(stateTaxDic("roff")) + (Val(rd("debit")) + Val(rd("credit"))) * -1 * Val(typeCharge)
                                            Else
                                                .Item("roff") = Format(Val(.Item("roff") & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge), "0." & StrDup(Setting.Deci, "0"))
                                                totalDic("roff") = Val(totalDic("roff")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                centralTaxDic("roff") = Val(centralTaxDic("roff")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                stateTaxDic("roff") = Val(stateTaxDic("roff")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                            End If
                                        Else

                                            ' A ledger without its own column makes the .Item
                                            ' access throw before any dictionary changes. The
                                            ' Catch then routes the amount to total when the
                                            ' status is SPLIT, and to others in every other case.
                                            Try
                                                ' For these entries the sign comes from the side of
                                                ' the entry, not from typeCharge. For example, a Dr
                                                ' 50 on a sale always subtracts 50 from its column.
                                                If (myType = "sale" And rd("cd") = "Dr") Or (myType = "purchase" And rd("cd") = "Cr") Then
                                                    .Item(rd("pcode")) = Format(Val(.Item(rd("pcode")) & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * Val(-1), "0." & StrDup(Setting.Deci, "0"))
                                                    totalDic(rd("pcode")) = Val(totalDic(rd("pcode"))) + (Val(rd("debit")) + Val(rd("credit"))) * Val(-1)
                                                    centralTaxDic(rd("pcode")) = Val(centralTaxDic(rd("pcode"))) + (Val(rd("debit")) + Val(rd("credit"))) * Val(-1)
                                                    stateTaxDic(rd("pcode")) = Val(stateTaxDic(rd("pcode"))) + (Val(rd("debit")) + Val(rd("credit"))) * Val(-1)
                                                Else
                                                    .Item(rd("pcode")) = Format(Val(.Item(rd("pcode")) & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge), "0." & StrDup(Setting.Deci, "0"))
                                                    totalDic(rd("pcode")) = Val(totalDic(rd("pcode"))) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                    centralTaxDic(rd("pcode")) = Val(centralTaxDic(rd("pcode"))) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                    stateTaxDic(rd("pcode")) = Val(stateTaxDic(rd("pcode"))) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                End If
                                            Catch ex As Exception
                                                If rd("status") & String.Empty = "SPLIT" Then
                                                    .Item("total") = Format(Val(.Item("total") & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge), "0." & StrDup(Setting.Deci, "0"))
                                                    totalDic("total") = Val(totalDic("total")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                    centralTaxDic("total") = Val(centralTaxDic("total")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                    stateTaxDic("total") = Val(stateTaxDic("total")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                Else
                                                    .Item("others") = Format(Val(.Item("others") & String.Empty) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge), "0." & StrDup(Setting.Deci, "0"))
                                                    totalDic("others") = Val(totalDic("others")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                    centralTaxDic("others") = Val(centralTaxDic("others")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                    stateTaxDic("others") = Val(stateTaxDic("others")) + (Val(rd("debit")) + Val(rd("credit"))) * Val(typeCharge)
                                                End If
                                            End Try


                                        End If
                                    Else
                                        .Item("lname") = rd("lname") & String.Empty
                                        .Item("city") = rd("city") & String.Empty
                                        .Item("tin") = rd("stno") & String.Empty
                                    End If
                                End With
                            End If
                            ' Remembering the voucher and status lets the next entry detect a
                            ' change of voucher or status group.
                            curvoucher = rd("voucher")
                            prevStatus = rd("status") & String.Empty

                            rowCount += 1
                            ' After the party's last entry in SEPERATE mode, the sums of the final
                            ' status group are closed into one more headtotal row and reset.
                            ' rowCount restarts at zero for each party.
                            If rowCount = dt.Rows.Count And txtStatus.Text = "SEPERATE" Then '--seperate mean printing all status on last only event - last row of dt detected
                                repDt.Rows.Add()
                                For Each r2 As DataRow In sdt.Rows
                                    With repDt.Rows(repDt.Rows.Count - 1)
                                        ' Subtotal values come straight from the dictionary as
                                        ' Double, so unlike line rows they are stored without the
                                        ' decimal format.
                                        .Item(r2("scode")) = centralTaxDic(r2("scode"))
                                        centralTaxDic(r2("scode")) = 0 '-----------reset
                                        If r2("tax") <> 0 Then
                                            .Item(r2("tcode")) = centralTaxDic(r2("tcode"))
                                            centralTaxDic(r2("tcode")) = 0
                                        End If
                                    End With
                                Next
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    .Item("total") = centralTaxDic("total")
                                    .Item("roff") = centralTaxDic("roff")
                                    .Item("others") = centralTaxDic("others")
                                    .Item("tp") = "headtotal"
                                End With
                                centralTaxDic("total") = 0
                                centralTaxDic("roff") = 0
                                centralTaxDic("others") = 0
                            End If
                        Next
                    End If
                Next

                '---total------
                repDt.Rows.Add()
                For Each r1 As DataRow In sdt.Rows
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item(r1("scode")) = totalDic(r1("scode"))
                        If r1("tax") <> 0 Then
                            .Item(r1("tcode")) = totalDic(r1("tcode"))
                        End If
                    End With
                Next
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("total") = totalDic("total")
                    .Item("roff") = totalDic("roff")
                    .Item("others") = totalDic("others")
                    .Item("tp") = "total"
                End With

                '--------Total Line calculation-------
                TotalPage = repDt.Rows.Count / RowPerPage
                If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
                '------------
                totCash = 0 : totCr = 0 : curRow = 1 : curPage = 1
                If repDt.Rows.Count > 0 Then
                    If pp = "view" Then
                        pd.DefaultPageSettings.Landscape = True
                        ' Preview disables this form and passes the preview form the page count,
                        ' this form, the control to focus, and the document to render.
                        Me.Enabled = False
                        PrintPriviewForm.totalPage = TotalPage
                        PrintPriviewForm.Show()
                        PrintPriviewForm.FromForm = Me
                        PrintPriviewForm.FromFormFocus = txtDateFrom
                        PrintPriviewForm.PrintPreviewControl1.Document = pd
                    ElseIf pp = "print" Then
                        pd.DefaultPageSettings.Landscape = True
                        ' The printed job name is built from the report type so it can be
                        ' recognised in the print queue.
                        pd.DocumentName = "WAVES-" & myReportType
                        pd.Print()
                    Else
                        ' Export is used for every pp value other than view and print. Email runs
                        ' only after the export has finished.
                        reportExport_PARTYSUMMERY_Excel(pp)
                        If pp = "email" Then
                            Email_send()
                        End If
                    End If
                Else
                    ' Reached when none of the voucher or support queries returned rows. The form
                    ' is enabled again and focus returns to the start date.
                    MsgBox("No record found")
                    Enabled = True
                    txtDateFrom.Focus()
                End If
                '-----------------------------
            Else
                MsgBox("No record found")
                Enabled = True
                txtDateFrom.Focus()
            End If
        Else
            MsgBox("No record found")
            Enabled = True
            txtDateFrom.Focus()
        End If

        Finally
            ' The connection is closed whether the report finishes or an exception leaves the
            ' block early.
            cn.Close()
        End Try

    End Sub

End Class

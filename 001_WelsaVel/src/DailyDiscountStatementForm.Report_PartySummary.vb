' Builds a party-wise discount report for the form. One SQL query totals gross amount, discounts,
' quantity and free quantity from the dis table per item, party and flag, within the report date
' range and the filters chosen on the form. Each returned row has its sign adjusted and is
' enriched, through lookups run per row, with the party's name and city and the item's group and
' names, then stored in an in-memory table. LINQ regroups that table by party, or by party and
' item in Detail mode, and lays the result out as typed rows in the form-level repDt while
' form-level net totals accumulate. The mode string passed in then decides whether the report is
' previewed, printed or handed to the export routine.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text.RegularExpressions
Imports WavesWhatsApp
Imports System.Web.Util

Partial Public Class DailyDiscountStatementForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends the document straight to
    ''' the printer, and any other value goes to ReportExport_PartySummary, with "email" also
    ''' sending mail afterwards. The method reads the form fields repDateFrom, repDateTo, repFormat
    ''' and the my* filters, and leaves repDt, TotalPage, totRecord and the net* totals set for
    ''' whatever runs afterwards.
    ''' </summary>
    Sub Report_PartySummary(ByVal pp As String)
        ' Declared outside the Try so the Catch block can close the connection if it was opened
        ' before a failure.
        Dim oDbEngine As OleDbConnection = Nothing
        Try
            Dim oPrintDocument As New PrintDocument
            Dim tSql As String = String.Empty
            Dim oCmd As OleDbCommand
            Dim oDs As DataSet
            Dim oDsGrp As DataSet
            Dim oDt As DataTable
            Dim tLedName As String
            Dim vOrNo As String, Comma As String
            Dim SNo As Double, SNo1 As Double
            ' The handler is attached before any data is read, but it only runs once the document
            ' is printed or shown in the preview control below, and by then repDt and the page
            ' counters are filled.
            AddHandler oPrintDocument.PrintPage, AddressOf report_PartySummaryPrint
            ' Page size in rows, used to compute TotalPage after repDt is built.
            RowPerPage = 30
            'SQL Defn
            tSql = "select sum(rate_qty) as gramount, sum(rate_qty_dis) as amount,sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2," &
                "sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,sum(iif(vdist1='U',(qty*svdis) ,svdis)) as Vamo1," &
              "sum(iif(vdist2='U',(qty*svdis1) ,svdis1)) as Vamo2,m.flag,m.code,m.codep from dis m" &
                    " where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "

            ' The base query above sums per item (code), party (codep) and flag over the inclusive
            ' date range and skips rows whose mfritem is DELETE or CANCEL. Vamo1 and Vamo2 treat
            ' the rate as per unit when the type column is 'U' and as a flat amount otherwise: qty
            ' 10 with svdis 2 gives 20 under 'U' and 2 otherwise. The chain below appends the flg
            ' filter for the chosen report type.
            If txtReportFor.Text = "SALE" Then
                ' IIf yields the closing parenthesis in both branches, so the clause stays
                ' balanced; with txtOther "YES" it reads "and (m.flg='G' or m.flg='L')". If
                ' txtReportFor matches none of the listed texts, no flg filter is added.
                tSql = tSql & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                tSql = tSql & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                tSql = tSql & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                tSql = tSql & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                tSql = tSql & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                tSql = tSql & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            ' Matches the first Len(mySeries) characters of vcn against the series, e.g. series
            ' "AB" compares the first two characters.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' The server database uses substring and the other database uses mid for the same
                ' prefix test; the length is written into the SQL text while the series itself is
                ' bound as a parameter.
                If DataFrom = "server" Then
                    tSql = tSql & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    tSql = tSql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If

            ' Each filter that adds a ? placeholder must be paired with an AddWithValue further
            ' down, under the same condition and in the same order, because OleDb binds parameters
            ' by position, not by name.
            If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
                tSql = tSql & " and m.mr=? "
            End If

            ' Area, route and party lists go into IN clauses on codep as literal text. When
            ' several are given, every clause must hold, so a row passes only if its party is in
            ' each list.
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                tSql = tSql & " and m.codep in (" & myAreaCodeList & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                tSql = tSql & " and m.codep in (" & myRoutCodeList & ") "
            End If

            If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
                tSql = tSql & " and m.codep in (" & myPartyCodeList & ") "
            End If
            ' "Z" counts as no store filter, the same as an empty value.
            If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
                tSql = tSql & " and m.godwon=? "
            End If
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                tSql = tSql & " and code in(" & myItemCodeList & ") "
            End If

            ' flag is part of the grouping so sale and return figures for the same item and party
            ' stay in separate rows and can be signed separately below.
            tSql = tSql & " group by m.code,m.codep,m.flag "

            'Connection open 
            oDbEngine = New OleDbConnection
            oDbEngine.ConnectionString = CompanyModule.connectionString
            oDbEngine.Open()
            oCmd = New OleDbCommand
            oCmd.Connection = oDbEngine
            oCmd.CommandText = tSql
            ' The names are only labels. The order dates, series, MR, store matches the order in
            ' which their placeholders were appended above.
            oCmd.Parameters.AddWithValue("@df", repDateFrom)
            oCmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then oCmd.Parameters.AddWithValue("@series", mySeries)
            If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then oCmd.Parameters.AddWithValue("@mr", myMrId)
            ' Bound under the same "Z" exclusion as its placeholder so the positions stay aligned.
            If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then oCmd.Parameters.AddWithValue("@store", myStore)
            'Fill the DataTable
            Dim oAdp As New OleDbDataAdapter(oCmd)
            oDs = New DataSet
            ' mdis holds one row per item, party and flag combination.
            oAdp.Fill(oDs, "mdis")

            'create new Datatable final
            oDt = New DataTable
            ' Working table for the enriched rows. Amount columns are Double so the LINQ sums
            ' below can read them with Field(Of Double).
            oDt.Columns.Add("lname", GetType(String))
            oDt.Columns.Add("codep", GetType(String))
            oDt.Columns.Add("city", GetType(String))
            oDt.Columns.Add("itemname", GetType(String))
            oDt.Columns.Add("name", GetType(String))
            oDt.Columns.Add("packing", GetType(String))
            oDt.Columns.Add("unit", GetType(String))
            oDt.Columns.Add("grpName", GetType(String))
            oDt.Columns.Add("grpCode", GetType(String))
            oDt.Columns.Add("grAmount", GetType(Double))
            oDt.Columns.Add("amount", GetType(Double))
            oDt.Columns.Add("qty", GetType(Double))
            oDt.Columns.Add("free", GetType(Double))
            oDt.Columns.Add("discamo1", GetType(Double))
            oDt.Columns.Add("discamo2", GetType(Double))
            oDt.Columns.Add("addisamo", GetType(Double))
            oDt.Columns.Add("vdis1", GetType(Double))
            oDt.Columns.Add("vdis2", GetType(Double))
            Dim oRow As DataRow, oNewRow As DataRow
            If oDs.Tables("mdis").Rows.Count > 0 Then
                For Each oRow In oDs.Tables("mdis").Rows
                    ' The row is added empty and then fetched back as the last row; each of the
                    ' three fill steps below reaches the same new row this way.
                    oDt.Rows.Add()
                    oNewRow = oDt.Rows(oDt.Rows.Count - 1)
                    ' Rows with flag "9" keep their sign and every other flag is negated, so those
                    ' rows subtract in the later totals. Net amount is gross minus both discounts,
                    ' the additional discount and both Vamo values: gross 1000 with 50, 20, 10, 5
                    ' and 0 gives 915, stored as -915 when the flag is not "9".
                    If oRow("flag") <> "9" Then
                        ' DataTable resolves column names case-insensitively, so "gramount" here
                        ' reaches the "grAmount" column defined above.
                        oNewRow("gramount") = oRow("gramount") * -1
                        oNewRow("discamo1") = oRow("discamo1") * -1
                        oNewRow("discamo2") = oRow("discamo2") * -1
                        oNewRow("addisamo") = oRow("addisamo") * -1
                        oNewRow("vdis1") = oRow("Vamo1") * -1
                        oNewRow("vdis2") = oRow("Vamo2") * -1
                        oNewRow("amount") = (oRow("gramount") - (oRow("discamo1") + oRow("discamo2") + oRow("addisamo") + oRow("Vamo1") + oRow("Vamo2"))) * -1
                        oNewRow("qty") = oRow("qt") * -1
                        oNewRow("free") = oRow("fr") * -1
                    Else
                        oNewRow("gramount") = oRow("gramount")
                        oNewRow("discamo1") = oRow("discamo1")
                        oNewRow("discamo2") = oRow("discamo2")
                        oNewRow("addisamo") = oRow("addisamo")
                        oNewRow("vdis1") = oRow("Vamo1")
                        oNewRow("vdis2") = oRow("Vamo2")
                        oNewRow("amount") = (oRow("gramount") - (oRow("discamo1") + oRow("discamo2") + oRow("addisamo") + oRow("Vamo1") + oRow("Vamo2")))
                        oNewRow("qty") = oRow("qt")
                        oNewRow("free") = oRow("fr")
                    End If
                    oNewRow = Nothing

                    '----------------------------------
                    Dim oAdp2 As New OleDbDataAdapter("select i.id,i.lname,i.city from ledgername as i where i.id=? ", oDbEngine)
                    ' Looks up the party's name and city by codep on the still-open connection.
                    ' Concatenating String.Empty turns a DBNull codep into an empty string.
                    oAdp2.SelectCommand.Parameters.AddWithValue("@id", oRow("codep") & String.Empty)
                    oDsGrp = New DataSet
                    oAdp2.Fill(oDsGrp, "grp")
                    oNewRow = oDt.Rows(oDt.Rows.Count - 1)
                    ' A party missing from ledgername is reported as "SUSPANCE A/C" with empty
                    ' code and city, so all such rows fall into one group later.
                    If oDsGrp.Tables("grp").Rows.Count > 0 Then
                        oNewRow("lname") = oDsGrp.Tables("grp").Rows(0)("lname")
                        oNewRow("codep") = oDsGrp.Tables("grp").Rows(0)("id")
                        oNewRow("city") = oDsGrp.Tables("grp").Rows(0)("city") & String.Empty
                    Else
                        oNewRow("lname") = "SUSPANCE A/C"
                        oNewRow("Codep") = ""
                        oNewRow("city") = ""
                    End If
                    oNewRow = Nothing

                    '----------------------------------
                    Dim oAdp3 As New OleDbDataAdapter("select i.code,i.name,i.billname,i.packing,i.unit,g.sname,i.gcode from items as i,supportall as g where i.code=? and g.code=i.gcode and g.sgcode='GROUP' ", oDbEngine)
                    ' The lookup joins items to supportall on the group code and keeps only
                    ' supportall rows whose sgcode is 'GROUP'. An item without such a group row
                    ' takes the placeholder branch below even if the item itself exists.
                    oAdp3.SelectCommand.Parameters.AddWithValue("@code", oRow("code"))
                    oDsGrp = New DataSet
                    oAdp3.Fill(oDsGrp, "grp")
                    oNewRow = oDt.Rows(oDt.Rows.Count - 1)

                    If oDsGrp.Tables("grp").Rows.Count > 0 Then
                        oNewRow("grpName") = oDsGrp.Tables("grp").Rows(0)("sname")
                        oNewRow("grpCode") = oDsGrp.Tables("grp").Rows(0)("gcode")
                        oNewRow("itemName") = oDsGrp.Tables("grp").Rows(0)("billname")
                        oNewRow("name") = oDsGrp.Tables("grp").Rows(0)("name")
                        oNewRow("packing") = oDsGrp.Tables("grp").Rows(0)("packing")
                        oNewRow("unit") = oDsGrp.Tables("grp").Rows(0)("unit")
                    Else
                        oNewRow("grpname") = "SUSPANCE A/C"
                        oNewRow("grpCode") = ""
                        oNewRow("itemName") = "SUSPANCE A/C"
                        oNewRow("name") = ""
                        oNewRow("packing") = ""
                        oNewRow("unit") = ""
                    End If
                    oNewRow = Nothing
                Next
            End If

            ' Closed only after the loop, since every per-row lookup reuses this connection.
            oDbEngine.Close()
            ' totRecord counts the grouped SQL rows, not the rows of the finished report.
            totRecord = oDs.Tables("mdis").Rows.Count

            ' repDt is the layout table: each row carries a tp marker ("line", "total", "main" or
            ' "item"), and every value is stored as preformatted text.
            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("name")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("packing")
            repDt.Columns.Add("qty")
            repDt.Columns.Add("unit")
            repDt.Columns.Add("gramount")
            repDt.Columns.Add("discamo1")
            repDt.Columns.Add("discamo2")
            repDt.Columns.Add("vdis1")
            repDt.Columns.Add("vdis2")
            repDt.Columns.Add("addisamo")
            repDt.Columns.Add("total")
            repDt.Columns.Add("tp")

            tLedName = String.Empty
            vOrNo = String.Empty
            Comma = String.Empty
            SNo = 0
            SNo1 = 0
            ' These form-level totals are reset on each run so a second report does not carry
            ' figures over from the previous one.
            Sale = 0
            Retu = 0
            totSale = 0
            totRetu = 0
            netQt = 0
            netFr = 0
            netD1 = 0
            netD2 = 0
            netV1 = 0
            netV2 = 0
            netB = 0
            netGr = 0
            netAm = 0

            ' Per-party running totals for the Detail subtotal rows, reset whenever a new party
            ' row starts.
            Dim oRaplcQt, oRaplcFr, oRaplcD1, oRaplcD2, oRaplcV1, oRaplcV2, oRaplcB, oRaplcGr, oRaplcAm As Double
            oRaplcQt = 0
            oRaplcFr = 0
            oRaplcD1 = 0
            oRaplcD2 = 0
            oRaplcV1 = 0
            oRaplcV2 = 0
            oRaplcB = 0
            oRaplcGr = 0
            oRaplcAm = 0

            'Fill the repDt--------
            Dim SelectLINQ As Object
            ' Detail mode groups by party and item attributes, summary mode by party name and city
            ' only. Both order by party name, and the loop below relies on that to see all rows of
            ' one party in sequence. Grouping is by name, not codep, so two ledger codes with the
            ' same name and city merge.
            If repFormat = "Detail" Then
                ' Every Double column is summed, so sale rows and negated return rows net out
                ' within a group.
                SelectLINQ = From d As DataRow In oDt
                             Group d By lname = CStr(d.Field(Of String)("lname")), city = CStr(d.Field(Of String)("city")), itemname = CStr(d.Field(Of String)("itemname")), name = CStr(d.Field(Of String)("name")), packing = CStr(d.Field(Of String)("packing")), unit = CStr(d.Field(Of String)("unit")) Into g = Group
                             Order By lname, itemname
                             Select lname,
                                 city,
                                 itemname,
                                 name,
                                 packing,
                                 unit,
                                 gramount = CDbl(g.Sum(Function(p) p.Field(Of Double)("gramount"))),
                                 amount = CDbl(g.Sum(Function(p) p.Field(Of Double)("amount"))),
                                 discamo1 = CDbl(g.Sum(Function(p) p.Field(Of Double)("discamo1"))),
                                 discamo2 = CDbl(g.Sum(Function(p) p.Field(Of Double)("discamo2"))),
                                 addisamo = CDbl(g.Sum(Function(p) p.Field(Of Double)("addisamo"))),
                                 qty = CDbl(g.Sum(Function(p) p.Field(Of Double)("qty"))),
                                 free = CDbl(g.Sum(Function(p) p.Field(Of Double)("free"))),
                                 vdis1 = CDbl(g.Sum(Function(p) p.Field(Of Double)("vdis1"))),
                                 vdis2 = CDbl(g.Sum(Function(p) p.Field(Of Double)("vdis2")))
            Else
                SelectLINQ = From d As DataRow In oDt
                             Group d By lname = CStr(d.Field(Of String)("lname")), city = CStr(d.Field(Of String)("city")) Into g = Group
                             Order By lname, city
                             Select lname,
                                 city,
                                 gramount = CDbl(g.Sum(Function(p) p.Field(Of Double)("gramount"))),
                                 amount = CDbl(g.Sum(Function(p) p.Field(Of Double)("amount"))),
                                 discamo1 = CDbl(g.Sum(Function(p) p.Field(Of Double)("discamo1"))),
                                 discamo2 = CDbl(g.Sum(Function(p) p.Field(Of Double)("discamo2"))),
                                 addisamo = CDbl(g.Sum(Function(p) p.Field(Of Double)("addisamo"))),
                                 qty = CDbl(g.Sum(Function(p) p.Field(Of Double)("qty"))),
                                 free = CDbl(g.Sum(Function(p) p.Field(Of Double)("free"))),
                                 vdis1 = CDbl(g.Sum(Function(p) p.Field(Of Double)("vdis1"))),
                                 vdis2 = CDbl(g.Sum(Function(p) p.Field(Of Double)("vdis2")))
            End If

            ' SelectLINQ is typed Object, so rowNew members are resolved at run time by name,
            ' case-insensitively, which is why spellings like qtY and frEE still resolve.
            For Each rowNew In SelectLINQ
                If repFormat = "Detail" Then
                    ' A change of party name closes the previous party with a "line" row and a
                    ' "total" row built from the oRaplc totals. This also runs for the first
                    ' group, because tLedName starts empty, and at that point every oRaplc total
                    ' is still zero.
                    If tLedName <> rowNew.lname Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                        repDt.Rows.Add()
                        ' Free quantity is shown as qty+free, so 10 and 2 display as "10+2". When
                        ' free is zero or negative, only qty is shown.
                        If oRaplcFr > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = oRaplcQt & "+" & oRaplcFr
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = oRaplcQt
                        End If
                        ' The format string has Setting.Deci zeros after the point: with 2, a
                        ' value of 915 becomes "915.00".
                        repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(oRaplcGr, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(oRaplcD1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(oRaplcD2, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(oRaplcB, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(oRaplcV1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(oRaplcV2, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(oRaplcAm, "0." & New String("0", Setting.Deci))

                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    End If
                End If

                ' The party's "main" row takes its figures from the group that opened it. In
                ' summary mode that is the party's whole total; in Detail mode it is the first
                ' item's figures.
                If tLedName <> rowNew.lname Then

                    repDt.Rows.Add()

                    ' Party rows are numbered 1, 2, 3 through SNo, while item rows restart at 1
                    ' under each party through SNo1.
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = SNo + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = rowNew.lname & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("city") = rowNew.city & String.Empty

                    If rowNew.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = rowNew.qtY & "+" & rowNew.frEE
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = rowNew.qtY
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(rowNew.gramount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(rowNew.discamo1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(rowNew.discamo2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(rowNew.addisamo, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(rowNew.vdis1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(rowNew.vdis2, "0." & New String("0", Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(rowNew.amount, "0." & New String("0", Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                    SNo = SNo + 1
                    SNo1 = 0
                    oRaplcQt = 0
                    oRaplcFr = 0
                    oRaplcGr = 0
                    oRaplcAm = 0
                    oRaplcD1 = 0
                    oRaplcD2 = 0
                    oRaplcV1 = 0
                    oRaplcV2 = 0
                    oRaplcB = 0
                End If

                '---------------Item Detail---------------
                If repFormat = "Detail" Then
                    ' Item rows put the item's bill name into the lname column, so parties and
                    ' their items share one name column in the layout.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = SNo1 + 1
                    repDt.Rows(repDt.Rows.Count - 1)("name") = rowNew.name & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = rowNew.itemname & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("packing") = rowNew.packing & String.Empty
                    If rowNew.free > 0 Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = rowNew.qty & "+" & rowNew.free
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = rowNew.qty
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("unit") = rowNew.uniT & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(rowNew.gramount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(rowNew.discamo1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(rowNew.discamo2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(rowNew.addisamo, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(rowNew.vdis1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(rowNew.vdis2, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(rowNew.amount, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

                End If
                ' Grand totals take every grouped row once in both modes, while the oRaplc totals
                ' gather only the current party's rows. tLedName is updated last so the next row
                ' is compared against this party.
                netQt = netQt + rowNew.qty
                netFr = netFr + rowNew.free
                netGr = netGr + rowNew.gramount
                netAm = netAm + rowNew.amount
                netD1 = netD1 + rowNew.discamo1
                netD2 = netD2 + rowNew.discamo2
                netV1 = netV1 + rowNew.vdis1
                netV2 = netV2 + rowNew.vdis2
                netB = netB + rowNew.addisamo
                oRaplcQt = oRaplcQt + rowNew.qty
                oRaplcFr = oRaplcFr + rowNew.free
                oRaplcGr = oRaplcGr + rowNew.gramount
                oRaplcAm = oRaplcAm + rowNew.amount
                oRaplcD1 = oRaplcD1 + rowNew.discamo1
                oRaplcD2 = oRaplcD2 + rowNew.discamo2
                oRaplcV1 = oRaplcV1 + rowNew.vdis1
                oRaplcV2 = oRaplcV2 + rowNew.vdis2
                oRaplcB = oRaplcB + rowNew.addisamo
                tLedName = rowNew.lname
                SNo1 = SNo1 + 1
            Next

            'Fill the last row in repDt
            If repFormat = "Detail" Then
                ' The loop writes a subtotal only when the party changes, so the last party's line
                ' and total rows are added here after the loop ends.
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                repDt.Rows.Add()
                If oRaplcFr > 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = oRaplcQt & "+" & oRaplcFr
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = oRaplcQt
                End If
                repDt.Rows(repDt.Rows.Count - 1)("gramount") = Format(oRaplcGr, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("discamo1") = Format(oRaplcD1, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("discamo2") = Format(oRaplcD2, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("addisamo") = Format(oRaplcB, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("vdis1") = Format(oRaplcV1, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("vdis2") = Format(oRaplcV2, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(oRaplcAm, "0." & New String("0", Setting.Deci))

                repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
            End If
            ' For 65 rows the quotient is 65/30 ≈ 2.17. When the stored value ends up below that,
            ' e.g. 2, then 2*30=60 is under 65 and one page is added, giving 3.
            TotalPage = repDt.Rows.Count / RowPerPage
            If TotalPage * RowPerPage < repDt.Rows.Count Then
                TotalPage = TotalPage + 1
            End If

            'Initialize variable for fast printing
            totCash = 0
            totCr = 0
            ' Paging counters start at the first row and page for the PrintPage handler attached
            ' above.
            curRow = 1
            curPage = 1

            If repDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' The form stays disabled while the preview is open, and PrintPriviewForm
                    ' receives this form and txtDateFrom as FromForm and FromFormFocus. Assigning
                    ' the document to the preview control makes it render the pages through the
                    ' PrintPage handler.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    oPrintDocument.DefaultPageSettings.Landscape = True
                    PrintPriviewForm.PrintPreviewControl1.Document = oPrintDocument
                ElseIf pp = "print" Then
                    oPrintDocument.DefaultPageSettings.Landscape = True
                    oPrintDocument.DocumentName = "WAVES-ItemDiscSummary"
                    oPrintDocument.Print()
                Else
                    ' Any other pp value is passed to the export routine unchanged, and "email"
                    ' also calls Email_send after the export.
                    ReportExport_PartySummary(pp)
                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                ' An empty result shows a message and returns focus to the date field instead of
                ' opening any output.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception
            ' Any failure shows the full exception text, closes the connection if one was created
            ' and re-enables the form, which the view branch may have disabled.
            MsgBox(ex.ToString)
            If oDbEngine IsNot Nothing Then oDbEngine.Close()
            Me.Enabled = True
            txtDateFrom.Focus()
        End Try

    End Sub

End Class

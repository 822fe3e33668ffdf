' Builds and outputs a month-wise summary of the waterbills table, grouped by consumer type.
' Report_MonthWise runs two grouped queries and folds their rows into report categories in repDt.
' While doing so it keeps grand totals and the DCNT count in variables declared outside this
' method, and it can apply one optional divisor or multiplier from the form to the money columns.
' It then resets the paging counters and, depending on pp, previews, prints or exports the result.
' The PrintDocument's pages are drawn by report_MonthWisePrint, which is hooked up before any data
' is read but runs only once preview or printing starts.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Partial Public Class WaterWorksMr4ReportForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends the report straight to
    ''' the printer, and any other value calls ReportExport. Each call builds a new repDt and zeroes
    ''' the running totals, so a second run does not add to the first.
    ''' </summary>
    Public Sub Report_MonthWise(pp As String)
        ' The PrintPage handler added below is called only when this document is previewed or
        ' printed at the end, so by then it sees the finished repDt and the page counters.
        Dim pd = New PrintDocument()
        Dim cmdText As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_MonthWisePrint
        ' Set before totalPage is worked out from it further down.
        RowPerPage = 45

        ' One connection serves both queries and is closed after the second fill.
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        ' Returns one row per distinct type with that type's column sums; f_rebet and m_rent come
        ' back as frebet and mrent, and cnt counts only the rows whose m_rent is not NULL. A SUM
        ' over values that are all NULL comes back NULL.
        cmdText = "select [type],sum(deposit) as deposit,sum(out) as out,sum(amount) as amount,sum(fix) as fix,sum(nout) as nout,sum(f_rebet) as frebet,sum(m_rent) as mrent,count(m_rent)as cnt from waterbills  group by type"
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = cmdText
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        ' The result table is named mdis so that the With block below can find it by that name.
        da.Fill(ds, "mdis")

        ' A second grouped count, limited to rows with rashi = 0. Each category looks up its dcnt
        ' from this table with DataTable.Compute. A type with no rashi = 0 row has no row here at
        ' all.
        cmdText = "select count(m_rent)as dcnt,[TYPE] from waterbills where rashi=0 group by [type]"
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = cmdText
        Dim das As New OleDbDataAdapter(cmd)
        Dim dsm As New DataTable
        das.Fill(dsm)
        con.Close()


        ' Columns added by name alone are of type String, so every figure is stored as text and
        ' read back through Val. On a new row each cell is DBNull; & String.Empty turns it into ""
        ' and Val reads that as 0, so the first addition into a cell starts from zero.
        repDt = New DataTable
        repDt.Columns.Add("categary")
        repDt.Columns.Add("waterchg")
        repDt.Columns.Add("fix")
        repDt.Columns.Add("out")
        repDt.Columns.Add("mrent")
        repDt.Columns.Add("total")
        repDt.Columns.Add("deposit")
        repDt.Columns.Add("rebet")
        repDt.Columns.Add("outst")
        repDt.Columns.Add("cnt")
        repDt.Columns.Add("Dcnt")
        ' tp is set to "row" on every category row the loop writes.
        repDt.Columns.Add("tp")
        Dim repMonth As Date = Nothing
        Dim remark As String = String.Empty

        ' These grand totals are declared outside this method and only ever grow by += in the
        ' loop, so they must be zeroed here before each run.
        waterchg = 0
        fix = 0
        [out] = 0
        mrent = 0
        total = 0
        deposit = 0
        rebet = 0
        outst = 0
        cnt = 0
        DCNT = 0
        Dim row As DataRow
        ' ff, GO and MU are flags for the three categories that merge two type codes. Because they
        ' are locals, they start at 0 on every call.
        Dim ff As Integer = 0
        Dim GO As Integer = 0
        Dim MU As Integer = 0
        With ds.Tables("mdis")
            ' Each grouped row goes to exactly one category branch, and its figures are then added
            ' to the grand totals after the If block. Report rows appear in the order in which
            ' each category is first met, which follows the order in which the database returns
            ' the groups.
            For i As Integer = 0 To .Rows.Count - 1
                row = .Rows(i)
                ' DOM and FR share the GENERAL row. A NULL type becomes "" through & String.Empty,
                ' so it matches none of the codes and ends in OTHERS.
                If row("type") & String.Empty = "DOM" Or row("type") & String.Empty = "FR" Then
                    ' Only the first of DOM and FR to arrive adds a row.
                    If ff = 0 Then
                        repDt.Rows.Add()
                        ff = 1
                    End If
                    ' Writes into whichever row is last in repDt at this moment. For the second
                    ' code of the pair, that is the GENERAL row as long as no other category row
                    ' was added after the first code.
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "GENERAL"
                    ' The same sum over both codes is written whichever code is met, so it is not
                    ' doubled when both exist. With neither code at rashi 0, Compute finds no rows
                    ' and returns DBNull, and the cell stays empty.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='DOM' or [type]='FR'")
                    r("tp") = "row"
                    ' out, deposit, outst (from nout) and cnt are added unscaled whatever the
                    ' divisor or multiplier is; only the money columns below change with them.
                    r("out") = Val(r("out") & String.Empty) + row("out")
                    r("deposit") = Val(r("deposit") & String.Empty) + row("deposit")
                    r("outst") = Val(r("outst") & String.Empty) + row("nout")
                    r("cnt") = Val(r("cnt") & String.Empty) + row("cnt")
                    ' The divisor wins when both boxes hold more than 1. Val reads blank or
                    ' non-numeric text as 0, so a value of 1 or less in both boxes leaves the
                    ' amounts as returned.
                    If Val(txtDevidedBy.Text) > 1 Then
                        ' Rounded to whole units, with halves going away from zero. For example, a
                        ' divisor of 3 turns amount 1000 into 333.33, which is stored as 333; a
                        ' divisor of 2 turns 15 into 7.5, which becomes 8.
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        ' mrent passes through Val, so a NULL mrent sum counts as 0 here.
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        ' Each part is rounded before the parts are summed, and out is added
                        ' unscaled. With a divisor of 3, fix 50, amount 1000, mrent 25 and out
                        ' 120, the total is 17 + 333 + 8 + 120 = 478.
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        ' The rebate column comes from the frebet alias and is scaled and rounded
                        ' the same way.
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        ' With a multiplier of 1.5, amount 205 becomes 307.5 and is stored as 308,
                        ' because halves go away from zero.
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        ' Same shape as the divided total: fix, amount and mrent are each
                        ' multiplied and rounded, and out is added as returned.
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        ' With no scaling, the values are added exactly as the query returned
                        ' them.
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        ' The total here is mrent + amount + fix + out, all unrounded.
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If
                ElseIf row("type") & String.Empty = "CGO" Then
                    ' CGO takes a new row of its own. The query groups by type, so there is one
                    ' CGO row at most.
                    repDt.Rows.Add()
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "CENTRE GOVT."
                    ' Only CGO's own rashi = 0 count goes into this row.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='CGO' ")
                    r("tp") = "row"
                    ' Plain assignment is enough here because the row is new. The money columns
                    ' below still use the Val(...) + form, which reads 0 from the empty cells and
                    ' so just stores the row's value.
                    r("out") = row("out")
                    r("deposit") = row("deposit")
                    r("outst") = row("nout")
                    r("cnt") = row("cnt")

                    ' Same divide, multiply or pass-through choice as in the GENERAL branch,
                    ' applied to this single row.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If

                ElseIf row("type") & String.Empty = "SGOV" Then
                    ' SGOV gets its own STATE GOVT. row, filled the same way as CGO.
                    repDt.Rows.Add()
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "STATE GOVT."
                    ' Only SGOV's count goes here.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='SGOV'")
                    r("tp") = "row"
                    r("out") = row("out")
                    r("deposit") = row("deposit")
                    r("outst") = row("nout")
                    r("cnt") = row("cnt")

                    ' The scaling rules are the same as for the other categories.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If

                ElseIf row("type") & String.Empty = "GOV" Or row("type") & String.Empty = "SGM" Then
                    ' GO, like ff and MU, makes sure only the first code of its pair adds a row.
                    ' GO keeps that row's position, so the second code adds into the same row.
                    If GO = 0 Then
                        repDt.Rows.Add()
                        GO = repDt.Rows.Count
                    End If
                    ' GO holds Count taken right after the add, which is a one-based position,
                    ' hence the - 1. Keeping it lets SGM or GOV find the GOVT. row even if other
                    ' rows were added in between.
                    Dim r As DataRow = repDt.Rows(GO - 1)
                    r("categary") = "GOVT."
                    ' The sum covers both GOV and SGM, so either code writes the same combined
                    ' count.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='GOV' or [type]='SGM'")
                    r("tp") = "row"
                    ' These four columns accumulate across the two codes, unlike the single-code
                    ' branches, which assign them.
                    r("out") = Val(r("out") & String.Empty) + row("out")
                    r("deposit") = Val(r("deposit") & String.Empty) + row("deposit")
                    r("outst") = Val(r("outst") & String.Empty) + row("nout")
                    r("cnt") = Val(r("cnt") & String.Empty) + row("cnt")

                    ' The money columns follow the same scaling rules and add into the shared
                    ' GOVT. row.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If
                ElseIf row("type") & String.Empty = "COM" Then
                    ' COM gets its own row, labelled with the text exactly as written here.
                    repDt.Rows.Add()
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "COMERCIAL"
                    ' Only COM's own rashi = 0 count goes into this row.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='COM' ")
                    r("tp") = "row"
                    r("out") = row("out")
                    r("deposit") = row("deposit")
                    r("outst") = row("nout")
                    r("cnt") = row("cnt")

                    ' The scaling rules are the same as for the other categories.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If

                ElseIf row("type") & String.Empty = "IND" Then
                    ' IND gets its own INDUSTRIAL row, filled like the other single-code
                    ' categories.
                    repDt.Rows.Add()
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "INDUSTRIAL"
                    ' Only IND's own count goes here.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='IND' ")
                    r("tp") = "row"
                    r("out") = row("out")
                    r("deposit") = row("deposit")
                    r("outst") = row("nout")
                    r("cnt") = row("cnt")

                    ' The scaling rules are the same as for the other categories.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If
                ElseIf row("type") & String.Empty = "MPB" Or row("type") & String.Empty = "PSP" Then
                    ' MU plays the same part for MPB and PSP that ff plays for GENERAL: only the
                    ' first of the two adds a row, and both then write into the last row of repDt.
                    If MU = 0 Then
                        repDt.Rows.Add()
                        MU = 1
                    End If
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "MUNICIPAL"
                    ' The count covers both MPB and PSP.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='MPB' or [type]='PSP'")
                    r("tp") = "row"
                    ' These four columns accumulate across the two municipal codes.
                    r("out") = Val(r("out") & String.Empty) + row("out")
                    r("deposit") = Val(r("deposit") & String.Empty) + row("deposit")
                    r("outst") = Val(r("outst") & String.Empty) + row("nout")
                    r("cnt") = Val(r("cnt") & String.Empty) + row("cnt")

                    ' The money columns are scaled as elsewhere and added into the shared
                    ' MUNICIPAL row.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If
                ElseIf row("type") & String.Empty = "CGM" Then
                    ' CGM gets a separate row with the same CENTRE GOVT. label as CGO. When both
                    ' types exist, the report shows two rows with that label, each with its own
                    ' figures and dcnt.
                    repDt.Rows.Add()
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "CENTRE GOVT."
                    ' Only CGM's count goes here, not CGO's.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='CGM' ")
                    r("tp") = "row"
                    r("out") = row("out")
                    r("deposit") = row("deposit")
                    r("outst") = row("nout")
                    r("cnt") = row("cnt")
                    ' The scaling rules are the same as for the other categories.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If
                Else
                    ' Every type not listed above, including a NULL or blank type, gets its own
                    ' OTHERS row. Three unknown types therefore give three separate OTHERS rows.
                    repDt.Rows.Add()
                    Dim r As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    r("categary") = "OTHERS"
                    ' This filter matches only rows of this row's own type. A NULL type is read as
                    ' the empty string, so it does not match a NULL type in dsm.
                    r("dcnt") = dsm.Compute("sum(dcnt)", "[type]='" & (row("type") & String.Empty).Replace("'", "''") & "' ")
                    ' Marked like every other category row.
                    r("tp") = "row"
                    r("out") = row("out")
                    r("deposit") = row("deposit")
                    r("outst") = row("nout")
                    r("cnt") = row("cnt")
                    ' The scaling rules are the same as for the other categories.
                    If Val(txtDevidedBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                    ElseIf Val(txtMultiBy.Text) > 1 Then
                        r("waterchg") = Val(r("waterchg") & String.Empty) + Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("fix") = Val(r("fix") & String.Empty) + Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("mrent") = Val(r("mrent") & String.Empty) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                        r("total") = Val(r("total") & String.Empty) + (Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty))
                        r("rebet") = Val(r("rebet") & String.Empty) + Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    Else
                        r("waterchg") = Val(r("waterchg") & String.Empty) + row("amount")
                        r("fix") = Val(r("fix") & String.Empty) + row("fix")
                        r("mrent") = Val(r("mrent") & String.Empty) + Val(row("mrent") & String.Empty)
                        r("total") = Val(r("total") & String.Empty) + (Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out"))
                        r("rebet") = Val(r("rebet") & String.Empty) + row("frebet")
                    End If
                End If
                ' The grand totals add the same per-row rounded values as the category rows, so
                ' each grand total equals the sum of that column over the category rows. Rounding
                ' each source row before summing matters: two types with amount 5 and a divisor of
                ' 2 give 3 + 3 = 6, not a rounded 10 / 2 = 5.
                If Val(txtDevidedBy.Text) > 1 Then
                    waterchg += Math.Round(row("amount") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                    fix += Math.Round(row("fix") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                    mrent += Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                    total += Math.Round(Val(row("fix") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty)
                    rebet += Math.Round(row("frebet") / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)

                ElseIf Val(txtMultiBy.Text) > 1 Then
                    ' The multiplied grand totals mirror the multiplied category values term for
                    ' term.
                    waterchg += Math.Round(row("amount") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    fix += Math.Round(row("fix") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    mrent += Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    total += Math.Round(Val(row("fix") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("amount") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(row("mrent") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val(row("out") & String.Empty)
                    rebet += Math.Round(row("frebet") * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)

                Else
                    ' Without scaling, the grand totals simply accumulate the query's sums.
                    waterchg += row("amount")
                    fix += row("fix")
                    mrent += Val(row("mrent") & String.Empty)
                    total += Val(row("mrent") & String.Empty) + row("amount") + row("fix") + row("out")
                    rebet += row("frebet")
                End If

                ' These four totals are never scaled, matching the category rows.
                [out] += row("out")
                deposit += row("deposit")
                outst += row("nout")
                cnt += row("cnt")
                ' An empty filter sums dcnt over every type, including those shown as OTHERS. The
                ' result is the same on every pass of the loop; with no customer at rashi 0 it is 0.
                DCNT = Val(dsm.Compute("sum(dcnt)", "") & String.Empty)

            Next
        End With
        ' The quotient is floating-point. If totalPage is stored as 50 / 45 = 1.11 → 1, the check
        ' below sees 45 < 50 and makes it 2. With 30 rows, 0.67 rounds to 1 and 45 ≥ 30 keeps 1
        ' page.
        totalPage = repDt.Rows.Count / RowPerPage
        If totalPage * RowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If
        ' The row and page counters start at 1 before any page is drawn.
        curRow = 1
        curPage = 1
        ' repDt is empty only when the first query returned no rows, since every grouped row
        ' either adds a row or is added into one.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form is disabled while the preview is open. On this path, nothing in this
                ' method enables it again.
                Me.Enabled = False
                ' For the dot-matrix format, report_MonthWisePrint_DMP runs before the preview
                ' opens and the preview form is told the printer type. Other formats leave
                ' printerType as it was.
                If txtFormatReport.Text = "DOT MATRIX" Then
                    report_MonthWisePrint_DMP()
                    PrintPriviewForm.printerType = "D.M.P."
                End If
                ' The preview form receives the page count worked out above.
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                ' The preview form is given this form and its format box to return to.
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtFormatReport
                ' Assigning the document makes the preview control raise pd's PrintPage events, so
                ' report_MonthWisePrint draws the pages at this point.
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                ' The dot-matrix path prints through report_MonthWisePrint_DMP and print_DMPformat
                ' and does not use pd.
                If txtFormatReport.Text = "DOT MATRIX" Then
                    report_MonthWisePrint_DMP()
                    print_DMPformat()
                Else
                    ' DocumentName is the name shown in the print queue. Print raises PrintPage
                    ' for each page, so report_MonthWisePrint draws from repDt and the counters
                    ' set above.
                    pd.DocumentName = "WAVES-DayWiseStatement"
                    pd.Print()
                End If
            Else
                ' Any pp other than exactly "view" or "print", including "" or a different letter
                ' case, exports the report instead.
                ReportExport()
            End If
        Else
            ' With no data, the user is told so, the form is enabled again and focus returns to
            ' the format box.
            MsgBox("No record found")
            Me.Enabled = True
            txtFormatReport.Focus()
        End If
    End Sub
End Class

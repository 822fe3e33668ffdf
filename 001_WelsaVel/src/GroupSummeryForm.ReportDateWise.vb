' Builds an indented trial-balance listing of groups, their nested subgroups and, optionally,
' their ledgers, then previews, prints or exports it. Report_DateWise filters a copy of the form's
' group or ledger table. For each matching top-level row it walks the subgroup tree depth-first,
' querying acgroup and ledgername through one open OleDb connection. Each row it adds to the
' shared prnDt table carries a type tag and an indent value. It then sizes the pages from
' rowPerPage, resets the shared counters and totals, and hands the PrintDocument, whose PrintPage
' event goes to Print_Ledger_FullPageLedger, to the preview form or the printer.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view", "print" or "excel"; any other value still builds prnDt but
    ''' produces nothing.
    ''' </summary>
    Sub Report_DateWise(ByVal pp As String)
        Dim prn As New PrintDocument
        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim sql As String = String.Empty

        rowPerPage = 40
        AddHandler prn.PrintPage, AddressOf Print_Ledger_FullPageLedger
        prnDt = New DataTable
        prnDt.Columns.Add("sno")
        prnDt.Columns.Add("lname")
        prnDt.Columns.Add("opening")
        prnDt.Columns.Add("optype")
        prnDt.Columns.Add("debit")
        prnDt.Columns.Add("credit")
        prnDt.Columns.Add("balance")
        prnDt.Columns.Add("baltype")
        prnDt.Columns.Add("lavel")
        prnDt.Columns.Add("tp")

        ' llin is a stack of group codes indexed by depth kk, and llch(kk) records whether that
        ' depth's acgroup table was loaded; slot 0 stays empty and ends the walk under each
        ' top-level row.
        Dim llin As String() = New String(100) {}
        Dim llch As Boolean() = New Boolean(100) {}
        Dim kk As Integer = 0
        llin(kk) = String.Empty
        ' cdt is DataTable.Select filter text: empty for "ALL", otherwise only rows with a
        ' positive balance.
        Dim cdt As String = IIf(txtBalance.Text = "ALL", "", "balance>0")
        Dim cndt As String = String.Empty
        ' Every combination joins cleanly with cdt at the Select call, e.g. cdt "balance>0" in
        ' ledger mode gives "balance>0 and ordno='x' AND (ordno='A' ...)", while empty cdt outside
        ' ledger mode gives just the parenthesised list.
        If myPos = "ledger" Then
            If cdt.Length > 0 Then
                cndt = " and ordno='" & ordnoArrayGS(arrnoGS) & "'"
            Else
                cndt = "ordno='" & ordnoArrayGS(arrnoGS) & "'"
            End If
        End If
        If cndt.Length > 0 Then
            cndt &= " AND (ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='I' OR ordno='J' OR ordno='K') "
        Else
            If cdt.Length > 0 Then
                cndt &= " AND (ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='I' OR ordno='J' OR ordno='K') "
            Else
                cndt &= " (ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='I' OR ordno='J' OR ordno='K') "
            End If
        End If

        Dim tmdt As DataTable
        ' Group and groupdetail views read dtGroup; every other position, including ledger, reads
        ' dtLed.
        If myPos = "group" Or myPos = "groupdetail" Then
            tmdt = dtGroup.Copy
        Else
            tmdt = dtLed.Copy
        End If
        Dim dtrs As DataRow()
        ' One connection serves every adapter below, and the Finally closes it even if a query or
        ' Select throws.
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        dtrs = tmdt.Select(cdt & cndt, "parnam")
        For Each dr In dtrs
            prnDt.Rows.Add()
            With prnDt.Rows(prnDt.Rows.Count - 1)
                .Item("sno") = 0
                .Item("lname") = dr("parnam")
                .Item("opening") = dr("opning")
                .Item("optype") = dr("optype")
                .Item("debit") = dr("debit")
                .Item("credit") = dr("credit")
                .Item("balance") = dr("balance")
                .Item("baltype") = dr("baltype")
                .Item("lavel") = 0
                .Item("tp") = "groupmain"
            End With
            prnDt.Rows.Add()
            With prnDt.Rows(prnDt.Rows.Count - 1)
                .Item("sno") = 0
                .Item("lavel") = 0
                .Item("tp") = "bigline"
            End With
            ' The top-level row's ordno is pushed at depth 1, so the walk starts from its
            ' children.
            kk += 1
            llin(kk) = dr("ordno")
            llch(kk) = False
            ' A fresh ds per top-level row keeps the loaded acgroup tables from one tree out of
            ' the next.
            ds = New DataSet
            Dim dss As New DataSet

            If txtPrintFormat.Text = "GROUP+LEDGER" Then
                If DataFrom = "server" Then
                    ' Both forms select exact matches; StrComp with mode 0 compares in binary, so
                    ' the match is case-sensitive. OleDb parameters bind by position to ?, so the
                    ' "@ordno" name is not used for matching.
                    sql = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 order by lname"
                Else
                    sql = "select * from ledgername where strcomp(ordno,?,0)=0 order by lname"
                End If
                da = New OleDbDataAdapter(sql, cn)
                da.SelectCommand.Parameters.AddWithValue("@ordno", llin(kk))
                da.Fill(dss, "led")
                Dim drdr As DataRow()
                Dim drcc As DataRow
                ' Ledgers get the same balance filter as groups but not the ordno list.
                drdr = dss.Tables("led").Select(cdt, "Lname")
                For Each drcc In drdr
                    prnDt.Rows.Add()
                    With prnDt.Rows(prnDt.Rows.Count - 1)
                        .Item("sno") = 0
                        .Item("lname") = drcc("lname")
                        .Item("opening") = drcc("opening")
                        .Item("optype") = drcc("optype")
                        .Item("debit") = drcc("debit")
                        .Item("credit") = drcc("credit")
                        .Item("balance") = drcc("balance")
                        .Item("baltype") = drcc("baltype")
                        ' Ledgers directly under a top-level row (kk = 1) get an indent of 6.
                        .Item("lavel") = kk * 2 + 4
                        .Item("tp") = "led"
                    End With
                Next
                prnDt.Rows.Add()
                With prnDt.Rows(prnDt.Rows.Count - 1)
                    .Item("sno") = 0
                    .Item("lavel") = 0
                    .Item("tp") = "blankline"
                End With
            End If
' Each pass handles the group on top of the stack: it loads its child groups once, emits the first
' child not yet printed and descends into it, or pops the level when none remain.
lab:
            If DataFrom = "server" Then
                ' The constant PRN column is a per-row visited flag, set to "PRINT" once the row
                ' is emitted.
                sql = "select *,'NO' AS PRN from acgroup where (case when [group]=? then 0 else 1 end)=0 "
            Else
                sql = "select *,'NO' AS PRN from acgroup where strcomp([group],?,0)=0 "
            End If
            da = New OleDbDataAdapter(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("@group", llin(kk))
            ' The Tables indexer returns Nothing for an unknown name, so the first visit to a
            ' depth throws and the Catch fills it; revisits reuse the table and keep its PRINT
            ' marks.
            Try
                If ds.Tables("ac" & kk).Rows.Count = 0 Then
                    da.Fill(ds, "ac" & kk)
                    llch(kk) = True
                End If
            Catch ex As Exception
                da.Fill(ds, "ac" & kk)
                llch(kk) = True
            End Try
            If ds.Tables("ac" & kk).Rows.Count > 0 Then
                Dim drg As DataRow()
                drg = ds.Tables("ac" & kk).Select(cdt, "parnam")
                Dim dar As DataRow
                For Each dar In drg
                    ' "prn" finds the PRN column because DataColumn name lookup ignores case.
                    If dar("prn") = "NO" Then
                        prnDt.Rows.Add()
                        With prnDt.Rows(prnDt.Rows.Count - 1)
                            .Item("sno") = 0
                            .Item("lname") = dar("parnam")
                            .Item("opening") = dar("opning")
                            .Item("optype") = dar("optype")
                            .Item("debit") = dar("debit")
                            .Item("credit") = dar("credit")
                            .Item("balance") = dar("balance")
                            .Item("baltype") = dar("baltype")
                            ' A child found while at kk = 1 is indented 2, and its ledgers, added
                            ' after kk becomes 2, are indented 8.
                            .Item("lavel") = kk * 2
                            .Item("tp") = "group"
                        End With
                        dar("prn") = "PRINT"
                        prnDt.Rows.Add()
                        With prnDt.Rows(prnDt.Rows.Count - 1)
                            .Item("sno") = 0
                            .Item("lavel") = 0
                            .Item("tp") = "line"
                        End With
                        ' The child goes on the stack with llch False, so it is not popped until
                        ' its own children are used up.
                        kk += 1
                        llin(kk) = dar("ordno")
                        llch(kk) = False
                        If txtPrintFormat.Text = "GROUP+LEDGER" Then
                            If DataFrom = "server" Then
                                sql = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 order by lname"
                            Else
                                sql = "select * from ledgername where strcomp(ordno,?,0)=0 order by lname"
                            End If
                            da = New OleDbDataAdapter(sql, cn)
                            da.SelectCommand.Parameters.AddWithValue("@ordno", llin(kk))
                            dss = New DataSet
                            da.Fill(dss, "led")
                            Dim drdr As DataRow()
                            Dim drcc As DataRow
                            drdr = dss.Tables("led").Select(cdt, "Lname")
                            For Each drcc In drdr
                                prnDt.Rows.Add()
                                With prnDt.Rows(prnDt.Rows.Count - 1)
                                    .Item("sno") = 0
                                    .Item("lname") = drcc("lname")
                                    .Item("opening") = drcc("opening")
                                    .Item("optype") = drcc("optype")
                                    .Item("debit") = drcc("debit")
                                    .Item("credit") = drcc("credit")
                                    .Item("balance") = drcc("balance")
                                    .Item("baltype") = drcc("baltype")
                                    .Item("lavel") = kk * 2 + 4
                                    .Item("tp") = "led"
                                End With
                            Next
                            prnDt.Rows.Add()
                            With prnDt.Rows(prnDt.Rows.Count - 1)
                                .Item("sno") = 0
                                .Item("lavel") = 0
                                .Item("tp") = "blankline"
                            End With
                        End If
                        ' Only one child is emitted per pass, so the next pass goes into that
                        ' child's subtree first, giving depth-first order sorted by parnam.
                        Exit For
                    End If
                Next
                ' Getting here with llch True means no unprinted child remained, since descending
                ' would have left llch False at the new depth. Dropping the table makes a later
                ' sibling at this depth reload its own children.
                If llch(kk) = True Then
                    ds.Tables.Remove("ac" & kk)
                    kk -= 1
                End If
            Else
                ' A group with no child groups at all is popped at once.
                If llch(kk) = True Then
                    ds.Tables.Remove("ac" & kk)
                    kk -= 1
                End If
            End If
            ' When kk is back at 0, the empty llin(0) ends the walk and the For moves to the next
            ' top-level row.
            If llin(kk) <> String.Empty Then
                GoTo lab
            End If
        Next
        Finally
            cn.Close()
        End Try
        ' Only the group view adds this balancing row. A positive OpeningDiff shows as Cr and
        ' anything else as Dr, e.g. -150 becomes 150 Dr.
        If myPos = "group" Then
            prnDt.Rows.Add()
            With prnDt.Rows(prnDt.Rows.Count - 1)
                .Item("sno") = 0
                .Item("lname") = "Diff. in Opening"
                .Item("opening") = Math.Abs(OpeningDiff)
                .Item("optype") = IIf(OpeningDiff > 0, "Cr", "Dr")
                .Item("debit") = 0
                .Item("credit") = 0
                .Item("balance") = Math.Abs(OpeningDiff)
                .Item("baltype") = IIf(OpeningDiff > 0, "Cr", "Dr")
                .Item("lavel") = 0
                .Item("tp") = "groupmain"
            End With
        End If
        totalRows = prnDt.Rows.Count
        ' This reserves one extra row for every page after the first. For example, 80 rows at 40
        ' per page first gives 2 pages, then 81 rows, which gives 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        totalPage = IIf(totalPage * rowPerPage < totalRows, totalPage + 1, totalPage)
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        totalPage = IIf(totalPage * rowPerPage < totalRows, totalPage + 1, totalPage)

        ' These shared fields are reset so a repeated call does not carry page positions or totals
        ' over from the previous run.
        curPage = 1
        curRow = 0
        opDb = 0
        opCr = 0
        debit = 0
        credit = 0
        balDb = 0
        balCr = 0

        If prnDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; the preview gets this form
                ' and the grid that matches myPos.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                If myPos = "group" Then
                    PrintPriviewForm.FromFormFocus = DGV_Trial
                Else
                    PrintPriviewForm.FromFormFocus = DGV
                End If
                PrintPriviewForm.PrintPreviewControl1.Document = prn
            ElseIf pp = "print" Then
                ' Print raises PrintPage for each page, which runs the handler attached when the
                ' document was created.
                prn.Print()
            ElseIf pp = "excel" Then
                ' The export path does not use the PrintDocument.
                ReportExport("excel")
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

End Class

' Turns the trial balance into a flat print table, prnDt, whose rows carry a name, opening, debit,
' credit and balance figures, plus an indent value (lavel) and a row kind (tp) such as groupmain,
' group, led, line, bigline or blankline. Report_TrialBalanceOLD builds those rows by walking the
' group tree in dtGroup depth first and adding ledgers from dtLed. Report_TrialBalance instead
' copies them from the rows already shown in a DataGridView. Both then size the page count, zero
' the shared paging counters and running totals, and, depending on pp, hand a PrintDocument wired
' to Print_TrialBalance to the preview form or the printer, or call Export_TrialBalance.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CyvaVio

Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the print rows from dtGroup and dtLed rather than from a grid. pp picks the output
    ''' ("view", "print" or "excel"); any other value builds the table but produces no output.
    ''' </summary>
    Public Sub Report_TrialBalanceOLD(ByVal pp As String)

        Dim PrintDocument1 As New System.Drawing.Printing.PrintDocument
        Dim da As New OleDbDataAdapter
        Dim ap As DataRow
        Dim asd As DataSet
        Dim dt As New DataSet
        Dim sql As String = String.Empty
        rowPerPage = 40
        ' Each call makes a fresh PrintDocument, so the handler is attached once per document.
        AddHandler PrintDocument1.PrintPage, AddressOf Print_TrialBalance

        ' Every column is added without a type, so each one holds strings.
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

        ' gpNm and gpPrn form a stack indexed by groupN: gpNm holds the ordno of each open group,
        ' and gpPrn tells whether that level's child table has been built and may be popped. Slot
        ' 0 stays empty and ends the Do loop when reached; nesting past index 100 falls outside
        ' both arrays.
        Dim gpNm(100) As String
        Dim gpPrn(100) As Boolean
        Dim groupN As Integer = 0
        gpNm(groupN) = String.Empty

        Dim cdtn As String = String.Empty
        ' Outside the trial view, and when the current entry of ordnoArrayTB is not
        ' "trailbalance", only that group and the groups whose [group] equals it are taken.
        ' Otherwise the top-level ordno codes A to K are listed.
        If myPos <> "trial" And ordnoArrayTB(arrnoTB) <> "trailbalance" Then
            cdtn = "(ordno='" & ordnoArrayTB(arrnoTB) & "' or [group]='" & ordnoArrayTB(arrnoTB) & "')"
        Else
            cdtn = "ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='I' OR ordno='J' OR ordno='K'"
        End If

        ' Any txtBalance value other than "ALL" drops rows with a balance of zero or less; the
        ' same filter is repeated for ledgers and child groups.
        If txtBalance.Text <> "ALL" Then cdtn &= " and balance>0 "
        ' Top-level groups come out sorted by [group] and then name. Each one gets a groupmain row
        ' and a bigline row, then is pushed as level 1 of the stack.
        For Each dRow As DataRow In dtGroup.Copy.Select(cdtn, "[group],parnam")
            prnDt.Rows.Add()
            With prnDt.Rows(prnDt.Rows.Count - 1)
                .Item("sno") = 0
                .Item("lname") = dRow("parnam")
                .Item("opening") = dRow("opning")
                .Item("optype") = dRow("optype")
                .Item("debit") = dRow("debit")
                .Item("credit") = dRow("credit")
                .Item("balance") = dRow("balance")
                .Item("baltype") = dRow("baltype")
                .Item("lavel") = 0
                .Item("tp") = "groupmain"
            End With
            prnDt.Rows.Add()
            With prnDt.Rows(prnDt.Rows.Count - 1)
                .Item("sno") = 0
                .Item("lavel") = 0
                .Item("tp") = "bigline"
            End With
            groupN += 1
            gpNm(groupN) = dRow("ordno")

            gpPrn(groupN) = False
            dt = New DataSet
            asd = New DataSet
            ' With "GROUP+LEDGER" the group's own ledgers follow it, indented at groupN*2+4 (6 at
            ' level 1), with the city in brackets when it is not blank, and a blankline closes the
            ' list.
            If txtPrintOpening.Text = "GROUP+LEDGER" Then

                Dim cdtn1 As String = String.Empty
                cdtn1 = "ordno='" & gpNm(groupN) & "'"
                If txtBalance.Text <> "ALL" Then cdtn1 &= " and balance>0 "
                For Each dRow1 As DataRow In dtLed.Select(cdtn1, "lname")
                    prnDt.Rows.Add()
                    With prnDt.Rows(prnDt.Rows.Count - 1)
                        .Item("sno") = 0
                        .Item("lname") = dRow1("lname") & IIf(Trim(dRow1("city") & String.Empty).Length > 0, " (" & dRow1("city") & ")", "")
                        .Item("opening") = dRow1("opening")
                        .Item("optype") = dRow1("optype")
                        .Item("debit") = dRow1("debit")
                        .Item("credit") = dRow1("credit")
                        .Item("balance") = dRow1("balance")
                        .Item("baltype") = dRow1("baltype")
                        .Item("lavel") = groupN * 2 + 4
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
            ' Depth-first walk: each pass looks at the child-group table of the group on top of
            ' the stack and prints and pushes its first unprinted child. When none is left, the
            ' table is dropped and the level popped. The loop ends when popping reaches slot 0,
            ' whose name is empty.
            Do
                Try
                    ' On a first visit no table named "ac" plus the level exists, so the lookup
                    ' returns Nothing, reading Rows throws, and the Catch block builds the table.
                    ' On a return visit the table is still there with its printed marks, so it is
                    ' not rebuilt.
                    If dt.Tables("ac" & groupN).Rows.Count = 0 Then

                        dt.Tables.Add("ac" & groupN)
                        For Each column As DataColumn In dtGroup.Columns
                            dt.Tables("ac" & groupN).Columns.Add(column.ColumnName, column.DataType)
                        Next
                        dt.Tables("ac" & groupN).Columns.Add("prn", GetType(String))

                        For Each ap In dtGroup.Select("[group]='" & gpNm(groupN) & "'", "parnam")
                            dt.Tables("ac" & groupN).ImportRow(ap)
                            dt.Tables("ac" & groupN).Rows((dt.Tables("ac" & groupN).Rows.Count - 1)).Item("prn") = "NO"
                        Next
                        gpPrn(groupN) = True
                    End If
                Catch ex As Exception
                    ' Copies dtGroup's columns plus a prn column, then imports the children of the
                    ' current group, sorted by name and balance-filtered unless "ALL", each marked
                    ' "NO" for not yet printed. gpPrn is set so the level is popped once no "NO"
                    ' row remains.
                    dt.Tables.Add("ac" & groupN)
                    For Each column As DataColumn In dtGroup.Columns
                        dt.Tables("ac" & groupN).Columns.Add(column.ColumnName, column.DataType)
                    Next
                    dt.Tables("ac" & groupN).Columns.Add("prn", GetType(String))
                    For Each ap In dtGroup.Select("[group]='" & gpNm(groupN) & "' " & IIf(txtBalance.Text = "ALL", "", " and balance>0 "), "parnam")
                        dt.Tables("ac" & groupN).ImportRow(ap)
                        dt.Tables("ac" & groupN).Rows((dt.Tables("ac" & groupN).Rows.Count - 1)).Item("prn") = "NO"
                    Next

                    gpPrn(groupN) = True
                End Try

                If dt.Tables("ac" & groupN).Rows.Count > 0 Then
                    For Each dt1 As DataRow In dt.Tables("ac" & groupN).Rows
                        ' Only the first unprinted child is handled per pass: it gets a group row
                        ' indented at the parent's level times two, is marked "PRINT", and is
                        ' pushed with gpPrn False so the next pass descends into it instead of
                        ' popping.
                        If dt1("prn") = "NO" Then
                            prnDt.Rows.Add()
                            With prnDt.Rows(prnDt.Rows.Count - 1)
                                .Item("sno") = 0
                                .Item("lname") = dt1("parnam")
                                .Item("opening") = dt1("opning")
                                .Item("optype") = dt1("optype")
                                .Item("debit") = dt1("debit")
                                .Item("credit") = dt1("credit")
                                .Item("balance") = dt1("balance")
                                .Item("baltype") = dt1("baltype")
                                .Item("lavel") = groupN * 2
                                .Item("tp") = "group"
                            End With
                            dt1("prn") = "PRINT"
                            prnDt.Rows.Add()
                            With prnDt.Rows(prnDt.Rows.Count - 1)
                                .Item("sno") = 0
                                .Item("lavel") = 0
                                .Item("tp") = "line"
                            End With
                            groupN += 1
                            gpNm(groupN) = dt1("ordno")
                            gpPrn(groupN) = False
                            ' Without "GROUP+LEDGER" the loop stops right after the push.
                            ' Otherwise the child's ledgers are added at the new level, so they
                            ' sit between the child's header and its own subgroups.
                            If txtPrintOpening.Text <> "GROUP+LEDGER" Then Exit For
                            Dim cdtn1 As String = "ordno='" & gpNm(groupN) & "' "
                            If txtBalance.Text <> "ALL" Then cdtn1 &= " and balance>0 "
                            For Each dRow1 As DataRow In dtLed.Select(cdtn1, "lname")
                                prnDt.Rows.Add()
                                With prnDt.Rows(prnDt.Rows.Count - 1)
                                    .Item("sno") = 0
                                    .Item("lname") = dRow1("lname") & IIf(Trim(dRow1("city") & String.Empty).Length > 0, " (" & dRow1("city") & ")", "")
                                    .Item("opening") = dRow1("opening")
                                    .Item("optype") = dRow1("optype")
                                    .Item("debit") = dRow1("debit")
                                    .Item("credit") = dRow1("credit")
                                    .Item("balance") = dRow1("balance")
                                    .Item("baltype") = dRow1("baltype")
                                    .Item("lavel") = groupN * 2 + 4
                                    .Item("tp") = "led"
                                End With
                            Next
                            prnDt.Rows.Add()
                            With prnDt.Rows(prnDt.Rows.Count - 1)
                                .Item("sno") = 0
                                .Item("lavel") = 0
                                .Item("tp") = "blankline"
                            End With
                            Exit For
                        End If
                    Next
                    ' gpPrn is still True only when no child was pushed in this pass, meaning the
                    ' level is finished. Its table is removed so a later sibling at the same depth
                    ' starts fresh. Example: A with children B and C, and D under B, yields A, B
                    ' (indent 2), D (indent 4), C (indent 2).
                    If gpPrn(groupN) = True Then
                        dt.Tables.Remove("ac" & groupN)
                        groupN -= 1
                    End If


                Else
                    If gpPrn(groupN) = True Then
                        dt.Tables.Remove("ac" & groupN)
                        groupN -= 1
                    End If
                End If
            Loop Until gpNm(groupN) = String.Empty
        Next
        ' The trial view ends with a row for the opening difference, shown as an absolute value. A
        ' positive OpeningDiff shows as Cr and zero or negative as Dr, so -250 prints as 250 Dr.
        If myPos = "trial" Then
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

        ' Here the row count comes from the DGV grid, not from prnDt.
        totalRows = DGV.Rows.Count
        ' Pages are the ceiling of rows over rowPerPage. One extra row is then counted for each
        ' page after the first, and the ceiling is taken again. Example: 80 rows give 2 pages,
        ' become 81 rows, and so 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        totalRows = totalRows + totalPage - 1

        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

        ' Shared paging counters and running totals are zeroed before the document is used, so
        ' this run does not start from values an earlier run left behind.
        curPage = 1
        curRow = 0
        opDb = 0
        opCr = 0
        debit = 0
        credit = 0
        balDb = 0
        balCr = 0
        ' Nothing is shown, printed or exported when no print row was built.
        If prnDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form is disabled while the preview is up. The preview form gets the page
                ' count, this form, the grid to refocus (DGV_Trial in the trial view, DGV
                ' otherwise) and the document.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                If myPos = "trial" Then
                    PrintPriviewForm.FromFormFocus = DGV_Trial
                Else
                    PrintPriviewForm.FromFormFocus = DGV
                End If
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument1

            ElseIf pp = "print" Then
                PrintDocument1.Print()
            ElseIf pp = "excel" Then
                ' Only the string "excel" is passed, so the local PrintDocument and its handler go
                ' unused on this path.
                Export_TrialBalance("excel")
            End If

        Else
            MsgBox("No record found")
        End If
    End Sub
    ''' <summary>
    ''' Builds the same print rows from the rows already shown in _DGV, keeping their order, indent
    ''' (oind) and row kind (typ), so the group tree is not walked again.
    ''' </summary>
    Public Sub Report_TrialBalance(ByVal pp As String, _DGV As DataGridView)

        Dim PrintDocument1 As New System.Drawing.Printing.PrintDocument
        Dim da As New OleDbDataAdapter
        Dim ap As DataRow
        Dim asd As DataTable
        Dim dt As New DataSet
        Dim sql As String = String.Empty
        rowPerPage = 40
        AddHandler PrintDocument1.PrintPage, AddressOf Print_TrialBalance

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

        Dim gpNm(100) As String
        Dim gpPrn(100) As Boolean
        Dim groupN As Integer = 0
        gpNm(groupN) = String.Empty


        For Each dgvr As DataGridViewRow In _DGV.Rows
            ' With "BALANCE ONLY" a row is kept only when Val of its Obal cell is non-zero, and an
            ' empty cell counts as 0. Any other setting keeps every row.
            If txtBalance.Text <> "BALANCE ONLY" Or (Val(dgvr.Cells("Obal").Value & String.Empty) <> 0 AndAlso txtBalance.Text = "BALANCE ONLY") Then
                prnDt.Rows.Add()
                With prnDt.Rows(prnDt.Rows.Count - 1)
                    .Item("sno") = 0
                    .Item("lname") = dgvr.Cells("glname").Value
                    .Item("opening") = dgvr.Cells("Oope").Value
                    .Item("optype") = dgvr.Cells("OopType").Value
                    .Item("debit") = dgvr.Cells("Odebit").Value
                    .Item("credit") = dgvr.Cells("Ocredit").Value
                    .Item("balance") = dgvr.Cells("Obal").Value
                    .Item("baltype") = dgvr.Cells("ObalType").Value
                    .Item("lavel") = dgvr.Cells("oind").Value
                    .Item("tp") = dgvr.Cells("typ").Value
                End With
                ' A line row follows each top-level row (oind 0) and each row whose next grid row
                ' is top-level, so each block is closed before the next one starts. The next row
                ' is checked even if the balance filter will drop it. On the last row the lookup
                ' past the end throws and is ignored, so no line is added there. Example: oind 0,
                ' 2, 2, 0 puts lines after the first, third and fourth rows.
                Try
                    If _DGV("oind", dgvr.Index).Value = 0 Then
                        prnDt.Rows.Add()
                        With prnDt.Rows(prnDt.Rows.Count - 1)
                            .Item("sno") = 0
                            .Item("lavel") = 0
                            .Item("tp") = "line"
                        End With

                    ElseIf _DGV("oind", dgvr.Index + 1).Value = 0 Then
                        prnDt.Rows.Add()
                        With prnDt.Rows(prnDt.Rows.Count - 1)
                            .Item("sno") = 0
                            .Item("lavel") = 0
                            .Item("tp") = "line"
                        End With

                    End If
                Catch ex As Exception

                End Try
            End If
        Next

        ' The opening difference row is added only when OpeningDiff is non-zero, using the same
        ' sign rule as the grid-free routine.
        If myPos = "trial" And Val(OpeningDiff) <> 0 Then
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

        ' The same double ceiling is used as before, but it counts prnDt, so the added line rows
        ' are included.
        totalRows = prnDt.Rows.Count
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        totalRows = totalRows + totalPage - 1

        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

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
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                If myPos = "trial" Then
                    PrintPriviewForm.FromFormFocus = DGV_Trial
                Else
                    PrintPriviewForm.FromFormFocus = DGV
                End If
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument1

            ElseIf pp = "print" Then
                PrintDocument1.Print()
            ElseIf pp = "excel" Then
                Export_TrialBalance("excel")
            End If

        Else
            MsgBox("No record found")
        End If
    End Sub

End Class

' Fills the shared detail grid DGV_Detail in two modes and lays out the form for the second.
' Load_GroupDetails works only on in-memory tables: it refreshes ledger balances from month rows,
' then lists the sub-groups and ledgers of the entry at ordnoArrayPL(arrnoPL). Load_StockInHand
' reads the glmonth table for one code and lists one row per month. Each loader rebuilds the
' grid's columns before adding rows. align_Stock positions the panels for the stock view, and a
' shared paint handler styles ledger rows in four summary grids.
Imports MaterialSkin
Imports MaterialSkin.Controls


Partial Friend Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by four grids, so sender is late-bound. Any row whose "typ" cell is "Led" gets italic
    ''' Arial 10 in dark blue, and every other row keeps the grid's default style.
    ''' </summary>
    Private Sub DGV_EX_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV_IN.RowPostPaint, DGV_GL.RowPostPaint, DGV_EX.RowPostPaint, DGV_GP.RowPostPaint
        If sender.Rows(e.RowIndex).Cells("typ").Value = "Led" Then

            sender.Rows(e.RowIndex).DefaultCellStyle.Font = New Drawing.Font("Arial", 10, FontStyle.Italic)
            sender.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 80))
        End If
    End Sub
    Public Sub Load_GroupDetails()
        Try
            DGV_Group_Column_Create()
            Dim row_glgroup_balnce As DataRow, row_glmonth_select As DataRow() 'select data in glgroup
            ' Refreshes the balance of each ledger whose ordno is "C5" from its month rows. The
            ' rows are sorted by rough1 descending, and Exit For keeps only the first, so the
            ' highest rough1 wins. With rough1 values 0, 1 and 2, the row with 2 is used. A ledger
            ' with no month rows keeps its old balance.
            For Each row_glgroup_balnce In myDtLedger.Select("ordno='" & "C5" & "'")
                row_glmonth_select = myDTGlMonth.Select("code='" & row_glgroup_balnce("id") & "'", "rough1 desc")
                Dim row As DataRow
                For Each row In row_glmonth_select
                    ' Val treats blank text as 0, so a row with debit 500 and an empty credit
                    ' gives 500.
                    row_glgroup_balnce("balance") = Val(row("debit")) + Val(row("credit"))
                    Exit For
                Next row
            Next row_glgroup_balnce
            DGV_Detail.Rows.Clear()
            ' Sub-groups whose [group] equals the trimmed current entry, sorted by parnam. They
            ' are added before any ledgers, so groups always head the list.
            For Each row_glgroups As DataRow In myDtGroup.Select("[group]='" & Trim(ordnoArrayPL(arrnoPL)) & "'", "parnam")
                DGV_Detail.Rows.Add()
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("name").Value = row_glgroups("parnam")
                ' The balance goes under the side named by baltype and the other side shows "-".
                ' Appending String.Empty turns a DBNull balance into text that Val reads as 0. A
                ' baltype other than "Dr" or "Cr" leaves both cells empty.
                If Trim(row_glgroups("baltype")) = "Dr" Then
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("dr").Value = Format(Val(row_glgroups("balance") & String.Empty), currencyFormat)
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("cr").Value = "-"
                ElseIf Trim(row_glgroups("baltype")) = "Cr" Then
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("cr").Value = Format(Val(row_glgroups("balance") & String.Empty), currencyFormat)
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("dr").Value = "-"
                End If
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("ordno").Value = row_glgroups("ordno")
                ' The group table's opening column is read as "opning", while ledgers below use
                ' "opening".
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("op").Value = row_glgroups("opning")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("optp").Value = row_glgroups("optype")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("db").Value = row_glgroups("debit")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("cd").Value = row_glgroups("credit")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("bl").Value = row_glgroups("balance")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("bltp").Value = row_glgroups("baltype")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("TYPE").Value = "group"
                ' parnam holds checkloadgroup_profit rather than the row's own parent name, which
                ' is already in "name".
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("parnam").Value = checkloadgroup_profit
            Next row_glgroups
            If myDtLedger.Rows.Count > 0 Then
                ' Ledgers filed directly under the current entry, sorted by lname. Here ordno
                ' carries the ledger id and grp carries the owning group, unlike group rows.
                For Each row_glledger As DataRow In myDtLedger.Select("ordno='" & Trim(ordnoArrayPL(arrnoPL)) & "'", "lname")
                    DGV_Detail.Rows.Add()
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("name").Value = row_glledger("lname")
                    If Trim(row_glledger("baltype")) = "Dr" Then
                        DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("dr").Value = Format(Val(row_glledger("balance") & String.Empty), currencyFormat)
                        DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("cr").Value = "-"
                    ElseIf Trim(row_glledger("baltype")) = "Cr" Then
                        DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("cr").Value = Format(Val(row_glledger("balance") & String.Empty), currencyFormat)
                        DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("dr").Value = "-"
                    End If
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("ordno").Value = row_glledger("id")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("grp").Value = row_glledger("ordno")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("op").Value = row_glledger("opening")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("optp").Value = row_glledger("optype")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("db").Value = row_glledger("debit")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("cd").Value = row_glledger("credit")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("bl").Value = row_glledger("balance")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("bltp").Value = row_glledger("baltype")
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("TYPE").Value = "ledger"
                    DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("parnam").Value = checkloadgroup_profit
                Next row_glledger
            End If
        Catch ex As Exception
            ' Any failure shows the full exception text. Rows added before the failure stay in the
            ' grid.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the main-view panels and shows the detail panels. Both debit and credit panels are
    ''' first placed beside lblGLcr, then the debit side is hidden, leaving one "AMOUNT" column.
    ''' </summary>
    Public Sub align_Stock()
        panelMainDetail.Visible = False
        panelSpliter.Visible = False
        panelMainFooter.Visible = False
        lblGLpert.Visible = False
        panelGroupDetail.Visible = True
        panelDebit.Visible = True
        panelCredit.Visible = True
        panelDetailFooter.Visible = True
        lblGPdr.Left = lblGLcr.Left - lblGPdr.Width - 10
        panelDebit.Top = panelMainHed.Top
        panelDebit.Left = lblGPdr.Left
        panelCredit.Top = panelMainHed.Top
        panelCredit.Left = lblGLcr.Left - 100
        lblGLcr.Text = "AMOUNT"
        lblGPdr.Visible = False
        panelDebit.Visible = False

        panelGroupDetail.Left = -1
        panelGroupDetail.Top = panelMainHed.Top + panelMainHed.Height - 1
        panelGroupDetail.Width = Me.Width + 10
        panelGroupDetail.Height = panelDetailFooter.Top - panelGroupDetail.Top + 1
        panelDetailFooter.Top = Me.Height - panelDetailFooter.Height + 1
        panelDetailFooter.Left = -1
        panelDetailFooter.Width = Me.Width + 2
        panelDebit.Height = panelDetailFooter.Top - panelDebit.Top
        panelCredit.Height = panelDetailFooter.Top - panelCredit.Top

        DGV_Detail.Top = 10
        DGV_Detail.Left = 10
        ' Rounds the grid height down to whole 28-pixel rows, the row height set in
        ' DGV_Stock_Column_Create. A 500-pixel panel gives Int(480 / 28) = 17 rows, or 476 pixels.
        DGV_Detail.Height = (Int((panelGroupDetail.Height - 20) / 28) * 28)
        txtClosingStock.Left = panelDebit.Left
        txtClosingStock.Top = DGV_Detail.Top
        ' Works out to lblGLcr.Width + 50.
        txtClosingStock.Width = lblGLcr.Width - 50 + 100
    End Sub
    ''' <summary>
    ''' Only month, closing and drcr are shown. The hidden columns carry row type, code, parent
    ''' name, date and rough1 for code that reads the grid later. The month column takes the grid
    ''' width minus lblGLcr's width, so the three visible columns roughly fill the grid.
    ''' </summary>
    Public Sub DGV_Stock_Column_Create()
        Try
            DGV_Detail.Columns.Clear()
            DGV_Detail.Width = Me.Width - 25
            DGV_Detail.Columns.Add("month", "month")
            DGV_Detail.Columns.Add("closing", "closing")
            DGV_Detail.Columns.Add("drcr", "drcr")
            DGV_Detail.Columns.Add("ind", "ind")
            DGV_Detail.Columns.Add("TYPE", "type")
            DGV_Detail.Columns.Add("ordno", "ordno")
            DGV_Detail.Columns.Add("grp", "grp")
            DGV_Detail.Columns.Add("parnam", "parnam")
            DGV_Detail.Columns.Add("dt", "dt")
            DGV_Detail.Columns.Add("rough1", "rough1")

            DGV_Detail.Columns("month").Width = DGV_Detail.Width - lblGLcr.Width
            DGV_Detail.Columns("month").Visible = True
            DGV_Detail.Columns("month").DisplayIndex = 0
            DGV_Detail.Columns("month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV_Detail.Columns("closing").Width = lblGLcr.Width - 50
            DGV_Detail.Columns("closing").Visible = True
            DGV_Detail.Columns("closing").DisplayIndex = 1
            DGV_Detail.Columns("closing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Builds a numeric format with Setting.Deci decimal places, so Deci = 2 gives "0.00".
            DGV_Detail.Columns("closing").DefaultCellStyle.Format = "0." & New String("0", Setting.Deci)

            DGV_Detail.Columns("drcr").Width = 50
            DGV_Detail.Columns("drcr").Visible = True
            DGV_Detail.Columns("drcr").DisplayIndex = 2
            DGV_Detail.Columns("drcr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_Detail.Columns("drcr").DefaultCellStyle.Format = "0." & New String("0", Setting.Deci)
            DGV_Detail.Columns("ind").Visible = False
            DGV_Detail.Columns("TYPE").Visible = False
            DGV_Detail.Columns("ordno").Visible = False
            DGV_Detail.Columns("grp").Visible = False
            DGV_Detail.Columns("parnam").Visible = False
            DGV_Detail.Columns("dt").Visible = False
            DGV_Detail.Columns("rough1").Visible = False

            DGV_Detail.RowTemplate.Height = 28
            FormatDataGridView(DGV_Detail, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
            ' Alternate rows use the base back colour with 10 taken off each RGB channel, a
            ' slightly darker shade.
            DGV_Detail.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' There is no Catch here, so a connection or query failure reaches the caller. The grid's
    ''' columns are rebuilt before the query runs.
    ''' </summary>
    Public Sub Load_StockInHand(lcode As String)
        DGV_Stock_Column_Create()
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim ds As New DataSet
        Try
            ' The "?" placeholder is bound by position under OleDb, so the "@code" name has no
            ' effect and only the parameter order matters. Ascending rough1 puts the opening row
            ' first.
            Dim mystring As String = "select * from glmonth where code=?" & " " & " order by rough1"
            Dim dd As New OleDb.OleDbDataAdapter(mystring, con)
            dd.SelectCommand.Parameters.AddWithValue("@code", lcode)
            dd.Fill(ds, "month")
        Finally
            ' The connection is closed whether or not the fill succeeds. A failure still
            ' propagates, and the grid keeps its new, empty columns.
            con.Close()
        End Try
        DGV_Detail.Rows.Clear()
        For Each row As DataRow In ds.Tables("month").Rows
            DGV_Detail.Rows.Add()
            ' A rough1 of 0 marks the opening row. Other rows show the first three letters of the
            ' month name and the year, so 15 March 2023 gives "Mar, 2023". IIf evaluates both
            ' branches, so the date must convert even on the opening row.
            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("month").Value = IIf(row("rough1") = 0, "OPENING", Mid(MonthName(Month(Convert.ToDateTime(row("date")))), 1, 3) & ", " & Year(Convert.ToDateTime(row("date"))))
            ' Debit is checked first, so if both sides are positive the credit is ignored. A row
            ' with neither side positive shows "0.00 Dr".
            If Val(row("debit")) > 0 Then
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("closing").Value = row("debit")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("drcr").Value = "Dr"
            ElseIf Val(row("credit")) > 0 Then
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("closing").Value = row("credit")
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("drcr").Value = "Cr"
            Else
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("closing").Value = "0.00"
                DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("drcr").Value = "Dr"
            End If

            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("TYPE").Value = "closing"
            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("parnam").Value = checkloadgroup_profit
            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("dt").Value = Convert.ToDateTime(row("date"))
            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("rough1").Value = row("rough1")
            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("ordno").Value = row("code")
        Next
        ' Makes the last row current, which is the highest rough1, so the grid opens on the latest
        ' closing figure and scrolls it into view.
        If DGV_Detail.Rows.Count > 0 Then
            DGV_Detail.CurrentCell = DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Cells("month")
            DGV_Detail.Rows(DGV_Detail.Rows.Count - 1).Selected = True
        End If

    End Sub
End Class

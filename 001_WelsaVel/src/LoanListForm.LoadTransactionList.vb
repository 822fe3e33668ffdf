' Fills the form's grid with one of four loan listings chosen by meLoadAs: penalties,
' foreclosures, ceased loans, or ordinary loans optionally filtered by myFiles. The grid is first
' sized to a whole number of 28-pixel rows between the header and search panels. A query is then
' built in a dialect chosen by DataFrom, loaded into the shared myDt table, and bound through a
' DataView sorted by orderBy. After that, Create_DGV_Columns and Align_DGV_column run, totals go
' into Label4, and the previous selection from modDgvIndex is restored.
Imports System.Data.OleDb
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    Public Sub load_transactionList()
        Try
            lblSearch.Text = ""
            DGV.Visible = True
            DGV.Enabled = True
            Dim SQL As String
            ' Int floors the free height to whole rows, e.g. header bottom 60 and search top 400
            ' give 340 / 28 = 12.14, so 12 rows.
            Dim noRowsPerPage As Integer = Int((panelSearch.Top - (panelHeader.Top + panelHeader.Height)) / 28)
            Dim gap As Integer = 28 * noRowsPerPage
            With DGV
                .Left = 5
                ' Centres the grid in the free space: with gap 336 the leftover 4 pixels are
                ' split, so Top = 60 + 2 = 62.
                .Top = (panelHeader.Top + panelHeader.Height) + ((panelSearch.Top - (panelHeader.Top + panelHeader.Height)) - gap) / 2
                .Height = gap

                .RowTemplate.Height = 28
                ' Drops the previous listing's columns; Create_DGV_Columns adds them again after
                ' the new data is bound.
                .Columns.Clear()
            End With

            FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 2)
            ' Alternating rows use the base background with every channel made 10 darker.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            Refresh()
            If meLoadAs = "penalty" Then
                If DataFrom = "server" Then
                    ' The server branch wraps each part in isnull and converts the amount, because
                    ' the left join can yield null ledger fields and a null would blank the whole
                    ' concatenation. The other branch concatenates with &. searchtext joins name,
                    ' city, voucher number and amount into one column.
                    SQL = "select f.vcn,f.edate,f.emidate,l.lname,l.city, f.overdays, f.pnltamount,(isnull(l.lname,'') + isnull(l.city,'') + isnull(f.vcn,'') + convert(varchar(12),f.pnltamount))as searchtext,f.voucher,l.id,l.ordno from penalty as f left join ledgername as l on(l.id=f.code) "
                Else
                    SQL = "select f.vcn,f.edate,f.emidate,l.lname,l.city, f.overdays, f.pnltamount,(l.lname & l.city & f.vcn & f.pnltamount)as searchtext,f.voucher,l.id,l.ordno from penalty as f left join ledgername as l on(l.id=f.code) "
                End If
                SQL = SQL + " order by f.sno"
            ElseIf meLoadAs = "foreclosure" Then
                If DataFrom = "server" Then
                    SQL = "select f.vcn,f.edate,l.lname,l.city,f.emipaid , f.emidue, f.intonemi, f.intfreeemi, f.amountdue,(isnull(l.lname,'') + isnull(l.city,'') + isnull(f.vcn,'') + convert(varchar(12),f.amountdue))as searchtext,f.voucher,f.FCvoucher,l.id,l.ordno from floan as f left join ledgername as l on(l.id=f.code) "
                Else
                    SQL = "select f.vcn,f.edate,l.lname,l.city,f.emipaid , f.emidue, f.intonemi, f.intfreeemi, f.amountdue,(l.lname & l.city & f.vcn & f.amountdue)as searchtext,f.voucher,f.FCvoucher,l.id,l.ordno from floan as f left join ledgername as l on(l.id=f.code) "
                End If
                SQL = SQL + " order by f.sno"
            ElseIf meLoadAs = "ceased" Then
                If DataFrom = "server" Then
                    SQL = "select l.vcn,l.edate,d.lname,d.city,l.loanPeriod,l.loanPeriodType,l.loanAmount,l.totalint,(isnull(d.lname,'') + isnull(d.city,'') + isnull(l.vcn,'') + convert(varchar(12),l.loanamount))as searchtext,l.voucher,d.id,d.ordno from mloan as l left join ledgername as d on(d.id=l.code) "
                Else
                    SQL = "select l.vcn,l.edate,d.lname,d.city,l.loanPeriod,l.loanPeriodType,l.loanAmount,l.totalint,(d.lname & d.city & l.vcn & l.loanamount)as searchtext,l.voucher,d.id,d.ordno from mloan as l left join ledgername as d on(d.id=l.code) "
                End If
                ' Because the condition is on the joined ledger, loans without a matching ledger
                ' row are excluded here.
                SQL = SQL + " where d.misc='YES' order by l.vcn"
            Else
                If DataFrom = "server" Then
                    SQL = "select l.vcn,l.edate,d.lname,d.city,l.loanPeriod,l.loanPeriodType,l.loanAmount,l.totalint,(isnull(d.lname,'') + isnull(d.city,'') + isnull(l.vcn,'') + convert(varchar(12),l.loanamount))as searchtext,l.voucher,d.id,d.ordno from mloan as l left join ledgername as d on(d.id=l.code) "
                Else
                    SQL = "select l.vcn,l.edate,d.lname,d.city,l.loanPeriod,l.loanPeriodType,l.loanAmount,l.totalint,(d.lname & d.city & l.vcn & l.loanamount)as searchtext,l.voucher,d.id,d.ordno from mloan as l left join ledgername as d on(d.id=l.code) "
                End If
                ' "pend" keeps ledgers with a positive balance and "closed" keeps those with zero.
                ' Any other value adds no filter.
                If myFiles = "pend" Then
                    SQL = SQL + " where d.balance>0 "
                ElseIf myFiles = "closed" Then
                    SQL = SQL + " where d.balance=0 "
                End If
                SQL = SQL + " order by l.vcn"
            End If

            Using MyCon As New OleDb.OleDbConnection()
                MyCon.ConnectionString = connectionString
                MyCon.Open()
                Dim SqlCmd As New OleDb.OleDbCommand
                SqlCmd.Connection = MyCon
                SqlCmd.CommandText = SQL
                Dim SqlDataAd As New OleDb.OleDbDataAdapter(SqlCmd)
                ' myDt is replaced on every call, so other members that read it see only the
                ' latest listing.
                myDt = New DataTable()
                SqlDataAd.Fill(myDt)
            End Using

            lblHeading.Text = "LIST OF LOANS"
            lblSearch.Text = ""
            ' The view applies no row filter. Its order comes from orderBy, not from the query's
            ' order by.
            Dim myView As New DataView(myDt, "", orderBy, DataViewRowState.CurrentRows)

            DGV.DataSource = myView

            Create_DGV_Columns()
            Align_DGV_column()

            Label4.Text = "] " & DGV.Rows.Count
            If meLoadAs = "foreclosure" Then
                If myDt.Rows.Count > 0 Then
                    ' Compute runs only when rows exist, since a sum over no rows yields DBNull
                    ' rather than a number.
                    totCreditB = myDt.Compute("sum(amountdue)", "")
                    Label4.Text = Label4.Text & "   Total Foreclosure: " & Format(totCreditB, currencyFormat)
                End If
            ElseIf meLoadAs = "penalty" Then
                If myDt.Rows.Count > 0 Then
                    totCreditB = myDt.Compute("sum(pnltamount)", "")
                    Label4.Text = Label4.Text & "   Total Penalties: " & Format(totCreditB, currencyFormat)
                End If
            Else
                If myDt.Rows.Count > 0 Then
                    ' For loan listings, totCashB holds the interest total and totCreditB holds
                    ' the principal total.
                    totCashB = myDt.Compute("sum(totalInt)", "")
                    totCreditB = myDt.Compute("sum(loanamount)", "")
                    Label4.Text = Label4.Text & " Int.: " & Format(totCashB, currencyFormat) & "    Loan: " & Format(totCreditB, currencyFormat)
                End If
            End If

            If myDt.Rows.Count > 0 Then
                ' Only indexes from 1 to the last row are restored. Zero or an out-of-range index
                ' selects the last row instead, e.g. index 12 with 10 rows selects row 9.
                If modDgvIndex > 0 And modDgvIndex <= myDt.Rows.Count - 1 Then
                    DGV.Rows(modDgvIndex).Selected = True
                    DGV.CurrentCell = DGV.Rows(modDgvIndex).Cells("lname")
                    ' Scrolls so the selected row sits four rows below the top, e.g. index 7 shows
                    ' row 3 first.
                    DGV.FirstDisplayedScrollingRowIndex = IIf(modDgvIndex > 4, modDgvIndex - 4, 0)
                Else
                    DGV.Rows(myDt.Rows.Count - 1).Selected = True
                    DGV.CurrentCell = DGV.Rows(myDt.Rows.Count - 1).Cells("lname")
                End If
                DGV.Focus()
                DGV.Refresh()
                ' Searching is enabled only after a listing with at least one row has loaded.
                panelSearch.Enabled = True
            End If


            ' The wait form closes only when loading succeeds. An exception skips this and goes to
            ' the message box.
            pleasewaitform.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
End Class

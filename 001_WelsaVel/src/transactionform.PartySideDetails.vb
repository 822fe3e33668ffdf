' Fills three side grids on the transaction form from an OleDb database: the current party's
' latest ledger vouchers in the financial year, the credit sale bills of one date, and a
' cash/credit quantity summary per product for that date. Each routine runs in the same order:
' style the grid, clear and rebuild its columns, hide every column and then show the chosen ones,
' open a connection, fill a DataTable from a parameterized query, close the connection in a
' Finally, then add one grid row per data row. They share form-level state such as
' connectionString, colorMybaseBack, Setting, comptype, MyPartyOrdno, MyPartyCode and
' myLastTransactionDateInventoryBills. The queries use positional ? placeholders, so parameters
' must be added in the same order the placeholders appear in the SQL text.
Imports System.Data.OleDb
Imports WelsaVel.Reports
Imports MaterialSkin
Imports MaterialSkin.Controls
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

#Region "My Party Transactions"
    Sub MyParty_TransactionDetailLoad()
        ' TRANSACTION DETAIL LOAD ROUTINE STARTS HERE  --------------------------------------------------------
        FormatDataGridView(DGVLedger, StyleGrid.Bold, colorMybaseBack, "Arial", Color.DarkGreen, colorMybaseBack, Color.DarkGreen, -3)
        ' Alternate rows use the base back colour darkened by 10 on each channel, e.g.
        ' (240,240,230) becomes (230,230,220); RGB builds an OLE colour that ColorTranslator turns
        ' back into a Color.
        DGVLedger.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Columns are rebuilt from scratch on every call, which also drops any rows from the
        ' previous load.
        DGVLedger.Columns.Clear()
        DGVLedger.Columns.Add("colDate", "Date")

        DGVLedger.Columns.Add("colType", "Type")

        DGVLedger.Columns.Add("colGene1", "V.No.")
        DGVLedger.Columns.Add("colName", "Remark")
        DGVLedger.Columns.Add("colDebit", "Debit")
        DGVLedger.Columns.Add("colCredit", "Credit")


        ' Every column starts hidden and only those configured below are shown again, so colGene1
        ' stays hidden here even though its cells are filled.
        For i As Integer = 0 To DGVLedger.Columns.Count - 1
            DGVLedger.Columns(i).Visible = False
        Next

        DGVLedger.Columns("colDate").Width = 40
        DGVLedger.Columns("colDate").Visible = True
        DGVLedger.Columns("colDate").DisplayIndex = 0
        DGVLedger.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGVLedger.Columns("colType").Width = 35
        DGVLedger.Columns("colType").Visible = True
        DGVLedger.Columns("colType").DisplayIndex = 1
        DGVLedger.Columns("colType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Remark takes the width left after the other visible columns, 40 + 35 + 70 + 70 = 215; a
        ' 500 pixel grid gives a 285 pixel Remark column.
        DGVLedger.Columns("colName").Width = DGVLedger.Width - 215   ' New to fit. changed on 20140902
        DGVLedger.Columns("colName").Visible = True
        DGVLedger.Columns("colName").DisplayIndex = 3
        DGVLedger.Columns("colName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        DGVLedger.Columns("colDebit").Width = 70
        DGVLedger.Columns("colDebit").Visible = True
        DGVLedger.Columns("colDebit").DisplayIndex = 4
        DGVLedger.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGVLedger.Columns("colCredit").Width = 70
        DGVLedger.Columns("colCredit").Visible = True
        DGVLedger.Columns("colCredit").DisplayIndex = 5
        DGVLedger.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        With DGVLedger
            .RowTemplate.Height = 15
            .ColumnHeadersVisible = True
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        End With

        Dim selBillno As String = String.Empty
        Dim strToShow As String = String.Empty

        Dim conn As New OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        conn.ConnectionString = connectionString
        conn.Open()
        cmd = New OleDb.OleDbCommand
        cmd.Connection = conn
        ' TOP 10 together with the descending ORDER BY added below returns the ten most recent
        ' vouchers of the party within the financial year; ledgername is joined on pcode1 to fetch
        ' the counter ledger's name.
        cmd.CommandText = "select TOP 10 v.pcode,v.pcode1,v.e_date,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,l.lname,L.Scode from vouchers v,ledgername l WHERE v.pcode=? AND v.e_Date>=? AND v.e_Date<=? and l.id=v.pcode1 "

        ' With ZeroBill set to "N", vouchers whose debit and credit are both zero are left out in
        ' SQL.
        If Setting.ZeroBill = "N" Then
            cmd.CommandText += " and (v.debit>0 or v.credit>0) "
        End If
        ' The optional gene1 filter adds a fourth placeholder, so the matching parameter must be
        ' added after the two dates.
        If txtGeneral1.Text.Trim.Length > 0 Then
            cmd.CommandText += " and v.gene1=? "
            lblLedType.Text = "PARTY LEDGER : " & txtGeneral1.Text
        Else
            lblLedType.Text = "PARTY LEDGER"
        End If
        ' Sorting by year, month and day descending puts the newest date first; vouchers on the
        ' same day are ordered by remark descending.
        cmd.CommandText += " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc, v.remark desc"
        cmd.Parameters.AddWithValue("@pcode", MyPartyCode)
        cmd.Parameters.AddWithValue("@fd", financialyearfrom)
        cmd.Parameters.AddWithValue("@td", financialyearto)
        If txtGeneral1.Text.Trim.Length > 0 Then
            cmd.Parameters.AddWithValue("@gene1", txtGeneral1.Text)
        End If
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        ' The Finally closes the connection even when Fill fails; with no Catch here the exception
        ' still reaches the caller.
        Try
            da.Fill(dt)
        Finally
            conn.Close()
        End Try
        For Each row As DataRow In dt.Rows
            ' A row is shown unless ZeroBill is "N" and it is a sales book row with zero debit and
            ' zero credit.
            If Not ((Setting.ZeroBill = "N") And (row.Item("book").ToString = "S") And (row.Item("debit").ToString = 0) And (row.Item("credit").ToString = 0)) Then
                DGVLedger.Rows.Add()
                ' The book code plus the voucher Type choose a five-character label for the Type
                ' column; book F is labelled FEES whatever its type, and unmatched pairs leave the
                ' cell empty.
                If row.Item("book").ToString = "F" Then
                    string_listitem = "FEES "
                ElseIf (row.Item("book").ToString = "J" And row.Item("Type").ToString = "B") Then
                    string_listitem = "Brks "
                ElseIf (row.Item("book").ToString = "R" And row.Item("Type").ToString = " C") Then
                    string_listitem = "Rcpt "
                ElseIf (row.Item("book").ToString = "P" And row.Item("Type").ToString = " G") Then
                    string_listitem = "Pymt "
                ElseIf (row.Item("book").ToString = "J" And row.Item("Type").ToString = " Z") Then
                    string_listitem = "Jrnl "
                ElseIf (row.Item("book").ToString = "J" And row.Item("Type").ToString = "YZ") Then
                    string_listitem = "Jrnl "
                ElseIf (row.Item("book").ToString = "J" And row.Item("Type").ToString = "Y") Then
                    string_listitem = "Jrnl "
                ElseIf (row.Item("book").ToString = "C" And row.Item("Type").ToString = " D") Then
                    string_listitem = "Cont "
                ElseIf (row.Item("book").ToString = "D" And row.Item("Type").ToString = " B") Then
                    string_listitem = "D/N  "
                ElseIf (row.Item("book").ToString = "E" And row.Item("Type").ToString = " F") Then
                    string_listitem = "C/N  "
                ElseIf (row.Item("book").ToString = "S" And row.Item("Type").ToString = " A") Then
                    string_listitem = "Sale "
                ElseIf (row.Item("book").ToString = "A" And row.Item("Type").ToString = " E") Then
                    string_listitem = "Purc "
                ElseIf (row.Item("book").ToString = "S" And row.Item("Type").ToString = "YA") Then
                    string_listitem = "Sale "
                ElseIf (row.Item("book").ToString = "S" And row.Item("Type").ToString = "Y") Then
                    string_listitem = "Sale "
                ElseIf (row.Item("book").ToString = "A" And row.Item("Type").ToString = "YE") Then
                    string_listitem = "Purc "
                ElseIf (row.Item("book").ToString = "D" And row.Item("Type").ToString = "YB") Then
                    string_listitem = "D/N  "
                ElseIf (row.Item("book").ToString = "E" And row.Item("Type").ToString = "YF") Then
                    string_listitem = "C/N  "
                Else
                    string_listitem = ""
                End If
                If (IsDBNull(row.Item("REMARK").ToString)) = True Then
                    selBillno = ""
                Else
                    selBillno = Trim(row.Item("REMARK").ToString)
                End If
                ' REMARK1 follows the bill number after a comma only when a bill number exists;
                ' remark "12" with remark1 "abc" gives "12,abc", while an empty remark gives just
                ' "abc".
                If IsDBNull(row.Item("REMARK1")) Then
                    strToShow = ""
                Else

                    If selBillno.Length > 0 Then

                        If Trim(row.Item("REMARK1")).Length > 0 Then
                            strToShow = "," & Trim(row.Item("REMARK1").ToString)

                        Else
                            strToShow = ""
                        End If
                    Else
                        strToShow = Trim(row.Item("REMARK1").ToString)
                    End If
                End If
                ' Cells are written into the row just added, which is the last row of the grid.
                With DGVLedger.Rows(DGVLedger.Rows.Count - 1)

                    ' Dates show as day and short month, e.g. 05-Mar.
                    .Cells("colDate").Value = Format(Convert.ToDateTime(row.Item("E_Date")), "dd-MMM")
                    .Cells("colType").Value = string_listitem

                    .Cells("colGene1").Value = row.Item("gene1") & String.Empty

                    ' For petrol pump companies whose party code starts with "C6", the remark text
                    ' leaves out REMARK1; sales of type YA show "B.No." followed by the bill
                    ' number instead of the voucher number.
                    If InStr(comptype, "PETROL PUMP") > 0 And Mid(MyPartyOrdno & String.Empty, 1, 2) = "C6" Then
                        If row.Item("book") = "S" And row.Item("type") = "YA" Then
                            .Cells("colName").Value = Trim("B.No." & selBillno)
                        Else
                            .Cells("colName").Value = Trim(row.Item("vchno") & " " & selBillno)
                        End If
                    Else
                        If row.Item("book") = "S" And row.Item("type") = "YA" Then
                            .Cells("colName").Value = Trim("B.No. " & selBillno & strToShow)
                        Else
                            .Cells("colName").Value = Trim(row.Item("vchno") & " " & selBillno & strToShow)
                        End If
                    End If

                    ' Zero amounts show as "-"; other amounts get Setting.Deci decimals, so with
                    ' Deci = 2 a debit of 1500 shows as "1500.00".
                    .Cells("colDebit").Value = IIf(row.Item("debit") = 0, "-", Format(row.Item("debit"), "0." & New String("0", Setting.Deci)))
                    .Cells("colCredit").Value = IIf(row.Item("credit") = 0, "-", Format(row.Item("credit"), "0." & New String("0", Setting.Deci)))
                End With
                i += 1
            End If
        Next
    End Sub

#End Region

#Region "Load Side Pans"

    ''' <summary>
    ''' Lists credit sale bills dated exactly myLastTransactionDateInventoryBills, taken from mdis
    ''' rows of type S with status CREDIT and a non-empty bill number, with the customer name and
    ''' city read from ledgername through codep.
    ''' </summary>
    Sub Load_SideDetail_CreditSales()
        Dim liDt As DateTime = myLastTransactionDateInventoryBills
        FormatDataGridView(DGVsales, StyleGrid.Bold, colorMybaseBack, "Arial", Color.DarkGreen, colorMybaseBack, Color.DarkGreen, -3)
        DGVsales.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVsales.Columns.Clear()
        DGVsales.Columns.Add("Date", "Date")
        DGVsales.Columns.Add("vcn", "B.No.")
        DGVsales.Columns.Add("Gene1", "V.No.")
        DGVsales.Columns.Add("lName", "Cust.Name")
        DGVsales.Columns.Add("City", "City")
        DGVsales.Columns.Add("namount", "Amount")


        For i As Integer = 0 To DGVsales.Columns.Count - 1
            DGVsales.Columns(i).Visible = False
        Next
        DGVsales.Columns("Date").Width = 40
        DGVsales.Columns("Date").Visible = True
        DGVsales.Columns("Date").DisplayIndex = 0
        DGVsales.Columns("Date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGVsales.Columns("vcn").Width = 50
        DGVsales.Columns("vcn").Visible = True
        DGVsales.Columns("vcn").DisplayIndex = 1
        DGVsales.Columns("vcn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The V.No. column is shown only for petrol pump companies with a "C6" party code; the
        ' name column then gives up its 70 pixels, so its width is the ledger grid width minus 260
        ' instead of minus 190 (40 + 50 + 45 + 55 for Date, B.No., City and Amount).
        If InStr(comptype, "PETROL PUMP") > 0 And Mid(MyPartyOrdno & String.Empty, 1, 2) = "C6" Then
            DGVsales.Columns("Gene1").Width = 70
            DGVsales.Columns("Gene1").Visible = True
            DGVsales.Columns("Gene1").DisplayIndex = 2
            DGVsales.Columns("Gene1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGVsales.Columns("lName").Width = DGVLedger.Width - 260
        Else
            DGVsales.Columns("lName").Width = DGVLedger.Width - 190
        End If
        DGVsales.Columns("lName").Visible = True
        DGVsales.Columns("lName").DisplayIndex = 3
        DGVsales.Columns("lName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGVsales.Columns("City").Width = 45
        DGVsales.Columns("City").Visible = True
        DGVsales.Columns("City").DisplayIndex = 4


        DGVsales.Columns("namount").Width = 55
        DGVsales.Columns("namount").Visible = True
        DGVsales.Columns("namount").DisplayIndex = 5
        DGVsales.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        With DGVsales

            .RowTemplate.Height = 15
            .ColumnHeadersVisible = True
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        End With

        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim sql As String = String.Empty
        ' The amount shown is the bill's final plus cash fields added in SQL.
        sql = "select l.lname,l.city,m.final+m.cash as namount,m.vcn,m.date,m.gene1 from mdis as m,ledgername as L where m.date=? and m.vcn<>'' and m.type='S' and L.id=m.codep and m.status='CREDIT'  "
        sql += " order by year(m.date) desc,month(m.date) desc,day(m.date) desc,vcn desc "
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = conn
        cmd.CommandText = sql

        ' The single placeholder is compared with equality, so only bills of that one date are
        ' returned.
        cmd.Parameters.AddWithValue("@dfrom", liDt)
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Finally
            conn.Close()
        End Try
        lblCreditSales.Text = "DAY CREDIT SALES"
        For Each row As DataRow In dt.Rows
            DGVsales.Rows.Add()
            With DGVsales.Rows(DGVsales.Rows.Count - 1)
                .Cells("vcn").Value = row.Item("vcn")
                ' Format receives the raw column value, so the dd-MMM output depends on date being
                ' returned as a date type.
                .Cells("Date").Value = Format(row.Item("date"), "dd-MMM")
                .Cells("Gene1").Value = row.Item("gene1")
                .Cells("lName").Value = row.Item("lname")
                .Cells("City").Value = row.Item("city") & String.Empty
                .Cells("namount").Value = row.Item("namount")

            End With
        Next
    End Sub


    ''' <summary>
    ''' Builds a per-product quantity summary for myLastTransactionDateInventoryBills, splitting
    ''' quantities into cash and credit columns; any error is caught and shown in a message box
    ''' instead of reaching the caller.
    ''' </summary>
    Sub Load_SideDetail_ProductSummary()
        Try

            Dim liDt As DateTime = myLastTransactionDateInventoryBills

            FormatDataGridView(DGVitem, StyleGrid.Bold, colorMybaseBack, "Arial", Color.DarkGreen, colorMybaseBack, Color.DarkGreen, -3)
            DGVitem.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            DGVitem.Columns.Clear()
            DGVitem.Columns.Add("item", "Product")
            DGVitem.Columns.Add("unit", "Unit")
            DGVitem.Columns.Add("Cash", "Cash")
            DGVitem.Columns.Add("credit", "Credit")
            ' CashO and CreditO stay hidden and hold the running numeric totals; the visible Cash
            ' and Credit cells are rebuilt from them with the unit appended, and the Unit column
            ' itself stays hidden.
            DGVitem.Columns.Add("CashO", "CashO")
            DGVitem.Columns.Add("creditO", "CreditO")


            For i As Integer = 0 To DGVitem.Columns.Count - 1
                DGVitem.Columns(i).Visible = False
            Next
            ' The product column takes the width left after the two 75 pixel quantity columns,
            ' grid width minus 150.
            DGVitem.Columns("item").Width = DGVitem.Width - 150
            DGVitem.Columns("item").Visible = True
            DGVitem.Columns("item").DisplayIndex = 0


            DGVitem.Columns("Cash").Width = 75
            DGVitem.Columns("Cash").Visible = True
            DGVitem.Columns("Cash").DisplayIndex = 2
            DGVitem.Columns("Cash").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGVitem.Columns("Cash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            DGVitem.Columns("credit").Width = 75
            DGVitem.Columns("credit").Visible = True
            DGVitem.Columns("credit").DisplayIndex = 3
            DGVitem.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGVitem.Columns("credit").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


            With DGVitem

                .RowTemplate.Height = 15
                .ColumnHeadersVisible = True
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            End With
            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim sql As String = String.Empty
            ' Quantities are summed per product code and per payment mode held in mfrmisc1, so a
            ' product can come back as one cash row and one credit row.
            sql = "select d.code,d.mfrmisc1,sum(d.qty) as qty from dis as d where d.date=? and d.flg='G' group by d.code,d.mfrmisc1"
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = sql

            cmd.Parameters.AddWithValue("@dfrom", liDt)
            Dim da As New OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            Try
                da.Fill(dt)
            Finally
                conn.Close()
            End Try
            ' The date is appended using Visual Basic's default date to string conversion.
            lblProductSummary.Text = "PRODUCT SUMMARY " & liDt
            Dim ItemOldName As String = String.Empty
            Dim name As String = String.Empty
            Dim unit As String = String.Empty

            For Each row As DataRow In dt.Rows

                Dim itemname As String = String.Empty
                Dim unitname As String = String.Empty
                ' Name and unit are looked up by code in item_module.itemDt; the code is joined
                ' into the filter expression as is, if several items match the last one wins, and
                ' if none match both stay empty.
                For Each r As DataRow In item_module.itemDt.Select("code=" & row.Item("code"))
                    itemname = r.Item("billname")
                    unitname = r.Item("unit")
                Next
                name = itemname
                unit = unitname
                ' Consecutive rows that resolve to the same name share one grid row; e.g. code 5
                ' CASH qty 10 followed by code 5 CREDIT qty 4 gives one row showing "10 L" cash
                ' and "4 L" credit.
                If ItemOldName <> name Then
                    DGVitem.Rows.Add()
                End If
                With DGVitem.Rows(DGVitem.Rows.Count - 1)
                    .Cells("item").Value = name
                    .Cells("unit").Value = unit
                    If row.Item("mfrmisc1") = "CASH" Then
                        ' Val of an empty cell is 0, so the first quantity for a row starts the
                        ' total from zero.
                        .Cells("CashO").Value = Val(.Cells("CashO").Value & String.Empty) + row.Item("qty")
                    Else
                        .Cells("creditO").Value = Val(.Cells("creditO").Value & String.Empty) + row.Item("qty")
                    End If

                    .Cells("Cash").Value = Val(.Cells("CashO").Value & String.Empty) & " " & unit
                    .Cells("credit").Value = Val(.Cells("creditO").Value & String.Empty) & " " & unit

                End With
                ' Remembering the last name is what lets the next row of the same product update
                ' the row above instead of adding a new one.
                ItemOldName = name
            Next

        Catch ex As Exception
            ' Unlike the two other loaders, failures here are reported to the user and the grid is
            ' left as it was when the error occurred.
            MessageBox.Show(Me, "Problem found when Loading Product Summary" & vbNewLine & ex.Message)
        End Try
    End Sub
#End Region

End Class

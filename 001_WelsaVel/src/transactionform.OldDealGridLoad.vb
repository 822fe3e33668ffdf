' Shows up to four earlier transactions for the item passed as ic in the OldDeal_DGV grid. It
' picks one of two queries by the current transaction type mdistype(TFindex) and by the
' OldDealIssue or OldDealReceive setting. Each branch fills a DataSet from the dis table over OLE
' DB. If nothing comes back, it points the connection once at the database named by
' Get_PreviousAlfaNumericValue(compId) and runs the same query again. The grid is then bound to
' the result, its columns are sized, titled and ordered to match the batch, expiry and free
' quantity settings, and lblInformation gets a matching header line.
Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pc is the only bound parameter, and only the first query uses it; ic is written straight
    ''' into both SQL strings as the item code. Nothing happens when the type code is in neither
    ''' list or the matching setting is not "Y".
    ''' </summary>
    Sub OldDeal_DGV_LOAD(ByVal pc As String, ByVal ic As Double)

        ' Any exception from the first branch ends the method at the outer Catch with no message;
        ' the second branch has its own handler further down.
        Try
            ' A new connection is made on each call, and a retry changes only this connection's
            ' ConnectionString, so the switch to another database lasts for this call alone while
            ' connectionString itself stays as it is.
            Dim Item_Connection As New OleDbConnection
            Item_Connection.ConnectionString = connectionString
            Dim Item_Command As New OleDbCommand
            Dim SQLQuery As String = String.Empty
            Dim Partysql As String

            ' Or and And do not short-circuit here, so mdistype(TFindex) is read for every
            ' comparison; this branch handles types S, R, W, O and L when OldDealIssue is "Y".
            If (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") And Setting.OldDealIssue = "Y" Then
                ' Set to True before the jump back, so the GoTo below runs at most once per call,
                ' even if the other database is also empty.
                Dim isNotComp As Boolean = False
RetryS:
                SQLQuery = String.Empty
                ' Returns at most four rows with flag '9' for this item and the party in pc,
                ' newest date first and, within a date, highest vcn first; the salesman name comes
                ' from ledgername joined on d.mr and is null when no ledger row matches.
                SQLQuery = "select top 4 d.vcn,d.date,d.batch,d.qty,d.free,d.mrp,d.exp,d.rate,d.disc1,d.disc2,l.lname from dis as d left join ledgername as l on l.id=d.mr where d.codep=? and d.code=" & ic & " and flag='9' order by D.date desc,vcn desc"
                ' A fresh command is built on each pass, so the parameter below is added once per
                ' command and never piles up across a retry.
                Item_Command = New OleDbCommand
                Item_Command.Connection = Item_Connection
                Item_Command.CommandText = SQLQuery
                ' OLE DB binds "?" by position, not by the name given here; a Nothing pc is sent
                ' as an empty string.
                Item_Command.Parameters.AddWithValue("@codep", If(pc, String.Empty))
                Dim Item_ADO As New OleDbDataAdapter(Item_Command)
                Dim ItemDS As New DataSet
                ' Open and Close wrap only the Fill, and the Finally closes the connection even if
                ' Fill throws; it must be closed before the retry changes ConnectionString and
                ' opens it again.
                Item_Connection.Open()
                Try
                    Item_ADO.Fill(ItemDS, "dis")
                Finally
                    Item_Connection.Close()
                End Try
                ' Fill creates the "dis" table even when it returns no rows, so Rows.Count can be
                ' read here without a null check.
                If ItemDS.Tables("dis").Rows.Count = 0 And isNotComp = False Then
                    Dim newCm As String = Get_PreviousAlfaNumericValue(compId)
                    ' Mid takes characters two and three of the returned value; for "A00" that is
                    ' "00", so no retry happens and the empty table is shown.
                    If Mid(newCm, 2, 2) <> "00" Then
                        ' The replacement always starts from the unchanged connectionString: for a
                        ' server source each "_" & compId becomes "_" & newCm, otherwise each "-"
                        ' & compId becomes "-" & newCm.
                        If DataFrom = "server" Then
                            Item_Connection.ConnectionString = Replace(connectionString, "_" & compId, "_" & newCm)
                        Else
                            Item_Connection.ConnectionString = Replace(connectionString, "-" & compId, "-" & newCm)
                        End If
                        isNotComp = True
                        GoTo RetryS
                    End If
                End If
                Me.OldDeal_DGV.DataSource = ItemDS.Tables("dis")
                FormatDataGridView(OldDeal_DGV, StyleGrid.Bold, Me.BackColor, "Arial", colorMybaseTextFore, Me.BackColor, colorMybaseTextFore, -2)
                ' Alternate rows are drawn ten units darker in each channel than colorMybaseBack,
                ' so (240, 240, 240) gives (230, 230, 230); ColorTranslator.FromOle turns the
                ' packed integer from RGB back into a Color.
                OldDeal_DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                OldDeal_DGV.RowTemplate.Height = 12
                OldDeal_DGV.Left = 0
                OldDeal_DGV.ColumnHeadersVisible = True
                lblInformation.TextAlign = ContentAlignment.MiddleLeft
                ' The header text follows the grid columns with fixed spacing; the batch part is
                ' the first six characters of BatchHeading, trimmed and padded back to six, so
                ' "Batch No" gives "Batch" plus one space.
                lblInformation.Text = "Bill No.      Date    " & IIf(Setting.Askbatch = "Y", Trim(Mid(Setting.BatchHeading, 1, 6)) & Space(6 - Len(Trim(Mid(Setting.BatchHeading, 1, 6)))), "") & "  Qty " & IIf(Setting.FreeQty = "A", "+Free ", " ") & "  Rate  D1% D2% SM"
                ' x is the next free display position: each shown column takes it and moves it on,
                ' and hidden columns skip it, so visible columns form a run with no gaps. With
                ' Askbatch "N" and AskExp "Y", exp lands at position 3, right after mrp.
                Dim x As Integer = 0
                OldDeal_DGV.Columns("vcn").Width = 100
                OldDeal_DGV.Columns("vcn").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("vcn").HeaderText = "Number"
                OldDeal_DGV.Columns("vcn").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                OldDeal_DGV.Columns("Date").Width = 70
                OldDeal_DGV.Columns("Date").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("Date").HeaderText = "Date"
                OldDeal_DGV.Columns("Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                OldDeal_DGV.Columns("mrp").Width = 50
                OldDeal_DGV.Columns("mrp").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("mrp").HeaderText = "M.R.P."
                OldDeal_DGV.Columns("mrp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                OldDeal_DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                If Setting.Askbatch = "Y" Then
                    OldDeal_DGV.Columns("batch").Width = 65
                    OldDeal_DGV.Columns("batch").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("batch").HeaderText = Setting.BatchHeading
                Else
                    OldDeal_DGV.Columns("batch").Width = 0
                    OldDeal_DGV.Columns("batch").Visible = False
                End If
                If Setting.AskExp = "Y" Then
                    OldDeal_DGV.Columns("exp").Width = 50
                    OldDeal_DGV.Columns("exp").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("exp").HeaderText = "EXP"
                    ' Format "MMM-yy" shows the expiry as a short month name and a two-digit year.
                    OldDeal_DGV.Columns("exp").DefaultCellStyle.Format = "MMM-yy"
                Else
                    OldDeal_DGV.Columns("exp").Width = 0
                    OldDeal_DGV.Columns("exp").Visible = False
                End If

                OldDeal_DGV.Columns("qty").Width = 50
                OldDeal_DGV.Columns("qty").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                OldDeal_DGV.Columns("qty").HeaderText = Setting.Head1unit
                OldDeal_DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomRight
                ' With FreeQty "A" the free column takes the next position after qty; otherwise it
                ' gets width 0 and no display position of its own.
                If Setting.FreeQty = "A" Then
                    OldDeal_DGV.Columns("free").Width = 40
                    OldDeal_DGV.Columns("free").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("free").HeaderText = "Free"
                    OldDeal_DGV.Columns("free").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    OldDeal_DGV.Columns("free").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomRight
                Else
                    OldDeal_DGV.Columns("free").Width = 0
                    OldDeal_DGV.Columns("free").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If


                OldDeal_DGV.Columns("rate").Width = 70
                OldDeal_DGV.Columns("rate").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("rate").HeaderText = "Rate"
                OldDeal_DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                OldDeal_DGV.Columns("rate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomRight

                OldDeal_DGV.Columns("disc1").Width = 40
                OldDeal_DGV.Columns("disc1").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("disc1").HeaderText = "Dis1%"
                OldDeal_DGV.Columns("disc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                OldDeal_DGV.Columns("disc1").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomRight

                OldDeal_DGV.Columns("disc2").Width = 40
                OldDeal_DGV.Columns("disc2").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("disc2").HeaderText = "Dis2%"
                OldDeal_DGV.Columns("disc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                OldDeal_DGV.Columns("disc2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomRight


                ' lName holds the salesman name from the join and is placed last, under the title
                ' "Sal.Man".
                OldDeal_DGV.Columns("lName").Width = 100
                OldDeal_DGV.Columns("lName").DisplayIndex = x : x = x + 1
                OldDeal_DGV.Columns("lName").HeaderText = "Sal.Man"
                OldDeal_DGV.Columns("lName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                OldDeal_DGV.Visible = True

            ElseIf (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" _
                Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And Setting.OldDealReceive = "Y" Then

                ' Same single-retry flag as in the first branch.
                Dim isNotComp As Boolean = False

                Try
RetryP:
                    Partysql = String.Empty
                    ' This query has no party filter: it returns the four latest rows with flg 'P'
                    ' and flag '5' for this item across all parties, newest date first. lname is
                    ' the ledger name and city joined by a space, looked up through d.codep, and
                    ' no exp column is selected.
                    Partysql = "select top 4 d.vcn,d.date,d.batch,d.qty,d.free,d.mrp,d.rate,d.disc1,d.disc2,l.lname+' '+l.city as lname from dis as d left join ledgername as l on l.id=d.codep where d.code=" & ic & " AND flg='P' and flag='5' order by D.date desc"
                    Item_Command = New OleDbCommand
                    Item_Command.Connection = Item_Connection
                    Item_Command.CommandText = Partysql

                    Dim Item_ADO As New OleDbDataAdapter(Item_Command)
                    Dim PartyDS As New DataSet
                    Item_Connection.Open()
                    Try
                        Item_ADO.Fill(PartyDS, "dis")
                    Finally
                        Item_Connection.Close()
                    End Try
                    ' Same empty-result retry as the first branch, restarting at RetryP with a new
                    ' command and the same connectionString replacement.
                    If PartyDS.Tables("dis").Rows.Count = 0 And isNotComp = False Then
                        Dim newCm As String = Get_PreviousAlfaNumericValue(compId)
                        If Mid(newCm, 2, 2) <> "00" Then
                            If DataFrom = "server" Then
                                Item_Connection.ConnectionString = Replace(connectionString, "_" & compId, "_" & newCm)
                            Else
                                Item_Connection.ConnectionString = Replace(connectionString, "-" & compId, "-" & newCm)
                            End If
                            isNotComp = True
                            GoTo RetryP
                        End If
                    End If
                    Me.OldDeal_DGV.DataSource = PartyDS.Tables("dis")
                    FormatDataGridView(OldDeal_DGV, StyleGrid.Bold, Me.BackColor, "Arial", colorMybaseTextFore, Me.BackColor, colorMybaseTextFore, -2)
                    OldDeal_DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    OldDeal_DGV.RowTemplate.Height = 12
                    OldDeal_DGV.Left = 0
                    OldDeal_DGV.ColumnHeadersVisible = True
                    lblInformation.TextAlign = ContentAlignment.MiddleLeft
                    ' The label uses the same padded layout as the first branch, with a party name
                    ' field in front.
                    lblInformation.Text = "Party Name           Bill No.      Date    " & IIf(Setting.Askbatch = "Y", Trim(Mid(Setting.BatchHeading, 1, 6)) & Space(6 - Len(Trim(Mid(Setting.BatchHeading, 1, 6)))), "") & "  Qty " & IIf(Setting.FreeQty = "A", "+Free ", " ") & "  Rate  D1% D2% SM"
                    ' Courier New is a fixed-width font, so the space-padded header lines up
                    ' character by character; the first branch leaves the label font unchanged.
                    lblInformation.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Regular)
                    Dim x As Integer = 0
                    ' In this layout the party name comes first, followed by bill number and date.
                    OldDeal_DGV.Columns("lName").Width = 145
                    OldDeal_DGV.Columns("lName").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("lName").HeaderText = "Party Name"

                    OldDeal_DGV.Columns("vcn").Width = 98
                    OldDeal_DGV.Columns("vcn").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("vcn").HeaderText = "Number"

                    OldDeal_DGV.Columns("Date").Width = 56
                    OldDeal_DGV.Columns("Date").DisplayIndex = x : x = x + 1
                    ' Dates show as day, month and two-digit year here, while the first branch
                    ' keeps the column's default format.
                    OldDeal_DGV.Columns("Date").DefaultCellStyle.Format = "dd-MM-yy"
                    OldDeal_DGV.Columns("Date").HeaderText = "Date"

                    OldDeal_DGV.Columns("mrp").Width = 50
                    OldDeal_DGV.Columns("mrp").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("mrp").HeaderText = "M.R.P."
                    OldDeal_DGV.Columns("mrp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    OldDeal_DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    If Setting.Askbatch = "Y" Then
                        OldDeal_DGV.Columns("batch").Width = 45
                        OldDeal_DGV.Columns("batch").DisplayIndex = x : x = x + 1
                        OldDeal_DGV.Columns("batch").HeaderText = Setting.BatchHeading
                    Else
                        OldDeal_DGV.Columns("batch").Width = 0
                        OldDeal_DGV.Columns("batch").Visible = False
                    End If
                    OldDeal_DGV.Columns("qty").Width = 45
                    OldDeal_DGV.Columns("qty").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    OldDeal_DGV.Columns("qty").HeaderText = Setting.Head1unit

                    If Setting.FreeQty = "A" Then
                        ' The unbound "sign" column is added only if the grid lacks it, so later
                        ' calls do not add a duplicate name; it sits between qty and free at width
                        ' 5.
                        If Not OldDeal_DGV.Columns.Contains("sign") Then OldDeal_DGV.Columns.Add("sign", "sign")
                        OldDeal_DGV.Columns("sign").Width = 5
                        OldDeal_DGV.Columns("sign").DisplayIndex = x : x = x + 1
                        OldDeal_DGV.Columns("free").Width = 40
                        OldDeal_DGV.Columns("free").DisplayIndex = x : x = x + 1
                        OldDeal_DGV.Columns("free").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        OldDeal_DGV.Columns("free").HeaderText = "Free"

                    Else
                        OldDeal_DGV.Columns("free").Width = 0
                        OldDeal_DGV.Columns("free").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End If
                    ' Rate, disc1 and disc2 follow in that order, narrower than in the first
                    ' branch.
                    OldDeal_DGV.Columns("rate").Width = 50
                    OldDeal_DGV.Columns("rate").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    OldDeal_DGV.Columns("rate").HeaderText = "Rate"


                    OldDeal_DGV.Columns("disc1").Width = 30
                    OldDeal_DGV.Columns("disc1").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("disc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    OldDeal_DGV.Columns("disc1").HeaderText = "Dis1%"

                    OldDeal_DGV.Columns("disc2").Width = 30
                    OldDeal_DGV.Columns("disc2").DisplayIndex = x : x = x + 1
                    OldDeal_DGV.Columns("disc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    OldDeal_DGV.Columns("disc2").HeaderText = "Dis2%"

                    OldDeal_DGV.Visible = True
                Catch ex As Exception
                    ' isNotComp becomes True only when the switch to the other database is made,
                    ' so errors raised after that switch pass without a message; an error before
                    ' it is shown with MsgBox.
                    If isNotComp = False Then MsgBox(ex.Message)
                End Try
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class

' Loads pending order or voucher records from an OLE DB database into the grid DGV and lets the
' user tick rows by mouse, by keys or by typing a search prefix. DGV_Fill picks table names from
' the server type and builds one SQL text from myDataType. It fills the shared DataTable myDt,
' whose first column is the Boolean colCheck, binds it, hides every column and then reveals a
' fixed set in a set order. The selection handler copies the current row into the info labels. The
' key handler edits lblSearch and recolours, ticks and counts the rows whose field starts with it;
' both handlers look up columns by name, so DGV_Fill must have bound the grid first.
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports CaldaTro
Imports WavesLibraries


Partial Public Class JobImportExportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from scratch on each call: its columns are cleared, it is sized to fit
    ''' between panelModTop and panelSearch, and it is refilled from the database. The wait panels
    ''' are hidden at the end whether or not loading failed, because both Try blocks end before
    ''' those two lines.
    ''' </summary>
    Sub DGV_Fill()
        DGV.Width = Me.Width
        DGV.Columns.Clear()
        Try

            shado("wait")
            panelWait.Visible = True
            ' The value of job changes only the wait message; the query below does not read it.
            If job = "all" Then
                lblMsg.Text = "Loading"
            ElseIf job = "filter" Then
                lblMsg.Text = "Loading Filtered Jobs"
            Else
                lblMsg.Text = "Loading Pending Jobs"


            End If
            ' Forces the wait panel to paint now, because the query that follows blocks the UI
            ' thread until it finishes.
            Me.Refresh()
            Dim PageRow As Integer = 0
            ' Works out how many whole 28-pixel rows fit in the gap, keeping 20 pixels spare.
            ' Example: panelSearch.Top 600, panelModTop.Top 50 and Height 100 give Int((600 - 170)
            ' / 28) = Int(15.36) = 15 rows.
            PageRow = Int((panelSearch.Top - (panelModTop.Top + panelModTop.Height + 20)) / 28)
            With DGV
                .Left = 5
                ' Centres the grid in the gap. With the numbers above, the gap is 450, the grid is
                ' 15 * 28 = 420 high, and Top = 150 + (450 - 420) / 2 = 165.
                .Top = panelModTop.Top + panelModTop.Height + (panelSearch.Top - (panelModTop.Top + panelModTop.Height) - (PageRow * 28)) / 2
                .RowTemplate.Height = 28
                .Height = PageRow * 28
            End With
            FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
            ' Alternating rows take the base back colour with each RGB channel lowered by 10, so
            ' every second row is slightly darker.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            DGV.DataSource = Nothing

            Dim mycon As New OleDbConnection
            Try

                mycon.ConnectionString = connectionString
                mycon.Open()

                ' In import mode the rows come through ieConn, which ImpoExpo_DataConnection
                ' prepares. mycon is still opened here even though the command does not use it in
                ' that mode.
                If meLoadAs = "import" Then
                    ImpoExpo_DataConnection()
                End If


                Dim str As String = String.Empty

                Dim strinfo As String = String.Empty

                ' An ONLINE server uses fixed table names. Any other server type prefixes each
                ' name with "l", the licence number and the company id, so each licence and
                ' company reads its own set of tables.
                If UCase(ServInfo.dType) = "ONLINE" Then
                    tableDisName = "orderDis"
                    tableMdisName = "orderMdis"
                    tableVoucherName = "orderVouchers"
                    tableLedgerName = "ledgername"
                    tableItemsName = "items"
                Else
                    tableDisName = "l" & CuInfo.licNo & "_" & compid & "_orderDis"
                    tableMdisName = "l" & CuInfo.licNo & "_" & compid & "_orderMdis"
                    tableVoucherName = "l" & CuInfo.licNo & "_" & compid & "_orderVouchers"
                    tableLedgerName = "l" & CuInfo.licNo & "_" & compid & "_ledgername"
                    tableItemsName = "l" & CuInfo.licNo & "_" & compid & "_items"
                End If
                ' get vouchers
                If myDataType = "receipt" Or myDataType = "payment" Then


                    ' Receipt and payment rows come from the voucher table, joined to ledger names
                    ' through pcode, and only unsynced rows (syncs='N') are taken. The aliases
                    ' chdate, challan and amt (debit+credit) let the column setup below use the
                    ' same names as for orders.
                    str = "select m.*,m.[book] as mytype,m.e_date as chdate,m.vchno as challan,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(m.debit+m.credit) as amt from " & tableVoucherName & " AS m," & tableLedgerName & " as L where L.id=m.pcode AND m.syncs='N' "
                    If myDataType = "receipt" Then
                        str = str & " and m.book='R' "
                    ElseIf myDataType = "payment" Then
                        str = str & " and m.book='P' "
                    End If
                    str = str & "  order by m.remark "

                Else ' get orders
                    ' Order rows are joined to ledger names through codep, and only rows with
                    ' uncheck='N' are taken. amt is final+cash, and challan and chdate must come
                    ' from the order table itself through m.*.
                    str = "select m.*,m.[type] as mytype,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(m.final+m.cash) as amt from " & tableMdisName & " AS m," & tableLedgerName & " as L where L.id=m.codep AND m.uncheck='N' "
                    If myDataType = "sale" Then
                        str = str & " and m.type='S' AND m.Challan is not null  and (m.account='N' or m.account='Y') "
                    ElseIf myDataType = "purchase" Then
                        str = str & " and m.type='P' AND m.Challan is not null  and (m.account='N' or m.account='Y') "
                    ElseIf myDataType = "sreturn" Then
                        str = str & " and m.type='R' AND m.Challan is not null  and (m.account='N' or m.account='Y') "
                    ElseIf myDataType = "mixImportUpload" Then
                        ' The mixed upload takes the order types listed here plus a second voucher
                        ' query. That query prefixes the voucher book with 'A' in mytype and keeps
                        ' only voucher entries whose eno is 1.
                        str = str & " and (m.type='P' or m.type='S' or m.type='R' or m.type='V' or m.type='X' or m.type='D' or m.type='L') AND m.Challan is not null  and (m.account='N' or m.account='Y') "

                        strinfo = "select m.*,'A'+m.[book] as mytype,m.e_date as chdate,m.vchno as challan,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(m.debit+m.credit) as amt from " & tableVoucherName & " AS m," & tableLedgerName & " as L where L.id=m.pcode AND m.syncs='N' and eno=1 order by m.remark "
                    Else
                        ' Any other myDataType loads type 'J' rows and does not apply the account
                        ' filter.
                        str = str & " and m.type='J' AND m.Challan is not null "
                    End If


                    str = str & "  order by m.challan "

                End If
                ''creating sql commad
                Dim objcmd As New OleDbCommand 'Declare the object of command class
                ' The command runs on ieConn for imports and on mycon otherwise, so the same SQL
                ' text serves both sources.
                If (meLoadAs = "import") Then
                    objcmd.Connection = ieConn
                Else
                    objcmd.Connection = mycon
                End If
                'Assign the connection to command
                objcmd.CommandText = str
                Dim da As New OleDbDataAdapter(objcmd)
                myDt = New DataTable
                myDt = New DataTable
                ' colCheck is added before Fill, so it is the table's first column and every
                ' filled row starts unticked. Fill then appends the query's own columns after it.
                myDt.Columns.Add("colCheck", GetType(Boolean))
                myDt.Columns("colCheck").DefaultValue = False
                da.Fill(myDt)


                If (myDataType = "mixImportUpload") Then ' bind data for master
                    ' The voucher rows are filled into the same myDt. Fill adds any voucher-only
                    ' columns to the table, so the rows from each query hold nulls in the columns
                    ' that only the other query returns.
                    objcmd.CommandText = strinfo
                    Dim daInfo As New OleDbDataAdapter(objcmd)
                    daInfo.Fill(myDt)
                End If

                ' Both connections are closed once myDt holds the rows. The grid and every handler
                ' below work only on the in-memory table.
                ieConn.Close()
                mycon.Close()

                Dim counterColumn As Integer

                If myDataType = "receipt" Or myDataType = "payment" Then
                    ' Vouchers are shown through a DataView that keeps only the rows with eno=1,
                    ' sorted by vchno. myDt itself still holds every entry row that was loaded.
                    Dim tempView As DataView = New DataView(myDt, "eno=1", "vchno", DataViewRowState.CurrentRows)
                    DGV.DataSource = tempView
                Else
                    DGV.DataSource = myDt

                End If

                ''Hiding columns
                counterColumn = DGV.ColumnCount - 1
                ' Every column is hidden first, so only the columns made visible below appear, in
                ' the order set by col_pos.
                For i As Integer = 0 To counterColumn

                    DGV.Columns(i).Visible = False

                Next
                ''show required columns
                Dim col_pos As Integer = 0
                '''adding a checkbox column

                DGV.Columns("colCheck").Visible = True
                DGV.Columns("colCheck").Width = 30
                ' col_pos sets the DisplayIndex of each column made visible. colCheck is placed at
                ' 0, the bill number at 1, the date at 2 and the name at 3.
                DGV.Columns("colCheck").DisplayIndex = col_pos

                ' '''Bill no column
                Dim strp0 As String = "challan"
                Dim strp1 As String = "chdate"
                col_pos = col_pos + 1
                DGV.Columns(strp0).Visible = True
                ' Each column's width is copied from its header label, so the grid lines up under
                ' the row of labels above it.
                DGV.Columns(strp0).Width = lblNoHed.Width
                DGV.Columns(strp0).DisplayIndex = col_pos
                If SearchIn = "no" Then
                    ' When the search is by bill number, that column uses a larger bold font.
                    DGV.Columns(strp0).DefaultCellStyle.Font = New Font("Courier New", 16, FontStyle.Bold)
                End If

                ''Bill date column
                col_pos = col_pos + 1
                DGV.Columns(strp1).Width = lblDateHed.Width
                DGV.Columns(strp1).Visible = True
                DGV.Columns(strp1).DisplayIndex = col_pos
                DGV.Columns(strp1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Dates show as a two-digit day, month and year separated by dashes.
                DGV.Columns(strp1).DefaultCellStyle.Format = "dd-MM-yy"


                ' When AskPatient is "Y", 200 pixels of the name width go to the gene1 column
                ' placed right after the name.
                If Setting.AskPatient = "Y" Then
                    col_pos = col_pos + 1
                    DGV.Columns("Lname").Visible = True
                    DGV.Columns("Lname").Width = lblNameHed.Width - 200
                    DGV.Columns("Lname").DisplayIndex = col_pos

                    col_pos = col_pos + 1
                    DGV.Columns("gene1").Visible = True
                    DGV.Columns("gene1").Width = 200
                    DGV.Columns("gene1").DisplayIndex = col_pos


                Else

                    col_pos = col_pos + 1
                    DGV.Columns("Lname").Visible = True
                    DGV.Columns("Lname").Width = lblNameHed.Width
                    DGV.Columns("Lname").DisplayIndex = col_pos
                End If


                col_pos = col_pos + 2
                DGV.Columns("city").Visible = True
                DGV.Columns("city").Width = lblCityHed.Width
                DGV.Columns("city").DisplayIndex = col_pos


                col_pos = col_pos + 1
                DGV.Columns("amt").Width = lblAmountHed.Width
                DGV.Columns("amt").Visible = True
                DGV.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV.Columns("amt").DisplayIndex = col_pos
                ' The amount format is "n" followed by the number of decimals. Example: Deci 2
                ' gives "n2", so 1234.5 shows as 1,234.50.
                DGV.Columns("amt").DefaultCellStyle.Format = "n" & Setting.Deci
                ' misc3, misc2 and uncheck are shown only for order data, because the receipt and
                ' payment queries skip the order table.
                If myDataType <> "receipt" And myDataType <> "payment" Then


                    col_pos = col_pos + 1
                    DGV.Columns("misc3").Width = lblJpHed.Width
                    DGV.Columns("misc3").Visible = True
                    DGV.Columns("misc3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV.Columns("misc3").DisplayIndex = col_pos

                    col_pos = col_pos + 1
                    DGV.Columns("misc2").Width = lblLpHed.Width
                    DGV.Columns("misc2").Visible = True
                    DGV.Columns("misc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV.Columns("misc2").DisplayIndex = col_pos


                    col_pos = col_pos + 1
                    DGV.Columns("uncheck").Width = lblStsHead.Width
                    DGV.Columns("uncheck").Visible = True
                    DGV.Columns("uncheck").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV.Columns("uncheck").DisplayIndex = col_pos

                End If


                If DGV.Rows.Count > 0 Then

                    ' The cursor goes back to row JobInd when that row exists and JobInd is above
                    ' 0; otherwise it goes to the last row. Example: with 10 rows, JobInd 4
                    ' selects row 4, while JobInd 0 or 12 selects row 9.
                    If JobInd <= DGV.Rows.Count - 1 And JobInd > 0 Then
                        DGV.CurrentCell = DGV.Rows(JobInd).Cells("LNAME")
                    Else
                        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("LNAME")
                    End If

                End If

            Catch ex As Exception
                ' Errors from the query or the column setup close both connections before the
                ' message box is shown. The outer Catch handles errors from the layout and
                ' formatting steps above.
                mycon.Close()
                If ieConn IsNot Nothing Then ieConn.Close()
                MsgBox(ex.ToString)
            End Try


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        panelWait.Visible = False
        panelShadow.Visible = False
    End Sub

    Private Sub DGV_GotFocus(sender As Object, e As EventArgs) Handles DGV.GotFocus
        ' The selection colours change with focus: the grid shows the highlight colours only while
        ' it has focus, and the plain base colours once it loses focus.
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub DGV_LostFocus(sender As Object, e As EventArgs) Handles DGV.LostFocus
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseFore

    End Sub

    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        ' A click toggles the tick of the current row. Nothing happens when no row is current,
        ' such as in an empty grid.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If (DGV("colCheck", DGV.CurrentRow.Index).Value = True) Then
            DGV("colCheck", DGV.CurrentRow.Index).Value = False
        Else
            DGV("colCheck", DGV.CurrentRow.Index).Value = True

        End If

    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Any failing line is skipped, for example a missing gene column or a null cash or final
        ' in voucher rows. The label stays at the blank or zero value set just below, so values
        ' from the previous row never remain.
        On Error Resume Next
        lblInfo1.Text = ""
        lblInfo2.Text = ""
        lblInfo3.Text = ""
        lblInfo4.Text = ""
        lblNetAmount.Text = "0.00"
        lblAdvAmount.Text = "0.00"
        lblDueAmount.Text = "0.00"
        lblDelvDate.Text = "  -  -     "

        ' For the "OPTICALS RETAILER" company type, the info labels show the gene fields; for
        ' every other type they show the ledger address, mobile and confirmation fields.
        If comptype = "OPTICALS RETAILER" Then
            lblInfo1.Text = DGV("gene1", DGV.CurrentRow.Index).Value & " " & DGV("gene3", DGV.CurrentRow.Index).Value
            lblInfo2.Text = DGV("gene2", DGV.CurrentRow.Index).Value
            lblInfo3.Text = DGV("gene4", DGV.CurrentRow.Index).Value & " " & DGV("gene6", DGV.CurrentRow.Index).Value
            lblInfo4.Text = DGV("gene5", DGV.CurrentRow.Index).Value
        Else
            lblInfo1.Text = DGV("ADD", DGV.CurrentRow.Index).Value
            lblInfo2.Text = DGV("add1", DGV.CurrentRow.Index).Value
            lblInfo3.Text = DGV("mobile", DGV.CurrentRow.Index).Value
            lblInfo4.Text = DGV("confir", DGV.CurrentRow.Index).Value
        End If

        ' The net amount is cash plus final, the advance is cash, and the due amount is final.
        lblNetAmount.Text = Format(DGV("cash", DGV.CurrentRow.Index).Value + DGV("final", DGV.CurrentRow.Index).Value, currencyFormat)
        lblAdvAmount.Text = Format((DGV("cash", DGV.CurrentRow.Index).Value), currencyFormat)
        lblDueAmount.Text = Format((DGV("final", DGV.CurrentRow.Index).Value), currencyFormat)
        lblDelvDate.Text = Format((DGV("odate", DGV.CurrentRow.Index).Value), "dd-MM-yyyy")
    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Works on the character code. 43 is '+', 45 is '-', 42 is '*' and 47 is '/'. The Keys
        ' values for Space, Back, Enter and Escape are equal to their character codes, so the
        ' comparisons below work.
        Dim kasc As Short = Asc(e.KeyChar)
        Dim il As Integer, s As Integer = 0, m As Integer, q As Double = 0

        ' Code 6 (Ctrl+F) is left unhandled and the grid's own handling applies.
        If kasc = 6 Then
            ''here one can edit the row
        Else
            ' '+' ticks the row and '-' unticks it, while Space toggles it. After each of these
            ' the cursor moves down one row, unless the row is the last. '*' ticks every row and
            ' '/' unticks every row.
            If kasc = 43 Or kasc = 45 Or kasc = System.Windows.Forms.Keys.Space Or kasc = 42 Or kasc = 47 Then
                If kasc = 43 AndAlso DGV.CurrentRow IsNot Nothing Then
                    DGV("colCheck", DGV.CurrentRow.Index).Value = True
                    If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                        DGV.Focus()
                    End If
                End If

                If kasc = 45 AndAlso DGV.CurrentRow IsNot Nothing Then
                    DGV("colCheck", DGV.CurrentRow.Index).Value = False
                    If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                        DGV.Focus()
                    End If
                End If

                If kasc = System.Windows.Forms.Keys.Space AndAlso DGV.CurrentRow IsNot Nothing Then
                    If (DGV("colCheck", DGV.CurrentRow.Index).Value = True) Then
                        DGV("colCheck", DGV.CurrentRow.Index).Value = False
                    Else
                        DGV("colCheck", DGV.CurrentRow.Index).Value = True

                    End If
                    If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                        DGV.Focus()
                    End If
                End If

                If kasc = 42 Then
                    For i As Integer = 0 To DGV.Rows.Count - 1
                        DGV.Rows(i).Cells("colCheck").Value = True
                    Next
                ElseIf kasc = 47 Then
                    For r As Integer = 0 To DGV.Rows.Count - 1
                        DGV.Rows(r).Cells("colCheck").Value = False
                    Next
                End If


            ElseIf kasc <> System.Windows.Forms.Keys.Enter And kasc <> System.Windows.Forms.Keys.Escape Then
                ' Backspace removes the last search character. Any other accepted key is added to
                ' the end of the text.
                If kasc = System.Windows.Forms.Keys.Back Then
                    m = Len(lblSearch.Text)
                    If m > 0 Then
                        lblSearch.Text = Strings.Left(lblSearch.Text, CInt(m) - 1)
                    End If
                Else
                    ' Accepted characters are upper-cased.
                    If Not (kasc = System.Windows.Forms.Keys.Enter Or kasc = System.Windows.Forms.Keys.Escape Or kasc = System.Windows.Forms.Keys.Menu) Then
                        lblSearch.Text = UCase(lblSearch.Text & Chr(kasc))
                    End If

                End If
                ' First pass: every row that does not start with the search text goes back to the
                ' default fore colour and is unticked, and the GoTo jumps past that reset for
                ' matching rows. With an empty search (il = 0), every row is reset.
                For io As Integer = 0 To DGV.Rows.Count - 1
                    il = Len(Trim(lblSearch.Text))
                    If SearchIn = "name" Then
                        If Strings.Left(DGV("lname", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then GoTo no_dele3
                        DGV.Rows(io).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(io).Cells("colCheck").Value = False
no_dele3:
                    ElseIf SearchIn = "no" Then
                        If Strings.Left(DGV("challan", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then GoTo no_dele2
                        DGV.Rows(io).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(io).Cells("colCheck").Value = False

no_dele2:
                    ElseIf SearchIn = "date" Then
                        If Strings.Left(DGV("chdate", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then GoTo no_dele4
                        DGV.Rows(io).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(io).Cells("colCheck").Value = False

no_dele4:
                    ElseIf Setting.AskPatient = "Y" And SearchIn = "pt" Then
                        If Strings.Left(DGV("gene1", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then GoTo no_dele5

                        DGV.Rows(io).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(io).Cells("colCheck").Value = False

no_dele5:
                    End If
next_y:
                Next
                If kasc <> System.Windows.Forms.Keys.Enter And kasc <> System.Windows.Forms.Keys.Escape And kasc <> System.Windows.Forms.Keys.Menu Then
                    il = Len(Trim(lblSearch.Text))
                    For io As Integer = 0 To DGV.Rows.Count - 1
                        If SearchIn = "name" Then
                            ' Second pass: s marks the first matching row, which becomes current
                            ' and is scrolled into view. With an empty search, Left(x, 0) equals
                            ' "", so the first row becomes current but no row is ticked, because
                            ' of the il > 0 test.
                            If Strings.Left(DGV("lname", io).Value, il) = Trim(lblSearch.Text) And s = 0 Then
                                DGV.Rows(io).Selected = True
                                DGV.CurrentCell = DGV.Rows(io).Cells("lName")

                                ' The match is placed seven rows below the top of the view.
                                ' Example: match at row 20 gives a first displayed row of 13, and
                                ' a match at row 5 gives 0.
                                DGV.FirstDisplayedScrollingRowIndex = IIf(io > 7, io - 7, 0)
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                s = 1
                            End If

                            ' Every matching row is highlighted and ticked, and q counts them for
                            ' lblFind2.
                            If Strings.Left(DGV("lname", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                DGV.Rows(io).Cells("colCheck").Value = True
                                q = q + 1
                            End If
                        ElseIf SearchIn = "no" Then


                            If Strings.Left(DGV("challan", io).Value, il) = Trim(lblSearch.Text) And s = 0 Then
                                DGV.Rows(io).Selected = True
                                DGV.CurrentCell = DGV.Rows(io).Cells("challan")

                                DGV.FirstDisplayedScrollingRowIndex = IIf(io > 7, io - 7, 0)
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                s = 1
                            End If

                            If Strings.Left(DGV("challan", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then

                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                DGV.Rows(io).Cells("colCheck").Value = True
                                q = q + 1
                            End If
                        ElseIf SearchIn = "date" Then

                            ' Date search compares digits typed in ddMMyy form. Example: typing
                            ' "0503" matches rows whose day is 05 and whose month is 03.
                            If Strings.Left(Format(DGV("chdate", io).Value, "ddMMyy"), il) = Trim(lblSearch.Text) And s = 0 Then
                                DGV.Rows(io).Selected = True
                                DGV.CurrentCell = DGV.Rows(io).Cells("chdate")

                                DGV.FirstDisplayedScrollingRowIndex = IIf(io > 7, io - 7, 0)
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                s = 1

                            End If

                            If Strings.Left(Format(DGV("chdate", io).Value, "ddMMyy"), il) = Trim(lblSearch.Text) And il > 0 Then
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                DGV.Rows(io).Cells("colCheck").Value = True
                                q = q + 1
                            End If
                        ElseIf Setting.AskPatient = "Y" And SearchIn = "pt" Then

                            If Strings.Left(DGV("gene1", io).Value, il) = Trim(lblSearch.Text) And s = 0 Then
                                DGV.Rows(io).Selected = True
                                DGV.CurrentCell = DGV.Rows(io).Cells("gene1")

                                DGV.FirstDisplayedScrollingRowIndex = IIf(io > 7, io - 7, 0)
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                s = 1
                            End If

                            If Strings.Left(DGV("gene1", io).Value, il) = Trim(lblSearch.Text) And il > 0 Then
                                DGV.Rows(io).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                DGV.Rows(io).Cells("colCheck").Value = True
                                q = q + 1

                            End If
                        End If
                    Next


                    ' lblFind2 shows the number of matches after the "]", or blank space when
                    ' there are none.
                    If q > 0 Then
                        lblFind2.Text = "] " & q.ToString
                    Else
                        lblFind2.Text = "]      "
                    End If
                    ' When nothing matches a non-empty search, a message is shown and the last
                    ' typed character is removed. Example: "AB" matched, and typing "C" gives
                    ' "ABC" with no match, so the text returns to "AB".
                    If s <> 1 And il > 0 Then
                        MsgBox("Eh ! " & (Trim(lblSearch.Text)) & " Not found", vbCritical, "Not Found")
                        m = Len(lblSearch.Text)
                        If m > 0 Then
                            lblSearch.Text = Strings.Left(lblSearch.Text, CInt(m) - 1)
                        End If
                    End If
                End If
            End If
            ' Setting kasc to 0 marks the key as handled. This happens for every key except code
            ' 6, so the grid does not also act on it; for example, Space does not toggle the cell
            ' a second time and letters do not move the selection.
            kasc = 0
        End If
        If kasc = 0 Then e.Handled = True

    End Sub


End Class

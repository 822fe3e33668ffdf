' Lists pending cart orders fetched through the appLoginSer web service, lets the user mark rows,
' and turns each marked row into a saved sale order by driving a transactionform through the same
' steps a user would take. Load_DGV_Order rebuilds the grid columns, reopens ImportCon through
' DataBaseforImport, and adds one row per order whose status is not CONFIRMED. DELETED orders are
' painted red, and the marking keys and clicks skip red rows. Enter runs Download_Order, which
' saves one bill per marked row, reports each order back as CONFIRMED and then calls
' Load_DGV_Order again, so finished orders drop out of the list. meLoadAs must be set before the
' form loads, because AlignMe reads it to choose between the order grid and the messages layout.
Imports System.Data.OleDb

Public Class AndroidOrderImportForm

    ''' <summary>
    ''' Copies of the global colour settings, taken in AlignMe and reused later when Load_DGV_Order
    ''' styles the grid.
    ''' </summary>
    Private colorMybaseBack As Color, colorMybaseLabelFore As Color, colorMybaseTextFore As Color, colorMybaseSelectedBack As Color, colorMybaseSelectedFore As Color, ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' Only the exact value "order" shows the grid; any other value, including Nothing, gives the
    ''' messages layout.
    ''' </summary>
    Public meLoadAs As String

    ''' <summary>
    ''' Used by DataBaseforImport, btnDownloadOrder_Click and the two message handlers;
    ''' DataBaseforImport replaces it with a new object on every call.
    ''' </summary>
    Dim ImportCon As New OleDbConnection

    Public myPartyCode_Voucher As String
    Public myPartyName_Voucher As String
    Public myPartyBalance_Voucher As Double
    Public myPartyBalType_Voucher As String
    Public myPartyOrdno_Voucher As String

    ''' <summary>
    ''' Makes the form an MDI child of MainMdi and shows mainform as soon as the form is
    ''' constructed.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MainMdi
        mainform.Show()

    End Sub

    ''' <summary>
    ''' Opens ImportCon either against a SQL Server through SQLOLEDB or against the local Jet file
    ''' data\hms-&lt;compid&gt;.MDB, depending on the global ImportDataFrom.
    ''' </summary>
    Public Sub DataBaseforImport()
        Try
            ' Load_DGV_Order calls this on every refresh, so the previous connection is disposed
            ' before a new one is built.
            ImportCon.Dispose()
            ImportCon = New OleDbConnection
            ' The comparison is case-sensitive: only "server" selects SQL Server, and any other
            ' value falls through to the Jet database.
            If ImportDataFrom = "server" Then
                ImportCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ImportServerPath & ";Initial Catalog=" & ImportServerDataBase & ";uid=" & ImportServerUserId & ";password=" & ImportServerUserPass
                ImportCon.Open()
            Else
                ImportCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & compid & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                ImportCon.Open()
            End If
        Catch ex As Exception
            ' Errors are shown and swallowed, so callers carry on with ImportCon left unopened.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ImportOrderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub

    ''' <summary>
    ''' Copies the current colour set into the fields, sizes the form to the main area and lays out
    ''' the panels for the mode chosen by meLoadAs.
    ''' </summary>
    Public Sub AlignMe()
        load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.BackColor = colorMybaseBack

        If meLoadAs = "order" Then
            lblTitle.Text = "IMPORT ORDER"

            panelHeader.Visible = True
            panelHeader.Top = lblTitle.Height - 1
            panelHeader.Left = 0
            panelHeader.Width = Me.Width

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height + 1

            DGV.Visible = True
            DGV.Top = panelHeader.Top + panelHeader.Height + 10
            ' Fits whole 28-pixel rows between the header and the footer. For example, a footer at
            ' 600 and a header ending at 79 give (600 - 99) / 28 = 17.9, which rounds to 18 when
            ' stored in the Integer, so the grid is 504 pixels high.
            Dim RowCount As Integer = (panelFooter.Top - (panelHeader.Top + panelHeader.Height + 20)) / 28
            DGV.Height = RowCount * 28
            DGV.Width = Me.Width - 20
            DGV.Left = 10
            DGV.BackgroundColor = colorMybaseBack
            DGV.BorderStyle = BorderStyle.None
        Else
            lblTitle.Text = "MESSAGES FOR ACCOUNTS"

            panelHeader.Visible = False
            DGV.Visible = False

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height + 1
            Label3.Text = "Remark  :"

        End If

        ' Centres the wait panel. Shadow later places panelShadow relative to this position.
        panelMessage.Left = (Me.Width - panelMessage.Width) / 2
        panelMessage.Top = (Me.Height - panelMessage.Height) / 2
        panelMessage.Visible = False

        panelShadow.Visible = False
    End Sub

    ''' <summary>
    ''' Escape closes the form and returns focus to mainform. Enter imports the marked orders. F2
    ''' disables the grid and footer before calling Shadow.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            ' Setting Handled stops the grid's own Enter handling from moving the current cell
            ' down a row before the confirmation box appears.
            e.Handled = True

            reply = MsgBox("Want to download marked order(s).", MsgBoxStyle.YesNo, "Confirm")
            If reply = vbYes Then
                DGV.Enabled = False
                ' Download_Order returns here at its first Await and re-enables the grid itself
                ' once the import has ended.
                Download_Order()
            End If
            DGV.Focus()
        End If

        If e.KeyCode = Keys.F2 Then
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("amount")
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Keys used here: 43 is the code of '+', which marks a row; '-' unmarks it; space toggles
        ' it; '*' marks all rows; '/' clears all rows.
        Dim key As Integer = Asc(e.KeyChar)

        'mark order
        If key = 43 And DGV.Rows.Item(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        ' This branch has no colour check, so '-' also clears the mark on red rows.
        If key = Asc("-") Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        ' Space toggles the mark on a row that is not red. Like '+' and '-', it then steps to the
        ' next row so the user can keep pressing keys down the list.
        If key = Asc(" ") And DGV.Rows.Item(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If

            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        ' '*' marks every row that is not red, while '/' clears every row, red ones included.
        ' Neither key moves the current cell.
        If key = Asc("*") Then
            For i = 0 To DGV.Rows.Count - 1
                If DGV.Rows.Item(i).DefaultCellStyle.ForeColor <> Color.Red Then
                    DGV.Rows.Item(i).Cells("check").Value = True
                End If
            Next
        ElseIf key = Asc("/") Then
            For i = 0 To DGV.Rows.Count - 1
                DGV.Rows.Item(i).Cells("check").Value = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Positions the header labels and copies their widths onto the visible columns so the labels
    ''' line up over them. The data-only columns are created hidden.
    ''' </summary>
    Public Sub Create_DGV_column()
        lblDate.Left = 40
        lblNo.Left = lblDate.Left + lblDate.Width
        lblQty.Left = Me.Width - lblQty.Width - 10
        ' Splits the width left after the fixed labels and a 50-pixel margin equally between
        ' lblDesCode and lblBuyName. For example, a width of 1000 with fixed labels of 100, 80,
        ' 120 and 80 gives (1000 - 430) / 2 = 285 each.
        Dim temp As Double = (Me.Width - (lblDate.Width + lblNo.Width + lblBuyCity.Width + lblQty.Width + 50)) / 2
        lblDesCode.Width = temp
        lblDesCode.Left = lblQty.Left - lblDesCode.Width
        lblBuyCity.Left = lblDesCode.Left - lblBuyCity.Width
        lblBuyName.Width = temp
        lblBuyName.Left = lblNo.Left + lblNo.Width

        ' Clearing the columns also drops every row, so each reload starts from an empty grid.
        DGV.Columns.Clear()
        DGV.Columns.Add("ONO", "")
        DGV.Columns.Add("orderdate", "")
        DGV.Columns.Add("orderno", "")
        DGV.Columns.Add("lname", "")
        DGV.Columns.Add("city", "")
        DGV.Columns.Add("sname", "")
        DGV.Columns.Add("scity", "")
        DGV.Columns.Add("billname", "")
        DGV.Columns.Add("qty", "")
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("img", "")
        DGV.Columns.Add("id", "")

        ' Hides every column created so far. ONO, sname, scity, code, img and id stay hidden but
        ' still carry the values that later handlers read.
        For i = 0 To DGV.ColumnCount - 1
            DGV.Columns(i).Visible = False
        Next

        ' The checkbox column is added after the hiding loop so it stays visible. j then sets the
        ' left-to-right display order.
        Dim j As Integer = 0
        Dim checkbox As New DataGridViewCheckBoxColumn()
        checkbox.Name = "check"
        DGV.Columns.Add(checkbox)
        DGV.Columns("check").Visible = True
        DGV.Columns("check").Width = 30
        DGV.Columns("check").DisplayIndex = j
        j = j + 1

        DGV.Columns("orderdate").Width = lblDate.Width
        DGV.Columns("orderdate").Visible = True
        DGV.Columns("orderdate").DisplayIndex = j
        DGV.Columns("orderdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        j = j + 1

        DGV.Columns("orderno").Width = lblNo.Width
        DGV.Columns("orderno").Visible = True
        DGV.Columns("orderno").DisplayIndex = j
        DGV.Columns("orderno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        j = j + 1

        DGV.Columns("lname").Width = lblBuyName.Width
        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = j
        DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        j = j + 1

        DGV.Columns("city").Width = lblBuyCity.Width
        DGV.Columns("city").Visible = True
        DGV.Columns("city").DisplayIndex = j
        DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        j = j + 1

        DGV.Columns("billname").Width = lblDesCode.Width
        DGV.Columns("billname").Visible = True
        DGV.Columns("billname").DisplayIndex = j
        DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        j = j + 1

        DGV.Columns("qty").Width = lblQty.Width
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = j
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Shows the wait panel, reconnects, rebuilds the columns and refills the grid from the
    ''' service. It is called again after every import.
    ''' </summary>
    Public Sub Load_DGV_Order()
        Shadow("message")
        DataBaseforImport()
        ' Matches the 28-pixel row height that AlignMe uses to size the grid.
        DGV.RowTemplate.Height = 28
        Create_DGV_column()
        FormatDataGridView(Me.DGV, StyleGrid.Regular, colorMybaseBack, "Microsoft Sans Serif", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 2)
        ' Alternate rows are 5 units darker on each channel. For example, a back colour of
        ' (240,240,240) gives (235,235,235).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 5, colorMybaseBack.G - 5, colorMybaseBack.B - 5))
        Me.Refresh()

        Try
            Dim dot As New appLoginSer.appLoginSer1
            Dim ds As New DataSet
            ' If Get_ServerDetails returns False, the grid keeps its columns but gets no rows.
            If Get_ServerDetails() = True Then
                ds = dot.get_orderlist_agent(ServInfo.ip, ServInfo.database, ServInfo.user, ServInfo.pass, CuInfo.licNo.ToString(), compid, "CART")
                For Each dr As DataRow In ds.Tables(0).Rows
                    ' Skips orders with no id and orders already CONFIRMED, so orders reported by
                    ' Download_Order vanish on the next reload.
                    If Not IsDBNull(dr("id")) And dr("ostatus") <> "CONFIRMED" Then
                        DGV.Rows.Add()
                        ' Download_Order reads orderdate, orderno, code, qty and id by these
                        ' names, so the mapping here must match what it expects.
                        DGV.Rows(DGV.Rows.Count - 1).Cells("orderdate").Value = dr("city")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("orderno").Value = dr("eno")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("lname").Value = dr("retname")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("city").Value = dr("retcity") & ""
                        DGV.Rows(DGV.Rows.Count - 1).Cells("billname").Value = dr("lname")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("qty").Value = dr("balance")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = dr("id")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("id").Value = dr("retid")

                        'Add item image path
                        If dr("id") <> "-" Then
                            Dim tbl() As DataRow = itemDt.Select("code=" & "" & dr("id"))
                            For Each rows As DataRow In tbl
                                DGV.Rows(DGV.Rows.Count - 1).Cells("img").Value = rows("images")
                            Next
                        End If
                        ' Red marks a deleted order. The '+', space, '*' and click handlers test
                        ' for this colour before marking a row.
                        If Trim(dr("oStatus")) = "DELETED" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    End If
                Next
            End If

            panelMessage.Visible = False
            panelShadow.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'DGV for photos 
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        ' Clicking a row toggles its mark unless the row is red.
        If DGV.Rows.Item(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the current row's item image, or the no-photo icon when the path is empty, the file
    ''' cannot be loaded, or there is no current row.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            If Trim(DGV.Item("img", DGV.CurrentRow.Index).Value & String.Empty).Length = 0 Then
                If Image1.Image.ToString <> My.Resources.nophotoicon.ToString Then
                    Image1.Image = My.Resources.nophotoicon
                Else
                    Image1.Image = My.Resources.nophotoicon
                End If
            Else
                Try
                    ' The new image is assigned before the old one is disposed, so the picture box
                    ' never holds a disposed image.
                    Dim oldImage As Drawing.Image = Image1.Image
                    Image1.Image = Drawing.Image.FromFile(DGV.Item("img", DGV.CurrentRow.Index).Value)
                    If oldImage IsNot Nothing Then oldImage.Dispose()

                Catch ex As Exception
                    Image1.Image = My.Resources.nophotoicon
                End Try
            End If
        Catch ex As Exception
            Image1.Image = My.Resources.nophotoicon
        End Try
    End Sub

    ''' <summary>
    ''' Opens the current image in PhotoViewerForm as a modal dialog. This form is disabled first,
    ''' and nothing here re-enables it after ShowDialog returns.
    ''' </summary>
    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        Me.Enabled = False
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' For "message", it sets panelShadow behind panelMessage, 15 pixels right and down, and shows
    ''' both. Other values change nothing.
    ''' </summary>
    Private Sub Shadow(ByVal nm As String)
        If nm = "message" Then
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Visible = True
            panelMessage.Visible = True
            panelMessage.BringToFront()
            ' Refresh paints the wait panel at once, before the blocking service and database
            ' calls that follow it.
            Me.Refresh()
        ElseIf nm = "item" Then

        ElseIf nm = "amount" Then

        End If
    End Sub


    ''' <summary>
    ''' Collects the marked rows' ONO values and reads three lists from ImportCon. The lists are the
    ''' distinct customers, the employees and the item names for those orders, and they are handed
    ''' to MapPartyForm.
    ''' </summary>
    Private Sub btnDownloadOrder_Click(sender As Object, e As EventArgs)
        Me.Enabled = False
        Shadow("message")
        ' The list starts with "0" and each marked row appends ",?". For example, two marked rows
        ' give "in(0,?,?)".
        Dim ords As String = "0"
        Dim ordno As Integer = 0
        Dim ordValues As New List(Of Object)

        For i = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                ords = ords & ",?"
                ordValues.Add(DGV.Item("ONO", i).Value)
                ordno = ordno + 1
            End If
        Next

        If ordno > 0 Then
            Dim tds As New DataTable
            Dim Fq As String = "select customer_name,address,city from f_order_master where ono in(" & ords & ") group by customer_name,address,city"
            Dim fad As New OleDbDataAdapter(Fq, ImportCon)
            ' OleDb parameters are positional, so each adapter gets its own copy of the values in
            ' the same order as the placeholders.
            For Each v In ordValues
                fad.SelectCommand.Parameters.AddWithValue("?", v)
            Next
            fad.Fill(tds)

            Dim mrds As New DataTable
            Fq = "select EMPLOYEE_name from f_order_master where ono in(" & ords & ") group by employee_name"
            Dim fmrd As New OleDbDataAdapter(Fq, ImportCon)
            For Each v In ordValues
                fmrd.SelectCommand.Parameters.AddWithValue("?", v)
            Next
            fmrd.Fill(mrds)

            Dim itms As New DataTable
            Fq = "select item_name from maorder where trackid in(" & ords & ") group by item_name"
            Dim fitmad As New OleDbDataAdapter(Fq, ImportCon)
            For Each v In ordValues
                fitmad.SelectCommand.Parameters.AddWithValue("?", v)
            Next
            fitmad.Fill(itms)

            ' MapPartyForm is shown before its tables and rows are set, and this form stays
            ' disabled while it is open.
            Me.Enabled = False
            MapPartyForm.meLoadAs = Me.Name
            MapPartyForm.Show()
            MapPartyForm.myMrTable = mrds
            MapPartyForm.myItemTable = itms
            MapPartyForm.Load_DGV_Order(tds)
            MapPartyForm.DGV.Focus()
        Else
            Me.Enabled = True
            MsgBox("Please Select at Least One Record")
            DGV.Focus()
        End If

        panelMessage.Visible = False
        panelShadow.Visible = False
    End Sub


    ''' <summary>
    ''' Runs one parameterised update per marked row, setting that row's general_accounts status to
    ''' 'Y' over ImportCon.
    ''' </summary>
    Private Sub btnClearMessage_Click(sender As Object, e As EventArgs)
        Dim nochk As Boolean = False
        For i = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                Dim cmd As New OleDbCommand
                cmd.Connection = ImportCon
                cmd.CommandText = "update general_accounts set status='Y' where gaid=?"
                cmd.Parameters.AddWithValue("?", DGV.Item("gaid", i).Value)
                cmd.ExecuteNonQuery()

                nochk = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does the same as btnClearMessage_Click but sets the status to 'D'.
    ''' </summary>
    Private Sub btnDeleteMessage_Click(sender As Object, e As EventArgs)
        Dim nochk As Boolean = False
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                Dim cmd As New OleDbCommand
                cmd.Connection = ImportCon
                cmd.CommandText = "update general_accounts set status='D' where gaid=?"
                cmd.Parameters.AddWithValue("?", DGV.Item("gaid", i).Value)
                cmd.ExecuteNonQuery()
                nochk = True
            End If
        Next
    End Sub

#Region "common call For All Wtsapp Orders"
    ''' <summary>
    ''' For each marked row, builds a sale order in a new transactionform with one item line, saves
    ''' it, and reports the order to the service as CONFIRMED. It then reloads the list and
    ''' re-enables the grid.
    ''' </summary>
    Public Async Sub Download_Order()
        ' Closing WaitShadow before showing it resets any wait screen left open by an earlier run.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "DOWNLODING ORDER"
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        ' impcon is opened for the whole loop, and the Finally block closes it even if a row
        ' throws.
        Dim impcon As New OleDbConnection
        impcon.ConnectionString = connectionString
        impcon.Open()
        Try

        ' The loop's own counter: Module1's Public i (an Object) is also set by the transaction form while it loads.
        For I As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", I).Value = True Then
                ' TFindex and the mdistype, disType and transactionType arrays are global. This
                ' form takes the next slot and hands it back after the save.
                TFindex = TFindex + 1
                newTranForm(TFindex) = New transactionform
                mdistype(TFindex) = "V"
                disType1(TFindex) = "V"
                disType2(TFindex) = "5"
                transactionType(TFindex) = " SALE ORDER"

                ' These properties are set before myBaseLoad runs so the form loads as a new sale
                ' order.
                newTranForm(TFindex).MyCheckTransaction = "new"
                newTranForm(TFindex).myMenuMainform = "newSalOrdermenu_click"
                newTranForm(TFindex).MyTransTitle = " SALE ORDER"
                newTranForm(TFindex).MeAsChallan = True
                newTranForm(TFindex).meAutoReSave = "yes"
                newTranForm(TFindex).myBaseLoad()
                newTranForm(TFindex).Show()
                newTranForm(TFindex).Refresh()
                ' The form is disabled so keystrokes cannot reach it while the code fills it.
                newTranForm(TFindex).Enabled = False
                newTranForm(TFindex).Focus()

                'set date
                newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(DGV.Item("orderdate", I).Value), "dd-MM-yyyy")
                newTranForm(TFindex).MyTranOtherDetails.MyDueDays = 0
                ' The bill date is taken from the orderdate cell as dd-MM-yyyy, and the order
                ' number from the orderno cell.
                newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = DGV.Item("orderno", I).Value

                'get party detail
                newTranForm(TFindex).Get_LedgerDetail(DGV.Item("id", I).Value)

                ' Called after Get_LedgerDetail has loaded the party from the row's id cell.
                newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()

                pleasewaitform.lblMsg2.Text = "NO. : " & DGV.Item("orderno", I).Value
                pleasewaitform.Refresh()

                'code to transfer order rows into bill rows
                newTranForm(TFindex).RowIndex = 0
                newTranForm(TFindex).DGV.Rows.Add()
                newTranForm(TFindex).Refresh()

                'select itemcode
                newTranForm(TFindex).MyItemCode = Val(DGV.Item("code", I).Value)
                ' Val turns the code cell into a number, and text that is not numeric gives 0.
                newTranForm(TFindex).update_itemdetail(False)

                'assign qty
                newTranForm(TFindex).txtItemQty.Text = Format(Val(DGV.Item("qty", I).Value), "0." & New String("0"c, Setting.DeciStock))
                newTranForm(TFindex).SaveItemInDis(False)
                newTranForm(TFindex).RowIndex += 1
                ' Awaiting the save means the form is closed and its slot freed only after the
                ' bill is stored.
                Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs)
                newTranForm(TFindex).Close()
                ' Freeing the slot lets the next marked row reuse the same TFindex value.
                TFindex = TFindex - 1

                Dim chk As New appLoginSer.appLoginSer1
                ' Marks the order CONFIRMED on the service so the reload below leaves it out.
                chk.set_cart_final_retailer_Downloaded(ServInfo.ip, ServInfo.database, ServInfo.user, ServInfo.pass, CuInfo.licNo.ToString(), compid, "CART", DGV.Item("orderno", I).Value, "CONFIRMED", 4)

            End If
        Next
        Finally
            impcon.Close()
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()

        ' Reloading rebuilds the grid, so all marks are cleared and only orders not yet confirmed
        ' remain.
        Load_DGV_Order()
        Me.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
#End Region

End Class

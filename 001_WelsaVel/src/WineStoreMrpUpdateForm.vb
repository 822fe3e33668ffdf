' Loads a price list of items with old MRP, new MRP and sale rate from a web service, shows it in
' a grid, and lets the user narrow it by group tiles or by typed search text. Fill awaits LoadDGV,
' which runs GetData on a worker task; GetData sends a JSON request, converts the reply into MyDt
' and builds per-group counts in MyGroupDt. Fill then styles the grid and builds an "All" tile
' plus one tile per group in FlTile. Tile clicks and Left/Right keys set GroupIndex and call
' Disable_MisMenu, which recolours the tiles and rebinds the grid to the chosen group. Keys typed
' into the grid are copied into the search box, whose text handler filters by billname.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports WelsaVel.appLoginSer


Public Class WineStoreMrpUpdateForm
    Public meLoadAs As String
    Public meLoadFor As String
    Public myItemCode As Double
    Public myItemSearchBase As String

    Public Sub New()
        InitializeComponent()
        ' The form opens inside MainMdi with mainform shown; WavesButton1_Click later re-enables
        ' mainform before this form closes.
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Exit path used both by the button and by Esc in DGV_KeyDown: it calls loadframe, re-enables
    ''' mainform, focuses its first button, then closes this form.
    ''' </summary>
    Private Sub WavesButton1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles WavesButton1.Click
        loadframe()
        mainform.Enabled = True
        mainform.Buttons.Button0.Focus()
        Me.Close()
    End Sub
    Private Sub WineStoreMrpUpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Suspending layout applies the size and top-left position in one layout pass.
        Me.SuspendLayout()
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Holds the deserialized service reply from the last GetData call; MyDt is built from it.
    ''' </summary>
    Private MyList As New List(Of EvsanoItemList_NewMrp)
    ''' <summary>
    ''' Runs on a worker thread started by LoadDGV. It also fills MyGroupDt, which Fill reads only
    ''' after the await, so the group counts are ready before any tile is built.
    ''' </summary>
    Private Function GetData() As DataTable
        Dim dt As New DataTable

        ' The request nests shop, user, server connection fields and licence data under eKyc;
        ' dType becomes "ONLINE" when DataFromCloud is set, otherwise "OFFLINE".
        Dim userrequest = New With {Key .eKyc = New With {Key .userMobile = "", Key .shopCode = Setting.ShopCode, Key .username = currentuserNAME,
Key .A = EcServerPath, Key .B = EcServerDataBase, Key .C = EcServerUserId, Key .D = EcServerUserPass, Key .E = CuInfo.licNo, Key .F = compid, Key .dType = IIf(DataFromCloud, "ONLINE", "OFFLINE")}}
        Dim json As New JavaScriptSerializer

        Dim obj As New appLoginSer.appLoginSer1
        Dim smr As String = String.Empty
        Dim userrequestjson As String = json.Serialize(userrequest)
        smr = obj.GetNewMrpListFrom_EVSANO(userrequestjson)


        Dim json2 As New JavaScriptSerializer
        ' The reply must be a JSON array whose property names match EvsanoItemList_NewMrp, or
        ' deserialization fails.
        MyList = json2.Deserialize(Of List(Of EvsanoItemList_NewMrp))(smr)
        dt = ConvertToDataTable(MyList)

        ' Groups rows by groupname and counts them; rows with groups A, A, B give (A, 2) and (B,
        ' 1), one MyGroupDt row each.
        Dim result = (From dr In dt
                      Group By Name = dr("groupname") Into grouped = Group
                      Select Name, Count = grouped.Count()).ToList()
        MyGroupDt.Columns.Add("groupname")
        ' Count is typed Double so Compute("sum(count)") in Fill adds numbers rather than text.
        MyGroupDt.Columns.Add("count", GetType(Double))
        For Each ro In result
            MyGroupDt.Rows.Add(ro.Name, ro.Count)
        Next


        Return dt
    End Function
    ''' <summary>
    ''' Esc leaves the form; Left and Right step the selected tile with wraparound. With four tiles,
    ''' Right from index 3 goes to 0 and Left from 0 goes to 3.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown


        If e.KeyCode = Keys.Escape Then
            WavesButton1_Click(WavesButton1, New System.EventArgs)
            Return
        End If

        ' With no tiles there is nothing to select, and Disable_MisMenu would index into an empty
        ' collection.
        If FlTile.Controls.Count = 0 Then Return
        If e.KeyCode = Keys.Right Then
            If GroupIndex = FlTile.Controls.Count - 1 Then
                GroupIndex = 0
                Disable_MisMenu(True, GroupIndex)
            Else
                GroupIndex += 1
                Disable_MisMenu(True, GroupIndex)
            End If

        ElseIf e.KeyCode = Keys.Left Then
            If GroupIndex = 0 Then
                GroupIndex = FlTile.Controls.Count - 1
                Disable_MisMenu(True, GroupIndex)
            Else
                GroupIndex -= 1
                Disable_MisMenu(True, GroupIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lets the user type a search while the grid has focus, by copying each typed character into
    ''' the search box.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim kasc As Integer
        Dim CurrentCursorLocation As Integer = 0

        kasc = Asc(e.KeyChar)
        ' These control-key codes, Enter and Esc are ignored so they never enter the search text.
        If kasc = 19 Or kasc = 1 Or kasc = 22 Or kasc = 5 Or kasc = 7 Or kasc = 6 Or _
        kasc = 20 Or kasc = 5 Then
        ElseIf kasc = 13 Then
        ElseIf kasc = 27 Then
        Else
            ' Backspace drops the last character, so "abc" becomes "ab"; an empty box stays empty.
            If kasc = 8 Then
                CurrentCursorLocation = Len(Search.TxtSearch.Texts)
                If CurrentCursorLocation > 0 Then
                    Search.TxtSearch.Texts = Mid(Search.TxtSearch.Texts, 1, CurrentCursorLocation - 1)
                End If
            ElseIf kasc = 27 Or kasc = 13 Or kasc = 37 Or kasc = 18 Or kasc = 91 Then
                'esc, enter, ctrl+R; % and [ would be read as pattern characters by the search box's LIKE filter
            Else
                Search.TxtSearch.Texts = Search.TxtSearch.Texts & Chr(kasc)
            End If
        End If
    End Sub
    Private MyDt As New DataTable
    Private MyGroupDt As New DataTable
    ''' <summary>
    ''' Position of the selected tile in FlTile.Controls; 0 is the "All" tile.
    ''' </summary>
    Private GroupIndex As Integer = 0
#Region "FILL ITEM GROUP WISE COUNT"
    Async Sub Fill()
        ' LoadDGV fetches on a worker thread; the await resumes here on the UI thread, so the grid
        ' and tiles can be touched safely.
        If Await LoadDGV() = True Then
            FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Robot", Color.Black, Color.Goldenrod, Color.White, 2)

            ' Alternate rows are 10 darker per channel than the form, so a (240,240,240) back
            ' colour gives (230,230,230).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))

            ' Empty filter shows all rows, sorted by billname.
            Dim Dv As New DataView(MyDt, "", "billname", DataViewRowState.CurrentRows)
            DGV.DataSource = Dv

            DGV.ColumnHeadersVisible = True
            DGV.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 13, FontStyle.Regular)
            DGV.ColumnHeadersHeight = 100
            DGV.Columns("Billname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV.Columns("Billname").HeaderText = "Product Name"

            DGV.Columns("Batchno").Width = 80
            DGV.Columns("Batchno").HeaderText = "Size"
            DGV.Columns("Batchno").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns("Batchno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGV.Columns("Mrpold").Width = 130
            DGV.Columns("Mrpold").HeaderText = "Old MRP"
            DGV.Columns("Mrpold").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Mrpold").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Mrpold").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)


            DGV.Columns("Mrp").Width = 130
            DGV.Columns("Mrp").HeaderText = "New MRP"
            DGV.Columns("Mrp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Mrp").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)


            DGV.Columns("Rate").Width = 130
            DGV.Columns("Rate").HeaderText = "Sale Rate"
            DGV.Columns("Rate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("Rate").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)


            ' These columns are only hidden; groupname still drives the row filter in
            ' Disable_MisMenu.
            DGV.Columns("Code").Visible = False
            DGV.Columns("Groupname").Visible = False

            GetColorList()
            Dim rn As Random = New Random

            FlTile.Controls.Clear()

            FlTile.FlowDirection = FlowDirection.LeftToRight
            Dim Tilecount As Double = 0

            If MyGroupDt.Rows.Count > 0 Then
                ' The search box handlers are attached only when at least one group came back.
                AddHandler Search.TxtSearch._TextChanged, New System.EventHandler(AddressOf TxtSearch_TextChanged)
                AddHandler Search.TxtSearch.KeyDown, New System.Windows.Forms.KeyEventHandler(AddressOf TxtSearch_KeyDown)
                AddHandler Search.PbClose.Click, New System.EventHandler(AddressOf Search_PbClose_Click)

                ' The "All" tile takes index 0 and the selected colour, matching GroupIndex's
                ' starting value; its count is the sum of the group counts, so groups of 2 and 1
                ' show 3.
                Dim tile As TileSalesUC = New TileSalesUC
                tile.MyIndex = Tilecount
                tile.MyHeader = "All"

                tile.LblTitle.Text = "All"

                tile.LblTitle.Dock = DockStyle.Left

                tile.LblTitle.Padding = New Padding(15, 10, 0, 0)
                tile.LblCount.Text = MyGroupDt.Compute("sum(count)", "")
                tile.LblAmount.Visible = False
                tile.BringToFront()

                tile.Anchor = AnchorStyles.None

                Dim vColor As Color = System.Drawing.ColorTranslator.FromHtml("#107a8b")
                tile.PanelBack.BackColor = vColor
                tile.PanelBack.BorderColor = vColor
                ' The count label is 20 lighter per channel than the panel, so #107a8b
                ' (16,122,139) gives (36,142,159).
                Dim vHColor As Color = ColorTranslator.FromOle(RGB(vColor.R + 20, vColor.G + 20, vColor.B + 20))
                tile.LblCount.BackColor = vHColor

                tile.Width = 150
                tile.Height = FlTile.Height - 21
                AddHandler tile.LblTitle.Click, AddressOf GroupNameLabel_Click
                AddHandler tile.Click, AddressOf GroupName_Click

                FlTile.Controls.Add(tile)

                ' Each group tile gets MyIndex equal to its position in FlTile.Controls, which the
                ' click handlers and Disable_MisMenu use to find it again.
                For Each dr As DataRow In MyGroupDt.Rows

                    Tilecount += 1
                    tile = New TileSalesUC
                    tile.MyIndex = Tilecount
                    tile.MyHeader = "Sales"

                    tile.LblTitle.Text = dr.Item("groupname")

                    tile.LblTitle.Dock = DockStyle.Left

                    tile.LblTitle.Padding = New Padding(15, 10, 0, 0)
                    tile.LblCount.Text = dr.Item("count")
                    tile.LblAmount.Visible = False
                    tile.BringToFront()

                    tile.Anchor = AnchorStyles.None

                    vColor = System.Drawing.ColorTranslator.FromHtml("#3b5441")
                    tile.PanelBack.BackColor = vColor
                    tile.PanelBack.BorderColor = vColor
                    vHColor = ColorTranslator.FromOle(RGB(vColor.R + 20, vColor.G + 20, vColor.B + 20))
                    tile.LblCount.BackColor = vHColor

                    tile.Width = 150
                    tile.Height = FlTile.Height - 21
                    AddHandler tile.LblTitle.Click, AddressOf GroupNameLabel_Click
                    AddHandler tile.Click, AddressOf GroupName_Click
                    FlTile.Controls.Add(tile)

                Next
            End If
        End If
    End Sub
    Public Async Function LoadDGV() As Task(Of Boolean)
        ' Start schedules GetData on the thread pool; the awaited DataTable becomes MyDt, and True
        ' is returned once it arrives.
        Dim DataTask As New Task(Of DataTable)(Function() GetData())
        DataTask.Start()
        MyDt = Await DataTask
        Return True
    End Function
    Private Sub GroupNameLabel_Click(sender As Object, e As EventArgs)
        ' The clicked label sits two levels inside its tile, so Parent.Parent reaches the
        ' TileSalesUC holding MyIndex.
        GroupIndex = sender.Parent.Parent.MyIndex
        Dim vfsUC As New TileSalesUC
        vfsUC = FlTile.Controls.Item(GroupIndex)
        Disable_MisMenu(True, GroupIndex)
        DGV.Focus()

    End Sub
    Private Sub GroupName_Click(sender As Object, e As EventArgs)
        ' Here the sender is the tile itself, so MyIndex is read directly.
        GroupIndex = sender.MyIndex

        Dim vfsUC As New TileSalesUC
        vfsUC = FlTile.Controls.Item(GroupIndex)
        Disable_MisMenu(True, GroupIndex)
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Resets every tile to the unselected colours, then, when auto is True, highlights the tile at
    ''' index and rebinds the grid to its group.
    ''' </summary>
    Private Sub Disable_MisMenu(auto As Boolean, Optional index As Integer = 0)
        For Each vficUC As TileSalesUC In FlTile.Controls
            Dim vColor As Color = System.Drawing.ColorTranslator.FromHtml("#3b5441")
            vficUC.PanelBack.BackColor = vColor
            Dim vHColor As Color = ColorTranslator.FromOle(RGB(vColor.R + 20, vColor.G + 20, vColor.B + 20))
            vficUC.LblCount.BackColor = vHColor
        Next
        If auto = True Then
            Dim vfsUC As New TileSalesUC
            vfsUC = FlTile.Controls.Item(index)
            Dim vColor As Color = System.Drawing.ColorTranslator.FromHtml("#107a8b")
            vfsUC.PanelBack.BackColor = vColor
            Dim vHColor As Color = ColorTranslator.FromOle(RGB(vColor.R + 20, vColor.G + 20, vColor.B + 20))
            vfsUC.LblCount.BackColor = vHColor
            Dim filter As String = String.Empty
            ' Single quotes are doubled for the filter syntax, so a group named O'Neil gives
            ' groupname='O''Neil'; the "All" tile clears the filter instead.
            filter = "groupname='" & vfsUC.LblTitle.Text.Replace("'", "''") & "'"
            If vfsUC.LblTitle.Text = "All" Then filter = String.Empty
            Dim Dv As New DataView(MyDt, filter, "billname", DataViewRowState.CurrentRows)
            DGV.DataSource = Dv

        End If
    End Sub
    ''' <summary>
    ''' Searches over all of MyDt, whatever group is selected; an empty or blank box gives an empty
    ''' filter and shows every row.
    ''' </summary>
    Private Sub TxtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FLT_STR As String = String.Empty
        Dim CATEGORY_FILTER As String = String.Empty

        If Search.TxtSearch.Texts.Trim.Length > 0 Then
            FLT_STR = " (billname like '%" & BankImportForm.EscapeLikeValue(Search.TxtSearch.Texts) & "%')"
        End If
        Dim vDv As New DataView(MyDt, FLT_STR, "billname", DataViewRowState.CurrentRows)
        ' The grid is rebound only when something matches, so a search with no hits leaves the
        ' previous rows on screen.
        If vDv.Count > 0 Then
            DGV.DataSource = vDv
        End If
        If Search.TxtSearch.Texts.Trim.Length > 0 Then
            Search.PbClose.Visible = True
        Else
            Search.PbClose.Visible = False
        End If
    End Sub
    Private Sub TxtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Down and PageDown move focus to the grid and resend the key, so the first press already
        ' moves the grid selection.
        If e.KeyCode = Keys.Down Then
            DGV.Focus()
            System.Windows.Forms.SendKeys.Send("{DOWN}")
        ElseIf e.KeyCode = Keys.Next Then
            DGV.Focus()
            System.Windows.Forms.SendKeys.Send("{PGDN}")
        End If
    End Sub
    Private Sub Search_PbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears the inner text box of the search control.
        Search.TxtSearch.TextBox1.Text = String.Empty
    End Sub
#End Region
End Class

' Lists supplier-uploaded items that still have code 0 in a per-licence, per-company suppItems
' table, each with its picture fetched over HTTP, and turns the ticked rows into local items. The
' Load handler sizes and colours the form, then calls align_Modify to lay out the header labels
' and DGV_Fill to query and build the grid; grid column widths come from those labels, so that
' order matters. Mouse and key handlers tick rows in the colCheck column or drive a typed prefix
' search. btnImport_Click runs Import, which feeds each ticked row through itemeditform, resolves
' its group with CreateGroup and writes the new item code back to the source row. ieConn, ftpHost
' and ImgDown are set only by ImpoExpo_DataConnection, which DGV_Fill calls in import mode, and
' Import depends on them. A timer handler, attached only while CheckAutoImport is on, repeats fill
' and import about once a minute.
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Net
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class SupplierUploadedItemsForm

    ''' <summary>
    ''' Must be set before the form loads: "import" picks the import captions and makes DGV_Fill
    ''' read through the remote connection; any other value shows the export captions and uses the
    ''' local connectionString.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Windows.Forms.Form

    Public MyVoucherNo As Double
    Public myPartyMobileNo As String
    Public myPartyCode As String
    Public myPartyName As String
    Public myPartyCity As String
    Public myPartyRate As String

    Public myPartyDisc1 As Double
    Public myPartyDisc2 As Double
    Public myPartyBDis1 As Double
    Public myPartyBDis2 As Double

    Dim TX As Double

    Dim ckey As Short

    Public myCustCode As String
    Public myCustName As String
    Public myCustMobile As String
    Public myCustAdd As String

    Public myDoctCode As Double

    Public myIssueTime As String
    Public myEntryBy As String
    Public myEntryDate As String

    Dim ikey As Short

    ''' <summary>
    ''' Copied from the shared colour globals in the Load handler; DGV_Fill, the focus handlers and
    ''' the search highlighting all read these copies.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' Result of the last DGV_Fill query; btnImport_Click only proceeds when it has rows.
    ''' </summary>
    Dim myDt As DataTable
    Dim myIdt As DataTable
    ''' <summary>
    ''' Only picks the wait message in DGV_Fill; align_Modify sets it to "pending", so "Loading
    ''' Pending Jobs" is what shows.
    ''' </summary>
    Dim job As String
    ''' <summary>
    ''' Chooses which grid column the typed search text is matched against; align_Modify starts it
    ''' at "no" and F5 in DGV_KeyDown cycles it.
    ''' </summary>
    Dim SearchIn As String

    ''' <summary>
    ''' Time of the last automatic import; Timer1_Tick acts only once a full minute has passed since
    ''' this value.
    ''' </summary>
    Dim myLastTime As DateTime = DateTime.Now

    ''' <summary>
    ''' MdiParent is set before the form is shown, so the Load handler already runs as an MDI child
    ''' of MainMdi.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Only the "wait" argument does anything: panelShadow takes panelWait's size and sits 15
    ''' pixels right of and below it, giving the wait box a drop shadow.
    ''' </summary>
    Sub shado(ByRef frm As String)
        If frm = "wait" Then
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbFormatName with the distinct label format names (GROUP BY frmname) and, if any
    ''' exist, preselects the one stored in the mdoc default row with sno 22; with no formats the
    ''' combo just gets a "Not Found" entry and nothing is preselected.
    ''' </summary>
    Public Sub LoadFormatName()
        Dim cnmain As New OleDb.OleDbConnection
        cnmain.ConnectionString = connectionString
        cnmain.Open()
        Dim strSql As String
        Dim cmSql As OleDb.OleDbCommand

        strSql = ("select frmname from mdoc where frmtype='LABEL FOR ITEMS' group by frmname")
        Dim daSql = New OleDb.OleDbDataAdapter(strSql, cnmain)
        Dim dstd = New DataSet
        daSql.Fill(dstd, "frm")

        If dstd.Tables("frm").Rows.Count > 0 Then
            For Each rowSql As DataRow In dstd.Tables("frm").Rows
                cmbFormatName.Items.Add(rowSql("frmname"))
            Next
            strSql = ("select frmname from mdoc where frmtype='DEFAULt' and sno=22")
            Dim daSql1 = New OleDb.OleDbDataAdapter(strSql, cnmain)
            dstd = New DataSet
            daSql1.Fill(dstd, "frm")
            If dstd.Tables("frm").Rows.Count > 0 Then
                ' Setting Text picks the matching item if the name is in the list; only the first
                ' default row is used.
                cmbFormatName.Text = dstd.Tables("frm").Rows(0).Item("frmname").ToString
            End If
        Else
            cmbFormatName.Items.Add("Not Found")
        End If
        cnmain.Close()

    End Sub

    ''' <summary>
    ''' Lays out every panel from the form's current size and resets the search state, so it must
    ''' run after the Load handler has sized the form and before DGV_Fill, which sizes columns from
    ''' the header label widths set here.
    ''' </summary>
    Sub align_Modify()
        job = "pending"
        SearchIn = "no"

        panelJobModifyList.Left = 0
        panelJobModifyList.Top = lblTitle.Height
        panelJobModifyList.Width = Me.Width + 20
        panelJobModifyList.Height = (Me.Height - panelJobModifyList.Top)
        panelJobModifyList.Enabled = True
        panelJobModifyList.Visible = True

        panelModTop.Left = 0
        panelModTop.Top = 0
        panelModTop.Width = Me.Width + 20

        lblNoHed.Text = "DES.CODE"
        lblDateHed.Text = "DES. NAME"
        lblNameHed.Text = "CUSTOMER NAME"
        lblCityHed.Text = "CITY"
        lblAmountHed.Text = "AMOUNT"

        Check1.Left = 10
        Check1.Top = 15

        ' Left-side headers chain from x = 135 and right-side headers chain back from the form's
        ' right edge; the name header then stretches to fill the gap. For Me.Width 1000 and
        ' lblStsHead 100 wide, lblStsHead.Left is 895 and the amount header ends at 895.
        lblNoHed.Left = 135
        lblDateHed.Left = lblNoHed.Left + lblNoHed.Width
        lblNameHed.Left = lblDateHed.Left + lblDateHed.Width

        lblStsHead.Left = Me.Width - lblStsHead.Width - 5
        lblAmountHed.Left = lblStsHead.Left - lblAmountHed.Width
        lblCityHed.Left = lblAmountHed.Left - lblCityHed.Width
        lblNameHed.Width = lblCityHed.Left - lblNameHed.Left

        lblCommandInfo.Left = 0
        lblCommandInfo.Top = panelJobModifyList.Height - lblCommandInfo.Height - 22
        lblCommandInfo.Width = panelJobModifyList.Width
        lblCommandInfo.Font = New Font("Courier New", 14, FontStyle.Bold)
        lblCommandInfo.Text = "Select One(+),All(*),Unselect One(-),All(/),Select/Unselect(SpaceBar)"

        panelButtons.Top = lblCommandInfo.Top - panelButtons.Height - 1
        panelButtons.Left = 0
        panelButtons.Width = Me.Width + 10

        ' Each of the two buttons takes about half the width: for Me.Width 1000, LBW is 497,
        ' Import sits at x = 3 and Exit at 3 + 497 + 1 = 501.
        Dim LBW As Integer = (Me.Width / 2) - 3

        btnImport.Width = LBW
        btnImport.Left = 3

        btnExit.Width = LBW
        btnExit.Left = btnImport.Left + btnImport.Width + 1

        ' The search panel sits just above the buttons, overlapping them by one pixel; DGV_Fill
        ' fits the grid between panelModTop and this panel's top.
        panelSearch.Top = panelButtons.Top - panelSearch.Height + 1
        panelSearch.Left = -2
        panelSearch.Width = Me.Width + 10
        panelShadow.Visible = False

        ' Format names are only queried, and the combo is only shown, when the AskJobLabelFormat
        ' setting is "Y".
        If Setting.AskJobLabelFormat = "Y" Then
            Call LoadFormatName()

            cmbFormatName.Visible = True
            cmbFormatName.Left = Me.Width - cmbFormatName.Width - 5

        Else
            cmbFormatName.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: shows the wait panel, fits the grid to whole 28-pixel rows,
    ''' queries the unimported rows into myDt, creates a tick column, a picture column and one text
    ''' column per query column, shows a chosen few in a fixed order, then adds one grid row per
    ''' data row with its downloaded picture and supplier name and city.
    ''' </summary>
    Public Sub DGV_Fill()
        Dim ColIdx As Integer
        Dim sw As String
        Dim ghj As Integer
        Dim x As Integer
        Dim totalValue As Double

        DGV.Width = Me.Width
        DGV.Columns.Clear()

        Try

            sw = "wait"
            shado(sw)
            panelWait.Visible = True
            If job = "all" Then
                lblMsg.Text = "Loading All Jobs"
            ElseIf job = "filter" Then
                lblMsg.Text = "Loading Filtered Jobs"
            Else
                lblMsg.Text = "Loading Pending Jobs"
            End If

            Me.Refresh()

            ' Number of 28-pixel rows that fit between the top panel and the search panel, less 20
            ' pixels. With panelSearch.Top 700 and the top panel ending at 60, (700 - 80) / 28 =
            ' 22.1 gives 22 rows, height 616, and top 60 + (640 - 616) / 2 = 72, centring the grid
            ' in the gap.
            ghj = Int((panelSearch.Top - (panelModTop.Top + panelModTop.Height + 20)) / 28)

            With DGV
                .Left = 5
                .Top = panelModTop.Top + panelModTop.Height + ((panelSearch.Top - (panelModTop.Top + panelModTop.Height)) - (ghj * 28)) / 2
                .RowTemplate.Height = 28
                .Height = ghj * 28
                Call FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
                ' Alternate rows use the base back colour darkened by 10 on each of red, green and
                ' blue.
                DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

                DGV.DataSource = Nothing
                ' Rows added after this line take a 100-pixel height to fit the zoomed picture;
                ' the grid height above was worked out from 28.
                DGV.RowTemplate.Height = 100

                Dim cn As New OleDb.OleDbConnection
                Dim strSql As String

                Dim daSqlSub As OleDb.OleDbDataAdapter
                Dim myDataTable As DataTable
                Dim daSql As OleDb.OleDbDataAdapter
                Dim cmSql As OleDb.OleDbCommand
                Dim sb As String
                Dim dr As DataRow

                Try

                cn.ConnectionString = connectionString
                cn.Open()
                strSql = String.Empty

                ' code = 0 selects items not yet imported; Import writes the new item code into
                ' code, so imported rows drop out of the next fill. The blank lname and city
                ' columns exist so the grid gets columns to hold the supplier details looked up
                ' from the ledger.
                strSql = "select *,'' as lname,'' as city from l" & CuInfo.licNo & "_" & compid & "_suppItems where code=0 order by edate"
                cmSql = New OleDb.OleDbCommand

                ' ImpoExpo_DataConnection opens ieConn and also sets ftpHost and ImgDown, which
                ' the picture URLs below need.
                If meLoadAs = "import" Then
                    ImpoExpo_DataConnection()
                    cmSql.Connection = ieConn
                Else
                    cmSql.Connection = cn
                End If

                cmSql.CommandText = strSql
                Dim daSqlItem = New OleDb.OleDbDataAdapter(cmSql)
                myDt = New DataTable

                daSqlItem.Fill(myDt)
                cn.Close()
                ieConn.Close()

                    Dim checkbox = New DataGridViewCheckBoxColumn With {.Name = "colCheck"}
                    DGV.Columns.Add(checkbox)

                    Dim myIgbtIteImage As Bitmap = My.Resources.nophotoicon
                    Dim ImageColumn = New DataGridViewImageColumn With {.Name = "colImage"}
                    With ImageColumn
                        .Image = myIgbtIteImage
                        .ImageLayout = DataGridViewImageCellLayout.Zoom
                    End With
                    DGV.Columns.Add(ImageColumn)

                    ' Every query column becomes a hidden grid column of the same name, so each
                    ' row carries eno, id, fileName, suppCode and the rest for Import to read
                    ' back.
                    For Each dc As DataColumn In myDt.Columns

                        DGV.Columns.Add(dc.ColumnName, dc.ColumnName)
                    Next

                    ' Everything is hidden first, then the visible columns are shown one by one
                    ' with ColIdx fixing their left-to-right order.
                    For glh = 0 To .ColumnCount - 1
                        .Columns(glh).Visible = False
                    Next
                    ColIdx = 0

                    .Columns("colCheck").Visible = True
                    .Columns("colCheck").Width = 30
                    .Columns("colCheck").DisplayIndex = ColIdx
                    ColIdx += 1

                    .Columns("colImage").Visible = True
                    .Columns("colImage").Width = 100
                    .Columns("colImage").DisplayIndex = ColIdx
                    ColIdx += 1

                    .Columns("iname").Width = lblNoHed.Width
                    .Columns("iname").Visible = True
                    .Columns("iname").DisplayIndex = ColIdx
                    .Columns("iname").DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    .Columns("iname").DefaultCellStyle.Format = "dd-MM-yy"
                    ColIdx += 1

                    .Columns("billname").Visible = True
                    .Columns("billname").Width = lblDateHed.Width
                    .Columns("billname").DisplayIndex = ColIdx
                    .Columns("billname").DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    ColIdx += 1

                    .Columns("lname").Visible = True
                    .Columns("lname").Width = lblNameHed.Width
                    .Columns("lname").DisplayIndex = ColIdx
                    ColIdx += 2

                    .Columns("city").Visible = True
                    .Columns("city").Width = lblCityHed.Width
                    .Columns("city").DisplayIndex = ColIdx
                    ColIdx += 1

                    .Columns("rate").Width = lblAmountHed.Width
                    .Columns("rate").Visible = True
                    .Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns("rate").DisplayIndex = ColIdx
                    ' Rate is shown with Setting.Deci decimal places: a Deci of 2 makes the format
                    ' "n2", so 1234.5 displays as 1,234.50.
                    .Columns("rate").DefaultCellStyle.Format = "n" & Setting.Deci

                    For Each dr In myDt.Rows
                        .Rows.Add()
                        With .Rows(.Rows.Count - 1)
                            Dim ImagePath As String = "http://" & ftpHost & "/" & ImgDown & "/" & dr.Item("filename")

                            ' A failed download raises WebException, which is ignored, so the cell
                            ' keeps the column's no-photo image; any other error, such as bytes
                            ' that are not an image, reaches the outer Catch and stops filling the
                            ' remaining rows.
                            Try
                                Dim webClient As New WebClient()
                                Dim imageBytes As Byte() = webClient.DownloadData(ImagePath)
                                Dim byteStream As New System.IO.MemoryStream(imageBytes)
                                .Cells("colImage").Value = Image.FromStream(byteStream)
                            Catch ex As WebException
                            End Try

                            .Cells("iname").Value = dr.Item("iname")
                            .Cells("billname").Value = dr.Item("billname")
                            .Cells("rate").Value = dr.Item("rate")

                            .Cells("eno").Value = dr.Item("eno")
                            .Cells("id").Value = dr.Item("id")
                            .Cells("code").Value = dr.Item("code")
                            .Cells("fileName").Value = dr.Item("filename")
                            .Cells("suppCode").Value = dr.Item("suppcode")
                            .Cells("categCode").Value = dr.Item("categCode")
                            .Cells("eDate").Value = dr.Item("eDate")
                            .Cells("sizes").Value = dr.Item("sizes")
                            .Cells("setpcs").Value = dr.Item("setpcs")

                            ' Supplier name and city come from the shared ledger table by matching
                            ' its id to suppCode; if several ledger rows match the last one wins,
                            ' and with none the two cells stay empty.
                            Dim drr2() As DataRow = ledgermodule.dtLedger.Select("id='" & dr.Item("suppCode") & "'")

                            For Each dr2 In drr2
                                .Cells("lname").Value = dr2.Item("lname")
                                .Cells("city").Value = dr2.Item("city")
                            Next
                        End With
                    Next

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' These run outside both Try blocks, so the wait panel and its shadow are hidden even
        ' after an error has been shown.
        panelWait.Visible = False
        panelShadow.Visible = False

    End Sub

    ''' <summary>
    ''' Column 0 is the tick column and column 1 the picture column, since DGV_Fill adds those two
    ''' first. On Error Resume Next swallows errors such as those from clicks on the header row,
    ''' whose RowIndex is -1.
    ''' </summary>
    Private Sub DGV_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseClick
        On Error Resume Next
        If e.ColumnIndex = 0 Then
            If DGV.Item("colCheck", e.RowIndex).Value = True Then
                DGV.Item("colCheck", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True
            End If
        ElseIf e.ColumnIndex = 1 Then
            ' The form stays disabled while the viewer is shown modally; the viewer is given this
            ' form and the grid through meCallTo and MeFocusTo.
            Me.Enabled = False
            PhotoViewerForm.meCallTo = Me
            PhotoViewerForm.MeFocusTo = DGV
            PhotoViewerForm.Photo.Image = DGV.Item("colImage", e.RowIndex).Value
            PhotoViewerForm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Selection colours stand out only while the grid has focus; on losing it, selected rows take
    ''' the normal colours and look unselected.
    ''' </summary>
    Private Sub DGV_GotFocus(sender As Object, e As EventArgs) Handles DGV.GotFocus
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub DGV_LostFocus(sender As Object, e As EventArgs) Handles DGV.LostFocus
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseFore
    End Sub

    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click

    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Handles the typed commands + (tick and move down), - (untick and move down), Space (toggle
    ''' and move down), * (tick all) and / (untick all). Any other key except Enter and Escape edits
    ''' the search text, which then ticks and highlights the rows whose SearchIn column starts with
    ''' it.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim cmp As Integer
        Dim slKey As Short, b As Integer, ghj As Integer
        Dim ikey As Integer = 0
        Dim totalValue As Double = 0

        ' The character code is compared with Keys values that equal the same codes: Back is 8,
        ' Return 13, Escape 27 and Space 32; 43, 45, 42 and 47 are the ASCII codes of +, -, * and
        ' /, matching the lblCommandInfo legend.
        slKey = Asc(e.KeyChar)

        If slKey = Keys.XButton2 Then Exit Sub
        If slKey = 43 Or slKey = 45 Or slKey = Keys.Space Or slKey = 42 Or slKey = 47 Then

            If slKey = 43 Then
                DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True
                ' The cursor only moves down when it is not already on the last row.
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                    DGV.Focus()
                End If
            End If
            If slKey = 45 Then
                DGV.Item("colCheck", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                    DGV.Focus()
                End If
            End If
            If slKey = Keys.Space Then
                If DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("colCheck", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                    DGV.Focus()
                End If
            End If
            If slKey = 42 Then
                For b = 0 To DGV.Rows.Count - 1
                    DGV.Rows(b).Cells("colCheck").Value = True
                Next
            ElseIf slKey = 47 Then
                For b = 0 To DGV.Rows.Count - 1
                    DGV.Rows(b).Cells("colCheck").Value = False
                Next
            End If

        ElseIf slKey <> Keys.Return And slKey <> Keys.Escape Then

            If slKey = Keys.Back Then
                ghj = Len(lblSearch.Text)
                If ghj > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, ghj - 1)
            ElseIf Not (slKey = Keys.Escape Or slKey = Keys.Return Or slKey = Keys.Menu Or slKey = Keys.RWin Or slKey = Keys.LWin Or slKey = Keys.End Or slKey = Keys.Home) Then
                lblSearch.Text = UCase(lblSearch.Text & Chr(slKey))
            End If

            ' First pass: every row that does not match the current text loses its highlight and
            ' its tick, so ticks from an earlier, longer search text are dropped; with empty text
            ' every row is cleared.
            For b = 0 To DGV.Rows.Count - 1
                cmp = Len(Trim(lblSearch.Text))
                If SearchIn = "name" Then
                    If Not (Strings.Left(DGV.Item("lname", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0) Then
                        DGV.Rows(b).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(b).Cells("colCheck").Value = False
                    End If
                ElseIf SearchIn = "no" Then
                    If Not (Strings.Left(DGV.Item("challan", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0) Then
                        DGV.Rows(b).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(b).Cells("colCheck").Value = False
                    End If
                ElseIf SearchIn = "date" Then
                    If Not (Strings.Left(DGV.Item("chdate", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0) Then
                        DGV.Rows(b).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(b).Cells("colCheck").Value = False
                    End If


                ElseIf Setting.AskPatient = "Y" And SearchIn = "pt" Then

                    If Not (Strings.Left(DGV.Item("gene1", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0) Then

                        DGV.Rows(b).DefaultCellStyle.ForeColor = colorMybaseFore
                        DGV.Rows(b).Cells("colCheck").Value = False

                    End If
                End If
            Next

            ' Second pass: the first match becomes the current row and is scrolled into view, and
            ' every match is ticked and highlighted and counted into totalValue.
            If slKey <> Keys.Escape And slKey <> Keys.Return And slKey <> Keys.Menu And slKey <> Keys.RWin And slKey <> Keys.LWin And slKey <> Keys.End And slKey <> Keys.Home Then

                cmp = Len(Trim(lblSearch.Text))
                For b = 0 To DGV.Rows.Count - 1
                    If SearchIn = "name" Then
                        If Strings.Left(DGV.Item("lname", b).Value, cmp) = Trim(lblSearch.Text) And ikey = 0 Then
                            DGV.Rows(b).Selected = True
                            DGV.CurrentCell = DGV.Rows(b).Cells("lName")
                            ' A match at row 20 makes row 13 the first visible one, so the match
                            ' shows as the eighth line; matches in rows 0 to 7 scroll to the top.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(b > 7, b - 7, 0)
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            ikey = 1
                        End If
                        If Strings.Left(DGV.Item("lname", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0 Then
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            DGV.Rows(b).Cells("colCheck").Value = True
                            totalValue = totalValue + 1
                        End If
                    ElseIf SearchIn = "no" Then
                        If Strings.Left(DGV.Item("challan", b).Value, cmp) = Trim(lblSearch.Text) And ikey = 0 Then
                            DGV.Rows(b).Selected = True
                            DGV.CurrentCell = DGV.Rows(b).Cells("challan")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(b > 7, b - 7, 0)
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            ikey = 1
                        End If
                        If Strings.Left(DGV.Item("challan", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0 Then
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            DGV.Rows(b).Cells("colCheck").Value = True
                            totalValue = totalValue + 1
                        End If
                    ElseIf SearchIn = "date" Then
                        ' Dates are compared in ddMMyy form, so typing 0503 matches any 5 March.
                        If Strings.Left(Format(DGV.Item("chdate", b).Value, "ddMMyy"), cmp) = Trim(lblSearch.Text) And ikey = 0 Then
                            DGV.Rows(b).Selected = True
                            DGV.CurrentCell = DGV.Rows(b).Cells("date")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(b > 7, b - 7, 0)
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            ikey = 1
                        End If
                        If Strings.Left(Format(DGV.Item("chdate", b).Value, "ddMMyy"), cmp) = Trim(lblSearch.Text) And cmp > 0 Then
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            DGV.Rows(b).Cells("colCheck").Value = True
                            totalValue = totalValue + 1
                        End If
                    ElseIf Setting.AskPatient = "Y" And SearchIn = "pt" Then
                        If Strings.Left(DGV.Item("gene1", b).Value, cmp) = Trim(lblSearch.Text) And ikey = 0 Then
                            DGV.Rows(b).Selected = True
                            DGV.CurrentCell = DGV.Rows(b).Cells("gene1")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(b > 7, b - 7, 0)
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            ikey = 1
                        End If
                        If Strings.Left(DGV.Item("gene1", b).Value, cmp) = Trim(lblSearch.Text) And cmp > 0 Then
                            DGV.Rows(b).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            DGV.Rows(b).Cells("colCheck").Value = True
                            totalValue = totalValue + 1
                        End If
                    End If
                Next
                ' lblFind2 shows the match count after the closing bracket, or blank padding when
                ' nothing matched.
                If totalValue > 0 Then
                    lblFind2.Text = "] " & totalValue.ToString
                Else
                    lblFind2.Text = "]      "
                End If

                ' The local ikey, which hides the class field of the same name, is 1 only if the
                ' second pass found a row. For non-empty text with no match the user is told and
                ' the last typed character is removed, so the text goes back to its last matching
                ' form.
                If ikey <> 1 And cmp > 0 Then

                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")

                    ghj = Len(lblSearch.Text)
                    If ghj > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, ghj - 1)

                End If
            End If
        End If

        slKey = 0

        ' slKey is zeroed just above, so every key press is marked handled and the grid never acts
        ' on typed characters itself.
        If slKey = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Arrow, page and Menu keys leave before e.Handled is set, so the grid's own scrolling still
    ''' works for them; every other key reaching the end is marked handled.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim slKey As Short
        slKey = e.KeyCode

        If slKey = Keys.Up Or slKey = Keys.Down Or slKey = Keys.PageDown Or slKey = Keys.PageUp Or slKey = Keys.Menu Then Exit Sub
        ' Escape closes the form, calls loadframe and hands control back to mainform, the same as
        ' the Exit button except that ShadowForm is not closed.
        If slKey = Keys.Escape Then
            Call loadframe()
            Me.Close()

            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If

        If slKey = Keys.Enter Then

            ' Only a zero voucher value produces any feedback here.
            If DGV.Item("voucher", DGV.CurrentRow.Index).Value <> 0 Then

            Else
                MsgBox("No record found to modify")
            End If
        End If

        If slKey = Keys.F5 Then

            ' F5 cycles the search mode no, date, name, then pt when the AskPatient setting is
            ' "Y", and back to no; each step clears the search text, bolds the active column and
            ' sorts the grid by it ascending.
            If SearchIn = "no" Then
                SearchIn = "date"
                lblFind1.Text = "Find Date :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Sort(DGV.Columns("chdate"), System.ComponentModel.ListSortDirection.Ascending)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)

            ElseIf SearchIn = "date" Then
                SearchIn = "name"
                lblFind1.Text = "Find Name :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Sort(DGV.Columns("lname"), System.ComponentModel.ListSortDirection.Ascending)

            ElseIf Setting.AskPatient = "Y" And SearchIn = "name" Then
                SearchIn = "pt"
                lblFind1.Text = "Find Pt. :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Sort(DGV.Columns("gene1"), System.ComponentModel.ListSortDirection.Ascending)

            Else
                SearchIn = "no"
                lblFind1.Text = "Find No.  :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Sort(DGV.Columns("challan"), System.ComponentModel.ListSortDirection.Ascending)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
            End If
        End If

        ' End and Home jump to the last and first row, placing the current cell in the lname
        ' column.
        If slKey = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
        End If

        If slKey = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
        End If

        slKey = 0
        If slKey = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Shared by both buttons; the late-bound sender colours whichever button gains focus blue and
    ''' resets it on Leave.
    ''' </summary>
    Private Sub btnModifyAll_Enter(sender As Object, e As EventArgs) Handles btnExit.Enter, btnImport.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnModifyAll_Leave(sender As Object, e As EventArgs) Handles btnExit.Leave, btnImport.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' Closes the shadow overlay and this form, calls loadframe, then re-enables mainform and
    ''' focuses its first button.
    ''' </summary>
    Private Sub butExit_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnExit.Click

        ShadowForm.Close()
        Me.Close()

        Call loadframe()

        mainform.Enabled = True
        mainform.Buttons.Button0.Focus()

    End Sub

    ''' <summary>
    ''' Only runs an import when the last fill returned rows. After importing, the grid is refilled
    ''' only when auto-import is off, since in auto mode Timer1_Tick refills it on its next run.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Me.Enabled = False
        If (myDt.Rows.Count > 0) Then
            ' Closing first means Show starts from a fresh default instance of the shadow form.
            WaitShadow.Close()
            WaitShadow.Show()

            pleasewaitform.lblMsg1.Text = "Importing Job"
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()

            Call Import()

            WaitShadow.Close()
            pleasewaitform.Close()

            Me.Refresh()


            If CheckAutoImport.CheckState = Windows.Forms.CheckState.Unchecked Then Call DGV_Fill()
        End If
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Sizes the form to the main area, sets the captions from meLoadAs, picks a colour scheme,
    ''' then lays out and fills the grid. Any error during load is shown in a message box and the
    ''' remaining steps are skipped.
    ''' </summary>
    Private Sub JobImportExportForm_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles Me.Load
        Try
            Me.Width = mainwidth
            Me.Height = mainheight2 - 1
            Me.Left = 0
            Me.Top = 0

            lblTitle.Left = 0
            lblTitle.Top = 0
            lblTitle.Width = Me.Width

            If meLoadAs = "import" Then
                lblTitle.Text = "JOB LIST FOR IMPORT"
                btnImport.Text = "&Import"
            Else
                lblTitle.Text = "JOB LIST FOR EXPORT"
                btnImport.Text = "&Export"
            End If

            ' The scheme depends on how many MDI child forms are open: a count of 2 selects
            ' Window3. Counts above 6 match no Case, so the shared colour globals keep whatever
            ' values they already held.
            Select Case Application.OpenForms.OfType(Of Form)().Where(Function(openForm) openForm.IsMdiChild).Count()
                Case = 0
                    Call Load_Color_From_ColorMenu(ColorMenu.Window1)
                Case = 1
                    Call Load_Color_From_ColorMenu(ColorMenu.Window2)
                Case = 2
                    Call Load_Color_From_ColorMenu(ColorMenu.Window3)
                Case = 3
                    Call Load_Color_From_ColorMenu(ColorMenu.Window4)
                Case = 4
                    Call Load_Color_From_ColorMenu(ColorMenu.Window5)
                Case = 5
                    Call Load_Color_From_ColorMenu(ColorMenu.Window6)
                Case = 6
                    Call Load_Color_From_ColorMenu(ColorMenu.Window7)
            End Select


            ' Color is a structure, so these copies keep this window's scheme even if another form
            ' later reloads the shared colour globals.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.BackColor = colorMybaseBack

            panelWait.Left = (Me.Width - panelWait.Width) / 2
            panelWait.Top = 100
            panelWait.Visible = False
            Job_NameIndex = 0

            Call unloadframe()

            Call align_Modify()
            Call DGV_Fill()
            DGV.Focus()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Set by ImpoExpo_DataConnection and read by DGV_Fill and Import for the picture URLs and the
    ''' remote table.
    ''' </summary>
    Dim ftpHost As String, ImgDown As String
    Dim ieConn As OleDb.OleDbConnection
    ''' <summary>
    ''' When Get_ServerDetails returns True, passes the server fields through DecryptData, stores
    ''' the picture host and folder, and opens an SQLOLEDB connection into ieConn; otherwise the
    ''' existing ieConn is disposed. Every exception is swallowed here, so a failed open only shows
    ''' up when the caller's query runs.
    ''' </summary>
    Private Sub ImpoExpo_DataConnection()
        Try
            If Get_ServerDetails() = True Then

                Dim ServerIP As String = DecryptData(ServInfo.ip)
                Dim Database As String = DecryptData(ServInfo.database)
                Dim UserName As String = DecryptData(ServInfo.user)
                Dim Password As String = DecryptData(ServInfo.pass)
                ftpHost = ServInfo.ftpHost
                ImgDown = ServInfo.imgDown

                Me.ieConn = New OleDb.OleDbConnection With {.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerIP & ";Initial Catalog=" & Database & ";uid=" & UserName & ";password=" & Password}
                ieConn.Open()
            Else
                ieConn.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For each ticked row, fills itemeditform in item-add mode from the row, resolves the group,
    ''' downloads the picture, saves the item through the form's own save handler, then writes the
    ''' new item code into the source row's code so it leaves the code = 0 list. The form is left
    ''' disabled; btnImport_Click and Timer1_Tick re-enable it.
    ''' </summary>
    Public Sub Import()

        Me.Enabled = False
        For Each dgvRow As DataGridViewRow In DGV.Rows
            If dgvRow.Cells("colCheck").Value = True Then

                ShadowForm.Close()
                ShadowForm.Show()

                itemeditform.meLoadFrom = Me.Name
                itemeditform.meLoadAs = "itemadd"
                ShadowForm.ShadoAlign(itemeditform)
                itemeditform.txtContinue.Focus()
                itemeditform.Refresh()

                itemeditform.txtCode.Text = dgvRow.Cells("iname").Value & String.Empty
                itemeditform.txtItemName.Text = dgvRow.Cells("billname").Value

                ' The group is looked up or created from the supplier code and the supplier name
                ' found in the ledger during DGV_Fill.
                itemeditform.myGroupCode = CreateGroup(dgvRow.Cells("suppCode").Value, dgvRow.Cells("lname").Value)
                itemeditform.myCatgCode = dgvRow.Cells("categCode").Value

                itemeditform.txtPacking.Text = dgvRow.Cells("setpcs").Value
                itemeditform.txtUnit.Text = dgvRow.Cells("sizes").Value
                itemeditform.txtUnit2.Text = dgvRow.Cells("suppCode").Value

                itemeditform.txtRateA.Text = dgvRow.Cells("rate").Value
                itemeditform.txtRemark1.Text = dgvRow.Cells("offer").Value & String.Empty
                itemeditform.txtRemark2.Text = dgvRow.Cells("remark").Value & String.Empty

                itemeditform.MyImageServerPath = dgvRow.Cells("fileName").Value & String.Empty

                ' Any earlier copy is deleted first because DownloadFile refuses to overwrite an
                ' existing file by default.
                Dim getImagePath As String = My.Application.Info.DirectoryPath & "/PHOTO/" & dgvRow.Cells("fileName").Value & String.Empty

                If System.IO.File.Exists(getImagePath) Then System.IO.File.Delete(getImagePath)

                Try
                    My.Computer.Network.DownloadFile("http://" & ftpHost & "/" & ImgDown & "/" & dgvRow.Cells("fileName").Value & String.Empty, getImagePath)

                    itemeditform.myImagePath = getImagePath
                    ' Image.FromFile keeps the file locked until disposed, so a Bitmap copy is
                    ' kept and the loaded image released at once.
                    Using loadedImage As Image = Image.FromFile(itemeditform.myImagePath)
                        itemeditform.Image1.Image = New Bitmap(loadedImage)
                    End Using
                Catch ex As WebException
                End Try
                itemeditform.Refresh()

                ' Calling the click handler directly runs the edit form's own save logic;
                ' MyItemCode is read from the form afterwards as the new item's code.
                itemeditform.btnSaveYes_Click(itemeditform.btnSaveYes, New EventArgs())


                ' The remote connection is closed if open and reopened for each row's update; it
                ' exists only after DGV_Fill has run in import mode.
                If ieConn.State = ConnectionState.Open Then ieConn.Close()
                ieConn.Open()
                Dim cmSql As New OleDb.OleDbCommand
                cmSql.Connection = ieConn
                ' OleDb binds ? placeholders by position, so the parameters must be added in the
                ' order code, then eno.
                cmSql.CommandText = "update l" & CuInfo.licNo & "_" & compid & "_suppItems set code=? where eno=?"
                cmSql.Parameters.AddWithValue("@code", itemeditform.MyItemCode)
                cmSql.Parameters.AddWithValue("@eno", dgvRow.Cells("eno").Value)

                cmSql.ExecuteNonQuery()

                ieConn.Close()

                ShadowForm.Close()
                itemeditform.Close()

            End If
        Next
        DataTable_Items(0, "")

    End Sub

    ''' <summary>
    ''' Returns the code of the GROUP row in supportall whose box_b equals gcode, or creates one
    ''' through newgroupform with gname and gcode filled in and returns that form's myGroupCode.
    ''' gcode is placed into the SQL unquoted, so it has to be numeric text.
    ''' </summary>
    Private Function CreateGroup(gcode As String, gname As String) As String
        CreateGroup = String.Empty

        Dim cnColor As New OleDb.OleDbConnection
        Dim sQry As String

        cnColor.ConnectionString = connectionString
        cnColor.Open()

        Dim cmColor As New OleDb.OleDbCommand
        Dim daColor As OleDb.OleDbDataAdapter
        Dim doesExist As DataTable

        cmColor.Connection = cnColor
        cmColor.CommandText = "select code from supportall where box_b=" & gcode & " and sgcode='GROUP'"
        daColor = New OleDb.OleDbDataAdapter(cmColor)
        doesExist = New DataTable

        daColor.Fill(doesExist)
        cnColor.Close()

        If doesExist.Rows.Count > 0 Then
            CreateGroup = doesExist.Rows(0).Item("code")
        Else

            ShadowForm3.Close()
            ShadowForm3.Show()

            newgroupform.meLoadAs = "add"
            ShadowForm3.ShadoAlign(newgroupform)
            newgroupform.txtGroupName.Focus()
            ' The group form is disabled so the user cannot type into it while groupadd runs from
            ' code.
            newgroupform.Enabled = False
            newgroupform.txtGroupName.Text = gname
            newgroupform.txtGroupCode.Text = gcode

            newgroupform.groupadd()
            CreateGroup = newgroupform.myGroupCode

            ShadowForm3.Close()
            newgroupform.Close()
        End If

    End Function

    ''' <summary>
    ''' Attached only while auto-import is on. Ticks that come before a full minute has passed since
    ''' myLastTime return at once; otherwise the grid is refilled, every row ticked and the import
    ''' run. myLastTime is reset after the import, so the minute counts from when the import ended.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)

        If DateTime.Now >= DateAdd(DateInterval.Minute, 1, myLastTime) And (CheckAutoImport.CheckState = System.Windows.Forms.CheckState.Checked Or CheckAutoImport.CheckState = System.Windows.Forms.CheckState.Indeterminate) Then
            Me.Enabled = False

            Call DGV_Fill()

            For x = 0 To DGV.Rows.Count - 1
                DGV.Item("colCheck", x).Value = True
            Next x
            If DGV.Rows.Count > 0 Then
                Call btnImport_Click(btnImport, New EventArgs())
            End If

            myLastTime = DateTime.Now

            Me.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Checked and Indeterminate both disable the manual Import button and attach Timer1_Tick;
    ''' Unchecked re-enables the button, clears the caption and detaches it. The doubled &amp;&amp;
    ''' shows a single &amp; in the caption.
    ''' </summary>
    Private Sub CheckAutoImport_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckAutoImport.CheckStateChanged

        If CheckAutoImport.CheckState = System.Windows.Forms.CheckState.Checked Then
            btnImport.Enabled = False
            CheckAutoImport.Text = "Auto Import && Print "

        ElseIf CheckAutoImport.CheckState = System.Windows.Forms.CheckState.Indeterminate Then
            btnImport.Enabled = False
            CheckAutoImport.Text = "Auto Import "

        Else
            btnImport.Enabled = True
            CheckAutoImport.Text = ""

        End If

        If CheckAutoImport.CheckState = System.Windows.Forms.CheckState.Checked Or CheckAutoImport.CheckState = System.Windows.Forms.CheckState.Indeterminate Then
            AddHandler Timer1.Tick, AddressOf Timer1_Tick
        Else
            RemoveHandler Timer1.Tick, AddressOf Timer1_Tick
        End If

    End Sub


End Class

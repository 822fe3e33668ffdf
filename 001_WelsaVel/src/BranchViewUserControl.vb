' Shows a lifting report as a stack of drill-down panels (manufacturer, then group, then item,
' then store) and exports the whole hierarchy to a spreadsheet. Setting ListData parses JSON into
' MyLifting, and every view and the export read that list. Load builds one row per manufacturer.
' Each row's button click builds the next overlay from MyLifting by matching names, and the
' selected-index fields remember which row to un-highlight on the next click. The export runs
' TemplateGenerating on a started task, marshals UI work back with Invoke and Progress, and saves
' a timestamped workbook in a reports folder. ListData must be set before the Load event, because
' rows are built only then.
Imports System.IO
Imports OfficeOpenXml
Imports WelsaVel.LiftingModel

Public Class BranchViewUserControl

    Private _lastRefresh As String = String.Empty

    ''' <summary>
    ''' Each text property here follows the same pattern: the setter stores the value, copies it to
    ''' its label and invalidates the control. The getter returns the stored string, not the label's
    ''' text, so a label changed elsewhere is not reflected here.
    ''' </summary>
    Public Property LastRefresh() As String
        Get
            Return _lastRefresh
        End Get
        Set(ByVal value As String)
            _lastRefresh = value
            lblRefresh.Text = value
            Invalidate()
        End Set
    End Property

    Private _companyName As String = String.Empty

    Public Property CompanyName1() As String
        Get
            Return _companyName
        End Get
        Set(ByVal value As String)
            _companyName = value
            LblCompanyName.Text = value
            Invalidate()
        End Set
    End Property

    Private _branch As String = String.Empty

    Public Property Branch() As String
        Get
            Return _branch
        End Get
        Set(ByVal value As String)
            _branch = value
            LblBranch.Text = value
            Invalidate()
        End Set
    End Property

    Private _ledgerName As String = String.Empty

    Public Property LedgerName() As String
        Get
            Return _ledgerName
        End Get
        Set(ByVal value As String)
            _ledgerName = value
            LblLedger.Text = value
            Invalidate()
        End Set
    End Property

    Private _period As String = String.Empty

    Public Property Period() As String
        Get
            Return _period
        End Get
        Set(ByVal value As String)
            _period = value
            LblPeriod.Text = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Holds the raw JSON last given to ListData. The parsed form lives in MyLifting.
    ''' </summary>
    Private _listData As String = String.Empty
    ''' <summary>
    ''' Only the export header reads this list. Its count decides how many seven-column store
    ''' heading blocks the header row gets.
    ''' </summary>
    Dim _listOfStore As New List(Of LiftingModel.CompIdandBranchNames)
    ''' <summary>
    ''' Parsed manufacturer → group → item → store hierarchy. The overlays and both export routines
    ''' walk it by name matching, and it is replaced wholesale whenever ListData is set.
    ''' </summary>
    Dim MyLifting As New List(Of LiftingModel.WineStoreLiftingCategaryReport)
    Dim serializer As New System.Web.Script.Serialization.JavaScriptSerializer()
    Public Property ListData() As String
        Get
            Return _listData
        End Get
        Set(value As String)
            _listData = value
            ' If the JSON fails to parse, the setter throws before the assignment, so MyLifting
            ' keeps its previous list. Setting this after Load only repaints and does not rebuild
            ' the manufacturer rows.
            MyLifting = serializer.Deserialize(Of List(Of LiftingModel.WineStoreLiftingCategaryReport))(value)
            Invalidate()
        End Set
    End Property

    Public Property ListOfStore As List(Of CompIdandBranchNames)
        Get
            Return _listOfStore
        End Get
        Set(value As List(Of CompIdandBranchNames))
            _listOfStore = value
        End Set
    End Property

    ''' <summary>
    ''' Manufacturer rows are created once here from whatever MyLifting holds at that moment.
    ''' </summary>
    Private Sub BranchViewUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Manuf()
    End Sub


    ''' <summary>
    ''' Adds one GroupItemViewUserControl per manufacturer to Me.Container, in MyLifting order.
    ''' Width is fixed at build time as Me.Width - 50 (an 800-pixel control gives 750-pixel rows)
    ''' and is not updated if the control resizes later.
    ''' </summary>
    Private Sub Load_Manuf()
        For Each r1 In MyLifting

            Dim GroupItemView = New GroupItemViewUserControl
            GroupItemView.Height = 130
            GroupItemView.Width = Me.Width - 50
            GroupItemView.Name1 = r1.ManufName
            GroupItemView.ManufCode = r1.ManufCode
            GroupItemView.ManufName = r1.ManufName
            ' The button sits inside the row control, and ManufControl_Click climbs three Parent
            ' levels from it to find the row.
            AddHandler GroupItemView.WavesButton1.Click, AddressOf ManufControl_Click

            ' Each recognised size code fills a box-count/litre pair on the row. Unknown codes are
            ' ignored, and a repeated code overwrites the earlier pair because the last one
            ' processed wins.
            For Each r2 In r1.SizeWiseQty
                Dim ss As String = r2.Size
                Select Case ss
                    Case "Q"
                        GroupItemView.VboxQ = r2.Qty
                        GroupItemView.VlitreQ = r2.Ltr
                    Case "P"
                        GroupItemView.VboxP = r2.Qty
                        GroupItemView.VlitreP = r2.Ltr
                    Case "N"
                        GroupItemView.VboxN = r2.Qty
                        GroupItemView.VlitreN = r2.Ltr
                    Case "M"
                        GroupItemView.VboxM = r2.Qty
                        GroupItemView.VlitreM = r2.Ltr
                    Case "CAN"
                        GroupItemView.VboxCan = r2.Qty
                        GroupItemView.VlitreCan = r2.Ltr
                    Case "Total"
                        GroupItemView.VboxTotal = r2.Qty
                        GroupItemView.VlitreTotal = r2.Ltr
                End Select
            Next
            ' Row positions in Me.Container.Controls are what the selected-index fields and the
            ' click handlers' IndexOf calls refer to.
            Me.Container.Controls.Add(GroupItemView)
            GroupItemView.Show()
        Next

    End Sub


    Private Sub Load_Groups(manufName As String)
        ' A new overlay is built on every click and added to Me.Controls in place of the
        ' previous one, which is removed and disposed first.
        Me.Controls.Remove(GroupsView)
        GroupsView.Dispose()
        ' Remove does nothing when the control is not in Me.Controls, as on the first click, where
        ' GroupsView is still the field's initial instance. That instance is disposed without ever
        ' having been shown.
        GroupsView = New BranchItemViewUserControl
        AddHandler GroupsView.TitleBar1.BtnClose.Click, AddressOf GroupViewClose_Click
        For Each r1 In MyLifting
            ' Matching is by name, so manufacturers sharing a name all contribute groups to one
            ' overlay, and the title ends up as the last match. With no match the overlay is added
            ' empty.
            If r1.ManufName = manufName Then
                GroupsView.TitleBar1.TitleText = r1.ManufName
                For Each r2 In r1.GroupDetails
                    Dim GroupItemView = New GroupItemViewUserControl
                    GroupItemView.Height = 130
                    GroupItemView.Width = Me.Width - 50
                    GroupItemView.Name1 = r2.GroupName
                    GroupItemView.GroupCode = r2.GroupCode
                    GroupItemView.GroupName = r2.GroupName
                    GroupItemView.ManufCode = r1.ManufCode
                    GroupItemView.ManufName = r1.ManufName
                    AddHandler GroupItemView.WavesButton1.Click, AddressOf GroupControl_Click
                    For Each r3 In r2.SizeWiseQty
                        Dim ss As String = r3.Size
                        Select Case ss
                            Case "Q"
                                GroupItemView.VboxQ = r3.Qty
                                GroupItemView.VlitreQ = r3.Ltr
                            Case "P"
                                GroupItemView.VboxP = r3.Qty
                                GroupItemView.VlitreP = r3.Ltr
                            Case "N"
                                GroupItemView.VboxN = r3.Qty
                                GroupItemView.VlitreN = r3.Ltr
                            Case "M"
                                GroupItemView.VboxM = r3.Qty
                                GroupItemView.VlitreM = r3.Ltr
                            Case "CAN"
                                GroupItemView.VboxCan = r3.Qty
                                GroupItemView.VlitreCan = r3.Ltr
                            Case "Total"
                                GroupItemView.VboxTotal = r3.Qty
                                GroupItemView.VlitreTotal = r3.Ltr
                        End Select
                    Next
                    GroupsView.Container.Controls.Add(GroupItemView)
                    GroupItemView.Show()
                Next
            End If
        Next
        ' Each level sits 50 pixels lower than the one before, so earlier title bars stay visible.
        ' With Me.Height = 600, groups cover 99..598, items 149..598 and stores 199..598.
        Me.Controls.Add(GroupsView)
        GroupsView.Width = Me.Width
        GroupsView.Height = Me.Height - 100
        GroupsView.Top = 99
        GroupsView.Show()
        GroupsView.BringToFront()


    End Sub
    ''' <summary>
    ''' Unlike Load_Groups, this does not remove the previous items overlay. A new one is added and
    ''' brought to the front, and earlier ones stay in Me.Controls behind it.
    ''' </summary>
    Private Sub Load_Items(groupName As String, manufName As String)
        ItemsView = New BranchItemViewUserControl
        AddHandler ItemsView.TitleBar1.BtnClose.Click, AddressOf ItemViewClose_Click
        For Each r1 In MyLifting
            If r1.ManufName = manufName Then
                For Each r2 In r1.GroupDetails
                    ' An item list appears only when both the manufacturer name and the group name
                    ' match.
                    If r2.GroupName = groupName Then
                        ItemsView.TitleBar1.TitleText = r2.GroupName
                        For Each r3 In r2.ItemDetails
                            Dim GroupItemView = New GroupItemViewUserControl
                            GroupItemView.Height = 130
                            GroupItemView.Width = Me.Width - 50
                            GroupItemView.Name1 = r3.ItemName
                            GroupItemView.GroupCode = r2.GroupCode
                            GroupItemView.GroupName = r2.GroupName
                            GroupItemView.ManufCode = r1.ManufCode
                            GroupItemView.ManufName = r1.ManufName
                            GroupItemView.ItemCode = r3.ItemCode
                            GroupItemView.ItemName = r3.ItemName
                            ' Item rows keep group and manufacturer names so ItemControl_Click can
                            ' pass all three to Load_Stores.
                            AddHandler GroupItemView.WavesButton1.Click, AddressOf ItemControl_Click
                            For Each r4 In r3.SizeWiseQty
                                Dim ss As String = r4.Size
                                Select Case ss
                                    Case "Q"
                                        GroupItemView.VboxQ = r4.Qty
                                        GroupItemView.VlitreQ = r4.Ltr
                                    Case "P"
                                        GroupItemView.VboxP = r4.Qty
                                        GroupItemView.VlitreP = r4.Ltr
                                    Case "N"
                                        GroupItemView.VboxN = r4.Qty
                                        GroupItemView.VlitreN = r4.Ltr
                                    Case "M"
                                        GroupItemView.VboxM = r4.Qty
                                        GroupItemView.VlitreM = r4.Ltr
                                    Case "CAN"
                                        GroupItemView.VboxCan = r4.Qty
                                        GroupItemView.VlitreCan = r4.Ltr
                                    Case "Total"
                                        GroupItemView.VboxTotal = r4.Qty
                                        GroupItemView.VlitreTotal = r4.Ltr
                                End Select
                            Next
                            ItemsView.Container.Controls.Add(GroupItemView)
                            GroupItemView.Show()
                        Next
                    End If
                Next
            End If
        Next
        Me.Controls.Add(ItemsView)
        ItemsView.Width = Me.Width
        ItemsView.Height = Me.Height - 150
        ItemsView.Top = 149
        ItemsView.Show()
        ItemsView.BringToFront()
    End Sub

    ''' <summary>
    ''' Store overlay is the last level: it needs manufacturer, group and item names all to match,
    ''' and its rows offer no further drill-down.
    ''' </summary>
    Private Sub Load_Stores(groupName As String, manufName As String, ItemName As String)

        StoreView = New BranchItemViewUserControl
        AddHandler StoreView.TitleBar1.BtnClose.Click, AddressOf StoreViewClose_Click
        For Each r1 In MyLifting
            If r1.ManufName = manufName Then
                For Each r2 In r1.GroupDetails
                    If r2.GroupName = groupName Then


                        For Each r3 In r2.ItemDetails
                            If r3.ItemName = ItemName Then
                                StoreView.TitleBar1.TitleText = r3.ItemName
                                For Each r5 In r3.StoreDetails
                                    Dim GroupItemView = New GroupItemViewUserControl
                                    GroupItemView.Height = 130
                                    GroupItemView.Width = Me.Width - 50
                                    GroupItemView.Name1 = r5.StoreName
                                    GroupItemView.StoreCode = r5.StoreCode
                                    GroupItemView.StoreName = r5.StoreName
                                    ' With the button hidden and no handler attached, store rows
                                    ' cannot be clicked through.
                                    GroupItemView.WavesButton1.Visible = False

                                    For Each r4 In r5.SizeWiseQty
                                        Dim ss As String = r4.Size
                                        Select Case ss
                                            Case "Q"
                                                GroupItemView.VboxQ = r4.Qty
                                                GroupItemView.VlitreQ = r4.Ltr
                                            Case "P"
                                                GroupItemView.VboxP = r4.Qty
                                                GroupItemView.VlitreP = r4.Ltr
                                            Case "N"
                                                GroupItemView.VboxN = r4.Qty
                                                GroupItemView.VlitreN = r4.Ltr
                                            Case "M"
                                                GroupItemView.VboxM = r4.Qty
                                                GroupItemView.VlitreM = r4.Ltr
                                            Case "CAN"
                                                GroupItemView.VboxCan = r4.Qty
                                                GroupItemView.VlitreCan = r4.Ltr
                                            Case "Total"
                                                GroupItemView.VboxTotal = r4.Qty
                                                GroupItemView.VlitreTotal = r4.Ltr
                                        End Select
                                    Next
                                    StoreView.Container.Controls.Add(GroupItemView)
                                    GroupItemView.Show()
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Next
        Me.Controls.Add(StoreView)
        StoreView.Width = Me.Width
        StoreView.Height = Me.Height - 200
        StoreView.Top = 199
        StoreView.Show()
        StoreView.BringToFront()

    End Sub

    ''' <summary>
    ''' Each index points into the Controls collection of its level's container: Me.Container for
    ''' manufacturers, GroupsView.Container for groups, ItemsView.Container for items. A value of -1
    ''' means no row has been highlighted yet at that level.
    ''' </summary>
    Dim selectedManufControlIndex As Integer = -1
    Dim selectedGroupControlIndex As Integer = -1
    Dim selectedItemControlIndex As Integer = -1

    ''' <summary>
    ''' Un-highlights the previously selected manufacturer row, locates the clicked one, opens its
    ''' groups overlay and marks the row amber.
    ''' </summary>
    Private Sub ManufControl_Click(sender As Object, e As EventArgs)
        If selectedManufControlIndex >= 0 Then

            DirectCast(Me.Container.Controls(selectedManufControlIndex), GroupItemViewUserControl).WavesPanel1.BackColor = Me.Container.BackColor
        End If
        ' sender is the row's WavesButton1, late-bound. If the nesting depth inside
        ' GroupItemViewUserControl changes, IndexOf returns -1 and the indexed lookup on the next
        ' line throws.
        selectedManufControlIndex = Me.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Dim selectedControl As GroupItemViewUserControl = DirectCast(Me.Container.Controls(selectedManufControlIndex), GroupItemViewUserControl)
        Load_Groups(selectedControl.ManufName)
        selectedControl.WavesPanel1.BackColor = Color.FromArgb(254, 186, 23)

        ' The groups overlay was just rebuilt, so the old group index is meaningless. Setting it
        ' to 0 makes the next group click reset the first group row's colour instead of a stale
        ' position.
        selectedGroupControlIndex = 0

    End Sub

    ''' <summary>
    ''' Marks the row under focus light blue by the same three-Parent lookup used on click.
    ''' </summary>
    Private Sub ManufControl_Enter(sender As Object, e As EventArgs)
        selectedManufControlIndex = Me.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Dim selectedControl As GroupItemViewUserControl = DirectCast(Me.Container.Controls(selectedManufControlIndex), GroupItemViewUserControl)
        selectedControl.WavesPanel1.BackColor = Color.LightBlue

    End Sub

    ''' <summary>
    ''' Any failure in the lookup, such as an index of -1, is swallowed so focus changes never
    ''' raise.
    ''' </summary>
    Private Sub ManufControl_Leave(sender As Object, e As EventArgs)
        selectedManufControlIndex = Me.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Try
            Dim selectedControl As GroupItemViewUserControl = DirectCast(Me.Container.Controls(selectedManufControlIndex), GroupItemViewUserControl)
            selectedControl.WavesPanel1.BackColor = Me.Container.BackColor
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hides the groups overlay and re-enables this control.
    ''' </summary>
    Private Sub GroupViewClose_Click(sender As Object, e As EventArgs)
        GroupsView.Visible = False
        ' The groups overlay is only hidden here. The next manufacturer click removes it and builds
        ' a new one.
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Disables the groups overlay's close button while its items overlay is open.
    ''' ItemViewClose_Click turns it back on, so levels close from the top down.
    ''' </summary>
    Private Sub GroupControl_Click(sender As Object, e As EventArgs)
        If selectedGroupControlIndex >= 0 Then

            DirectCast(GroupsView.Container.Controls(selectedGroupControlIndex), GroupItemViewUserControl).WavesPanel1.BackColor = Me.Container.BackColor
        End If
        GroupsView.TitleBar1.BtnClose.Enabled = False
        selectedGroupControlIndex = GroupsView.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Dim selectedControl As GroupItemViewUserControl = DirectCast(GroupsView.Container.Controls(selectedGroupControlIndex), GroupItemViewUserControl)
        Load_Items(selectedControl.GroupName, selectedControl.ManufName)

        selectedControl.WavesPanel1.BackColor = Color.LightBlue

        ' Same reset as in ManufControl_Click, applied to the item overlay that Load_Items just
        ' created.
        selectedItemControlIndex = 0

    End Sub
    ''' <summary>
    ''' Light-blue focus highlight for group rows, looked up in GroupsView.Container.
    ''' </summary>
    Private Sub GroupControl_Enter(sender As Object, e As EventArgs)
        selectedGroupControlIndex = GroupsView.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Dim selectedControl As GroupItemViewUserControl = DirectCast(GroupsView.Container.Controls(selectedGroupControlIndex), GroupItemViewUserControl)
        selectedControl.WavesPanel1.BackColor = Color.LightBlue

    End Sub

    ''' <summary>
    ''' Lookup failures are swallowed here too, as in ManufControl_Leave.
    ''' </summary>
    Private Sub GroupControl_Leave(sender As Object, e As EventArgs)
        selectedGroupControlIndex = GroupsView.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Try
            Dim selectedControl As GroupItemViewUserControl = DirectCast(GroupsView.Container.Controls(selectedGroupControlIndex), GroupItemViewUserControl)
            selectedControl.WavesPanel1.BackColor = Me.Container.BackColor
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hides the items overlay and hands the close button back to the groups overlay beneath it.
    ''' </summary>
    Private Sub ItemViewClose_Click(sender As Object, e As EventArgs)
        ItemsView.Visible = False
        GroupsView.TitleBar1.BtnClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Same pattern one level down: resets the previous item row, locks the items overlay's close
    ''' button and opens the stores overlay for the clicked item.
    ''' </summary>
    Private Sub ItemControl_Click(sender As Object, e As EventArgs)
        If selectedItemControlIndex >= 0 Then

            DirectCast(ItemsView.Container.Controls(selectedItemControlIndex), GroupItemViewUserControl).WavesPanel1.BackColor = Me.Container.BackColor
        End If
        ItemsView.TitleBar1.BtnClose.Enabled = False

        selectedItemControlIndex = ItemsView.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Dim selectedControl As GroupItemViewUserControl = DirectCast(ItemsView.Container.Controls(selectedItemControlIndex), GroupItemViewUserControl)
        Load_Stores(selectedControl.GroupName, selectedControl.ManufName, selectedControl.ItemName)

        selectedControl.WavesPanel1.BackColor = Color.LightBlue
    End Sub
    Private Sub ItemControl_Enter(sender As Object, e As EventArgs)
        selectedItemControlIndex = GroupsView.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Dim selectedControl As GroupItemViewUserControl = DirectCast(GroupsView.Container.Controls(selectedItemControlIndex), GroupItemViewUserControl)
        selectedControl.WavesPanel1.BackColor = Color.LightBlue

    End Sub

    Private Sub ItemControl_Leave(sender As Object, e As EventArgs)
        selectedItemControlIndex = GroupsView.Container.Controls.IndexOf(sender.Parent.Parent.Parent)
        Try
            Dim selectedControl As GroupItemViewUserControl = DirectCast(GroupsView.Container.Controls(selectedItemControlIndex), GroupItemViewUserControl)
            selectedControl.WavesPanel1.BackColor = Me.Container.BackColor
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Hides the store overlay and lets the items overlay close again.
    ''' </summary>
    Private Sub StoreViewClose_Click(sender As Object, e As EventArgs)
        StoreView.Visible = False
        ItemsView.TitleBar1.BtnClose.Enabled = True
    End Sub
    ''' <summary>
    ''' Shows the wait shadow and progress form, sizes the progress bar from
    ''' modBillFormating.totalRows, then awaits TemplateGenerate. TemplateGenerate closes both forms
    ''' whether or not the export succeeds.
    ''' </summary>
    Private Async Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Getting Data"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' Cleared before the export and then overwritten with its result.
        ExcelReturnStatus = False

        pleasewaitform.lblMsg2.Text = "Generating Excel"
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = CInt(modBillFormating.totalRows)

        ExcelReturnStatus = Await TemplateGenerate()


    End Sub

    ''' <summary>
    ''' Progress callbacks. The Progress objects are created in TemplateGenerate on the UI thread,
    ''' so these run back on that thread and can touch the form's controls directly.
    ''' </summary>
    Sub ReportProgress_PleasewaitFormPgBar(ByVal intPg As Integer)
        pleasewaitform.pgBar.Value = intPg
    End Sub

    Sub ReportMaxCount_PleasewaitFormPgBar(ByVal intPg As Integer)
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = intPg
    End Sub

    Sub ReportProgressName_PleasewaitFormPgBar(ByVal intPg As String)
        pleasewaitform.lblMsg2.Text = intPg
    End Sub

    ''' <summary>
    ''' Runs on the task started by TemplateGenerate, so every UI access goes through Me.Invoke.
    ''' Returns True once the workbook is saved and the open is attempted, or False after showing
    ''' the exception text.
    ''' </summary>
    Private Function TemplateGenerating(myProgress As IProgress(Of Integer), myProgressMaxCount As IProgress(Of Integer), MyProgressName As IProgress(Of String)) As Boolean
        Dim bResult As Boolean = False

        Try
            Me.Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.WaitCursor))

            ' The reports folder sits next to the executable. CreateDirectory does nothing if it
            ' already exists.
            Dim reportFolder As String = Path.Combine(My.Application.Info.DirectoryPath, "reports")
            Directory.CreateDirectory(reportFolder)
            ' The name carries the time to the second. For example, an export at 14:05:09 ends in
            ' _140509.xlsx, so two exports in the same second share a name.
            Dim filName As String = String.Format("LiftingReport_{0:yyyyMMdd_HHmmss}.xlsx", Now)
            Dim reportFile As New FileInfo(Path.Combine(reportFolder, filName))

            Using package As New ExcelPackage(reportFile)
                Dim ws As ExcelWorksheet = package.Workbook.Worksheets.Add("Lifting Report")
                ' Six banner rows follow, each merged across columns 1 to 9. Column headings
                ' therefore land on row 7 and data starts on row 8.
                Dim rowIndex As Integer = 1

                'write headers
                FormatHeaderRow(ws, rowIndex, 1, 9, CompanyModule.compname, Color.Navy, Color.White, True)
                rowIndex += 1
                ' Arguments fill FormatHeaderRow's fontColor then bgColor, so these banners get
                ' navy text on a white fill.
                FormatHeaderRow(ws, rowIndex, 1, 9, CompanyModule.companyadd, Color.Navy, Color.White, False)
                rowIndex += 1
                FormatHeaderRow(ws, rowIndex, 1, 9, String.Format("{0} {1}", CompanyModule.companyAdd1, CompanyModule.companyAdd2), Color.Navy, Color.White, False)
                rowIndex += 1
                FormatHeaderRow(ws, rowIndex, 1, 9, "EVSANO (Default)", Color.DarkGreen, Color.White, True)
                rowIndex += 1
                FormatHeaderRow(ws, rowIndex, 1, 9, "Lifting Report", Color.Navy, Color.White, False)
                rowIndex += 1
                FormatHeaderRow(ws, rowIndex, 1, 9, "", Color.Navy, Color.White, False)
                rowIndex += 1

                ' Nine fixed headings occupy columns 1 to 9, leaving colIndex at 9.
                Dim colIndex As Integer = 1
                ws.Cells(rowIndex, colIndex).Value = "Manufacturer"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "Category"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "Product"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "Q"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "P"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "N"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "M"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "CAN"
                colIndex += 1
                ws.Cells(rowIndex, colIndex).Value = "Total"

                Dim storeStartCol As Integer
                Using headerRange As ExcelRange = ws.Cells(rowIndex, 1, rowIndex, colIndex)
                    headerRange.Style.Font.Bold = True
                    headerRange.Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                    headerRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(22, 60, 134))
                    headerRange.Style.Font.Color.SetColor(Color.White)
                    headerRange.Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                End Using
                ' Store blocks start right after the fixed headings, at column 10.
                storeStartCol = colIndex + 1

                ' Each store adds seven headings. The styled range always runs from column 10 to
                ' the current end, so every pass recolours all earlier blocks too. With two
                ' stores, pass one colours 10..16 as (38,76,134) and pass two colours 10..23 as
                ' (45,83,134). Math.Min caps red and green at 255 once colIndex reaches 233 and
                ' 195 respectively.
                For Each storeItem In ListOfStore
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "Store Name"
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "Q"
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "P"
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "N"
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "M"
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "CAN"
                    colIndex += 1
                    ws.Cells(rowIndex, colIndex).Value = "Total"
                    Using storeRange As ExcelRange = ws.Cells(rowIndex, storeStartCol, rowIndex, colIndex)
                        storeRange.Style.Font.Bold = True
                        storeRange.Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                        storeRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(Math.Min(255, 22 + colIndex), Math.Min(255, 60 + colIndex), 134))
                        storeRange.Style.Font.Color.SetColor(Color.White)
                        storeRange.Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                    End Using
                Next
                rowIndex += 1

                ' One sheet row per item, with its manufacturer and group repeated in the first
                ' two columns.
                For Each r1 In MyLifting
                    For Each r2 In r1.GroupDetails
                        For Each r3 In r2.ItemDetails
                            Dim col As Integer = 1
                            ws.Cells(rowIndex, col).Value = r1.ManufName
                            col += 1
                            ws.Cells(rowIndex, col).Value = r2.GroupName
                            col += 1
                            ws.Cells(rowIndex, col).Value = r3.ItemName
                            ws.Cells(rowIndex, col).Style.Font.Bold = True
                            col += 1
                            ' Each size goes to its own fixed column under its Q..Total heading,
                            ' whatever order SizeWiseQty lists them in. A missing or unknown size
                            ' leaves its cell empty and moves no other value.
                            For Each r4 In r3.SizeWiseQty
                                Dim ss As String = r4.Size
                                Select Case ss
                                    Case "Q"
                                        ws.Cells(rowIndex, col).Value = r4.Qty
                                    Case "P"
                                        ws.Cells(rowIndex, col + 1).Value = r4.Qty
                                    Case "N"
                                        ws.Cells(rowIndex, col + 2).Value = r4.Qty
                                    Case "M"
                                        ws.Cells(rowIndex, col + 3).Value = r4.Qty
                                    Case "CAN"
                                        ws.Cells(rowIndex, col + 4).Value = r4.Qty
                                    Case "Total"
                                        ws.Cells(rowIndex, col + 5).Value = r4.Qty
                                End Select
                            Next
                            ' col was 4 after the product name, so this moves it to 10, matching
                            ' storeStartCol. Each store then writes its name at col and sizes at
                            ' col+1..col+6, then advances 7 in total, so the first store fills
                            ' 10..16 and the second 17..23.
                            col += 6
                            ' Stores are written in this item's StoreDetails order, not matched
                            ' against ListOfStore. An item with fewer stores leaves trailing
                            ' blocks blank, and one with more runs past the headed columns.
                            For Each r5 In r3.StoreDetails
                                ws.Cells(rowIndex, col).Value = r5.StoreName
                                ws.Cells(rowIndex, col).Style.Indent = 1
                                ws.Cells(rowIndex, col).Style.Font.Bold = True
                                col += 1

                                For Each r4 In r5.SizeWiseQty
                                    Dim ss As String = r4.Size
                                    Select Case ss
                                        Case "Q"
                                            ws.Cells(rowIndex, col).Value = r4.Qty
                                        Case "P"
                                            ws.Cells(rowIndex, col + 1).Value = r4.Qty
                                        Case "N"
                                            ws.Cells(rowIndex, col + 2).Value = r4.Qty
                                        Case "M"
                                            ws.Cells(rowIndex, col + 3).Value = r4.Qty
                                        Case "CAN"
                                            ws.Cells(rowIndex, col + 4).Value = r4.Qty
                                        Case "Total"
                                            ws.Cells(rowIndex, col + 5).Value = r4.Qty
                                    End Select
                                Next
                                col += 6
                            Next
                            rowIndex += 1
                        Next
                    Next
                Next

                ' The banner rows guarantee a non-empty used range, so Dimension is set here.
                ' Columns are auto-fitted before saving so widths are stored in the file.
                ws.Cells(ws.Dimension.Address).AutoFitColumns()
                package.Save()
                FileNamesModule.TryOpenFile(reportFile.FullName)
            End Using

            Return True
        Catch ex As Exception
            ' The message box is shown on the UI thread, and False tells TemplateGenerate to skip
            ' the focus and enable steps.
            Me.Invoke(New MethodInvoker(Sub() MsgBox(ex.ToString)))
            Return False
        Finally
            ' Runs after both the success and failure paths, restoring the cursor the try block
            ' set.
            Me.Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.Default))
        End Try

    End Function
    ''' <summary>
    ''' Builds a similar report through Excel interop into an .xls path held in ExcelFilename. It
    ''' runs on the calling thread and sets Me.Cursor directly, and it shows the workbook by making
    ''' the application visible instead of opening a file.
    ''' </summary>
    Private Function TemplateGeneratingoLD(myProgress As IProgress(Of Integer), myProgressMaxCount As IProgress(Of Integer), MyProgressName As IProgress(Of String)) As Boolean
        Dim bResult As Boolean = False
        'Open a file for export

        Dim xlApp As New Microsoft.Office.Interop.Excel.Application()
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlRowIndex As Integer = 0  'indicate current row in given iteration
        Dim xlColumnIndex As Integer = 1

        Dim filName As String
        filName = "LiftingReport_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filName & ".xls"

        Dim rangeSet As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Passed as the column to MergeCells and to SharedExport.FormatRow for each banner
            ' row, while the banner text itself goes into column 2.
            Dim fmCount As Integer = 6
            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = DirectCast(xlWorkBook.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
            xlWorkSheet.Columns("A").ColumnWidth = 10
            xlWorkSheet.Columns("B").ColumnWidth = 7
            xlRowIndex = 1
            xlColumnIndex = 1
            'write headers
            xlWorkSheet.Cells(xlRowIndex, fmCount).MergeCells = True
            xlWorkSheet.Cells(xlRowIndex, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(xlRowIndex, fmCount, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            xlRowIndex += 1
            xlWorkSheet.Cells(xlRowIndex, fmCount).MergeCells = True
            xlWorkSheet.Cells(xlRowIndex, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(xlRowIndex, fmCount, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRowIndex += 1
            xlWorkSheet.Cells(xlRowIndex, fmCount).MergeCells = True
            xlWorkSheet.Cells(xlRowIndex, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            SharedExport.FormatRow(xlRowIndex, fmCount, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRowIndex += 1
            xlWorkSheet.Cells(xlRowIndex, fmCount).MergeCells = True
            xlWorkSheet.Cells(xlRowIndex, 2).Value = "EVSANO (Default)"
            SharedExport.FormatRow(xlRowIndex, fmCount, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            xlRowIndex += 1
            xlWorkSheet.Cells(xlRowIndex, fmCount).MergeCells = True
            xlWorkSheet.Cells(xlRowIndex, 2).Value = "Lifting Report From "
            SharedExport.FormatRow(xlRowIndex, fmCount, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRowIndex, xlColumnIndex), xlWorkSheet.Cells(xlRowIndex, 1)).EntireColumn.AutoFit()
            xlColumnIndex = 0

            xlRowIndex += 1
            xlColumnIndex += 1
            xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = "Manufacturer"
            SharedExport.FormatRow(xlRowIndex, xlColumnIndex, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            xlColumnIndex += 1
            xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = "Categary"
            SharedExport.FormatRow(xlRowIndex, xlColumnIndex, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            xlColumnIndex += 1
            xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = "Product"
            SharedExport.FormatRow(xlRowIndex, xlColumnIndex, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            xlColumnIndex += 1
            xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = "Product Totals"
            SharedExport.FormatRow(xlRowIndex, xlColumnIndex, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            xlColumnIndex += 1
            xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = "Store Name"
            SharedExport.FormatRow(xlRowIndex, xlColumnIndex, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            xlRowIndex += 1
            xlColumnIndex = 0

            For Each r1 In MyLifting
                For Each r2 In r1.GroupDetails
                    For Each r3 In r2.ItemDetails
                        xlColumnIndex += 1
                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r1.ManufName
                        xlColumnIndex += 1
                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r2.GroupName
                        xlColumnIndex += 1
                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r3.ItemName
                        For Each r4 In r3.SizeWiseQty
                            Dim ss As String = r4.Size
                            Select Case ss
                                Case "Q"
                                    xlColumnIndex = 5
                                    xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                Case "P"
                                    xlColumnIndex = 6
                                    xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                Case "N"
                                    xlColumnIndex = 7
                                    xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                Case "M"
                                    xlColumnIndex = 8
                                    xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                Case "CAN"
                                    xlColumnIndex = 9
                                    xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                Case "Total"
                                    xlColumnIndex = 10
                                    xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                            End Select
                        Next
                        For Each r5 In r3.StoreDetails
                            xlColumnIndex += 1
                            xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r5.StoreName

                            For Each r4 In r5.SizeWiseQty
                                Dim ss As String = r4.Size
                                Select Case ss
                                    Case "Q"
                                        xlColumnIndex = 5
                                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                    Case "P"
                                        xlColumnIndex = 6
                                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                    Case "N"
                                        xlColumnIndex = 7
                                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                    Case "M"
                                        xlColumnIndex = 8
                                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                    Case "CAN"
                                        xlColumnIndex = 9
                                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                    Case "Total"
                                        xlColumnIndex = 10
                                        xlWorkSheet.Cells(xlRowIndex, xlColumnIndex).Value = r4.Qty
                                End Select
                            Next

                            xlRowIndex += 1
                        Next
                        xlRowIndex += 1
                        xlColumnIndex = 0
                    Next
                Next
            Next

            xlWorkBook.SaveAs(ExcelFilename)
            xlApp.Visible = True

            transactionmodule.releaseObject(xlApp)
            transactionmodule.releaseObject(xlWorkBook)
            transactionmodule.releaseObject(xlWorkSheet)
            bResult = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Clean up
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlRowIndex = 0
            xlColumnIndex = 0
            Me.Cursor = Cursors.Default
        End Try


        Return bResult
    End Function

    ''' <summary>
    ''' Merges the cells fromCol..toCol on one row, puts text in the merged range, and applies font
    ''' colour, boldness, size (10 unless given) and a solid background, centred both horizontally
    ''' and vertically.
    ''' </summary>
    Private Sub FormatHeaderRow(ws As ExcelWorksheet, row As Integer, fromCol As Integer, toCol As Integer,
                                                            text As String, fontColor As Color, bgColor As Color,
                                                            Optional isBold As Boolean = False, Optional fontSize As Single = 10)
        Dim rng = ws.Cells(row, fromCol, row, toCol)

        With rng
            .Merge = True
            .Value = text

            With .Style
                .Font.Color.SetColor(fontColor)
                .Font.Bold = isBold
                .Font.Size = fontSize
                .Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                .Fill.BackgroundColor.SetColor(bgColor)
                .HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                .VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Center
            End With

        End With
    End Sub

    ''' <summary>
    ''' Holds the last export result. The three Progress fields are recreated on every
    ''' TemplateGenerate call, so each export reports to fresh callbacks.
    ''' </summary>
    Dim ExcelReturnStatus As Boolean = True
    Dim myProgress As Progress(Of Integer)
    Dim myMaxCount As Progress(Of Integer)
    Dim MyProgressName As Progress(Of String)
    ''' <summary>
    ''' Only the interop routine sets this. The OfficeOpenXml export builds its own path locally.
    ''' </summary>
    Dim ExcelFilename As String = String.Empty

    ''' <summary>
    ''' Creates the Progress reporters on the calling thread, then runs TemplateGenerating on a
    ''' separate task and awaits it. On success it closes the wait forms and re-enables and focuses
    ''' this control. On failure it only closes the wait forms.
    ''' </summary>
    Public Async Function TemplateGenerate(Optional rpType As String = "") As Task(Of Boolean)
        myProgress = New Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar)
        myMaxCount = New Progress(Of Integer)(AddressOf ReportMaxCount_PleasewaitFormPgBar)
        MyProgressName = New Progress(Of String)(AddressOf ReportProgressName_PleasewaitFormPgBar)
        Dim bResult As Boolean = False
        'Generate the lifting report in a separate thread.
        Dim task1 As New Task(Of Boolean)(Function() TemplateGenerating(myProgress, myMaxCount, MyProgressName))
        task1.Start()
        bResult = Await task1
        If bResult Then

            pleasewaitform.Close()
            WaitShadow.Close()
            Focus()
            Me.Enabled = True
            Me.Focus()
            Return bResult
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Return False

    End Function

    ''' <summary>
    ''' Initial overlay instances. The first Load_Groups disposes and replaces GroupsView, while
    ''' Load_Items and Load_Stores simply assign new instances to ItemsView and StoreView.
    ''' </summary>
    Private GroupsView As BranchItemViewUserControl = New BranchItemViewUserControl

    Private ItemsView As BranchItemViewUserControl = New BranchItemViewUserControl

    Private StoreView As BranchItemViewUserControl = New BranchItemViewUserControl

End Class

' Drives the billing screen's touch item picker and its link to a weighing scale. Load_Items lays
' the item table out as one page of tiles, sized from the saved column count. It also builds a
' strip of page-number buttons grouped to fit the strip's width. The page, arrow, column and
' layout buttons change shared state (PageCurrent, PageCurrent_TotalPage, Setting) and then call
' Load_Items again to redraw. A tile click or an item click in the DGVButton grid adds that item
' to the bill through one fixed chain of bill updates, while the serial port methods collect scale
' text into rawData on the UI thread and show the parsed weight.
Imports WavesControlsLib.WavesControls
Imports NCalc
Imports System.IO
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Configuration
Imports System.Drawing.Text
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    Public Sub Load_Items()

        ' Walks backwards because disposing a child control also removes it from its parent's
        ' Controls collection; a forward loop would skip every other tile.
        For i As Integer = Me.MyProductList.FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
            Me.MyProductList.FlowLayoutPanel1.Controls(i).Dispose()
        Next
        Me.MyProductList.FlowLayoutPanel1.Controls.Clear()
        Dim aProduct As New ProductUC

        'Resize Control Width/Height
        Dim ProductListWidht = (Me.PanelSearch.Width - 30) / 2
        Me.MyProductList.Dock = DockStyle.Fill
        ' Tile width is the search panel width less a margin, split by the column count and
        ' truncated; for example a width of 640 with 4 columns gives 150.
        ProductListWidht = Int((Me.PanelSearch.Width - 40) / Setting.Columns)
        ' Tiles per page is the number of whole tile rows that fit, times the columns. A 500-high
        ' panel with 150-wide tiles fits Int(500 / 165) = 3 rows, so 3 × 4 = 12 tiles per page.
        ' The 1.1 must match the tile height ratio set below.
        Dim some As Double = Int(Me.MyProductList.FlowLayoutPanel1.Height / (ProductListWidht * 1.1)) * Setting.Columns
        ' For example, 30 items at 12 per page gives Ceiling(2.5) = 3 pages.
        Me.TotalPage = Math.Ceiling(itemDt.Rows.Count / some)
        ' After the item table shrinks or the column count grows, the saved page may no longer
        ' exist, so both the page and its button group go back to the first.
        If Me.PageCurrent > Me.TotalPage Then
            Me.PageCurrent = 1
            Me.PageCurrent_TotalPage = 1
        End If

        Dim start, startPage, finalsize As Double
        start = 0
        startPage = 0
        ' Only rows whose running index falls in [startPage, finalsize) become tiles; page 2 at 12
        ' per page shows rows 12 to 23.
        finalsize = some * Me.PageCurrent

        If Me.PageCurrent > 1 Then
            startPage = (some * (Me.PageCurrent - 1))
        End If

        Me.MyProductList.FlowLayoutPanel1.SuspendLayout()
        Dim Sord As String = "name,billname"
        ' Items are shown by item code when codes are entered by hand, and by name otherwise, with
        ' billname breaking ties.
        If stp_ItemCodeAutoGenerate = "N" Then
            Sord = "myitemcode,billname"
        End If

        Try
            ' An empty filter returns every row, so the page window is applied by counting rows in
            ' the loop below.
            Dim DtRow() As DataRow = itemDt.Select("", Sord)
            For Each Row As DataRow In DtRow
                If start >= startPage And start < finalsize Then
                    aProduct = New ProductUC
                    aProduct.Width = ProductListWidht
                    ' The height is 1.1 times the width, the same ratio used to count rows per
                    ' page.
                    aProduct.Height = aProduct.Width * 1.1
                    ' Appending String.Empty turns a DBNull packing value into an empty string, so
                    ' items without a Hindi name fall back to billname.
                    If stp_ItemInHindi = "Y" AndAlso Trim(Row("packing") & String.Empty).Length > 0 Then
                        aProduct.NameHind = Row("packing")
                        aProduct.LblNameHindi.Font = New Font("Arial", 14, FontStyle.Bold)
                    Else
                        aProduct.NameHind = Row("billname")
                    End If
                    aProduct.Mrp = Row("mrp")
                    aProduct.Rate = Row("ratea")
                    aProduct.Code = Row("code")
                    aProduct.ImageNameServer = Trim(Row("imgServer") & String.Empty)
                    aProduct.ImageName = Row("images") & String.Empty
                    aProduct.CodeName = Row("name")
                    ' The drag handlers are attached to each tile rather than the panel, because
                    ' the tiles cover the panel and receive the presses.
                    AddHandler aProduct.Click, AddressOf Product_Clicked

                    ' Scroll Item With Mouse
                    AddHandler aProduct.MouseDown, AddressOf FlowLayoutPanel1_MouseDown
                    AddHandler aProduct.MouseMove, AddressOf FlowLayoutPanel1_MouseMove
                    AddHandler aProduct.MouseUp, AddressOf FlowLayoutPanel1_MouseUp
                    ' END

                    Me.MyProductList.FlowLayoutPanel1.Controls.Add(aProduct)
                Else
                    ' Rows come sorted, so once the index reaches the page end no later row can
                    ' belong to this page.
                    If start = finalsize Then Exit For
                End If
                start = start + 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs even when a row fails to load, so the panel is never left with layout
            ' suspended.
            Me.MyProductList.FlowLayoutPanel1.ResumeLayout(True)
        End Try

        Me.MyProductList.Show()
        Me.MyProductList.BringToFront()
        Me.MyProductList.Visible = True
        Me.MyProductList.Focus()
        ' The tile list and the search or group grids share the same area, so the grids are hidden
        ' while tiles are shown.
        Me.DGVFind.Visible = False
        Me.DGVButton.Visible = False

        '=============== PAGENING CONTROL
        ' Page_Clicked runs inside one of these buttons' Click, so they are disposed once it returns.
        Dim oldPages(Me.MyProductList.FlowLayoutPanel2.Controls.Count - 1) As Control
        ' The old buttons are copied out first because Clear only detaches controls and does not
        ' dispose them.
        Me.MyProductList.FlowLayoutPanel2.Controls.CopyTo(oldPages, 0)
        Me.MyProductList.FlowLayoutPanel2.Controls.Clear()
        Me.BeginInvoke(New Action(Sub()
                                      For Each c As Control In oldPages
                                          c.Dispose()
                                      Next
                                  End Sub))
        ' This instance only supplies the width of one page button for the count below.
        Dim aPage As New PagingUC

        'CHECKING PAGE DATA SIZE
        Dim PageDataSize As Integer = Int((Me.MyProductList.FlowLayoutPanel2.Width) / aPage.Width)
        ' Group count is the page count divided by the group size and rounded up. For 10 pages at
        ' 7 per group, Int(1.43) = 1, and 1 × 7 < 10 lifts it to 2.
        Me.TotalPageOf_TotalPage = Int(Me.TotalPage / PageDataSize)
        If TotalPageOf_TotalPage * PageDataSize < TotalPage Then TotalPageOf_TotalPage += 1
        ' When the shown group is out of range, the code picks the group that holds the current
        ' page, for example Ceiling(9 / 7) = 2.
        If Me.PageCurrent_TotalPage > TotalPageOf_TotalPage Then Me.PageCurrent_TotalPage = Math.Ceiling(Me.PageCurrent / PageDataSize)
        Dim PageStartTEMP As Double = 1
        ' Group 2 at 7 per group covers pages 8 to 14.
        Dim PageFinalTEMP As Double = PageDataSize * PageCurrent_TotalPage
        If Me.PageCurrent_TotalPage > 1 Then
            PageStartTEMP = (PageDataSize * (PageCurrent_TotalPage - 1)) + 1
        End If

        ' When every page button fits, no paging arrows are needed. Otherwise Next shows unless
        ' this is the last group, and Prev shows unless it is the first.
        If Me.MyProductList.FlowLayoutPanel2.Width >= (Me.TotalPage * aPage.Width) Then
            Me.MyProductList.PbPrev.Visible = False
            Me.MyProductList.PbNext.Visible = False
        Else
            If PageCurrent_TotalPage < TotalPageOf_TotalPage Then Me.MyProductList.PbNext.Visible = True
            If PageCurrent_TotalPage > 1 Then Me.MyProductList.PbPrev.Visible = True
        End If

        ' The Double start is reused here as a 1-based page counter.
        For start = 1 To Me.TotalPage
            If start >= PageStartTEMP And start <= PageFinalTEMP Then
                aPage = New PagingUC
                aPage.GalsaNo1.Text = start
                ' The current page's button is shaded light green.
                If start = Me.PageCurrent Then aPage.GalsaNo1.BackColor = Color.FromArgb(144, 238, 144)
                AddHandler aPage.GalsaNo1.Click, AddressOf Page_Clicked
                Me.MyProductList.FlowLayoutPanel2.Controls.Add(aPage)

            Else
                If start = PageFinalTEMP + 1 Then Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Enter is ignored. Escape at group level returns to the barcode box, and at item level it
    ''' goes back up to the group list.
    ''' </summary>
    Private Sub DGVButton_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVButton.KeyDown
        If e.KeyCode = Keys.Enter Then
        ElseIf e.KeyCode = Keys.Escape Then
            If myGroupItemLevel = "group" Then
                Me.TxtBarcode.Focus()
                Exit Sub
            End If
            If myGroupItemLevel = "item" Then
                myGroupItemLevel = "group"
                Call Me.DGVButtons_Load_Groups()
                Me.DGVButton.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' The grid has two levels. Each row holds up to three buttons, and the hidden id1, id2 and id3
    ''' cells carry the code for button columns 0, 1 and 2. A click on a group opens its items, and
    ''' a click on an item adds it to the bill. A click in any other column leaves the previous code
    ''' in place.
    ''' </summary>
    Private Sub DGVButton_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVButton.CellClick
        If myGroupItemLevel = "group" Then
            myGroupItemLevel = "item"
            If e.ColumnIndex = 0 Then
                myGroupCode = Me.DGVButton.Rows(e.RowIndex).Cells("id1").Value
            ElseIf e.ColumnIndex = 1 Then
                myGroupCode = Me.DGVButton.Rows(e.RowIndex).Cells("id2").Value
            ElseIf e.ColumnIndex = 2 Then
                myGroupCode = Me.DGVButton.Rows(e.RowIndex).Cells("id3").Value
            End If
            Call Me.DGVButtons_Load_Items()
            Exit Sub
        End If
        If myGroupItemLevel = "item" Then
            If e.ColumnIndex = 0 Then
                myItemFindCode = Me.DGVButton.Rows(e.RowIndex).Cells("id1").Value
            ElseIf e.ColumnIndex = 1 Then
                myItemFindCode = Me.DGVButton.Rows(e.RowIndex).Cells("id2").Value
            ElseIf e.ColumnIndex = 2 Then
                myItemFindCode = Me.DGVButton.Rows(e.RowIndex).Cells("id3").Value
            End If
            ' The item is added and the bill refreshed in the same order as Product_Clicked, so a
            ' change to one chain usually belongs in the other too.
            Call Sales_updatetemplist("", 0, myItemFindCode)
            Call Bill_Calculations()
            Call UpdateDGV()
            If stp_askbatch = "N" Then
                GetWeldaLio_ItemWiseDiscount(0)
            End If
            Call Update_Netamounts()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Each wheel notch scrolls by the system's wheel line setting. Only deltas of exactly ±120 are
    ''' handled. The current cell then moves to the first visible row so that keyboard navigation
    ''' follows the scroll. Any exception, such as one from scrolling past the last row, is ignored.
    ''' </summary>
    Private Sub DGVButton_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGVButton.MouseWheel
        Try
            Dim firstDisplayedRowIndex As Integer = DGVButton.FirstDisplayedScrollingRowIndex
            Dim numberOfRowsToScroll As Integer = SystemInformation.MouseWheelScrollLines

            Select Case e.Delta
                Case -120 ' Scroll Down
                    DGVButton.FirstDisplayedScrollingRowIndex = firstDisplayedRowIndex + numberOfRowsToScroll
                Case 120 ' Scroll Up
                    DGVButton.FirstDisplayedScrollingRowIndex = Math.Max(0, firstDisplayedRowIndex - numberOfRowsToScroll)
            End Select

            DGVButton.CurrentCell = DGVButton.Rows(DGVButton.FirstDisplayedScrollingRowIndex).Cells("col1")
            DGVButton.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sender is the ProductUC that raised Click, and its Code is read late-bound. The flow adds
    ''' one unit to the temporary bill list, recalculates, redraws the bill grid, applies item-wise
    ''' discounts when batches are not asked for, and then updates net amounts.
    ''' </summary>
    Public Sub Product_Clicked(sender As Object, e As EventArgs)
        myItemFindCode = sender.Code
        Call Sales_updatetemplist("", 0, myItemFindCode)
        Call Bill_Calculations()
        Call UpdateDGV()
        If stp_askbatch = "N" Then
            GetWeldaLio_ItemWiseDiscount(0)
        End If
        Call Update_Netamounts()
    End Sub
    ''' <summary>
    ''' The column count cycles 3, 4, 5, 6, 7 and back to 3. Counts above 4 are reached only when
    ''' the panel is wide enough (over 500, 575 and 650). For example, at 4 columns on a 480-wide
    ''' panel the next click gives 3.
    ''' </summary>
    Public Sub PbColumns_Clicked(sender As Object, e As EventArgs)
        If Setting.Columns = 3 Then
            Setting.Columns = 4
        ElseIf Setting.Columns = 4 AndAlso Me.MyProductList.FlowLayoutPanel1.Width > 500 Then
            Setting.Columns = 5
        ElseIf Setting.Columns = 5 AndAlso Me.MyProductList.FlowLayoutPanel1.Width > 575 Then
            Setting.Columns = 6
        ElseIf Setting.Columns = 6 AndAlso Me.MyProductList.FlowLayoutPanel1.Width > 650 Then
            Setting.Columns = 7
        ElseIf Setting.Columns = 7 Then
            Setting.Columns = 3
        Else
            Setting.Columns = 3
        End If

        Call Load_Items()

        'Write to Json Settings
        Dim filename = My.Application.Info.DirectoryPath & "\SETTING.txt"
        If File.Exists(filename) Then
            File.Delete(filename)
        End If

        Dim sw As StreamWriter = File.CreateText(filename)
        Dim json As String
        Dim js As System.Web.Script.Serialization.JavaScriptSerializer
        js = New System.Web.Script.Serialization.JavaScriptSerializer
        json = js.Serialize(Setting)
        sw.WriteLine(json)
        sw.Flush()
        sw.Close()

    End Sub
    ''' <summary>
    ''' Toggles between the expanded layout and the collapsed layout, then saves the new
    ''' ListPosition with the rest of Setting.
    ''' </summary>
    Public Sub PbMinimized_Clicked(sender As Object, e As EventArgs)
        If Setting.ListPosition = False Then
            Call ListExpand()
            Setting.ListPosition = True
        Else
            Call ListColapse()
            Setting.ListPosition = False
        End If
        'Write to Json Settings
        Dim filename = My.Application.Info.DirectoryPath & "\SETTING.txt"
        If File.Exists(filename) Then
            File.Delete(filename)
        End If

        Dim sw As StreamWriter = File.CreateText(filename)
        Dim json As String
        Dim js As System.Web.Script.Serialization.JavaScriptSerializer
        js = New System.Web.Script.Serialization.JavaScriptSerializer
        json = js.Serialize(Setting)
        sw.WriteLine(json)
        sw.Flush()
        sw.Close()

    End Sub
    Public Sub Page_Clicked(sender As Object, e As EventArgs)
        ' Sender is the page button's label, whose text holds the page number and converts into
        ' PageCurrent.
        Me.PageCurrent = sender.Text
        Call Load_Items()
    End Sub

    ''' <summary>
    ''' This moves to the next group of page buttons, not to the next page. PageCurrent is
    ''' unchanged, so Load_Items still shows the same tiles and only redraws the button strip.
    ''' </summary>
    Public Sub PbNext_Clicked(sender As Object, e As EventArgs)
        If Me.PageCurrent_TotalPage < Me.TotalPageOf_TotalPage Then
            Me.PageCurrent_TotalPage += 1
            Me.MyProductList.PbPrev.Visible = True
            Call Load_Items()
        End If
        If Me.PageCurrent_TotalPage = Me.TotalPageOf_TotalPage Then
            Me.MyProductList.PbNext.Visible = False
        End If
    End Sub

    Public Sub PbPrev_Clicked(sender As Object, e As EventArgs)
        If Me.PageCurrent_TotalPage > 1 Then
            Me.PageCurrent_TotalPage -= 1
            Call Load_Items()
            Me.MyProductList.PbNext.Visible = True
        End If
        If Me.PageCurrent_TotalPage = 1 Then
            Me.MyProductList.PbPrev.Visible = False
        End If
    End Sub



    ''' <summary>
    ''' The mouse handlers sit on each tile, so the start point and the later move points are in
    ''' that tile's coordinates.
    ''' </summary>
    Private Sub FlowLayoutPanel1_MouseDown(sender As Object, e As MouseEventArgs)
        ' Record the initial touch point and scroll position
        If e.Button = MouseButtons.Left Then
            initialTouchPoint = e.Location
            initialScrollPosition = Me.MyProductList.FlowLayoutPanel1.AutoScrollPosition
        End If
    End Sub

    Private Sub FlowLayoutPanel1_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Dim dx As Integer = e.Location.X - initialTouchPoint.X
            Dim dy As Integer = e.Location.Y - initialTouchPoint.Y

            ' AutoScrollPosition reads back as negative offsets but is set with positive ones, so
            ' the sign is flipped. For example, a stored Y of -200 and a drag of 50 down gives
            ' 150, and the tiles follow the finger; a drag past the start stops there.
            Dim newX As Integer = -(initialScrollPosition.X + dx)
            Dim newY As Integer = -(initialScrollPosition.Y + dy)

            Me.MyProductList.FlowLayoutPanel1.AutoScrollPosition = New Point(newX, newY)
        End If
    End Sub

    Private Sub FlowLayoutPanel1_MouseUp(sender As Object, e As MouseEventArgs)
        ' Clearing the stored points keeps a later move without a fresh press from reusing a stale
        ' drag origin.
        initialTouchPoint = Point.Empty
        initialScrollPosition = Point.Empty

    End Sub
    ''' <summary>
    ''' In the expanded layout the list fills both rows while the MyKBHz keyboard takes the space of
    ''' the on-screen keypad, and the minimize icon flips to match.
    ''' </summary>
    Public Sub ListExpand()
        Me.MyKBHz.Visible = True
        Me.MyKBHz.Dock = DockStyle.Fill
        Me.PanelKeyBoard.Visible = False
        Me.TableLayoutPanel1.SetRowSpan(Me.PanelSearch, 2)
        Me.TableLayoutPanel1.SetColumnSpan(Me.MyKBHz, 2)
        Me.MyProductList.PbMinimize.Image = My.Resources.listup

    End Sub
    Public Sub ListColapse()
        Me.MyKBHz.Visible = False
        Me.PanelKeyBoard.Visible = True
        Me.TableLayoutPanel1.SetRowSpan(Me.PanelSearch, 1)
        Me.MyProductList.PbMinimize.Image = My.Resources.listdown

    End Sub
#Region "Code show in Button with Images Material"
    ''' <summary>
    ''' Each button cell is filled once with the item's reduced photo. Its value then becomes an
    ''' Image, and the early exit stops later formatting passes from loading the file again. The
    ''' lookup uses the id cell next to the button column, so column 0 reads id1. A missing file
    ''' shows "Error" text, and any lookup or load failure leaves the cell as it was.
    ''' </summary>
    Private Sub DGVButton_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DGVButton.CellFormatting
        If TypeOf DGVButton.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewButtonCell Then
            Dim b As DataGridViewButtonCell = DGVButton.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If TypeOf b.Value Is Image Then Exit Sub
            Try
                Dim DtRowItem() As DataRow = itemDt.Select("code=" & DGVButton.Rows(e.RowIndex).Cells("id" & e.ColumnIndex + 1).Value)
                For Each Row As DataRow In DtRowItem

                    Dim imagesFile As String = Row("images")
                    Dim imageName As String = MyPhotoReducedFolder & imagesFile
                    If File.Exists(imageName) Then
                        Dim Iconfile As Image
                        ' The image is copied into a new Bitmap and the loaded image is disposed,
                        ' because Image.FromFile keeps the file locked until its image is
                        ' disposed.
                        Using tmp As Image = System.Drawing.Image.FromFile(imageName)
                            Iconfile = New Bitmap(tmp)
                        End Using
                        b.Value = Iconfile
                        Exit For
                    Else
                        b.Value = "Error"
                        b.UseColumnTextForButtonValue = True
                        Exit For
                    End If

                Next
            Catch ex As Exception
            End Try

        End If
    End Sub

#End Region


    Private Sub DGV_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseDoubleClick
        Dim colIndex As Integer = e.ColumnIndex

    End Sub

    Private Sub DGV_ColumnContextMenuStripChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DGV.ColumnContextMenuStripChanged

    End Sub

    ''' <summary>
    ''' Opens the scale port at 8 data bits, no parity, one stop bit and no handshake, at the
    ''' configured rate or 9600 when none is set. DataReceived is wired only after the port has
    ''' actually opened. The inner Catch reports a failure to open, and the outer one reports bad
    ''' settings such as an unusable port name or rate text.
    ''' </summary>
    Public Sub ComPort_Enabled()
        Try
            mySerialPort = New Ports.SerialPort
            mySerialPort.PortName = MyAppComPort
            If MyAppComPortBitRate.Length > 0 Then
                mySerialPort.BaudRate = MyAppComPortBitRate
            Else
                mySerialPort.BaudRate = 9600
            End If

            mySerialPort.Parity = Ports.Parity.None
            mySerialPort.DataBits = 8
            mySerialPort.StopBits = Ports.StopBits.One
            mySerialPort.Handshake = Ports.Handshake.None
            mySerialPort.ReadTimeout = 5000
            mySerialPort.WriteTimeout = 100
            Try
                mySerialPort.Open()
                If mySerialPort.IsOpen = True Then
                    AddHandler mySerialPort.DataReceived, AddressOf SerialPort_DataReceived
                End If

            Catch ex As Exception
                MsgBox("Error opening port: " & ex.Message)
            End Try
        Catch ex As Exception
            MsgBox("Port not found" & ex.Message)
        End Try
    End Sub
    Public Sub ComPort_Closed()
        Try
            ' Remove the event handler before closing the port
            If mySerialPort.IsOpen Then
                RemoveHandler mySerialPort.DataReceived, AddressOf SerialPort_DataReceived
                mySerialPort.Close()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SerialPort_DataReceived(sender As Object, e As Ports.SerialDataReceivedEventArgs)
        ' DataReceived is raised on a secondary thread. ReadExisting drains whatever has arrived,
        ' and the append is posted to the UI thread, so rawData and the label are only touched
        ' there.
        Dim data As String = mySerialPort.ReadExisting()

        ' Call a method to update the UI (on the main thread)
        Me.BeginInvoke(New Action(Sub()
                                      rawData.Append(data)
                                      UpdateWeightDisplay()
                                  End Sub))
    End Sub

    Private Sub UpdateWeightDisplay()
        ' Update UI (example: update a label with the latest weight)
        LiveWeight.Text = Format(lIVEGetQtyFromComPort(rawData.ToString()), "0.000") & " Kg"
        ' Past 5000 characters the buffer is emptied, so the next reading starts from fresh text
        ' only.
        If rawData.Length > 5000 Then
            rawData.Clear() ' Clear the StringBuilder if it's too big
        End If
    End Sub
    Private Sub BillingForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The port is closed only when scale input is enabled by GetQtyComPort.
            If GetQtyComPort Then
                Call ComPort_Closed()
            End If

        Catch ex As Exception
        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer-created components are disposed only on an explicit dispose, and the base form
        ' is always disposed through Finally.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class

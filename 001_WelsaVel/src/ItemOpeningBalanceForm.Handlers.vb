' Drives the stock opening list once the designer has built it. Load sets the colours and hides
' every pop-up panel. The grid handlers give keyboard search, wheel scrolling and a detail panel
' for the current item. From the choice panel, Register opens a period panel whose Accept opens
' the item's ledger, and Batch Detail opens the batch form. Pop-ups appear through Shadow, and
' every way out of them (Cancel, Quit, Escape) hides the panels and re-enables and refocuses the
' grid. Print and the Excel/PDF export both build their rows with Openings_Table, so they list the
' same items in the same order.
Imports System.IO
Imports System.Drawing.Printing

''' <summary>
''' The stock opening's events that the designer wires and no code handled: its Load (colours, the
''' search field, the panels hidden), the item grid's typing, colours, wheel and detail, F4's
''' choice (Register: the period panel, Accept the item's ledger; Batch Detail: its batches), the
''' print panel (Group Wise, Balance Only, Preview/Print through Opening_BalancePrint) and the
''' list's Excel and PDF, as the stock status (StockStatusForm) does with the same controls.
''' </summary>
Partial Public Class ItemOpeningBalanceForm

    Private Sub ItemOpeningBalanceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load_Color_From_ColorMenu fills the shared Color* values first; they are copied into
        ' this form's fields, which the Enter and Leave handlers below reuse.
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.BackColor = colorMybaseBack
        fldName = IIf(uset_ItemIndex = "C", "name", "billname")
        lblSearch.Text = ""
        ' Every pop-up, the shadow and the stock entry box start hidden; Shadow shows the panels
        ' one at a time later.
        For Each p As Control In {panelChoice, panelSelectPeriod, panelPrint, PanelBarcode, panelShadow, txtStock}
            p.Visible = False
        Next
        ' The period panel defaults to the whole financial year, in the dd-MM-yyyy mask that
        ' txtDate_Leave and btnAccept_Click parse.
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
    End Sub

#Region "Grid"
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        ' The status bar shows the grid's keys only while the grid has focus; DGV_Leave clears it.
        MainMdi.ssCommand.Text = "Enter-Opening  F4-Register/Batches  Ctrl+P-Print"
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        ' Outside the grid the selection takes the form's back colour, so the current row no
        ' longer stands out.
        DGV.DefaultCellStyle.SelectionBackColor = BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
        MainMdi.ssCommand.Text = ""
    End Sub

    ''' <summary>Typing finds the item (Item_DirectSearch), Backspace takes a letter off, Ctrl+P opens the print panel.</summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim k As Integer = Asc(e.KeyChar)
        ' Asc 16 is the control character that Ctrl+P produces, so Ctrl+P opens the print panel
        ' straight from the grid.
        If k = 16 Then
            pbPrint_Click(pbPrint, EventArgs.Empty)
        ElseIf k = 8 Then
            If lblSearch.Text.Length > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lblSearch.Text.Length - 1)
        ElseIf k > 32 Or (k = 32 And lblSearch.Text.Length > 0) Then
            lblSearch.Text = UCase(lblSearch.Text & e.KeyChar)
            Item_DirectSearch()
        End If
        ' Every key is swallowed so the grid's own typing neither moves the selection nor starts
        ' an edit.
        e.Handled = True
    End Sub

    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim index As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim lines As Integer = SystemInformation.MouseWheelScrollLines
        ' Only a single notch of ±120 scrolls; other deltas leave the top row unchanged. With the
        ' top row at 10 and 3 lines per notch, it goes to 7 up or 13 down, clamped to 0 and to the
        ' last row.
        Select Case e.Delta
            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, index - lines)
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, index + lines)
        End Select
        ' The current cell follows the new top row, so the detail panel and the later pop-ups act
        ' on a visible item.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("billname")
        DGV.Focus()
    End Sub

    ''' <summary>The detail panel shows the current item's group, barcode, M.R.P., purchase rate and picture.</summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer = DGV.CurrentRow.Index
        lblCount.Text = DGV.Rows.Count
        lblGroupName.Text = DGV("grpName", i).Value & String.Empty
        lblBarcode.Text = DGV("barcode", i).Value & String.Empty
        ' Blank cells read as 0 through Val. With Setting.Deci at 2 the format is "0.00", so a
        ' stored 12.5 shows as 12.50.
        lblMRP.Text = Format(Val(DGV("mrp", i).Value & String.Empty), "0." & New String("0"c, Setting.Deci))
        lblPRate.Text = Format(Val(DGV("prate", i).Value & String.Empty), "0." & New String("0"c, Setting.Deci))
        Dim img As String = Trim(DGV("images", i).Value & String.Empty)
        ' A missing or unreadable picture falls back to nophotoicon, so a bad file never stops the
        ' row change.
        Try
            If img.Length > 0 AndAlso File.Exists(MyPhotoReducedFolder & img) Then
                Image1.Image = Image.FromFile(MyPhotoReducedFolder & img)
            Else
                Image1.Image = My.Resources.nophotoicon
            End If
        Catch ex As Exception
            Image1.Image = My.Resources.nophotoicon
        End Try
    End Sub

    ''' <summary>The picture large in PhotoViewerForm, a dialog over the list (which it hands back; the list stays enabled).</summary>
    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        ' The viewer is told which form and control to return to before it opens modally.
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub

    Private Sub txtStock_Enter(sender As Object, e As EventArgs) Handles txtStock.Enter
        txtStock.BackColor = colorMybaseSelectedBack
        txtStock.ForeColor = colorMybaseSelectedFore
        txtStock.SelectAll()
    End Sub
#End Region

#Region "Register and batches"
    Private Sub btnAll_Enter(sender As Object, e As EventArgs) Handles btnAccept.Enter, btnCancel.Enter, btnRegister.Enter, btnBatchDetail.Enter
        ' Shared by the four buttons; sender is late-bound, so any control wired here must have
        ' BackColor and ForeColor.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAll_Leave(sender As Object, e As EventArgs) Handles btnAccept.Leave, btnCancel.Leave, btnRegister.Leave, btnBatchDetail.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Black
    End Sub

    Private Sub btnChoice_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRegister.KeyDown, btnBatchDetail.KeyDown
        ' Escape on either choice button acts as Cancel.
        If e.KeyCode = Keys.Escape Then btnCancel_Click(btnCancel, EventArgs.Empty)
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        ' The choice panel gives way to the period panel, and Shadow moves the shadow under the
        ' new one.
        panelChoice.Visible = False
        Shadow("select")
        txtDateFrom.Focus()
    End Sub

    Private Sub btnBatchDetail_Click(sender As Object, e As EventArgs) Handles btnBatchDetail.Click
        panelChoice.Visible = False
        ' Batches open in a separate form, so both the choice panel and its shadow are hidden
        ' first.
        panelShadow.Visible = False
        ShowBatches()
    End Sub

    ''' <summary>The current item's batches in Batchform, where Enter on a batch (or the blank last row) asks its opening.</summary>
    Private Sub ShowBatches()
        ' The list is disabled before the batch form appears, so keys cannot reach it meanwhile.
        Enabled = False
        ShadowForm1.Close()
        ShadowForm1.Show()
        ' A current row is needed. The item's code and names and the store are handed over before
        ' ShadoAlign is called with Batchform.
        Batchform.myItemCode = DGV("code", DGV.CurrentRow.Index).Value
        Batchform.myItemCodeName = DGV("name", DGV.CurrentRow.Index).Value & String.Empty
        Batchform.myItemName = DGV("billname", DGV.CurrentRow.Index).Value & String.Empty
        Batchform.myStore = myStore
        Batchform.myStoreName = myStoreName
        Batchform.meLoadFrom = Name
        ShadowForm1.ShadoAlign(Batchform)
        Batchform.DGV.Focus()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel closes whichever of the two panels is open and re-enables the grid.
        panelChoice.Visible = False
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>The item's ledger (SingleItemLedgerForm) for the period; none found says so and comes back.</summary>
    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        ' Each ledger gets a fresh slot in newSingleItemLedgerForm. silIndex is raised first and
        ' put back when the ledger is empty, so a slot is kept only for a ledger that is shown.
        silIndex = silIndex + 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        With newSingleItemLedgerForm(silIndex)
            ' Both texts are parsed with the same dd-MM-yyyy mask that txtDate_Leave checks; a
            ' text that cannot be parsed makes ParseExact throw.
            .myFromDate = DateTime.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing)
            .myToDate = DateTime.ParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing)
            .myStore = myStore
            .myStoreName = myStoreName
            .myItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)
            .myItemName = DGV("billname", DGV.CurrentRow.Index).Value & String.Empty
            .myItemPack = Val(DGV("pack", DGV.CurrentRow.Index).Value & String.Empty)
            .myBatchSearch = ""
            .myBatch = ""
            .meLoadFrom = Me.Name
            ' Vouchers are loaded before the form is shown, so the row count below decides whether
            ' it opens at all.
            .loadVoucherOf_Single_ledgerItem()
        End With
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            ' The list stays disabled while the ledger is open.
            Me.Enabled = False
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            newSingleItemLedgerForm(silIndex).Close()
            silIndex = silIndex - 1
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>An invalid date is refused; one outside the financial year takes the year's other end year (as the stock status).</summary>
    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        ' sender is cast to MaskedTextBox, so only the two date boxes may be wired to this
        ' handler.
        Dim box As MaskedTextBox = sender
        Dim d As Date
        ' An invalid date shows the message and takes focus back, but the colours below are still
        ' reset.
        If Not Date.TryParseExact(box.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, d) Then
            MsgBox("PLEASE FEED A VALID DATE")
            box.Focus()
        ElseIf d < financialyearfrom Then
            ' Mid keeps the "dd-MM-" part and swaps the four-digit year. A date before the year's
            ' start takes the year of financialyearto, and one after its end takes the year of
            ' financialyearfrom.
            box.Text = Mid(box.Text, 1, 6) & Year(financialyearto)
        ElseIf d > financialyearto Then
            box.Text = Mid(box.Text, 1, 6) & Year(financialyearfrom)
        End If
        box.BackColor = Color.LightYellow
        box.ForeColor = Color.DarkGreen
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter walks from the from-date to the to-date and then to Accept.
            If sender Is txtDateFrom Then txtDateTo.Focus() Else btnAccept.Focus()
        End If
    End Sub
#End Region

#Region "Print"
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        ' The grid is disabled while the print panel is open; btnQuit_Click enables it again.
        DGV.Enabled = False
        Shadow("print")
        txtGroupWise.Focus()
    End Sub

    Private Sub txtPrint_Enter(sender As Object, e As EventArgs) Handles txtBalOnly.Enter, txtGroupWise.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub txtPrint_Leave(sender As Object, e As EventArgs) Handles txtBalOnly.Leave, txtGroupWise.Leave
        sender.BackColor = panelPrint.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Group Wise and Balance Only take Yes or No from a key; Enter moves on, Escape quits.</summary>
    Private Sub txtPrint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBalOnly.KeyPress, txtGroupWise.KeyPress
        Dim k As Integer = Asc(e.KeyChar)
        ' ChangeTextForAll gets the key and the allowed values "Yes,No"; the raw key never lands
        ' because Handled is set below.
        ChangeTextForAll(Me, k, CType(sender, TextBox), "Yes,No")
        If k = 13 Then
            If sender Is txtGroupWise Then txtBalOnly.Focus() Else btnView.Focus()
        ElseIf k = 27 Then
            btnQuit_Click(btnQuit, EventArgs.Empty)
        End If
        e.Handled = True
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Print_Openings("view")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Print_Openings("print")
    End Sub

    ''' <summary>
    ''' The rows Opening_BalancePrint draws: the items (those with an opening when Balance Only is
    ''' Yes), each group headed and followed by a blank line when Group Wise is Yes.
    ''' </summary>
    Private Function Openings_Table() As DataTable
        ' The columns are untyped, so they hold strings, in the same order as each Rows.Add below,
        ' with type first.
        Dim t As New DataTable
        For Each c As String In {"type", "grpname", "name", "itemname", "packing", "balance", "unit", "avbalance"}
            t.Columns.Add(c)
        Next
        ' When Balance Only is Yes, only rows whose avbalance reads non-zero through Val are kept.
        ' The query is lazy, so this filter runs when the loop walks it.
        Dim rows = DGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) txtBalOnly.Text <> "Yes" OrElse Val(r.Cells("avbalance").Value & String.Empty) <> 0)
        ' OrderBy is stable, so the items of one group keep the billname order in which the grid
        ' was filled.
        If txtGroupWise.Text = "Yes" Then rows = rows.OrderBy(Function(r) r.Cells("grpName").Value & String.Empty)
        Dim lastGroup As String = Nothing
        For Each r As DataGridViewRow In rows
            Dim grp As String = r.Cells("grpName").Value & String.Empty
            If txtGroupWise.Text = "Yes" AndAlso grp <> lastGroup Then
                ' A "groupline" row goes between groups but not before the first. Rows in groups
                ' A, A, B give group A, item, item, groupline, group B, item.
                If lastGroup IsNot Nothing Then t.Rows.Add("groupline")
                t.Rows.Add("group", grp)
                lastGroup = grp
            End If
            ' Each item row carries its group, both names, packing, the shown balance, the unit
            ' and the numeric avbalance.
            t.Rows.Add("item", grp, r.Cells("name").Value & String.Empty, r.Cells("billname").Value & String.Empty, r.Cells("packing").Value & String.Empty,
                       r.Cells("balance").Value & String.Empty, r.Cells("unit").Value & String.Empty, r.Cells("avbalance").Value & String.Empty)
        Next
        Return t
    End Function

    Private Sub Print_Openings(ByVal prn As String)
        ' The shared print fields are reset on every run, so a second preview starts again at the
        ' first row and page.
        repDt = Openings_Table()
        rowPerPage = 45
        curRow = 0
        curPage = 1
        carrDebit = 0
        ' For example, 91 rows at 45 per page give 3 pages, and an empty table still gives 1.
        totalPage = Math.Max(1, Math.Ceiling(repDt.Rows.Count / rowPerPage))
        Dim doc As New PrintDocument
        ' All the fields above are set before Opening_BalancePrint is attached and any page is
        ' drawn.
        AddHandler doc.PrintPage, AddressOf Opening_BalancePrint
        ' The print panel closes and the grid is re-enabled before the preview opens or printing
        ' starts.
        btnQuit_Click(btnQuit, EventArgs.Empty)
        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = doc
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        Else
            ' Without "view", the document prints straight to the default printer.
            doc.Print()
        End If
    End Sub

    Private Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click
        Export_Openings("excel")
    End Sub

    Private Sub pbPdf_Click(sender As Object, e As EventArgs) Handles pbPdf.Click
        Export_Openings("pdf")
    End Sub

    ''' <summary>The openings as the print lists them, into a workbook (or its PDF) under the reports folder.</summary>
    Private Sub Export_Openings(ByVal tp As String)
        exportAs = tp
        Dim t As DataTable = Openings_Table()
        Dim r As New Random
        ' A random number makes repeated exports usually get different file names. The company
        ' name passes through ReplaceSpecialCharWithBlank before it becomes part of the path.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & ReplaceSpecialCharWithBlank(compname) & "_StockOpening" & r.Next & ".xls"
        ' The PDF name shares the workbook's folder and stem and differs only in extension.
        PDFfileName = Path.ChangeExtension(ExcelFilename, ".pdf")
        Dim xlapp As New Microsoft.Office.Interop.Excel.Application
        Dim xlwb As Microsoft.Office.Interop.Excel.Workbook = xlapp.Workbooks.Add
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet = xlwb.ActiveSheet
        xlsheet.Cells(1, 1).Value = compname
        xlsheet.Cells(2, 1).Value = "Opening Balances as on " & Format(financialyearfrom, "dd-MM-yyyy")
        Dim heads As String() = {"ITEM", "PACKING", "STOCK", "UNIT"}
        For c As Integer = 0 To heads.Length - 1
            xlsheet.Cells(4, c + 1).Value = heads(c)
        Next
        ' Data starts at row 5, under the headings in row 4. row grows for every table row, so a
        ' "groupline" leaves an empty sheet row between groups.
        Dim row As Integer = 4
        For Each dr As DataRow In t.Rows
            row += 1
            ' A group row fills only column A. Item rows fill all four columns, with stock written
            ' as a number through Val.
            If dr("type") = "group" Then
                xlsheet.Cells(row, 1).Value = dr("grpname")
            ElseIf dr("type") = "item" Then
                xlsheet.Cells(row, 1).Value = dr("itemname")
                xlsheet.Cells(row, 2).Value = dr("packing")
                xlsheet.Cells(row, 3).Value = Val(dr("avbalance") & String.Empty)
                xlsheet.Cells(row, 4).Value = dr("unit")
            End If
        Next
        If tp = "pdf" Then
            ' Only pages 1 to 10 are exported, and the PDF opens afterwards; on this path the
            ' workbook itself is not saved.
            xlsheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, PDFfileName, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
        Else
            ' The workbook is saved first, and then Excel is shown so the user sees it.
            xlwb.SaveAs(ExcelFilename)
            xlapp.Visible = True
        End If
    End Sub
#End Region

End Class

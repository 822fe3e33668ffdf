' Shows a print preview of a document with zoom, page navigation, multi-page layout and printing,
' or, when the global ftp_Dmp flag is "Y", shows the rows of myViewMe in a scrolling grid instead.
' When the shared DtPrintMdis table has rows, the bills are listed in DGVBills. Selecting one
' starts BackgroundWorker1, which marshals back to the UI thread to run MyPrinting: it filters
' copies of the shared print tables for that bill and builds its document. Pressing Enter on the
' grid takes the same path in print mode. The caller must set FromForm, FromFormFocus and
' totalPage before showing the form.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Public Class PrintPreviewForm
    ''' <summary>
    ''' Re-enabled and activated on close; FromFormFocus is late bound, so any object with a Focus
    ''' method can receive focus afterwards.
    ''' </summary>
    Public FromForm As Form
    Public FromFormFocus As Object
    ''' <summary>
    ''' Page count used for the page label, the enabled state of the navigation buttons and the
    ''' print dialog's page range.
    ''' </summary>
    Public totalPage As Integer
    Public printerType As String
    Public myEmailTo As String
    Public myEMailCC As String
    Public myEmailSubject As String
    ''' <summary>
    ''' Full path of the PDF file produced by btnEmail_Click.
    ''' </summary>
    Dim FileName As String


    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal ip As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Standard Win32 codes: 522 is 0x020A (WM_MOUSEWHEEL) and 277 is 0x0115 (WM_VSCROLL); the SB_
    ''' values are its scroll-bar request codes.
    ''' </summary>
    Const WM_MOUSEWHEEL As Integer = 522
    Const WM_VSCROLL As Integer = 277
    Const SB_LINEUP As Integer = 0
    Const SB_LINEDOWN As Integer = 1
    Const SB_PAGEUP As Integer = 2
    Const SB_PAGEDOWN As Integer = 3
    Const SB_ENDSCROLL As Integer = 8
    ''' <summary>
    ''' Last horizontal scroll offset of DGV, kept so DGV_SelectionChanged can restore it after the
    ''' grid moves to another row.
    ''' </summary>
    Dim hor As Double = 0
    ''' <summary>
    ''' Either "view" or "print"; BackgroundWorker1_DoWork reads it to decide whether MyPrinting
    ''' previews or prints.
    ''' </summary>
    Dim MyPrintType As String = String.Empty

    Private Sub PrintPriviewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' In dump mode the preview and toolbar are hidden and DGV fills the form; the method
        ' returns before any preview or bill setup.
        If ftp_Dmp = "Y" Then
            PrintPreviewControl1.Visible = False
            ToolStrip1.Visible = False
            DGV.Left = 0
            DGV.Top = 0
            DGV.Width = Me.Width
            DGV.Height = Me.Height
            DMP_View()
            Exit Sub
        End If
        DGV.Visible = False
        PrintPreviewControl1.AutoZoom = True
        zoomPer.Text = "Auto"
        ' StartPage is zero-based, so the label adds 1, e.g. "1 Of 3". With one page every
        ' navigation button is disabled; otherwise only First and Previous are, since the view
        ' starts on the first page.
        PrintPreviewControl1.StartPage = 0
        txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
        If totalPage = 1 Then
            btnFirstPage.Enabled = False
            btnPreviosPage.Enabled = False
            btnNextPage.Enabled = False
            btnLastPage.Enabled = False
        Else
            btnFirstPage.Enabled = False
            btnPreviosPage.Enabled = False
        End If
        If DtPrintMdis.Rows.Count > 0 Then
            ' Bills are listed by voucher, descending. Rows whose account flag is "Y" show vcn and
            ' date; the others show challan and chdate. Amount is cash plus final.
            For Each myRow As DataRow In DtPrintMdis.Select("", "voucher desc")
                DGVBills.Rows.Add()
                With DGVBills.Rows(DGVBills.Rows.Count - 1)
                    If myRow("account") = "Y" Then
                        .Cells("number").Value = myRow("vcn")
                        .Cells("edate").Value = myRow("date")
                    Else
                        .Cells("number").Value = myRow("challan")
                        .Cells("edate").Value = myRow("chdate")
                    End If
                    .Cells("Amount").Value = myRow("cash") + myRow("final")
                    .Cells("voucher").Value = myRow("voucher")
                    .Cells("unid").Value = myRow("unid")
                End With
            Next
            MyPrintType = "view"
            ' Called directly so the preview for the current bill is built during load, before the
            ' user picks a row.
            DGVBills_SelectionChanged(DGVBills, New System.EventArgs)
        End If
    End Sub
#Region "Zoom Control"
    ''' <summary>
    ''' Auto zoom is not saved as a user setting, unlike the fixed zoom levels below.
    ''' </summary>
    Private Sub AutoZoom_Click(sender As Object, e As EventArgs) Handles AutoZoom.Click
        PrintPreviewControl1.AutoZoom = True
        zoomPer.Text = "Auto"
    End Sub

    ''' <summary>
    ''' Each fixed zoom sets the control, the label and a three-digit code saved through
    ''' UpdateUserSetting and uset_PrintPageZoom, e.g. 0.25 becomes "025" and 1.5 becomes "150".
    ''' </summary>
    Private Sub zoom25_Click(sender As Object, e As EventArgs) Handles zoom25.Click
        PrintPreviewControl1.Zoom = 0.25
        zoomPer.Text = "25 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "025")
        uset_PrintPageZoom = "025"
    End Sub

    Private Sub zoom50_Click(sender As Object, e As EventArgs) Handles zoom50.Click
        PrintPreviewControl1.Zoom = 0.5
        zoomPer.Text = "50 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "050")
        uset_PrintPageZoom = "050"
    End Sub

    Private Sub zoom75_Click(sender As Object, e As EventArgs) Handles zoom75.Click
        PrintPreviewControl1.Zoom = 0.75
        zoomPer.Text = "75 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "075")
        uset_PrintPageZoom = "075"
    End Sub

    Private Sub zoom100_Click(sender As Object, e As EventArgs) Handles zoom100.Click
        PrintPreviewControl1.Zoom = 1
        zoomPer.Text = "100 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "100")
        uset_PrintPageZoom = "100"
    End Sub

    Private Sub zoom150_Click(sender As Object, e As EventArgs) Handles zoom150.Click
        PrintPreviewControl1.Zoom = 1.5
        zoomPer.Text = "150 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "150")
        uset_PrintPageZoom = "150"
    End Sub

    Private Sub zoom200_Click(sender As Object, e As EventArgs) Handles zoom200.Click
        PrintPreviewControl1.Zoom = 2
        zoomPer.Text = "200 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "200")
        uset_PrintPageZoom = "200"
    End Sub

    Private Sub zoom250_Click(sender As Object, e As EventArgs) Handles zoom250.Click
        PrintPreviewControl1.Zoom = 2.5
        zoomPer.Text = "250 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "250")
        uset_PrintPageZoom = "250"
    End Sub

    Private Sub zoom300_Click(sender As Object, e As EventArgs) Handles zoom300.Click
        PrintPreviewControl1.Zoom = 3
        zoomPer.Text = "300 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "300")
        uset_PrintPageZoom = "300"
    End Sub

    Private Sub zoom350_Click(sender As Object, e As EventArgs) Handles zoom350.Click
        PrintPreviewControl1.Zoom = 3.5
        zoomPer.Text = "350 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "350")
        uset_PrintPageZoom = "350"
    End Sub

    Private Sub zoom400_Click(sender As Object, e As EventArgs) Handles zoom400.Click
        PrintPreviewControl1.Zoom = 4
        zoomPer.Text = "400 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "400")
        uset_PrintPageZoom = "400"
    End Sub

    Private Sub zoom450_Click(sender As Object, e As EventArgs) Handles zoom450.Click
        PrintPreviewControl1.Zoom = 4.5
        zoomPer.Text = "450 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "450")
        uset_PrintPageZoom = "450"
    End Sub

    Private Sub zoom500_Click(sender As Object, e As EventArgs) Handles zoom500.Click
        PrintPreviewControl1.Zoom = 5.0
        zoomPer.Text = "500 %"
        UpdateUserSetting(currentuserId, "mf1", 16, 3, "500")
        uset_PrintPageZoom = "500"
    End Sub
#End Region

    ''' <summary>
    ''' Returns control to the calling form and clears the global tables that MyPrinting fills, so a
    ''' later preview starts without them.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        FromForm.Enabled = True
        FromForm.Activate()
        FromFormFocus.Focus()
        printDtBdis = Nothing
        printDtMdis = Nothing
        Me.Close()
    End Sub

#Region "Next Previos Page Control"
    ''' <summary>
    ''' Exceptions in the navigation handlers are swallowed, so a failed page change leaves the
    ''' label and buttons as they were.
    ''' </summary>
    Private Sub btnFirstPage_Click(sender As Object, e As EventArgs) Handles btnFirstPage.Click
        Try
            PrintPreviewControl1.StartPage = 0
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            btnPreviosPage.Enabled = False
            btnFirstPage.Enabled = False
            btnNextPage.Enabled = True
            btnLastPage.Enabled = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnPreviosPage_Click(sender As Object, e As EventArgs) Handles btnPreviosPage.Click
        Try
            ' Late-bound check so the handler does nothing when it is invoked while the button is
            ' disabled.
            If sender.enabled = True Then
                If PrintPreviewControl1.StartPage > 0 Then
                    PrintPreviewControl1.StartPage = Val(PrintPreviewControl1.StartPage) - 1
                    txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
                    If Val(PrintPreviewControl1.StartPage) = 0 Then
                        btnPreviosPage.Enabled = False
                        btnFirstPage.Enabled = False
                    End If
                    btnNextPage.Enabled = True
                    btnLastPage.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' No upper bound is checked here; the handler depends on Next being disabled on the last page.
    ''' With totalPage 3, moving from StartPage 1 to 2 shows "3 Of 3" and disables Next and Last.
    ''' </summary>
    Private Sub btnNextPage_Click(sender As Object, e As EventArgs) Handles btnNextPage.Click
        Try
            PrintPreviewControl1.StartPage = Val(PrintPreviewControl1.StartPage) + 1
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                btnNextPage.Enabled = False
                btnLastPage.Enabled = False
            End If
            btnPreviosPage.Enabled = True
            btnFirstPage.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLastPage_Click(sender As Object, e As EventArgs) Handles btnLastPage.Click
        Try
            ' The last page's zero-based index is totalPage - 1.
            PrintPreviewControl1.StartPage = totalPage - 1
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                btnNextPage.Enabled = False
                btnLastPage.Enabled = False
            End If
            btnPreviosPage.Enabled = True
            btnFirstPage.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Columns sets how many pages the preview shows side by side.
    ''' </summary>
    Private Sub btnPagesOne_Click(sender As Object, e As EventArgs) Handles btnPagesOne.Click
        PrintPreviewControl1.Columns = 1
    End Sub

    Private Sub btnPagesTwo_Click(sender As Object, e As EventArgs) Handles btnPagesTwo.Click
        PrintPreviewControl1.Columns = 2
    End Sub

    Private Sub btnPagesThree_Click(sender As Object, e As EventArgs) Handles btnPagesThree.Click
        PrintPreviewControl1.Columns = 3
    End Sub

#End Region

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim printerDialog As New PrintDialog
        printerDialog.AllowSomePages = True
        printerDialog.PrinterSettings.MinimumPage = 1
        ' The page range runs from 1 to totalPage, with 0 clamped to 1 so the maximum never falls
        ' below the minimum.
        printerDialog.PrinterSettings.MaximumPage = IIf(totalPage = 0, 1, totalPage)
        printerDialog.PrinterSettings.FromPage = 1
        printerDialog.PrinterSettings.ToPage = IIf(totalPage = 0, 1, totalPage)
        ' Copies the preview's orientation so the dialog's defaults match what is on screen.
        printerDialog.PrinterSettings.DefaultPageSettings.Landscape = PrintPreviewControl1.Document.DefaultPageSettings.Landscape
        If printerDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The dialog's settings, including any page range, replace the document's settings
            ' before printing.
            PrintPreviewControl1.Document.PrinterSettings = printerDialog.PrinterSettings
            PrintPreviewControl1.Document.Print()
        End If
    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs)
        ' If no PDF printer is remembered yet, the user picks one. Its name is stored in
        ' slipno.misc17 (srno 2) and in stp_PrintToPDF, so later calls skip this prompt.
        If stp_PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" + vbNewLine + "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim MyDialog As New PrintDialog
            MyDialog.AllowSomePages = False
            If MyDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                cn.Open()
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "update slipno set misc17=? where srno=2"
                cmd.Parameters.AddWithValue("@a", MyDialog.PrinterSettings.PrinterName)
                cmd.ExecuteNonQuery()
                stp_PrintToPDF = MyDialog.PrinterSettings.PrinterName
            End If
        End If

        Dim r As New Random
        ' Built as MyPath\EXPORTs\ plus the company name and a random non-negative number. A
        ' company "A & B" becomes "A_&_B", then "A__B", before ReplaceSpecialChar runs.
        FileName = MyPath + "\EXPORTs\" + ReplaceSpecialChar(Replace(Replace(compname, " ", "_"), "&", "")) & "_" & r.Next() & ".pdf"


        PrintPreviewControl1.Document.DocumentName = FileName
        PrintPreviewControl1.Document.PrinterSettings.PrinterName = stp_PrintToPDF
        ' With PrintToFile set, the output goes to PrintFileName instead of to a device.
        PrintPreviewControl1.Document.PrinterSettings.PrintToFile = True
        PrintPreviewControl1.Document.PrinterSettings.PrintFileName = FileName
        PrintPreviewControl1.Document.Print()
        ' After printing, every running process named xpsrchvw is ended, then Email_send runs.
        Dim chprocess() As Process = Process.GetProcesses
        For Each cproc As Process In chprocess
            If cproc.ProcessName = "xpsrchvw" Then
                cproc.Kill()
            End If
        Next
        Email_send()
    End Sub
    ''' <summary>
    ''' Expects myViewMe to supply "sno" and "field" columns. The 50000-pixel field column keeps
    ''' each line in one cell, navigated with horizontal scrolling only. Alternate rows use white
    ''' minus 10 on each channel, i.e. (245, 245, 245).
    ''' </summary>
    Public Sub DMP_View()
        DGV.DataSource = myViewMe
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
        DGV.RowTemplate.Height = 30
        DGV.Columns("sno").Visible = False
        DGV.Columns("field").Visible = True
        DGV.Columns("field").Width = 50000
        DGV.ScrollBars = ScrollBars.Horizontal
    End Sub

    ''' <summary>
    ''' Escape closes like the Close button. The arrow keys move the view 10 pixels, and Left only
    ''' acts from an offset of 10 or more, so the offset never goes negative. hor records the new
    ''' offset.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Right Then
            hor = DGV.HorizontalScrollingOffset + 10
            DGV.HorizontalScrollingOffset = hor
        ElseIf e.KeyCode = Keys.Left And DGV.HorizontalScrollingOffset >= 10 Then
            hor = DGV.HorizontalScrollingOffset - 10
            DGV.HorizontalScrollingOffset = hor
        End If
    End Sub

    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        Dim currentIndex As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines
        ' Runs only when some rows are hidden. One wheel notch (±120) moves the first visible row
        ' by the system's scroll-line setting, clamped at 0 going up. Other delta values are
        ' ignored.
        If DGV.DisplayedRowCount(True) < DGV.Rows.Count Then
            Select Case e.Delta
                Case -120
                    DGV.FirstDisplayedScrollingRowIndex = currentIndex + scrollLines
                Case 120
                    DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, currentIndex - scrollLines)
            End Select
            ' Moves the current cell to the new top row, then restores the saved horizontal offset
            ' that the selection change would otherwise reset.
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("field")
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
        End If
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        DGV.HorizontalScrollingOffset = hor
    End Sub
    ''' <summary>
    ''' Replaces unset recipients and subject with empty strings; when there is no To address but
    ''' there is a CC, the CC address becomes the To address.
    ''' </summary>
    Private Sub Email_send()
        Me.Focus()
        If myEmailTo Is Nothing Then
            myEmailTo = String.Empty
        End If
        If myEMailCC Is Nothing Then
            myEMailCC = String.Empty
        End If
        If myEmailSubject Is Nothing Then
            myEmailSubject = String.Empty
        End If
        If myEmailTo.Length = 0 And myEMailCC.Length > 0 Then
            myEmailTo = myEMailCC
            myEMailCC = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Runs on every close path and always re-enables BillingForm and focuses its barcode box,
    ''' separately from FromForm.
    ''' </summary>
    Private Sub PrintPreviewForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        BillingForm.Enabled = True
        BillingForm.TxtBarcode.Focus()
    End Sub

    Private Sub DGVBills_SelectionChanged(sender As Object, e As EventArgs) Handles DGVBills.SelectionChanged
        If DGVBills.Rows.Count > 0 Then
            ' Appending "" turns a Nothing cell into "", which Val reads as 0, so rows without a
            ' positive voucher start no work. The form stays disabled behind the progress panel
            ' until RunWorkerCompleted.
            If Val(DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("voucher").Value & "") > 0 Then
                Me.Enabled = False
                PanelProgress.Visible = True
                MyPrintType = "view"
                BackgroundWorker1.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' The mode is copied into a local before the call. Invoke runs MyPrinting on the UI thread
        ' because it touches controls, so the worker thread only waits for it.
        Dim viewPrint As String = MyPrintType
        Me.Invoke(New MethodInvoker(Sub() MyPrinting(viewPrint)))
    End Sub

    ''' <summary>
    ''' Raised on the UI thread after DoWork returns; it undoes the disabling done before
    ''' RunWorkerAsync.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        PanelProgress.Visible = False
        Me.Enabled = True
        Me.Focus()
        DGVBills.Focus()
    End Sub
    ''' <summary>
    ''' Clone copies only the schemas. Master rows matching the current bill's voucher and unid,
    ''' e.g. "voucher=105 and unid='X'", are imported, together with each one's detail rows from
    ''' DtPrintDis.
    ''' </summary>
    Public Sub MyPrinting(MyViewPrint As String)
        printDtBdis = New DataTable
        printDtBdis = DtPrintDis.Clone
        printDtMdis = New DataTable
        printDtMdis = DtPrintMdis.Clone
        For Each myRow As DataRow In DtPrintMdis.Select("voucher=" & DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("voucher").Value & " and unid='" & DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("unid").Value & "'")
            printDtMdis.ImportRow(myRow)
            For Each myDownRow As DataRow In DtPrintDis.Select("voucher=" & myRow("voucher"))
                printDtBdis.ImportRow(myDownRow)
            Next
        Next


        ' MyMdisType "S" selects print type 27 with pdftoprint False; any other value selects 17
        ' with pdftoprint True.
        PrintingModule.PrintType = IIf(MyMdisType = "S", 27, 17)

        Dim pdftoprint As Boolean = IIf(MyMdisType = "S", False, True)

        Dim printerName As String = ""
        Dim printerPath As String = ""

        ' Format setups are loaded for the chosen PrintType before format_LaserAll builds the
        ' document.
        Call load_fromat_Setups(printerName, printerPath, PrintType)
        ' In view mode the built document replaces the one shown in the preview control.
        If MyViewPrint = "view" Then
            PrintPreviewControl1.Document = format_LaserAll(PrintType, DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("number").Value, DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("voucher").Value, 1, pdftoprint, "", "")
        Else
            Dim dt As New PrintDialog
            dt.Document = format_LaserAll(PrintType, DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("number").Value, DGVBills.Rows(DGVBills.CurrentRow.Index).Cells("voucher").Value, 1, pdftoprint, "", "")
            laserPrintDocument.Print()
        End If

    End Sub

    Private Sub DGVBills_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVBills.KeyDown
        ' Enter prints the current bill through the same worker path. e.Handled is set so the grid
        ' handles Enter no further, and Escape closes the form like the Close button.
        If e.KeyCode = Keys.Enter Then
            MyPrintType = "print"
            Me.Enabled = False
            PanelProgress.Visible = True
            BackgroundWorker1.RunWorkerAsync()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            btnClose_Click(btnClose, New System.EventArgs)
        End If
    End Sub
End Class

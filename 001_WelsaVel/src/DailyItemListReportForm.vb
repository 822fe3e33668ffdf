' Builds item and item-group listings from the database through OleDb, then previews or prints
' them from a small form driven by the keyboard. Do_Report chooses one of three builders from
' meLoadAs and the report-type box. Each builder runs a query, flattens the result into the shared
' repDt table with a "tp" tag on every row, works out totalPage, and passes a new PrintDocument
' either to the preview form or to the printer. The matching PrintPage handler draws one page per
' call and uses the fields curRow and curPage to resume where the last page stopped. The counters
' totall and totalg are filled by the builder and read only in the last page's footer, so a
' builder must run before its handler.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class DailyItemListReportForm
    ''' <summary>
    ''' Chooses the report family. "items" turns on the simple and group-wise item lists, and
    ''' "group" turns on the group list. With any other value, Load sets no title and Do_Report runs
    ''' no builder.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Public mySeries As String
    ''' <summary>
    ''' This class only clears the field, so whatever fills it does so through this public field.
    ''' When it is non-empty, every query pastes it verbatim inside "in(...)", so it must already be
    ''' a comma-separated list written as SQL literals.
    ''' </summary>
    Public myGroupCodeList As String
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repLed As String
    Dim repAcGroup As String
    Dim repCity As String
    Dim repMr As String
    Dim repArea As String
    Dim repRout As String
    Dim repOperator As String
    ''' <summary>
    ''' Rebuilt by each builder and then read row by row by the matching print handler. It is the
    ''' only data the handler sees, so the handler never touches the database.
    ''' </summary>
    Dim repDt As DataTable
    Dim repDr As DataRow
    ''' <summary>
    ''' Counts every drawn slot, including group headings and separator lines in the group-wise
    ''' list. The builders use the same figure to compute totalPage.
    ''' </summary>
    Dim rowPerPage As Integer
    ''' <summary>
    ''' One-based number of the page being drawn. Each handler increments it when it asks for
    ''' another page and resets it to 1 after the last one.
    ''' </summary>
    Dim curPage As Integer
    ''' <summary>
    ''' One-based index into repDt of the first row for the next page. It is a Double but is passed
    ''' through CInt when the loop starts.
    ''' </summary>
    Dim curRow As Double
    Dim totCash As Double
    Dim totCr As Double
    Dim subCash As Double
    Dim subCr As Double
    Dim repTotal As Double
    Dim totRecord As Double
    ''' <summary>
    ''' Either "view" or "print". Do_Report passes it to the builder, and it decides whether the
    ''' document goes to the preview form or straight to the printer.
    ''' </summary>
    Dim mePrint As String
    Private totQty As Double
    ''' <summary>
    ''' Number of group headings produced by the group-wise builder. It is printed only in that
    ''' report's footer.
    ''' </summary>
    Dim totalg As Double = 0
    ''' <summary>
    ''' Number of items in the item reports, or number of groups in the group report. Each builder
    ''' resets it before counting.
    ''' </summary>
    Dim totall As Double = 0

    ''' <summary>
    ''' Makes this form an MDI child of MainMdi and shows mainform as soon as the form is
    ''' constructed.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub
    ''' <summary>
    ''' Calls unloadframe, fixes the size at 540 by 280 and centres the form across mainwidth; for
    ''' example, mainwidth 1000 gives Left = (1000 - 540) / 2 = 230. It then sets the title for the
    ''' chosen family and defaults the index box to NAME.
    ''' </summary>
    Private Sub DailyItemListReportForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '===========================================================

        unloadframe()
        Me.Width = 540
        Me.Height = 280
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50
        If meLoadAs = "items" Then
            lblTitle.Text = "ITEM LIST CONTROL"
            txtIndexOn.Text = "NAME"
        ElseIf meLoadAs = "group" Then
            lblTitle.Text = "GROUP LIST CONTROL"
            txtIndexOn.Text = "NAME"
        End If

    End Sub
    ''' <summary>
    ''' Shared by four input boxes. It shows which box has focus and sends Home so the caret starts
    ''' at the beginning of the existing text.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtReportType.Enter, txtGroup.Enter, txtDateFrom.Enter, txtIndexOn.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub
    ''' <summary>
    ''' txtDateFrom is not listed here because its own Leave handler validates the date before
    ''' restoring the same colours.
    ''' </summary>
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtReportType.Leave, txtGroup.Leave, txtIndexOn.Leave
        sender.backColor = Color.White
        sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' After trimming, "-  -" is what an empty date mask holds, and it is accepted as "no date
    ''' filter". Any other text must parse as a date. A date outside financialyearfrom to
    ''' financialyearto is handed to SwapDateIntoFinancialYear rather than rejected.
    ''' </summary>
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateFrom.Leave
        '=========================================================================
        If Trim(txtDateFrom.Text) = "-  -" Then

        ElseIf Not IsDate(txtDateFrom.Text) Then
            ' Focus goes back to the box, so the user cannot move on while the text is not a date.
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        sender.backColor = Color.White
        sender.forecolor = Color.Navy

        '=========================================================================
    End Sub
    ''' <summary>
    ''' Keyboard navigation shared by all four boxes. Enter or Down moves forward and Up moves back,
    ''' PageDown previews straight away, and Escape closes the form. txtGroup, txtReportType and
    ''' txtIndexOn also have their own KeyDown handlers, so one keystroke runs both.
    ''' </summary>
    Private Sub txtAll_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtReportType.KeyDown, txtGroup.KeyDown, txtDateFrom.KeyDown, txtIndexOn.KeyDown
        ' Enter does not tab away from a box reading "SELECTED". This lets txtGroup_KeyDown open
        ' the group picker instead of moving focus on; only txtGroup is given that choice.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And sender.Text <> "SELECTED" Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            ' Same path as clicking Preview: mePrint becomes "view" before Do_Report runs.
            Call btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Same teardown as the Cancel button: close this form and its shadow, call loadframe,
            ' then hand control back to mainform with focus on its first button.
            Me.Close()
            ReportShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' The pressed key and the choices "ALL,SELECTED" are passed to ChangeTextForAll. When Enter
    ''' lands on SELECTED, ShadowForm2 is closed and shown again, and ItemGroupListForm is told what
    ''' to load and which form called it. These settings are assigned before the picker is passed to
    ''' ShadoAlign.
    ''' </summary>
    Private Sub txtGroup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtGroup.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtGroup, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter AndAlso txtGroup.Text = "SELECTED" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)

            ItemGroupListForm.DGV.Focus()
            ' When the picker's grid has no rows there is nothing to choose. The picker is closed,
            ' this form is enabled again, and input moves on to the date box.
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only item reports can switch between the simple and group-wise layouts. For groups the box
    ''' keeps its text, and Do_Report acts on it only when it reads "SIMPLE LIST".
    ''' </summary>
    Private Sub txtReportType_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtReportType.KeyDown
        If meLoadAs = "items" Then
            ChangeTextForAll(Me, e.KeyCode, txtReportType, "SIMPLE LIST,GROUP WISE LIST")
        End If
    End Sub
    ''' <summary>
    ''' Sorting by code is offered only for items and only when Setting.Itmcode is "A", the same
    ''' setting that adds the CODE column to the printouts. Otherwise the box keeps the "NAME" set
    ''' in Load.
    ''' </summary>
    Private Sub txtIndexOn_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtIndexOn.KeyDown
        If meLoadAs = "items" And Setting.Itmcode = "A" Then
            ChangeTextForAll(Me, e.KeyCode, txtIndexOn, "NAME,CODE")
        End If
    End Sub
    ''' <summary>
    ''' Focus highlight shared by the three buttons. The Leave handler below swaps the colours back.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelReort.Enter, btnPrintReport.Enter, btnPreviewReport.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelReort.Leave, btnPrintReport.Leave, btnPreviewReport.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Sets the mode before Do_Report, because the builder reads the mode as its argument.
    ''' </summary>
    Private Sub btnPreviewReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreviewReport.Click
        mePrint = "view"
        Call Do_Report()
    End Sub
    Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintReport.Click
        mePrint = "print"
        Call Do_Report()
    End Sub

    ''' <summary>
    ''' Undoes the form's display in the same order as the Escape key, so both exits leave mainform
    ''' enabled and focused.
    ''' </summary>
    Private Sub btnCancelReort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    ''' <summary>
    ''' Runs the selected report behind a "please wait" form, then restores the input state.
    ''' </summary>
    Sub Do_Report()
        ' The form is disabled while the query and layout run. This stops keystrokes from starting
        ' a second report.
        Me.Enabled = False
        Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()
        ' If no family and report-type pair matches, no builder runs, but the wait forms are still
        ' closed and the group filter is still reset below.
        If meLoadAs = "items" Then
            If txtReportType.Text = "SIMPLE LIST" Then
                Call Report_ITEMS_SIMPLELIST(mePrint)
            ElseIf txtReportType.Text = "GROUP WISE LIST" Then
                Call Report_ITEMS_GROUPWISELIST(mePrint)
            End If
        ElseIf meLoadAs = "group" Then
            If txtReportType.Text = "SIMPLE LIST" Then
                Call Report_GROUP_SIMPLELIST(mePrint)
            End If
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        ' In view mode the form stays disabled, because the builder handed it to the preview form
        ' as FromForm. A builder that found no rows has already re-enabled it itself.
        If mePrint <> "view" Then Me.Enabled = True
        ' Every run ends with the filter back at ALL. The next report is therefore unfiltered
        ' unless groups are picked again. The document already built keeps its rows in repDt, so
        ' clearing the list does not change it.
        myGroupCodeList = String.Empty
        txtGroup.Text = "ALL"
    End Sub
    ''' <summary>
    ''' Builds the plain item list, one row per item with its serial number and group name. It then
    ''' previews or prints it according to pp.
    ''' </summary>
    Sub Report_ITEMS_SIMPLELIST(ByVal pp As String)
        Dim report_ITEMS_SIMPLELIST_Print_Doc As New  _
              System.Drawing.Printing.PrintDocument()
        Dim doc As String = ""
        '=========================================================================
        AddHandler report_ITEMS_SIMPLELIST_Print_Doc.PrintPage, AddressOf report_ITEMS_SIMPLELIST_Print

        ' Must match the n check in the print handler. Both totalPage and the page breaks are
        ' derived from it.
        rowPerPage = 45

        ' Every column is untyped, so values are stored as strings. "tp" is always "item" here;
        ' the handler draws only rows with that tag.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("name")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("parnam")
        repDt.Columns.Add("tp")

        Dim conntemp As New OleDbConnection
        conntemp.ConnectionString = connectionString
        conntemp.Open()

        Dim cmdtemp As New OleDbCommand
        cmdtemp.Connection = conntemp
        ' Joins each item to its supportall record of type GROUP through gcode, and skips items
        ' with an empty billname. sname, the group name, ends up in the "parnam" column.
        cmdtemp.CommandText = "select I.*,s.sname from ITEMS I,supportall s where i.billname<>'' and s.code=i.gcode and s.sgcode='GROUP' "
        ' The date filter is added only for a real date. OleDb parameters are positional, so this
        ' single "?" takes the one value added next.
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmdtemp.CommandText = cmdtemp.CommandText & " and i.edt>=? "
                cmdtemp.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If
        ' Narrows the list to the chosen group codes. When the list is empty, every group is
        ' included.
        If Not myGroupCodeList Is Nothing AndAlso myGroupCodeList.Length > 0 Then
            cmdtemp.CommandText = cmdtemp.CommandText & " and i.gcode in(" & myGroupCodeList & ") "
        End If
        ' NAME sorts by billname, which is printed as the item name. CODE sorts by name, which is
        ' printed under CODE. Any other text adds no ORDER BY, and rows keep the database's order.
        If txtIndexOn.Text = "NAME" Then
            cmdtemp.CommandText = cmdtemp.CommandText & " ORDER by I.billname"
        ElseIf txtIndexOn.Text = "CODE" Then
            cmdtemp.CommandText = cmdtemp.CommandText & " ORDER by I.name"
        End If

        ' The adapter fills the data set from the open connection. The connection is closed once
        ' the rows are in memory, because the handler works only from repDt.
        Dim datatemp As New OleDbDataAdapter(cmdtemp)
        Dim dstemp As New DataSet
        datatemp.Fill(dstemp, "items")
        conntemp.Close()


        Dim tmpCode As String = String.Empty
        Dim tmpSrno As Double = 0
        totalg = 0
        totall = 0
        ' Copies each result row into repDt with a running serial number starting at 1. totall
        ' ends up equal to the number of items found.
        For Each ds1 As DataRow In dstemp.Tables("items").Rows
            totall = totall + 1
            tmpSrno = tmpSrno + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = tmpSrno
            repDt.Rows(repDt.Rows.Count - 1)("billname") = ds1("billname")
            repDt.Rows(repDt.Rows.Count - 1)("name") = ds1("name")
            repDt.Rows(repDt.Rows.Count - 1)("unit") = ds1("unit")
            repDt.Rows(repDt.Rows.Count - 1)("packing") = ds1("packing")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = ds1("sname")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

        Next

        ' CLng rounds to nearest, so the correction only adds a page when rounding went down. For
        ' example, 100 rows gives CLng(2.22) = 2, and since 2 × 45 = 90 < 100, totalPage becomes
        ' 3. 68 rows gives CLng(1.51) = 2, and 90 is not below 68, so it stays 2.
        totalPage = CLng(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        totCash = 0
        totCr = 0
        ' Print the records.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            ' For preview, the preview form gets the page count, the form to return to and the box
            ' to focus. Setting Document last gives the preview control a document it then renders
            ' through the PrintPage handler.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report_ITEMS_SIMPLELIST_Print_Doc
            ElseIf pp = "print" Then

                ' Print sends the document to the default printer. It raises PrintPage once per
                ' page for as long as the handler sets HasMorePages.
                report_ITEMS_SIMPLELIST_Print_Doc.Print()
            End If
        Else
            ' With no rows, no document is shown. The form is re-enabled here, because Do_Report
            ' leaves that to the builder in view mode.
            MsgBox("No record found")

            Me.Enabled = True

            txtDateFrom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Draws one page of the simple item list. Each call prints the shared header, then up to
    ''' rowPerPage item rows starting at curRow, then either a continuation note or the final
    ''' totals.
    ''' </summary>
    Public Sub report_ITEMS_SIMPLELIST_Print(ByVal sender As Object, _
           ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        '========================
        Dim repText As String = String.Empty
        Dim repLen As Double, repYT As Double
        '========================
        Dim the_pen As Pen
        Dim point1 As Point
        Dim point2 As Point

        repText = String.Empty
        ' The page counter appears only on multi-page reports. It is right-aligned against x = 800
        ' at the top, so for a text width of 150 it starts at 50 + 750 - 150 = 650.
        If totalPage > 1 Then
            repText = "Page : " & curPage & " of " & totalPage
            Dim the_font = New Font("Courier New", 10, FontStyle.Regular)
            Dim repSize As New SizeF(e.Graphics.MeasureString(repText, the_font))
            Dim drawbrush As New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - repSize.Width)), 10)
            e.Graphics.DrawString(repText, the_font, drawbrush, point1)
        End If
        ' The header block is centred in the 750-wide band from x = 50 to 800; a 300-wide name
        ' starts at 50 + (750 - 300) / 2 = 275. The company name is at y = 30, the address lines
        ' and phone follow in 20-point steps, and then comes the title.
        repYT = 30
        Dim myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim mysize As New SizeF(e.Graphics.MeasureString(compname, myfont))
        Dim mydrawbrush As New SolidBrush(Color.Blue)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(compname, myfont, mydrawbrush, point1)

        myfont = New Font("Arial", 10, FontStyle.Regular)
        repYT = repYT + 40
        mysize = New SizeF(e.Graphics.MeasureString(companyadd, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(companyadd, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        mysize = New SizeF(e.Graphics.MeasureString(companyAdd1, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(companyAdd1, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        mysize = New SizeF(e.Graphics.MeasureString(compphon, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(compphon, myfont, mydrawbrush, point1)

        repYT = repYT + 30
        repText = "LIST OF ITEMS"
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)


        ' Every rule line runs across the full print band from x = 50 to x = 800.
        the_pen = New Pen(Color.Black, 1)
        repYT = repYT + 25
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        repYT = repYT + 10
        myfont = New Font("Courier New", 12, FontStyle.Bold)
        '==========================================================


        repText = "S.NO."
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(50, repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        ' When Setting.Itmcode is "A", the layout has separate CODE (x = 120) and ITEM NAME (x =
        ' 300) columns. Otherwise the name takes the CODE position. GROUP NAME is always at x =
        ' 650.
        If Setting.Itmcode = "A" Then
            repText = "CODE"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(120, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            repText = "ITEM NAME"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(300, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

        Else
            repText = "ITEM NAME"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(120, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        End If
        repText = "GROUP NAME"
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(650, repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        ' Stepping back 15 means the first row, which adds 18, lands 3 points below the heading
        ' rule.
        repYT = repYT - 15
        Dim myDetailfont = New Font("Arial", 12, FontStyle.Bold)
        '=======================================================
        Dim n As Integer = 0
        Dim myRowfont = New Font("Arial", 10, FontStyle.Regular)
        ' n counts the rows drawn on this page. When it reaches rowPerPage, curRow is set to the
        ' next row and the loop stops. For 100 rows, page 1 covers rows 1–45, page 2 covers 46–90
        ' and page 3 covers 91–100.
        For row As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(row - 1)
            If repDr("tp") = "item" Then
                myfont = myRowfont
                n = n + 1
                repYT = repYT + 18
                repText = repDr("sno")
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                ' The serial is right-aligned so that it ends at x = 100. A 20-wide "12" starts at
                ' 50 + (50 - 20) = 80.
                point1 = New Point(50 + (50 - mysize.Width), repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
                If Setting.Itmcode = "A" Then
                    ' Appending "" turns a DBNull field into an empty string before Mid. The code
                    ' is cut to 25 characters so it does not run into the name column at x = 300.
                    repText = Mid(repDr("name") & "", 1, 25)
                    mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                    mydrawbrush.Color = Color.Black
                    point1 = New Point(120, repYT)
                    e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

                    ' The packing text is appended after a space only when the field holds text.
                    ' The combined name is then cut to 35 characters.
                    repText = repDr("billname") & ""
                    If IsDBNull(repDr("packing")) = False AndAlso repDr("packing").ToString.Length > 0 Then
                        repText = Trim(repText) & " " & repDr("packing") & ""
                    End If
                    repText = Mid(repText, 1, 35)
                    mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                    mydrawbrush.Color = Color.Black
                    point1 = New Point(300, repYT)
                    e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
                Else
                    ' Without a CODE column the name has more room. billname is cut to 40
                    ' characters first, and 50 characters after packing is added.
                    repText = Mid(repDr("billname") & "", 1, 40)
                    If IsDBNull(repDr("packing")) = False AndAlso repDr("packing").ToString.Length > 0 Then
                        repText = Trim(repText) & " " & repDr("packing") & ""
                    End If
                    repText = Mid(repText, 1, 50)
                    mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                    mydrawbrush.Color = Color.Black
                    point1 = New Point(120, repYT)
                    e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
                End If
                repText = Mid(repDr("parnam") & "", 1, 25)
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(650, repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            End If

            If n >= rowPerPage Then
                curRow = row + 1
                Exit For
            End If

        Next row


        ' Closing rule 25 points below the last row drawn, whether or not the page is full.
        repYT = repYT + 25
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        ' Whether another page follows depends only on curPage against totalPage, not on how many
        ' rows remain. totalPage must therefore agree with the 45-per-page breaks the loop makes.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            repYT = repYT + 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            repText = "Continue on Page " & curPage
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - mysize.Width)), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        Else
            repYT = repYT + 10
            myfont = New Font("Arial", 10, FontStyle.Bold)
            ' Only on the last page: the item total comes from totall, which the builder filled.
            ' It is drawn from x = 400.
            repText = "TOTAL ITEMS : " & totall
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(400, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            repYT = repYT + 19
            point1 = New Point(50, repYT)
            point2 = New Point(800, repYT)
            e.Graphics.DrawLine(the_pen, point1, point2)

            repYT = repYT + 1
            myfont = New Font("Arial", 7, FontStyle.Regular)
            repText = "**** End of document ****"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - mysize.Width)), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            ' "D" prints today's date and "T" prints date and time. Either one is placed at x = 50
            ' on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    repText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    repText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush = New SolidBrush(Color.Black)
                point1 = New Point(50, repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
            End If

            ' Resetting after the last page means another pass over the same document, such as the
            ' preview rendering again or printing from it, starts at the first row.
            curRow = 1
            curPage = 1

            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the item list grouped by group name. A numbered heading row opens each group, the
    ''' items follow with serials restarting at 1, and a "line" row separates one group from the
    ''' next.
    ''' </summary>
    Sub Report_ITEMS_GROUPWISELIST(ByVal pp As String)
        Dim report_ITEMS_GROUPWISELIST_Print_Doc As New  _
              System.Drawing.Printing.PrintDocument()
        Dim doc As String = ""
        '=========================================================================
        AddHandler report_ITEMS_GROUPWISELIST_Print_Doc.PrintPage, AddressOf Report_ITEMS_GROUPWISELIST_PRINT

        rowPerPage = 45

        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("name")
        ' Rate and MRP are stored as preformatted strings, and tax as a short code. The handler
        ' prints these columns as they are.
        repDt.Columns.Add("packing")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("mrp")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("parnam")
        repDt.Columns.Add("tp")


        Dim conntemp As New OleDbConnection
        conntemp.ConnectionString = connectionString
        conntemp.Open()

        Dim cmdtemp As New OleDbCommand
        cmdtemp.Connection = conntemp
        cmdtemp.CommandText = "select I.*,s.sname from ITEMS I,supportall s where i.billname<>'' and s.code=i.gcode and s.sgcode='GROUP' "
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmdtemp.CommandText = cmdtemp.CommandText & " and i.edt>=? "
                cmdtemp.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If
        If Not myGroupCodeList Is Nothing AndAlso myGroupCodeList.Length > 0 Then
            cmdtemp.CommandText = cmdtemp.CommandText & " and i.gcode in(" & myGroupCodeList & ") "
        End If
        If txtIndexOn.Text = "NAME" Then
            ' Sorting by group name first keeps each group's items together. The break test below
            ' relies on this: if the same group appeared twice, it would get two headings.
            cmdtemp.CommandText = cmdtemp.CommandText & " ORDER by s.sname,i.billname"
        ElseIf txtIndexOn.Text = "CODE" Then
            cmdtemp.CommandText = cmdtemp.CommandText & " ORDER by s.sname,i.name"
        End If

        Dim datatemp As New OleDbDataAdapter(cmdtemp)
        Dim dstemp As New DataSet
        datatemp.Fill(dstemp, "items")
        conntemp.Close()


        ' tmpGroup holds the previous row's group name. tmpGsrno numbers the groups, and tmpSrno
        ' numbers the items within the current group.
        Dim tmpGroup As String = String.Empty
        Dim tmpGsrno As Double = 0
        Dim tmpSrno As Double = 0
        totalg = 0
        totall = 0
        For Each ds1 As DataRow In dstemp.Tables("items").Rows
            ' A change of group name starts a new group. For groups A with two items and B with
            ' one, repDt gets: group A (1), item 1, item 2, line, group B (2), item 1. That is six
            ' rows, with totalg = 2 and totall = 3.
            If tmpGroup <> ds1("sname") Then
                ' Only groups after the first get a separator row above them, so the list never
                ' opens with a line.
                If tmpGsrno > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If

                tmpGsrno = tmpGsrno + 1
                totalg = totalg + 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = tmpGsrno
                repDt.Rows(repDt.Rows.Count - 1)("parnam") = ds1("sname")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"
                ' Item serials restart at 1 under each new heading.
                tmpSrno = 0
            End If
            totall = totall + 1
            tmpSrno = tmpSrno + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = tmpSrno
            repDt.Rows(repDt.Rows.Count - 1)("billname") = ds1("billname")
            repDt.Rows(repDt.Rows.Count - 1)("name") = ds1("name") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("packing") = ds1("packing") & String.Empty
            ' The number of decimals comes from Setting.Deci. With Deci = 2 the pattern is "0.00",
            ' so a ratea of 12.5 is stored as "12.50". Val turns text that is not numeric into 0.
            repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(Val(ds1("ratea")), "0." & New String("0", CInt(Setting.Deci)))
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = Format(Val(ds1("mrp")), "0." & New String("0", CInt(Setting.Deci)))

            ' The tax rate is followed by a class letter and an inclusive/exclusive code. For
            ' example, saltax 5 with "Taxable" and "Exclusive S/R" gives "5 TES". Any taxc other
            ' than the two named values gives E, and any unmatched salinex gives EM.
            repDt.Rows(repDt.Rows.Count - 1)("tax") = ds1("saltax") & " " &
                      IIf(ds1("taxc") = "Taxable", "T", IIf(ds1("taxc") = "Taxpaid", "P", "E")) &
                      IIf(ds1("salinex") = "Inclusive S/R", "IS", IIf(ds1("salinex") = "Inclusive MRP", "IM", IIf(ds1("salinex") = "Exclusive S/R", "ES", "EM")))
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = ds1("sname")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
            tmpGroup = ds1("sname")

        Next

        ' The page count includes group headings and separator rows as well as items, because the
        ' handler counts each of them towards rowPerPage.
        totalPage = CLng(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        totCash = 0
        totCr = 0
        ' Print the records.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report_ITEMS_GROUPWISELIST_Print_Doc
            ElseIf pp = "print" Then

                report_ITEMS_GROUPWISELIST_Print_Doc.Print()
            End If
        Else
            MsgBox("No record found")

            Me.Enabled = True

            txtDateFrom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Draws one page of the group-wise list. The header matches the simple list, but the columns
    ''' add RATE, MRP and TAX, and the loop draws three row kinds, chosen by "tp".
    ''' </summary>
    Public Sub Report_ITEMS_GROUPWISELIST_PRINT(ByVal sender As Object, _
         ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        '========================
        Dim repText As String = String.Empty
        Dim repLen As Double, repYT As Double
        '========================
        Dim the_pen As Pen
        Dim point1 As Point
        Dim point2 As Point

        repText = String.Empty
        If totalPage > 1 Then
            repText = "Page : " & curPage & " of " & totalPage
            Dim the_font = New Font("Courier New", 10, FontStyle.Regular)
            Dim repSize As New SizeF(e.Graphics.MeasureString(repText, the_font))
            Dim drawbrush As New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - repSize.Width)), 10)
            e.Graphics.DrawString(repText, the_font, drawbrush, point1)
        End If
        repYT = 30
        Dim myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim mysize As New SizeF(e.Graphics.MeasureString(compname, myfont))
        Dim mydrawbrush As New SolidBrush(Color.Blue)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(compname, myfont, mydrawbrush, point1)

        myfont = New Font("Arial", 10, FontStyle.Regular)
        repYT = repYT + 40
        mysize = New SizeF(e.Graphics.MeasureString(companyadd, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(companyadd, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        mysize = New SizeF(e.Graphics.MeasureString(companyAdd1, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(companyAdd1, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        mysize = New SizeF(e.Graphics.MeasureString(compphon, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(compphon, myfont, mydrawbrush, point1)

        repYT = repYT + 30
        repText = "LIST OF ITEMS - GROUP WISE"
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)


        the_pen = New Pen(Color.Black, 1)
        repYT = repYT + 25
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        repYT = repYT + 10
        myfont = New Font("Courier New", 12, FontStyle.Bold)
        '==========================================================


        repText = "S.NO."
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(50, repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        If Setting.Itmcode = "A" Then
            repText = "CODE"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(120, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            repText = "ITEM NAME"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(300, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

        Else
            repText = "ITEM NAME"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(120, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        End If
        ' RATE and MRP are right-aligned inside 80-wide bands that end at x = 660 and x = 745, so
        ' the numbers line up on their last digit. TAX starts at x = 750.
        repText = "RATE"
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(580 + (80 - mysize.Width), repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        repText = "MRP"
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(665 + (80 - mysize.Width), repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        repText = "TAX"
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(750, repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        repYT = repYT - 15
        Dim myDetailfont = New Font("Arial", 12, FontStyle.Bold)
        '=======================================================
        Dim n As Integer = 0
        Dim myGroupfont = New Font("Arial", 11, FontStyle.Bold)
        Dim myItemfont = New Font("Arial", 9, FontStyle.Regular)
        For row As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(row - 1)
            ' A group heading uses 11-point bold. Its serial is right-aligned to end at x = 90,
            ' and the group name is at x = 120.
            If repDr("tp") = "group" Then
                myfont = myGroupfont
                n = n + 1
                repYT = repYT + 18
                repText = repDr("sno")
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(50 + (40 - mysize.Width), repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

                repText = Mid(repDr("parnam") & "", 1, 50)
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(120, repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            ElseIf repDr("tp") = "item" Then

                ' Item rows use 9-point regular type and the same serial alignment as the simple
                ' list, ending at x = 100.
                myfont = myItemfont
                n = n + 1
                repYT = repYT + 18
                repText = repDr("sno")
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(50 + (50 - mysize.Width), repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
                If Setting.Itmcode = "A" Then
                    repText = repDr("name") & String.Empty
                    repText = Mid(repText, 1, 25)
                    mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                    mydrawbrush.Color = Color.Black
                    point1 = New Point(120, repYT)
                    e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

                    repText = repDr("billname") & String.Empty

                    If IsDBNull(repDr("packing")) = False AndAlso repDr("packing").ToString.Length > 0 Then
                        repText = Trim(repText) & " " & repDr("packing") & ""
                    End If

                    ' With the rate columns present, the name plus packing is cut to 30 characters
                    ' in the code layout and to 40 without it.
                    repText = Mid(repText, 1, 30)
                    mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                    mydrawbrush.Color = Color.Black
                    point1 = New Point(300, repYT)
                    e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
                Else
                    repText = repDr("billname") & String.Empty
                    If IsDBNull(repDr("packing")) = False AndAlso repDr("packing").ToString.Length > 0 Then
                        repText = Trim(repText) & " " & repDr("packing") & ""
                    End If
                    repText = Mid(repText, 1, 40)
                    mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                    mydrawbrush.Color = Color.Black
                    point1 = New Point(120, repYT)
                    e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
                End If

                repText = repDr("rate") & String.Empty
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(580 + (80 - mysize.Width), repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

                repText = repDr("mrp") & String.Empty
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(665 + (80 - mysize.Width), repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

                repText = repDr("tax") & String.Empty
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush.Color = Color.Black
                point1 = New Point(750, repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
            ElseIf repDr("tp") = "line" Then
                n = n + 1
                repYT = repYT + 19
                point1 = New Point(150, repYT)
                point2 = New Point(800, repYT)
                e.Graphics.DrawLine(the_pen, point1, point2)

            End If

            ' Page breaks work as in the simple list. A group heading can therefore be the last
            ' row on a page, with its items continuing on the next.
            If n >= rowPerPage Then
                curRow = row + 1
                Exit For
            End If

        Next row


        repYT = repYT + 25
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            repYT = repYT + 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            repText = "Continue on Page " & curPage
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - mysize.Width)), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        Else
            repYT = repYT + 10
            myfont = New Font("Arial", 10, FontStyle.Bold)
            ' The last page shows the group total at the left and the item total at x = 400, both
            ' counted by the builder.
            repText = "TOTAL GROUP : " & totalg
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(50, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
            repText = "TOTAL ITEMS : " & totall
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(400, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            repYT = repYT + 19
            point1 = New Point(50, repYT)
            point2 = New Point(800, repYT)
            e.Graphics.DrawLine(the_pen, point1, point2)

            repYT = repYT + 1
            myfont = New Font("Arial", 7, FontStyle.Regular)
            repText = "**** End of document ****"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - mysize.Width)), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    repText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    repText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush = New SolidBrush(Color.Black)
                point1 = New Point(50, repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
            End If

            ' Reset at the end of the document, for the same reason as in the simple list handler.
            curRow = 1
            curPage = 1

            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the list of groups themselves from supportall, one numbered row per group. It then
    ''' previews or prints it according to pp.
    ''' </summary>
    Sub Report_GROUP_SIMPLELIST(ByVal pp As String)
        Dim report_GROUP_SIMPLELIST_Print_Doc As New  _
              System.Drawing.Printing.PrintDocument()
        Dim doc As String = ""
        '=========================================================================
        AddHandler report_GROUP_SIMPLELIST_Print_Doc.PrintPage, AddressOf report_GROUP_SIMPLELIST_Print

        rowPerPage = 45

        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        ' The column is added as "Sname" but filled as "sname". DataTable column lookup falls back
        ' to a case-insensitive match, so both names reach this column.
        repDt.Columns.Add("Sname")
        repDt.Columns.Add("tp")

        Dim conntemp As New OleDbConnection
        conntemp.ConnectionString = connectionString
        conntemp.Open()

        Dim cmdtemp As New OleDbCommand
        cmdtemp.Connection = conntemp
        ' Reads only records whose sgcode is GROUP. The date filter applies to the group record's
        ' own edt, and the code list is matched against code.
        cmdtemp.CommandText = "select * from supportall where sgcode='GROUP' "
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmdtemp.CommandText = cmdtemp.CommandText & " and edt>=? "
                cmdtemp.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If
        If Not myGroupCodeList Is Nothing AndAlso myGroupCodeList.Length > 0 Then
            cmdtemp.CommandText = cmdtemp.CommandText & " and code in(" & myGroupCodeList & ") "
        End If
        cmdtemp.CommandText = cmdtemp.CommandText & " order by sname "
        Dim datatemp As New OleDbDataAdapter(cmdtemp)
        Dim dstemp As New DataSet
        datatemp.Fill(dstemp, "group")
        conntemp.Close()


        Dim tmpGroup As String = String.Empty
        Dim tmpGsrno As Double = 0

        totalg = 0
        totall = 0
        ' Every group gets tag "group" and a running serial. Here totall counts groups, not items.
        For Each ds1 As DataRow In dstemp.Tables("group").Rows
            totall = totall + 1
            tmpGsrno = tmpGsrno + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = tmpGsrno
            repDt.Rows(repDt.Rows.Count - 1)("sname") = ds1("sname")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"

        Next

        ' Page count computed the same way as in the item builders: round, then add a page if
        ' rounding went down.
        totalPage = CLng(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        totCash = 0
        totCr = 0
        ' Print the records.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report_GROUP_SIMPLELIST_Print_Doc
            ElseIf pp = "print" Then

                report_GROUP_SIMPLELIST_Print_Doc.Print()
            End If
        Else
            MsgBox("No record found")

            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Draws one page of the group list. There is only one row kind, with the serial right-aligned
    ''' to end at x = 90 and the name, cut to 50 characters, at x = 120.
    ''' </summary>
    Public Sub report_GROUP_SIMPLELIST_Print(ByVal sender As Object, _
         ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        '========================
        Dim repText As String = String.Empty
        Dim repLen As Double, repYT As Double
        '========================
        Dim the_pen As Pen
        Dim point1 As Point
        Dim point2 As Point

        repText = String.Empty
        If totalPage > 1 Then
            repText = "Page : " & curPage & " of " & totalPage
            Dim the_font = New Font("Courier New", 10, FontStyle.Regular)
            Dim repSize As New SizeF(e.Graphics.MeasureString(repText, the_font))
            Dim drawbrush As New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - repSize.Width)), 10)
            e.Graphics.DrawString(repText, the_font, drawbrush, point1)
        End If
        repYT = 30
        Dim myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim mysize As New SizeF(e.Graphics.MeasureString(compname, myfont))
        Dim mydrawbrush As New SolidBrush(Color.Blue)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(compname, myfont, mydrawbrush, point1)

        myfont = New Font("Arial", 10, FontStyle.Regular)
        repYT = repYT + 40
        mysize = New SizeF(e.Graphics.MeasureString(companyadd, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(companyadd, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        mysize = New SizeF(e.Graphics.MeasureString(companyAdd1, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(companyAdd1, myfont, mydrawbrush, point1)

        repYT = repYT + 20
        mysize = New SizeF(e.Graphics.MeasureString(compphon, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(compphon, myfont, mydrawbrush, point1)

        repYT = repYT + 30
        repText = "LIST OF GROUP"
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point((50 + (750 - mysize.Width) / 2), repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

        the_pen = New Pen(Color.Black, 1)
        repYT = repYT + 25
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        repYT = repYT + 10
        myfont = New Font("Courier New", 12, FontStyle.Bold)
        '==========================================================

        repText = "S.NO."
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(50, repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        repText = "GROUP NAME"
        mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
        mydrawbrush = New SolidBrush(Color.Black)
        point1 = New Point(120, repYT)
        e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        repYT = repYT + 20
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        repYT = repYT - 15
        Dim myDetailfont = New Font("Arial", 12, FontStyle.Bold)
        '=======================================================
        Dim n As Integer = 0
        Dim myRowfont = New Font("Arial", 11, FontStyle.Regular)
        For row As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(row - 1)
            ' Every row is drawn without checking "tp", because this builder adds only group rows.
            myfont = myRowfont
            n = n + 1
            repYT = repYT + 18
            repText = repDr("sno")
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush.Color = Color.Black
            point1 = New Point(50 + (40 - mysize.Width), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
            repText = Mid(repDr("sname") & "", 1, 50)
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush.Color = Color.Black
            point1 = New Point(120, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            If n >= rowPerPage Then
                curRow = row + 1
                Exit For
            End If

        Next row


        repYT = repYT + 25
        point1 = New Point(50, repYT)
        point2 = New Point(800, repYT)
        e.Graphics.DrawLine(the_pen, point1, point2)
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            repYT = repYT + 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            repText = "Continue on Page " & curPage
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - mysize.Width)), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
        Else
            repYT = repYT + 10
            myfont = New Font("Arial", 10, FontStyle.Bold)
            ' The label says groups and the value is totall, which the group builder counts once
            ' per group.
            repText = "TOTAL GROUP : " & totall
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point(50, repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            repYT = repYT + 19
            point1 = New Point(50, repYT)
            point2 = New Point(800, repYT)
            e.Graphics.DrawLine(the_pen, point1, point2)

            repYT = repYT + 1
            myfont = New Font("Arial", 7, FontStyle.Regular)
            repText = "**** End of document ****"
            mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
            mydrawbrush = New SolidBrush(Color.Black)
            point1 = New Point((50 + (750 - mysize.Width)), repYT)
            e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)

            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    repText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    repText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mysize = New SizeF(e.Graphics.MeasureString(repText, myfont))
                mydrawbrush = New SolidBrush(Color.Black)
                point1 = New Point(50, repYT)
                e.Graphics.DrawString(repText, myfont, mydrawbrush, point1)
            End If

            ' Reset so that the next rendering of this document starts again from the first group.
            curRow = 1
            curPage = 1

            e.HasMorePages = False
        End If
    End Sub

End Class

' Builds a list of voucher entries whose party code occurs more than once, and outputs it as an
' on-screen preview, a printed page, dot-matrix text lines, an Excel sheet or an e-mail. Each
' output button stores a mode string and calls Report, which shows a wait dialog around
' Report_MonthWise. Report_MonthWise queries the database, copies the rows into repDt, and then
' routes by mode and by the LASER or DOT MATRIX choice in txtFormatReport. The page handler
' report_MonthWisePrint and the text builder report_MonthWisePrint_DMP both walk repDt from curRow
' and track curPage, so those fields carry paging state between calls and are set to 1 before each
' run. ReportExport also reads repDt, so it only has data after Report_MonthWise has filled it.
Imports System.Drawing.Printing

Public Class WaterWorksDoubleRecForm
  ''' <summary>
  ''' Output mode passed to Report: "view", "print", "excel" or "email". Report_MonthWise compares
  ''' against these exact strings, so any other value falls through to the Excel export.
  ''' </summary>
  Public print As String = String.Empty
  Dim lenOfNo As Integer
  Dim pos As Integer
  Dim poe As Integer
  Dim noString As String = String.Empty
  Dim noStringPrint As String = String.Empty
  Dim lng As Integer
  Dim countBill As Double
  Dim countItem As Double
  Dim countQty As Double
  Dim headLength As Integer = 0
  Dim dtHead As DataTable
  Dim totcashSale As Double
  Dim totcashReturn As Double
  Dim totcashTotal As Double
  Dim totcreditSale As Double
  Dim totcreditReturn As Double
  Dim totcreditTotal As Double
  Dim repDt As DataTable      'perform whole data collection and filteration in this & print from this
  Dim curRow As Integer       'to print page by page
  Dim curPage As Integer      'current page
  Dim ExcelFilename As String
  ''' <summary>
  ''' Rows drawn per page by the graphics printout. Report_MonthWise sets it to 35, and both the
  ''' page count and the row loop in report_MonthWisePrint use it.
  ''' </summary>
  Dim RowPerPage As Double
  ''' <summary>
  ''' Their values are written to the totals row of the Excel export.
  ''' </summary>
  Dim consm, rashi, mrent, fix, out, kool, pamount, deposit, recpt, rebet, nout As Double
  Dim types As String = String.Empty

  Public Sub New()
    InitializeComponent()
    ' The form is hosted inside the application's MDI container, and mainform is shown beside it.
    Me.MdiParent = MainMdi
    mainform.Show()
  End Sub

  Private Sub WaterWorksLedgerReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The form is sized to a fixed small dialog and centred on the main window area. With
    ' mainwidth 1024, Left = (1024 - 587) / 2, about 218.
    unloadframe()
    Me.Width = 587
    Me.Height = 180
    Me.Left = (mainwidth - Me.Width) / 2
    Me.Top = (mainheight2 - Me.Height) / 2
  End Sub

  Private Sub txtFormatReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormatReport.Enter
    ' sender is typed Object, so these property sets are late-bound and need Option Strict Off;
    ' the focused box is shown white on blue.
    sender.ForeColor = Color.White
    sender.BackColor = Color.Blue

  End Sub

  Private Sub txtFormatReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormatReport.Leave
    sender.ForeColor = Color.Blue
    sender.BackColor = Color.LightCyan
  End Sub

  Private Sub txtFormatReport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatReport.KeyPress
    ' The shared helper is handed the key and the allowed choices "LASER,DOT MATRIX", which are
    ' the only format values Report_MonthWise tests for. Enter (13) then moves focus to Preview,
    ' and Esc (27) behaves like the Cancel button.
    ChangeTextForAll(Me, Asc(e.KeyChar), txtFormatReport, "LASER,DOT MATRIX")
    If Asc(e.KeyChar) = 13 Then
      Me.btnPreviewReport.Focus()
    Else
      If Asc(e.KeyChar) = 27 Then
        btnCancelReort_Click(Me.btnCancelReort, New System.EventArgs())
      End If
    End If
  End Sub

  ''' <summary>
  ''' One handler serves all five buttons, so the focus colours stay the same across them. Leave
  ''' restores white background with blue text.
  ''' </summary>
  Private Sub btnPreviewReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Enter, btnPrintReport.Enter, btnPreviewReport.Enter, btnEmail.Enter, btnCancelReort.Enter
    sender.BackColor = Color.Blue
    sender.ForeColor = Color.White
  End Sub

  Private Sub btnPreviewReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Leave, btnPrintReport.Leave, btnPreviewReport.Leave, btnEmail.Leave, btnCancelReort.Leave
    sender.BackColor = Color.White
    sender.ForeColor = Color.Blue
  End Sub

  Private Sub btnPreviewReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewReport.Click
    print = "view"
    Report(print)
  End Sub

  Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
    print = "print"
    Report(print)
  End Sub

  Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click
    print = "excel"
    Report(print)

  End Sub

  Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmail.Click

    print = "email"
    Report(print)
  End Sub

  Private Sub btnCancelReort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Click
    ' The order matters: this form and its shadow close first, then the main form is re-enabled
    ' before it is activated and given focus on its first button.
    Me.Close()
    ReportShadowForm.Close()
    mainform.Enabled = True
    loadframe()
    mainform.Activate()
    mainform.Buttons.Button0.Focus()
  End Sub

  ''' <summary>
  ''' Runs synchronously on the UI thread. The form is disabled and the wait dialog is refreshed by
  ''' hand first, because no message loop runs to repaint them while Report_MonthWise works.
  ''' </summary>
  Sub Report(ByVal pp As String)

    Me.Enabled = False
    WaitShadow.Show()
    WaitShadow.ShadoAlign(pleasewaitform)
    pleasewaitform.lblMsg1.Text = "Generating Report"
    pleasewaitform.Refresh()
    WaitShadow.Refresh()
    Me.Refresh()
    Report_MonthWise(pp)
    pleasewaitform.Close()
    WaitShadow.Close()
    Me.Enabled = True

    ' Only print and Excel return focus here; in view mode the preview form is given
    ' txtFormatReport as its FromFormFocus instead.
    If pp = "print" Or pp = "excel" Then
      Me.txtFormatReport.Focus()
    End If

  End Sub
  Sub Report_MonthWise(ByVal pp As String)
    ' A fresh PrintDocument is created for each run. Its PrintPage event is wired to
    ' report_MonthWisePrint, which draws one page per call until it clears HasMorePages.
    Dim doc As New PrintDocument         'main printer routine
    Dim statement As String = String.Empty
    AddHandler doc.PrintPage, AddressOf report_MonthWisePrint  '---- Set report call procedure
    RowPerPage = 35                     ''35 rows in one page
    ''prepare datatable to print here
    Dim myConn As New OleDb.OleDbConnection
    myConn.ConnectionString = connectionString
    myConn.Open()
    ' Selects vouchers with eno = 1 whose pcode appears on more than one voucher row, found by the
    ' GROUP BY ... HAVING Count(*)>1 subquery. ledgername is joined twice: l gives the name and
    ' code for pcode, and i gives them for pcode1.
    statement = "select l.lname,L.scode,v.credit,v.e_date,v.remark,i.lname as sname,i.scode as scd from vouchers as v,ledgername as l,ledgername as i WHERE (((v.[pcode]) In (SELECT [pcode] FROM [vouchers] As Tmp GROUP BY [pcode] HAVING Count(*)>1 ))) and l.id=v.pcode and i.id=v.pcode1 and v.eno=1 order by l.lname,l.scode,l.remark"

    Dim cmd As New OleDb.OleDbCommand()
    cmd.Connection = myConn
    cmd.CommandText = statement
    Dim adp As New OleDb.OleDbDataAdapter(cmd)
    Dim ds As New DataSet
    ' The connection is closed straight after the fill; everything afterwards works only on the
    ' in-memory DataSet and repDt.
    adp.Fill(ds, "mdis")
    myConn.Close()

    ' All repDt columns are untyped strings, so the number, date and amount are stored as text.
    ' That is why the printers and exporter can pad and measure them directly.
    repDt = New DataTable
    repDt.Columns.Add("sno")
    repDt.Columns.Add("lname")
    repDt.Columns.Add("lcode")
    repDt.Columns.Add("sname")
    repDt.Columns.Add("scode")
    repDt.Columns.Add("date")
    repDt.Columns.Add("amount")
    repDt.Columns.Add("remark")
    Dim dr As DataRow
    For i As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
      dr = ds.Tables("mdis").Rows(i)
      repDt.Rows.Add()
      With repDt.Rows(repDt.Rows.Count - 1)
        ' sno is the 1-based position in the query order, so serial numbers follow the name, code
        ' and remark sort.
        .Item("sno") = i + 1
        ' Appending String.Empty turns a DBNull field into an empty string, so later string
        ' handling never meets a null.
        .Item("lname") = dr.Item("lname") & String.Empty
        .Item("lcode") = dr.Item("scode") & String.Empty
        .Item("sname") = dr.Item("sname") & String.Empty
        .Item("scode") = dr.Item("scd") & String.Empty
        .Item("date") = Format(dr.Item("e_date"), "dd-MM-yy")
        ' Val reads leading numeric text and gives 0 for an empty or non-numeric credit. For
        ' example "250.50" becomes 250.5 and a null credit becomes 0.
        .Item("amount") = Val(dr.Item("credit") & String.Empty)
        .Item("remark") = dr.Item("remark") & String.Empty
      End With
    Next
    ''calculate total no of pages required to print all records
    totalPage = repDt.Rows.Count / RowPerPage
    ' Adds a page when the quotient stored in totalPage does not cover every row. With 70 rows, 70
    ' / 35 = 2 and 2 * 35 is not below 70, so it stays 2. With 80 rows the quotient is about 2.29,
    ' which stores as 2, and 2 * 35 < 80 makes it 3.
    If totalPage * RowPerPage < repDt.Rows.Count Then
      totalPage += 1
    End If
    ' Paging state is reset here because the page handler only resets it after drawing a last
    ' page.
    curRow = 1
    curPage = 1

    If repDt.Rows.Count > 0 Then
      If pp = "view" Then
        Me.Enabled = False
        ' For dot-matrix output, the text lines are built before the preview form is shown, and
        ' the form is told the printer type so it can display them.
        If txtFormatReport.Text = "DOT MATRIX" Then
          report_MonthWisePrint_DMP()
          PrintPriviewForm.printerType = "D.M.P."
        End If
        PrintPriviewForm.totalPage = totalPage
        PrintPriviewForm.Show()
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = Me.txtFormatReport
        ' Assigning the document to the preview control makes it render by raising PrintPage
        ' through report_MonthWisePrint.
        PrintPriviewForm.PrintPreviewControl1.Document = doc
      Else
        If pp = "print" Then
          If txtFormatReport.Text = "DOT MATRIX" Then
            report_MonthWisePrint_DMP()
            print_DMPformat()
          Else
            doc.DocumentName = "WAVES-DayWiseStatement"
            ' Print raises PrintPage repeatedly, once per page, until the handler leaves
            ' HasMorePages False.
            doc.Print()        '------- Call report procedure
          End If
        Else                      '<<<--------export to excel
          ' Every mode except view and print comes here; email opens the mailer instead.
          If pp = "email" Then
            Email_send()
          Else
            ReportExport()
          End If
        End If
      End If
    Else
      ' With no matching rows, nothing is generated in any mode and the user is sent back to the
      ' format box.
      MsgBox("No record found")
      Me.Enabled = True
      Me.txtFormatReport.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Draws one page per call: an optional page counter, then the company name, the title, the
  ''' column headings, up to RowPerPage rows starting at curRow, and finally either a continuation
  ''' note or the end marker. The printable band runs from x = 50 to x = 800, a 50 left margin plus
  ''' 750 of width.
  ''' </summary>
  Sub report_MonthWisePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    Dim printFont As Font
    Dim tpen As Pen
    Dim sBrush As SolidBrush
    Dim xp As New Point
    Dim xp2 As New Point
    Dim yp As Double
    Dim strLine As String = String.Empty
    Dim strPaint As String = String.Empty
    Dim strSize As SizeF
    '================================================================print no in right corner
    If totalPage > 1 Then
      strPaint = "Page : " & curPage & " of " & totalPage
      printFont = New Font("Courier New", 10, FontStyle.Regular)
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      ' Right-aligns text to x = 800. A string 120 wide is drawn at 50 + 630 = 680.
      xp = New Point(50 + (750 - strSize.Width), 10)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
    End If
    yp = 30
    '********** Report Header *************
    printFont = New Font("Times New Roman", 24, FontStyle.Bold)
    strSize = New SizeF(e.Graphics.MeasureString(compname, printFont))
    sBrush = New SolidBrush(Color.Blue)
    ' Centres text within the 750 band. A name 300 wide starts at 50 + 225 = 275.
    xp = New Point(50 + (750 - strSize.Width) / 2, yp)  'here 750 is print space 50 is left margin

    e.Graphics.DrawString(compname, printFont, sBrush, xp)

    printFont = New Font("Arial", 10, FontStyle.Regular)

    'Print Title
    yp = yp + 30
    strPaint = "DOUBLE RECEIPT LIST OF MONTH " & Format(financialyearfrom, "MMM-yy") & " To " & Format(financialyearto, "MMM-yy")
    printFont = New Font("Courier New", 14, FontStyle.Bold)
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(50 + (750 - strSize.Width) / 2, yp)  'here 750 is print space 50 is left margin
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
    tpen = New Pen(Color.Black, 1) ''for only underline
    ''-----------Print Line & Heading 
    yp = yp + 20
    xp = New Point(50, yp)
    xp2 = New Point(800, yp)
    e.Graphics.DrawLine(tpen, xp, xp2)
    yp = yp + 10                                                               ''
    printFont = New Font("Arial", 8, FontStyle.Bold)
    strPaint = "SNO."
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    ' SNO. is right-aligned in a 40-wide cell ending at x = 90; AMOUNT below is right-aligned in
    ' an 80-wide cell ending at x = 780.
    xp = New Point(50 + (40 - strSize.Width), yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
    strPaint = "ENTRY NO"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(100, yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)

    strPaint = "DATE"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(200, yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)

    strPaint = "CONSUMER NAME"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(280, yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
    strPaint = "CODE"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(400, yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)

    strPaint = "DEALER NAME"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(470, yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
    strPaint = "CODE"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(650, yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)

    strPaint = "AMOUNT"
    strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
    sBrush = New SolidBrush(Color.Black)
    xp = New Point(700 + (80 - strSize.Width), yp)
    e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
    ''-----------Print Line
    yp = yp + 35
    xp = New Point(50, yp)
    xp2 = New Point(800, yp)
    e.Graphics.DrawLine(tpen, xp, xp2)
    ' The vertical position steps as 30 (name), 60 (title), 80 (rule), 90 (headings), 125 (rule),
    ' and is then pulled back to 115 so the first row at +18 lands at 133. Thirty-five rows end at
    ' 115 + 35 * 18 = 745.
    yp = yp - 10
    ' Print each line of the file.
    Dim printFontsno As New Font("Arial", 12, FontStyle.Bold)
    Dim ir As Integer = 0
    ' j is 1-based, hence Rows(j - 1). ir counts only the rows drawn on this page.
    For j As Integer = curRow To repDt.Rows.Count
      Dim dr As DataRow = repDt.Rows(j - 1)
      printFont = New Font("Arial", 8, FontStyle.Regular)
      ir = ir + 1
      yp = yp + 18
      'S.NO.
      strPaint = dr.Item("sno")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(50 + (40 - strSize.Width), yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      ' A new brush and font are made for each cell and row and disposed after drawing, so GDI
      ' handles do not build up over long lists.
      sBrush.Dispose()
      'ENTRY 
      strPaint = dr.Item("remark")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(100, yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()

      'date 
      strPaint = dr.Item("date")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(200, yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()

      'name 
      strPaint = dr.Item("lname")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(280, yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()

      'code
      strPaint = dr.Item("lcode")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(400, yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()


      'dealername
      strPaint = dr.Item("sname")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(470, yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()
      'dealercode
      strPaint = dr.Item("Scode")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(650, yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()

      'amount
      strPaint = dr.Item("amount")
      strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
      sBrush = New SolidBrush(Color.Black)
      xp = New Point(700 + (80 - strSize.Width), yp)
      e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      sBrush.Dispose()
      printFont.Dispose()

      ' After 35 rows, curRow records the next row for the following PrintPage call. With 80 rows
      ' the pages hold rows 1-35, 36-70 and 71-80.
      If ir >= RowPerPage Then
        curRow = j + 1
        Exit For
      End If
    Next

    ''----------Print Line
    yp = yp + 25
      xp = New Point(50, yp)
      xp2 = New Point(800, yp)
      e.Graphics.DrawLine(tpen, xp, xp2)

      ' HasMorePages tells the print system to call this handler again. The page count is advanced
      ' here so the note reads the number of the page that follows.
      If curPage < totalPage Then
        e.HasMorePages = True
        curPage += 1
        yp = yp + 10
        printFont = New Font("Arial", 10, FontStyle.Regular)
        strPaint = "Continue on Page " & curPage
        strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
        sBrush = New SolidBrush(Color.Black)
        ' Aligned to a right edge of 800 (50 + 750), the same as the closing rule above.
        xp = New Point(50 + (750 - strSize.Width), yp)
        e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
      Else
        yp += 1
        printFont = New Font("Arial", 7, FontStyle.Regular)
        strPaint = "**** End of document ****"
        strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
        sBrush = New SolidBrush(Color.Black)
        xp = New Point(50 + (750 - strSize.Width), yp)
        e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
        '==================================================
        If Setting.PrintReportDateTime <> "N" Then
          If Setting.PrintReportDateTime = "D" Then
            strPaint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
          Else
            If Setting.PrintReportDateTime = "T" Then
              strPaint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
          End If
          strSize = New SizeF(e.Graphics.MeasureString(strPaint, printFont))
          sBrush = New SolidBrush(Color.Black)
          xp = New Point(50, yp)
          e.Graphics.DrawString(strPaint, printFont, sBrush, xp)
        End If
        ' Resetting after the last page lets the same document be printed again, for example from
        ' the preview, starting from row 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
      End If

  End Sub

  Sub report_MonthWisePrint_DMP()
    ' Builds the dot-matrix output as a table of numbered text lines in myViewMe, with SERIALNO as
    ' each line's order key. Pages hold 58 body rows within 80-column ruled lines, and it reads
    ' and advances curPage as it goes.
    myViewMe = New DataTable
    myViewMe.Columns.Add("sno")
    myViewMe.Columns.Add("field")
    SERIALNO = 0
    ' Integer division plus one. 100 rows give 100 \ 58 + 1 = 2 pages.
    totalPage = (repDt.Rows.Count \ 58) + 1
    Dim strPrint As String
    ' Centres the company name over 80 columns by padding with half the spare width. A
    ' 30-character name gets 25 spaces.
    strPrint = Space((80 - Len(compname)) / 2) & compname
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    ' The title carries a page counter after 70 spaces of padding, using the current curPage.
    strPrint = "DOUBLE RECEIPT LIST OF MONTH " & Format(financialyearfrom, "MMM") & " To " & Format(financialyearto, "MMM") & Space(70) & " Page : " & curPage & " of " & totalPage
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    strPrint = New String("=", 80)
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    strPrint = "SNO. ENTRY NO.    DATE     CONSUMER NAME    CODE  DEALER NAME    CODE   AMOUNT"
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    strPrint = New String("=", 80)
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    ''-----body
    Dim ir As Integer = 0
    For j As Integer = curRow To repDt.Rows.Count
      Dim dr As DataRow = repDt.Rows(j - 1)

      ' Mid caps each field at its column width, so the Space count never goes negative. sno is
      ' right-aligned in 4 characters; the text fields are left-aligned and padded. An
      ' 18-character name keeps its first 16 characters with no padding.
      strPrint = Space(4 - Len(Trim(Mid(dr.Item("sno"), 1, 4)))) & Trim(Mid(dr.Item("sno"), 1, 4)) & " "
      strPrint = strPrint & Trim(Mid(dr.Item("remark"), 1, 12)) & Space(12 - Len(Trim(Mid(dr.Item("remark"), 1, 12)))) & " "
      strPrint = strPrint & Trim(Mid(dr.Item("date"), 1, 8)) & Space(8 - Len(Trim(Mid(dr.Item("date"), 1, 8)))) & " "
      strPrint = strPrint & Trim(Mid(dr.Item("lname"), 1, 16)) & Space(16 - Len(Trim(Mid(dr.Item("lname"), 1, 16)))) & " "
      strPrint = strPrint & Trim(Mid(dr.Item("lcode"), 1, 5)) & Space(5 - Len(Trim(Mid(dr.Item("lcode"), 1, 5)))) & " "
      strPrint = strPrint & Trim(Mid(dr.Item("sname"), 1, 14)) & Space(14 - Len(Trim(Mid(dr.Item("sname"), 1, 14)))) & " "
      strPrint = strPrint & Trim(Mid(dr.Item("scode"), 1, 5)) & Space(5 - Len(Trim(Mid(dr.Item("scode"), 1, 5)))) & " "
      ' Widths 4, 12, 8, 16, 5, 14, 5 and 7, each followed by a space, give 79 characters, which
      ' fits the 80-column ruled lines. An amount longer than 7 characters is printed in full.
      strPrint = strPrint & Space(Math.Max(0, 7 - Len(Trim(dr.Item("amount"))))) & Trim(dr.Item("amount")) & " "


      myViewMe.Rows.Add()
      With myViewMe.Rows(myViewMe.Rows.Count - 1)
        .Item("sno") = SERIALNO
        .Item("field") = strPrint
      End With
      SERIALNO += 1

      ir = ir + 1


      ' Every 58 body rows a page-break block is inserted: a 130-wide rule, seven blank lines,
      ' then the repeated heading with the next page number.
      If ir Mod 58 = 0 Then
        ir = 0


        curPage += 1
        strPrint = New String("=", 130)
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1

        strPrint = ""
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        ' Here the company name is centred over 130 columns, not 80, so it sits further right than
        ' on the first page.
        strPrint = Space((130 - Len(compname)) / 2) & compname
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = "DOUBLE RECEIPT OF MONTH " & Format(financialyearfrom, "MMM") & " To " & Format(financialyearto, "MMM") & Space(70) & " Page : " & curPage & " of " & totalPage
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = New String("=", 80)
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = "SNO. ENTRY NO.    DATE     CONSUMER NAME    CODE  DEALER NAME    CODE   AMOUNT"
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1
        strPrint = New String("=", 80)
        myViewMe.Rows.Add()
        With myViewMe.Rows(myViewMe.Rows.Count - 1)
          .Item("sno") = SERIALNO
          .Item("field") = strPrint
        End With
        SERIALNO += 1

      End If
    Next
    '----------------- Print total
    strPrint = New String("=", 80)
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1

    strPrint = ""

    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    strPrint = ""
    myViewMe.Rows.Add()
    With myViewMe.Rows(myViewMe.Rows.Count - 1)
      .Item("sno") = SERIALNO
      .Item("field") = strPrint
    End With
    SERIALNO += 1
    Dim totalPageCheck As Long
    totalPageCheck = curPage
    totalPageCheck = totalPage

  End Sub

  ''' <summary>
  ''' Writes the list to a new Excel workbook through COM interop and shows Excel to the user
  ''' instead of saving a file. Row 1 holds the company name, row 2 the period, row 3 the headings,
  ''' then one row per repDt row from row 4, and finally a totals row.
  ''' </summary>
  Sub ReportExport()
    Dim excel As New Microsoft.Office.Interop.Excel.Application
    Dim workbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
    Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
    Dim col As Integer = 0
    Dim row As Integer = 1
    Dim filnam As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
    Dim strLine As String = String.Empty

    Try
      Me.Cursor = Cursors.WaitCursor
      workbook = excel.Workbooks.Add()
      worksheet = workbook.ActiveSheet()
      col = 1 : row = 1
      ' Excel cells are 1-based. The value goes into column 2, and the shared FormatRow helper is
      ' given column 10 and the Merge style for the title rows.
      worksheet.Cells(row, 10).MergeCells = True
      worksheet.Cells(row, 2).Value = compname
      FormatRow(row, 10, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
      row = row + 1
      worksheet.Cells(row, 10).MergeCells = True
      worksheet.Cells(row, 2).Value = "Report From " & Format(financialyearfrom, "MMM-yy") & " To " & Format(financialyearto, "MMM-yy")
      FormatRow(row, 10, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

      worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(row, 1)).EntireColumn.AutoFit()
      col = 0
      row = row + 1
      col = col + 1 : worksheet.Cells(row, col).Value = "SNO." : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "ENTRY NO" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "DATE" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "CONSUMER NAME" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "CODE" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "DEALER NAME" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "CODE" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      col = col + 1 : worksheet.Cells(row, col).Value = "AMOUNT" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
      ' Cell values come from repDt as strings, so Excel receives the formatted date and amount
      ' text rather than typed values.
      For Each dr As DataRow In repDt.Rows
        row = row + 1
        col = 0
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("sno") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("remark") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("date") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("lname") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("lcode") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("sname") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("scode") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
        col = col + 1 : worksheet.Cells(row, col).Value = dr.Item("amount") : FormatRow(row, col, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      Next
      row = row + 1
      col = 0
      ' The totals row writes the class's accumulator fields from column 2 onward, beside the
      ' TOTALS: label.
      col = col + 1 : worksheet.Cells(row, col).Value = "TOTALS:" : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = consm : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = fix : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = pamount : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = mrent : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = kool : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = deposit : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = rebet : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = rebet : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      col = col + 1 : worksheet.Cells(row, col).Value = nout : FormatRow(row, col, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
      worksheet.Columns.AutoFit()

      ' Excel is made visible before the COM references are released, so the workbook stays open
      ' in the user's Excel after this method returns.
      excel.Visible = True
      releaseObject(excel)
      releaseObject(workbook)
      releaseObject(worksheet)
    Catch ex As Exception
      MsgBox(ex.ToString)
      If workbook IsNot Nothing Then workbook.Close(False)
      excel.Quit()
      releaseObject(worksheet)
      releaseObject(workbook)
      releaseObject(excel)
    Finally
      excel = Nothing
      workbook = Nothing
      worksheet = Nothing
      col = Nothing
      row = Nothing
      Me.Cursor = Cursors.Default
    End Try
  End Sub
  ''' <summary>
  ''' Flashes the wait dialog, then opens the mailer form over a shadow and fills in the recipient,
  ''' subject, greeting and one attachment row whose note cell holds ExcelFilename. This form is
  ''' left disabled, and the mailer is told which control to focus through meFocusTo.
  ''' </summary>
  Private Sub Email_send()
    Me.Focus()
    WaitShadow.Close()
    WaitShadow.Show()
    WaitShadow.Refresh()
    WaitShadow.ShadoAlign(pleasewaitform)
    pleasewaitform.lblMsg1.Text = "Sending E-mail"
    pleasewaitform.lblMsg2.Text = "to "
    pleasewaitform.Refresh()
    pleasewaitform.Close()
    WaitShadow.Close()
    Dim subjectEmail As String = "Bill Wise Report from "
    Me.Enabled = False
    ShadowForm2.Close()
    ShadowForm2.Show()
    ' The mailer is given this form's name and its format box so it knows where to send focus when
    ' it closes.
    WavesMailerForm.meLoadFrom = Me.Name
    WavesMailerForm.meFocusTo = Me.txtFormatReport
    WavesMailerForm.txtTo.Text = ""
    WavesMailerForm.txtSubject.Text = subjectEmail
    WavesMailerForm.txtMessage.Text = "Dear Sir,"
    WavesMailerForm.DGV.Rows.Add()
    WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
    ShadowForm2.ShadoAlign(WavesMailerForm)
    WavesMailerForm.txtTo.Focus()
    WavesMailerForm.Get_email_id()
  End Sub
  ''' <summary>
  ''' Collects the distinct non-empty type values from waterBills into the types field as a comma
  ''' list, the same shape as the choice list passed to ChangeTextForAll.
  ''' </summary>
  Private Sub Get_Types()
    types = String.Empty
    Dim myConn As New OleDb.OleDbConnection
    myConn.ConnectionString = connectionString
    myConn.Open()
    Dim cmd As New OleDb.OleDbCommand()
    cmd.Connection = myConn
    cmd.CommandText = "select [type] from waterBills where [type] is not null and [type]<>''  group by [type]"
    Dim adp As New OleDb.OleDbDataAdapter(cmd)
    Dim dt As New DataTable
    adp.Fill(dt)
    myConn.Close()
    ' The list always starts with ALL and BLANK. With types A and B in the table the result is
    ' "ALL,BLANK,A,B".
    types = "ALL,BLANK"
    If dt.Rows.Count > 0 Then
      For Each dr As DataRow In dt.Rows
        types = types & "," & dr.Item("type")
      Next
    End If
  End Sub
End Class

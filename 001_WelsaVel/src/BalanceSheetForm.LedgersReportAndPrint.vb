' Prints, previews or exports the group summary shown in the form's grid. Report_Ledgers copies
' the grid rows it keeps into the shared table prnDt and works out how many pages the report
' needs. It then resets the shared paging counters and hands off to preview, direct printing, or
' the export and email routines. print_Ledgers is the PrintPage handler. Each call draws the
' company heading and column titles, then up to rowPerPage counted rows starting at curRow, and
' advances curPage and curRow so the next call continues from there. Report_Ledgers must run
' first, because print_Ledgers reads prnDt, totalPage and the counters it sets.
Imports System.Data.OleDb
Imports System.Drawing.Printing


Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view", "print", "excel" or "email". Any other value still builds the
    ''' table and counters but produces no output.
    ''' </summary>
    Public Sub Report_Ledgers(ByVal pp As String)
        Dim PrintDoc As Printing.PrintDocument
        PrintDoc = New System.Drawing.Printing.PrintDocument
        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim MySSQL As String = String.Empty
        Dim i As Integer

        ' rowPerPage is how many counted rows print_Ledgers places on one page before it breaks to
        ' the next.
        rowPerPage = 40
        ' Every page the document renders raises PrintPage, so print_Ledgers runs once per page.
        AddHandler PrintDoc.PrintPage, AddressOf print_Ledgers
        ' Only lname, debit, credit and tp receive grid data below; the other columns get fixed
        ' defaults.
        prnDt = New DataTable
        prnDt.Columns.Add("sno")
        prnDt.Columns.Add("lname")
        prnDt.Columns.Add("opening")
        prnDt.Columns.Add("optype")
        prnDt.Columns.Add("debit")
        prnDt.Columns.Add("credit")
        prnDt.Columns.Add("balance")
        prnDt.Columns.Add("baltype")
        prnDt.Columns.Add("sgn")
        prnDt.Columns.Add("lavel")
        prnDt.Columns.Add("tp")


        Dim MyArr(100) As String, PType(100) As Boolean
        i = 0
        MyArr(i) = String.Empty

        Dim MyVar As String = IIf(txtBalance.Text = "ALL", "", "balance>0")

        Dim MyWhr As String = String.Empty

        Dim dtGroup As DataTable = Me.dtGroup.Copy
        For Each MyRow As DataGridViewRow In Me.DGV.Rows
            ' "BALANCE ONLY" keeps rows whose trimmed debit or credit cell is anything other than
            ' "-". "ALL" keeps every row. Rows typed blankline are kept in both modes, so the
            ' spacing in the grid survives. With any other txtBalance text, only blank lines are
            ' kept.
            If (txtBalance.Text = "BALANCE ONLY" And (Trim(MyRow.Cells("debit").Value) <> "-" Or Trim(MyRow.Cells("credit").Value) <> "-")) Or txtBalance.Text = "ALL" Or MyRow.Cells("typ").Value = "blankline" Then
                prnDt.Rows.Add()
                With prnDt.Rows(prnDt.Rows.Count - 1)
                    .Item("sno") = 0
                    ' Concatenating String.Empty turns a Nothing cell value into an empty string
                    ' before it is stored.
                    .Item("lname") = MyRow.Cells("glname").Value & String.Empty
                    .Item("opening") = 0
                    .Item("optype") = ""
                    .Item("debit") = MyRow.Cells("debit").Value & String.Empty
                    .Item("credit") = MyRow.Cells("credit").Value & String.Empty
                    .Item("balance") = 0
                    .Item("baltype") = ""
                    .Item("lavel") = ""
                    ' tp carries the grid row type, which print_Ledgers uses to choose the font,
                    ' indent or rule for that row.
                    .Item("tp") = MyRow.Cells("typ").Value
                    .Item("sgn") = ""
                End With
            End If
        Next
        ' The page count is first the ceiling of rows over rowPerPage. One extra row per page
        ' break is then added and the ceiling is taken again. Example: 85 rows gives Int(2.125)=2,
        ' raised to 3. totalRows becomes 85+2=87, Int(2.175)=2, raised again to 3 pages.
        totalRows = prnDt.Rows.Count
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        totalRows = totalRows + (totalPage - 1)
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ' These counters are shared with print_Ledgers and must start at page 1 and row 0 before
        ' any page is drawn.
        curPage = 1
        curRow = 0
        opDb = 0 : opCr = 0 : debit = 0 : credit = 0 : balDb = 0 : balCr = 0
        If prnDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview receives the page
                ' count and the form and control to return to. Assigning Document makes the
                ' preview control render its pages through print_Ledgers.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV_VERT
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "print" Then
                ' Printing raises PrintPage repeatedly until print_Ledgers sets HasMorePages to
                ' False.
                PrintDoc.Print()
            ElseIf pp = "excel" Then
                export_Ledgers("excel")
            ElseIf pp = "email" Then
                export_Ledgers("email")
                Email_send()
            End If
        Else
            ' Reached when the filter left no rows; nothing is previewed, printed or exported.
            MsgBox("No record found")
        End If
    End Sub
    ''' <summary>
    ''' x is the running vertical position on the page. Horizontal positions run from a left margin
    ''' of 50, with the amount columns ending at 685 and 785.
    ''' </summary>
    Public Sub print_Ledgers(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim pfont As Font
        Dim PrintString As String = String.Empty
        Dim x As Double
        Dim i As Integer
        Dim pen1 As Pen
        Dim sbrush1 As SolidBrush
        Dim p1, p2, pc As Point

        If totalPage > 0 Then
            PrintString = "Page : " & curPage & " of " & totalPage
            pfont = New Font("Courier New", 8, FontStyle.Bold)
            Dim stringSize As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
            sbrush1 = New SolidBrush(Color.Black)
            ' 50 + (750 - width) places the right edge of the page number at 800, the right end of
            ' the horizontal rules.
            pc = New Point(50 + (750 - stringSize.Width), 10)
            e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
        End If

        x = 30
        pfont = New Font("Times New Roman", 20, FontStyle.Bold)
        Dim stringSize11 As New SizeF(e.Graphics.MeasureString(CompanyModule.compname, pfont))
        sbrush1 = New SolidBrush(Color.Blue)
        ' 50 + (800 - width) / 2 centres each heading line. Example: a 300-wide name starts at 50
        ' + 250 = 300.
        pc = New Point(50 + (800 - stringSize11.Width) / 2, x)
        e.Graphics.DrawString(CompanyModule.compname, pfont, sbrush1, pc)
        pfont = New Font("Arial", 12, FontStyle.Regular)
        x = x + 35
        Dim stringSize1 As New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50 + (800 - stringSize1.Width) / 2, x)
        e.Graphics.DrawString(CompanyModule.companyadd, pfont, sbrush1, pc)
        x = x + 25
        Dim stringSize12 As New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50 + (800 - stringSize12.Width) / 2, x)
        e.Graphics.DrawString(CompanyModule.companyAdd1, pfont, sbrush1, pc)
        pfont = New Font("Arial", 10, FontStyle.Regular)
        x = x + 20
        PrintString = Trim(CompanyModule.compphon + " " + CompanyModule.compemail)
        Dim stringSize121 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50 + (800 - stringSize121.Width) / 2, x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

        x = x + 20
        PrintString = myGroupName
        pfont = New Font("Arial", 12, FontStyle.Bold)
        Dim stringSize122 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50 + (800 - stringSize122.Width) / 2, x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
        x = x + 20
        PrintString = "Group Summary"
        pfont = New Font("Arial", 11, FontStyle.Regular)
        Dim stringSize123 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50 + (800 - stringSize123.Width) / 2, x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
        x = x + 25
        ' The financial year bounds are printed as day-month-year.
        PrintString = "Finanacial Year From " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy")
        pfont = New Font("Arial", 10, FontStyle.Bold)
        Dim stringSize3 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50 + (800 - stringSize3.Width) / 2, x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

        pen1 = New Pen(Color.Black, 1)
        x = x + 20
        ' This rule separates the heading block from the column titles.
        p1 = New Point(50, x) : p2 = New Point(800, x) : e.Graphics.DrawLine(pen1, p1, p2)
        x = x + 10
        pfont = New Font("Arial", 10, FontStyle.Bold)
        PrintString = "PARTICULARS"
        Dim stringSize911 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(50, x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

        PrintString = "DEBIT"
        Dim stringSize939 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        ' The column titles are right-aligned the same way as the amounts below them, so the
        ' titles and digits share a right edge: 685 for DEBIT and 785 for CREDIT.
        pc = New Point(585 + (100 - stringSize939.Width), x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

        PrintString = "CREDIT"
        Dim stringSize7 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
        sbrush1 = New SolidBrush(Color.Black)
        pc = New Point(685 + (100 - stringSize7.Width), x)
        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)


        x = x + 25
        p1 = New Point(50, x) : p2 = New Point(800, x) : e.Graphics.DrawLine(pen1, p1, p2)
        ' Stepping back 10 means the first data row, which adds 18, lands 8 below the rule just
        ' drawn.
        x = x - 10
        pfont = New Font("Arial", 12, FontStyle.Bold)
        Dim ledCount As Integer = 0

        ' Starts at curRow, so each page resumes after the last row placed on the previous page.
        For i = curRow To prnDt.Rows.Count - 1
            With prnDt.Rows(i)
                If .Item("tp") = "maingroups" Or .Item("tp") = "groups" Then
                    pfont = New Font("Arial", 10, FontStyle.Regular)
                    ledCount += 1
                    x = x + 18
                    ' The number of leading dashes comes from lavel. Mid keeps at most the first
                    ' 50 characters of the name.
                    PrintString = New String("-", Val(.Item("lavel"))) & " " & Mid(.Item("lname"), 1, 50)
                    Dim stringSize921 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                    sbrush1 = New SolidBrush(Color.Black)
                    If .Item("tp") = "groups" Then
                        pc = New Point(60, x)
                        e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
                    Else
                        pc = New Point(50, x)
                        ' maingroups rows are drawn bold and underlined at the margin. groups rows
                        ' are drawn at 60 in the regular font.
                        e.Graphics.DrawString(PrintString, New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline), sbrush1, pc)
                    End If


                    ' DataRow column lookup falls back to a case-insensitive match, so "DEBIT"
                    ' reads the same column as "debit".
                    PrintString = .Item("DEBIT") & String.Empty
                    Dim stringSize441 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                    sbrush1 = New SolidBrush(Color.Black)
                    pc = New Point(585 + (100 - stringSize441.Width), x)
                    e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

                    PrintString = .Item("CREDIT") & String.Empty
                    Dim stringSize5 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                    sbrush1 = New SolidBrush(Color.Black)
                    pc = New Point(685 + (100 - stringSize5.Width), x)
                    e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
                ' Ledger rows use a smaller italic font and sit further in, at 65, under their
                ' group.
                ElseIf .Item("tp") = "ledger" Then
                    pfont = New Font("Arial", 9, FontStyle.Italic)
                    ledCount += 1
                    x = x + 18
                    PrintString = Mid(.Item("lname"), 1, 50)
                    Dim stringSize912 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                    sbrush1 = New SolidBrush(Color.Black)
                    pc = New Point(65, x)
                    e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

                    PrintString = .Item("debit") & String.Empty
                    Dim stringSize41 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                    sbrush1 = New SolidBrush(Color.Black)
                    pc = New Point(585 + (100 - stringSize41.Width), x)
                    e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

                    PrintString = .Item("credit") & String.Empty
                    Dim stringSize51 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                    sbrush1 = New SolidBrush(Color.Black)
                    pc = New Point(685 + (100 - stringSize51.Width), x)
                    e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

                ' bigline draws only a 2-wide rule spanning both amount columns, from 585 to 785,
                ' with no text.
                ElseIf .Item("tp") = "bigline" Then
                    x = x + 18
                    ledCount += 1
                    pc = New Point(585, x) : p2 = New Point(785, x) : e.Graphics.DrawLine(New Pen(Color.Black, 2), pc, p2)
                ' line and blankline only advance the position; they still count toward the page
                ' limit.
                ElseIf .Item("tp") = "line" Then
                    x = x + 18
                    ledCount += 1

                ElseIf .Item("tp") = "blankline" Then
                    x = x + 18
                    ledCount += 1
                End If
                ' Once ledCount reaches rowPerPage, the next page begins at the following row.
                ' Rows whose tp matches no branch move curRow on without counting toward the
                ' limit.
                If ledCount >= rowPerPage Then
                    curRow = i + 1
                    Exit For
                End If
                curRow = i + 1
            End With
        Next
        x = x + 25
        p1 = New Point(50, x) : p2 = New Point(800, x) : e.Graphics.DrawLine(pen1, p1, p2)

        ' Whether another page follows is decided by totalPage from Report_Ledgers, not by whether
        ' rows remain.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            x = x + 10
            pfont = New Font("Arial", 10, FontStyle.Regular)
            PrintString = "Continue on Page " & curPage
            Dim stringSize4 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
            sbrush1 = New SolidBrush(Color.Black)
            pc = New Point(50 + (750 - stringSize4.Width), x)
            e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
        Else
            x = x + 14
            pfont = New Font("Arial", 7, FontStyle.Regular)
            PrintString = "**** End of document ****"
            Dim stringSize31 As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
            sbrush1 = New SolidBrush(Color.Black)
            pc = New Point(50 + (750 - stringSize31.Width), x)
            e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)

            ' PrintReportDateTime "D" prints the date only, "T" prints the date and time, and "N"
            ' prints no stamp.
            If setting.PrintReportDateTime <> "N" Then
                If setting.PrintReportDateTime = "D" Then
                    PrintString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setting.PrintReportDateTime = "T" Then
                    PrintString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Dim stringSize As New SizeF(e.Graphics.MeasureString(PrintString, pfont))
                sbrush1 = New SolidBrush(Color.Black)
                pc = New Point(50, x)
                e.Graphics.DrawString(PrintString, pfont, sbrush1, pc)
            End If

            ' Resetting after the last page lets a later render of the same document, such as
            ' printing after a preview, start again from page 1 and the first row.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If

    End Sub

End Class

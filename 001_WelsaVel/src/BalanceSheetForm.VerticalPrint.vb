' Draws one page of a vertical balance sheet as a PrintPage handler, taking its rows from prnDt
' and resuming at the row index in curRow. Each call prints the company header, the column
' headings and as many typed rows as rowPerPage allows. It then adds either a continuation footer
' or an end-of-document footer. curRow, curPage, totalPage and rowPerPage are shared class state,
' so the print job must set them before the first page and let this handler advance them between
' calls. On the last page it resets curPage to 1 and curRow to 0 so the next print run starts from
' the top.
#Region "Imports"
Imports System.Data.SqlClient
Imports WelsaVel.AI
#End Region

Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Print Customer LAyMent"
    ''' <summary>
    ''' Each call renders exactly one page, placing every item by a fixed x position and a running y
    ''' cursor; the page frame is bounded by rules drawn from x 50 to x 800.
    ''' </summary>
    Public Sub print_BalanceSheetVertical(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PrintingString As String = String.Empty
        Dim SetCurHeight As Double
        Dim myPen As Pen
        Dim mybrush As SolidBrush

        Dim LTitle As String = String.Empty
        ' The page number is right-aligned so that it ends at x 800: a label 100 wide is drawn at
        ' 50 + (750 - 100) = 700. It is skipped when totalPage is 0 or less.
        If totalPage > 0 Then
            LTitle = "Page : " & curPage & " of " & totalPage
            Dim lblPrnPgNo As New Font("Courier New", 8, FontStyle.Bold)
            Dim lblPgSize As SizeF = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnPgNo))
            mybrush = New SolidBrush(Color.Black)
            Dim lblPgLoc As Point = New Point(50 + (750 - lblPgSize.Width), 10)
            e.Graphics.DrawString(LTitle, lblPrnPgNo, mybrush, lblPgLoc)
        End If
        ' SetCurHeight is the vertical cursor, and each block below moves it down by a fixed step
        ' before drawing.
        SetCurHeight = 30

        Dim lblPrnCName1 As New Font("Times New Roman", 20, FontStyle.Bold)
        Dim lblSize1 As SizeF = New SizeF(e.Graphics.MeasureString(compname, lblPrnCName1))
        mybrush = New SolidBrush(Color.Blue)
        ' Header lines are centred on a midpoint of 50 + 800/2 = 450; a name 300 wide starts at 50
        ' + (800 - 300) / 2 = 300.
        Dim lblLoc1 As New Point(50 + (800 - lblSize1.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(compname, lblPrnCName1, mybrush, lblLoc1)

        lblPrnCName1 = New Font("Arial", 12, FontStyle.Regular)
        SetCurHeight += 35
        lblSize1 = New SizeF(e.Graphics.MeasureString(companyadd, lblPrnCName1))
        mybrush = New SolidBrush(Color.Black)
        lblLoc1 = New Point(50 + (800 - lblSize1.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(companyadd, lblPrnCName1, mybrush, lblLoc1)


        SetCurHeight = SetCurHeight + 25
        lblSize1 = New SizeF(e.Graphics.MeasureString(companyAdd1, lblPrnCName1))
        mybrush = New SolidBrush(Color.Black)
        lblLoc1 = New Point(50 + (800 - lblSize1.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(companyAdd1, lblPrnCName1, mybrush, lblLoc1)

        lblPrnCName1 = New Font("Arial", 10, FontStyle.Regular)
        SetCurHeight += 20
        ' Trim removes the leftover separator space when either the phone or the email is empty.
        LTitle = Trim(compphon & " " & compemail)
        lblSize1 = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnCName1))
        mybrush = New SolidBrush(Color.Black)
        lblLoc1 = New Point(50 + (800 - lblSize1.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnCName1, mybrush, lblLoc1)

        SetCurHeight = SetCurHeight + 25
        LTitle = "Balance Sheet"
        Dim lblPrnLoc As New Font("Courier New", 15, FontStyle.Bold)
        Dim lblSize As SizeF = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        Dim lblLoc As New Point(50 + (800 - lblSize.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)


        SetCurHeight = SetCurHeight + 25
        LTitle = "Upto : " & Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        lblPrnLoc = New Font("Courier New", 11, FontStyle.Bold)
        lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        lblLoc = New Point(50 + (800 - lblSize.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

        SetCurHeight = SetCurHeight + 20
        LTitle = "Finanacial Year From " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy")
        lblPrnLoc = New Font("Courier New", 12, FontStyle.Bold)
        lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        lblLoc = New Point(50 + (800 - lblSize.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

        'TOP LINE 
        myPen = New Pen(Drawing.Color.Black, 1)
        SetCurHeight = SetCurHeight + 20
        Dim curLoc As New Point(50, SetCurHeight)
        Dim NexLoc As New Point(800, SetCurHeight)
        e.Graphics.DrawLine(myPen, curLoc, NexLoc)
        SetCurHeight = SetCurHeight + 10

        'COLUMN LAbeLs   particulars
        lblPrnLoc = New Font("Courier New", 12, FontStyle.Bold)
        LTitle = "PARTICULARS"
        lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        lblLoc = New Point(50, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

        ' This heading uses the current culture's short date format, unlike the fixed dd-MM-yyyy
        ' pattern in the "Upto" line.
        LTitle = "AS ON " & myLastTransactionDateAccounts.ToShortDateString
        lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        ' Centred in the 300-wide amount band that runs from x 485 to x 785.
        lblLoc = New Point(485 + (300 - lblSize.Width) / 2, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

        'credit
        SetCurHeight = SetCurHeight + 20
        LTitle = "Libilities"
        lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        ' Two 150-wide bands split the amount area: this heading is right-aligned to x 635, and
        ' "Assets" is right-aligned to x 785.
        lblLoc = New Point(485 + 150 - lblSize.Width, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

        'debit
        LTitle = "Assets"
        lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
        mybrush = New SolidBrush(Color.Black)
        lblLoc = New Point(485 + 150 + 150 - lblSize.Width, SetCurHeight)
        e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

        SetCurHeight = SetCurHeight + 25
        curLoc = New Point(50, SetCurHeight)
        NexLoc = New Point(800, SetCurHeight)
        e.Graphics.DrawLine(myPen, curLoc, NexLoc)
        ' Pulling the cursor back 10 places the first row (+18) 8 units below the rule.
        SetCurHeight = SetCurHeight - 10

        'p.line
        Dim prntfont3 As New Font("Arial", 12, FontStyle.Bold)
        ' i counts the rows placed on this page, spacer rows included, and is compared with
        ' rowPerPage to decide where the page breaks.
        Dim i As Integer = 0
        ' Resumes at curRow, which the previous page left pointing at its first unprinted row.
        For i1 As Integer = curRow To prnDt.Rows.Count - 1
            Dim dr As DataRow = prnDt.Rows(i1)
            If dr("tp") = "maingroups" Or dr("tp") = "groups" Then
                lblPrnLoc = New Font("Arial", 10, FontStyle.Bold)
                i += 1
                SetCurHeight = SetCurHeight + 18
                ' The indent is one dash per level, followed by the name cut to 50 characters;
                ' level 2 with the name "Cash" prints "-- Cash".
                LTitle = New String("-", Val(dr("lavel"))) & " " & Mid$(dr("lname"), 1, 50)
                lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
                mybrush = New SolidBrush(Color.Black)
                ' Groups start at x 60 in plain bold, while main groups start at x 50 in bold
                ' underlined type.
                If dr("tp") = "groups" Then
                    lblLoc = New Point(60, SetCurHeight)
                    e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)
                Else
                    lblLoc = New Point(50, SetCurHeight)
                    e.Graphics.DrawString(LTitle, New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline), mybrush, lblLoc)
                End If


                ' The opening balance prints only when the field reads exactly "YES" and the value
                ' is non-zero; it is right-aligned to x 485. With Setting.Deci = 2 the pattern is
                ' "0.00", so 1234.5 prints as "1234.50".
                If txtPrintOpening.Text = "YES" AndAlso Val(dr("opening")) <> 0 Then
                    LTitle = Format(Val(dr("opening")), "0." & New String("0", Setting.Deci))
                    lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
                    mybrush = New SolidBrush(Color.Black)
                    lblLoc = New Point(385 + (100 - lblSize.Width), SetCurHeight)
                    e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)
                End If

                ' The first non-empty column, checked in the order lcredit, credit, ldebit, debit,
                ' supplies the amount. The position chain below tests the same order, so the text
                ' and its column stay matched. If all four are empty, LTitle and lblLoc keep their
                ' earlier values from this row, and that text is drawn again at the same place.
                If Trim(dr("lcredit") & String.Empty).Length > 0 Then
                    LTitle = dr("lcredit")
                ElseIf Trim(dr("credit") & String.Empty).Length > 0 Then
                    LTitle = dr("credit")
                ElseIf Trim(dr("ldebit") & String.Empty).Length > 0 Then
                    LTitle = dr("ldebit")
                ElseIf Trim(dr("debit") & String.Empty).Length > 0 Then
                    LTitle = dr("debit")
                End If
                lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
                mybrush = New SolidBrush(Color.Black)
                ' Right edges per column are: lcredit 735, credit 785, ldebit 585, debit 635. A
                ' credit amount 60 wide is therefore drawn at 685 + (100 - 60) = 725.
                If Trim(dr("lcredit") & String.Empty).Length > 0 Then
                    lblLoc = New Point(635 + (100 - lblSize.Width), SetCurHeight)
                ElseIf Trim(dr("credit") & String.Empty).Length > 0 Then
                    lblLoc = New Point(685 + (100 - lblSize.Width), SetCurHeight)
                ElseIf Trim(dr("ldebit") & String.Empty).Length > 0 Then
                    lblLoc = New Point(485 + (100 - lblSize.Width), SetCurHeight)
                ElseIf Trim(dr("debit") & String.Empty).Length > 0 Then
                    lblLoc = New Point(535 + (100 - lblSize.Width), SetCurHeight)
                End If
                e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

                ' Top-level rows get a rule 16 units below their credit or debit total that spans
                ' exactly the text width. For an amount 60 wide in the credit column, the rule
                ' runs from x 725 to x 785.
                If Val(dr("lavel")) = 0 Then
                    If Trim(dr("credit") & String.Empty).Length > 0 Then
                        lblLoc = New Point(685 + (100 - lblSize.Width), SetCurHeight + 16)
                        curLoc = New Point(685 + (100 - lblSize.Width) + lblSize.Width, SetCurHeight + 16)
                        e.Graphics.DrawLine(myPen, lblLoc, curLoc)
                    ElseIf Trim(dr("debit") & String.Empty).Length > 0 Then
                        lblLoc = New Point(535 + (100 - lblSize.Width), SetCurHeight + 16)
                        curLoc = New Point(535 + (100 - lblSize.Width) + lblSize.Width, SetCurHeight + 16)
                        e.Graphics.DrawLine(myPen, lblLoc, curLoc)
                    End If
                End If

            ElseIf dr("tp") = "led" Then
                ' Ledger rows use smaller italic type at x 65 and only ever fill the lcredit or
                ' ldebit columns.
                lblPrnLoc = New Font("Arial", 9, FontStyle.Italic)
                i += 1
                SetCurHeight = SetCurHeight + 18
                LTitle = New String("-", Val(dr("lavel"))) & " " & Mid$(dr("lname"), 1, 50)
                lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
                mybrush = New SolidBrush(Color.Black)
                lblLoc = New Point(65, SetCurHeight)
                e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)

                If txtPrintOpening.Text = "YES" AndAlso Val(dr("opening")) <> 0 Then
                    LTitle = Format(Val(dr("opening")), "0." & New String("0", Setting.Deci))
                    lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
                    mybrush = New SolidBrush(Color.Black)
                    lblLoc = New Point(385 + (100 - lblSize.Width), SetCurHeight)
                    e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)
                End If

                ' If neither ledger column has a value, LTitle keeps its earlier text from this
                ' row and lblLoc keeps its earlier position.
                If Trim(dr("lcredit") & String.Empty).Length > 0 Then
                    LTitle = dr("lcredit")
                ElseIf Trim(dr("ldebit") & String.Empty).Length > 0 Then
                    LTitle = dr("ldebit")
                End If
                lblSize = New SizeF(e.Graphics.MeasureString(LTitle, lblPrnLoc))
                mybrush = New SolidBrush(Color.Black)
                If Trim(dr("lcredit") & String.Empty).Length > 0 Then
                    lblLoc = New Point(635 + (100 - lblSize.Width), SetCurHeight)
                ElseIf Trim(dr("ldebit") & String.Empty).Length > 0 Then
                    lblLoc = New Point(485 + (100 - lblSize.Width), SetCurHeight)
                End If
                e.Graphics.DrawString(LTitle, lblPrnLoc, mybrush, lblLoc)
            ElseIf dr("tp") = "bigline" Then ' p.bigline
                SetCurHeight = SetCurHeight + 18
                i += 1
                curLoc = New Point(585, SetCurHeight)
                NexLoc = New Point(785, SetCurHeight)
                e.Graphics.DrawLine(New Pen(Drawing.Color.Black, 2), curLoc, NexLoc)

            ElseIf dr("tp") = "line" Then 'p.line
                SetCurHeight = SetCurHeight + 18
                i += 1
            ElseIf dr("tp") = "blankline" Then
                SetCurHeight = SetCurHeight + 18
                i += 1
            End If
            ' Once the page is full, curRow is set to the next row so that the following call
            ' resumes there.
            If i >= rowPerPage Then
                curRow = i1 + 1
                Exit For
            End If
            curRow = i1 + 1
        Next
        ' A closing rule is drawn below the last row placed on the page.
        SetCurHeight = SetCurHeight + 25
        curLoc = New Point(50, SetCurHeight)
        NexLoc = New Point(800, SetCurHeight)
        e.Graphics.DrawLine(myPen, curLoc, NexLoc)

        ' Whether another page follows depends only on curPage against totalPage, not on rows left
        ' in prnDt, so totalPage has to agree with rowPerPage and the row count.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            SetCurHeight = SetCurHeight + 10
            Dim lblPrnFooter As New Font("Arial", 10, FontStyle.Regular)
            Dim PrntLoc As String = "Continue on Page " & curPage
            Dim lblFSize As SizeF = New SizeF(e.Graphics.MeasureString(PrntLoc, lblPrnFooter))
            mybrush = New SolidBrush(Color.Black)
            ' Right-aligned to x 800, matching the page number at the top.
            Dim lblFLoc As New Point(50 + (750 - lblFSize.Width), SetCurHeight)
            e.Graphics.DrawString(PrntLoc, lblPrnFooter, mybrush, lblFLoc)
        Else
            SetCurHeight = SetCurHeight + 14
            Dim lblPrnFooter As New Font("Arial", 7, FontStyle.Regular)
            Dim PrntLoc As String = "**** End of document ****"
            Dim lblFSize As SizeF = New SizeF(e.Graphics.MeasureString(PrntLoc, lblPrnFooter))
            mybrush = New SolidBrush(Color.Black)
            Dim lblFLoc As New Point(50 + (750 - lblFSize.Width), SetCurHeight)
            e.Graphics.DrawString(PrntLoc, lblPrnFooter, mybrush, lblFLoc)

            ' "D" prints the date only and "T" prints the date and time. Any other value besides
            ' "N" leaves PrntLoc holding the end-of-document text, which is then also drawn at x
            ' 50.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    PrntLoc = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    PrntLoc = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                lblSize = New SizeF(e.Graphics.MeasureString(PrntLoc, lblPrnFooter))
                mybrush = New SolidBrush(Color.Black)
                lblLoc = New Point(50, SetCurHeight)
                e.Graphics.DrawString(PrntLoc, lblPrnFooter, mybrush, lblLoc)
            End If

            ' Resetting the shared counters lets the next print or preview start again at page 1,
            ' row 0.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If
    End Sub
#End Region
End Class

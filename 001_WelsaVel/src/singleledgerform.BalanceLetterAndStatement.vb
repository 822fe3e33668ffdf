' Draws a one-page balance confirmation letter for a single party during printing, in two layouts
' that share the same data. The data comes from company fields (compname, companyadd, companyAdd1,
' compphon, compemail), party fields (MyPartyName, myGene1, the address fields, MyPartyPhone1),
' myToDate and row index 3 of DGV_TOTAL, which supplies the balance amount. Both handlers use the
' same method: a Double named ColName acts as the running vertical position and is advanced by a
' fixed gap before each line, and each line is placed at either LeftMargin or a hard-coded x.
' Print_Ledger_BalanceLetter centres the company header above the party block.
' Print_Ledger_BalanceStatement puts the company block at x=450 beside the party block. Both
' finish by resetting curPage and curRow and clearing HasMorePages, so each print job stops after
' one page.
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as a PrintPage handler and draws the whole letter on every call. Nothing is carried
    ''' between calls except the shared curPage and totalPage values used in the page caption.
    ''' </summary>
    Public Sub Print_Ledger_BalanceLetter(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strGene As String = String.Empty
        Dim ColName As Double
        Dim LeftMargin As Double = 50, myRowGap As Double = 23
        ' Val returns 0 for empty or non-numeric text, so a blank, zero, negative or non-numeric
        ' margin box keeps the default of 50. For example, "80" gives 80, and "abc" leaves 50.
        If Val(txtLeftMargin.Text) > 0 Then LeftMargin = Val(txtLeftMargin.Text)
        Dim myBrush As SolidBrush, myPoint As Point, myFont As Font, stringSize As SizeF
        Dim strPage As String = String.Empty
        ' The page caption is drawn only when totalPage is positive. It is right-aligned so that
        ' its text ends at LeftMargin + 750. With a margin of 50 and a caption 100 units wide, x =
        ' 50 + (750 - 100) = 700.
        If totalPage > 0 Then
            strPage = "Page : " & curPage & " of " & totalPage
            myFont = New Font("Courier New", 8, FontStyle.Bold)
            stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(LeftMargin + (750 - stringSize.Width)), 10)
            e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)
        End If
        ' ColName holds the y coordinate, despite its name. The letter's lines fall at y = 30, 60,
        ' 80, 100, 130, 160, 185, 200, 215, 245, 270, 300, 318, 348, 366, 384, 402, 482, 512, 542
        ' and 612.
        ColName = 30

        myFont = New Font("Times New Roman", 18, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush = New SolidBrush(Color.Blue)
        ' Centres the text in an 800-unit band that starts at LeftMargin: x = LeftMargin + (800 -
        ' width) / 2. With a margin of 50 and a name 300 wide, x = 50 + 250 = 300, so a wider
        ' margin shifts the whole band right.
        myPoint = New Point(CInt(LeftMargin + (800 - stringSize.Width) / 2), CInt(ColName))
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)

        myFont = New Font("Arial", 10, FontStyle.Regular)
        ColName = ColName + 30
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin + (800 - stringSize.Width) / 2), CInt(ColName))
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)

        ColName = ColName + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin + (800 - stringSize.Width) / 2), CInt(ColName))
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)

        ColName = ColName + 20
        ' Trim removes the stray space left when either the phone or the email is empty, so the
        ' remaining value still centres correctly.
        strPage = Trim(compphon & " " & compemail)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin + (800 - stringSize.Width) / 2), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        strPage = "To,"
        myFont = New Font("Arial", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        strPage = MyPartyName
        ' The myGene1 text is appended in parentheses only when it is non-empty. For example, "ABC
        ' Traders" with "AB" prints "ABC Traders (AB)", and with an empty value it prints just the
        ' name.
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then strPage = strPage + " (" + myGene1 + ")"

        ' The party name is the largest line in the address block. Its gap of 25 below, against 15
        ' between the address lines, separates it visually.
        myFont = New Font("Arial", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 25
        strPage = "" + MyPartyAdd + ""

        myFont = New Font("Arial", 10, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 15
        strPage = "" + MyPartyAdd2 + " " + MyPartyCity + ""
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 15
        strPage = "" + MyPartyPhone1 + ""
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        strPage = "Dear Sir/Madam,"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 25
        ' The amount is the text already shown in the colTotValue cell of DGV_TOTAL row index 3,
        ' so that grid must hold at least four rows before printing. The date is written as
        ' day-month-year with dashes.
        strPage = "Subject : Confirmation of Rs.  " + Trim(DGV_TOTAL.Rows(3).Cells("colTotValue").Value) + " balance as on " + Format(myToDate, "dd-MM-yyyy")

        myFont = New Font("Courier New", 10, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' The subject line uses a fixed x of 150 rather than LeftMargin, so changing the margin
        ' box does not move it.
        myPoint = New Point(CInt(150), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        strPage = "Given above is the details of your Accounts as standing in my/our"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' The first line of each paragraph is indented at a fixed x of 120, and its continuation
        ' lines start at LeftMargin. The indent therefore only looks correct while the margin
        ' stays near its default of 50.
        myPoint = New Point(CInt(120), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' Lines inside a paragraph are 18 units apart, and paragraphs are 30 apart. Changing the
        ' 12-point Courier size would require these gaps to change with it to avoid overlap.
        ColName = ColName + 18
        strPage = "Books of Accounts."

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        ' The paragraph text is broken into lines by hand. Nothing measures or wraps it, so any
        ' wording change must keep each line within the printable width.
        strPage = "Kindly return 3 copies stating your I.T. Permanent A/c. no., duly"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(120), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "signed and sealed by you in confirmation of the same.Please note that if"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "no reply is received from you within a fortnight,it will be assumed that"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "you have accepted the balance as shown above."

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' The gap of 80 leaves blank space between the body text and the closing.
        ColName = ColName + 80
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        strPage = "Thanking You,"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        strPage = "Yours faithfully,"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        myFont = New Font("Courier New", 13, FontStyle.Bold)
        ' Prefixing "for" to compname forms the signing line beneath the closing.
        strPage = "for " + compname
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' The gap of 70 leaves room for a handwritten signature between the signing line and the
        ' signatory caption.
        ColName = ColName + 70
        myFont = New Font("Courier New", 8, FontStyle.Regular)
        strPage = "(Authorised Signatory)"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' Resetting curPage to 1 and curRow to 0 prepares the shared counters for the next print
        ' job. Setting HasMorePages to False ends the current job after this single page.
        curPage = 1 : curRow = 0
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Prints the same letter text as Print_Ledger_BalanceLetter, but the company details sit in a
    ''' right-hand "From" column beside the party address instead of as a centred header.
    ''' </summary>
    Public Sub Print_Ledger_BalanceStatement(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strGene As String = String.Empty
        Dim ColName As Double
        Dim LeftMargin As Double = 50, myRowGap As Double = 23
        ' This is the same margin rule as in the letter: a value of 0 or anything non-numeric from
        ' Val keeps 50.
        If Val(txtLeftMargin.Text) > 0 Then LeftMargin = Val(txtLeftMargin.Text)
        Dim myBrush As SolidBrush, myPoint As Point, myFont As Font, stringSize As SizeF
        Dim strPage As String = String.Empty
        If totalPage > 0 Then
            strPage = "Page : " & curPage & " of " & totalPage
            myFont = New Font("Courier New", 8, FontStyle.Bold)
            stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(LeftMargin + (750 - stringSize.Width)), 10)
            e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)
        End If
        ' The company column starts at y = 30 and steps down through 50, 70, 90 and 110, always at
        ' the fixed x of 450.
        ColName = 30
        strPage = "From :"
        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' Every line in this column uses x = 450 regardless of LeftMargin. A large margin setting
        ' pushes the party block toward this column, because the two blocks share the same rows.
        myPoint = New Point(CInt(450), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 20
        myFont = New Font("Arial", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush = New SolidBrush(Color.Blue)
        myPoint = New Point(CInt(450), CInt(ColName))
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)

        myFont = New Font("Arial", 10, FontStyle.Regular)
        ColName = ColName + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(450), CInt(ColName))
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)

        ColName = ColName + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(450), CInt(ColName))
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)

        ColName = ColName + 20
        strPage = Trim(compphon & " " & compemail)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(450), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' ColName goes back to 30 so the "To," block starts level with the "From :" block. Without
        ' this reset, the party address would print below the company column instead of beside it.
        ColName = 30
        strPage = "To,"
        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' The party block follows at y = 55, 75, 90 and 105. That is a tighter spacing than in the
        ' letter, where the same lines fall at 160, 185, 200 and 215.
        ColName = ColName + 25
        strPage = MyPartyName
        ' The myGene1 suffix follows the same rule as in the letter: it is appended in parentheses
        ' only when non-empty.
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then strPage = strPage + " (" + myGene1 + ")"

        myFont = New Font("Arial", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 20
        strPage = "" + MyPartyAdd + ""

        myFont = New Font("Arial", 10, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 15
        strPage = "" + MyPartyAdd2 + " " + MyPartyCity + ""
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 15
        strPage = "" + MyPartyPhone1 + ""
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' After the side-by-side header, the body starts at y = 130. The greeting here uses
        ' 10-point Courier New, whereas the letter layout uses 10-point Arial for it.
        ColName = ColName + 25
        strPage = "Dear Sir/Madam,"
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 25
        ' This reads the same DGV_TOTAL row index 3 cell as the letter, so both layouts print the
        ' same balance figure and need the same grid contents.
        strPage = "Subject : Confirmation of Rs.  " + Trim(DGV_TOTAL.Rows(3).Cells("colTotValue").Value) + " balance as on " + Format(myToDate, "dd-MM-yyyy")

        myFont = New Font("Courier New", 10, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(150), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' From here to the signatory caption, the gaps and x positions match the letter exactly.
        ' The only difference is the lower starting height: the body lines fall at 185, 203, 233,
        ' 251, 269 and 287.
        ColName = ColName + 30
        strPage = "Given above is the details of your Accounts as standing in my/our"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(120), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "Books of Accounts."

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        strPage = "Kindly return 3 copies stating your I.T. Permanent A/c. no., duly"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(120), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "signed and sealed by you in confirmation of the same.Please note that if"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "no reply is received from you within a fortnight,it will be assumed that"

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 18
        strPage = "you have accepted the balance as shown above."

        myFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' The closing block follows at y = 367, 397 and 427, with the signatory caption at 497.
        ' This sits higher on the page than in the letter layout because the header here is
        ' shorter.
        ColName = ColName + 80
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        strPage = "Thanking You,"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        strPage = "Yours faithfully,"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ColName = ColName + 30
        myFont = New Font("Courier New", 13, FontStyle.Bold)
        strPage = "for " + compname
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' The gap of 70 leaves the signature space above "(Authorised Signatory)", as in the
        ' letter.
        ColName = ColName + 70
        myFont = New Font("Courier New", 8, FontStyle.Regular)
        strPage = "(Authorised Signatory)"
        stringSize = New SizeF(e.Graphics.MeasureString(strPage, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(LeftMargin), CInt(ColName))
        e.Graphics.DrawString(strPage, myFont, myBrush, myPoint)

        ' This resets the shared page and row counters and ends the print job after one page,
        ' matching the letter handler.
        curPage = 1 : curRow = 0
        e.HasMorePages = False
    End Sub
End Class

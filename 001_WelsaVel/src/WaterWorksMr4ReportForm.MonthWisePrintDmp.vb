' Builds one printed page of the MR-4 monthly report as plain text lines for a 130-column
' dot-matrix layout, storing each line in myViewMe with a running serial number in SERIALNO. The
' page starts with a centred company name, the financial-year month range, rule lines and a column
' header. It then formats report rows from repDt starting at curRow, and ends with a grand-total
' line built from the form's total fields. Callers must fill repDt, curRow and the totals before
' calling, then read myViewMe.
Partial Public Class WaterWorksMr4ReportForm
    Inherits System.Windows.Forms.Form




    Sub report_MonthWisePrint_DMP()
        Dim row As String
        ' A fresh table is created on each call, so only the current page's lines are kept; "sno"
        ' holds the line order and "field" holds the finished text.
        myViewMe = New DataTable
        myViewMe.Columns.Add("sno")
        myViewMe.Columns.Add("field")

        SERIALNO = 0
        ' Centres the name on a 130-character line, e.g. a 30-character name gets (130-30)/2 = 50
        ' leading spaces.
        row = Space((130 - Len(compname)) / 2) & compname
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        row = "MR-4 MONTH " & Format(financialyearfrom, "MMM-yyyy") & " To " & Format(financialyearto, "MMM-yyyy")
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        row = New String("="c, 130)
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        ' This header's spacing matches the column widths used below: 12, 14, 12, 11, 11, 12, 13,
        ' 18, 12, 8 and 6.
        row = "CATEGARY     WATER CHARGES         FIX        OUT     M RENT       TOTAL      DEPOSIT   REBET FORFITTED       N.OUT   CONN.    DC"
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        row = New String("="c, 130)
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        Dim rowcnt As Integer = 0

        ' curRow is 1-based, so each index is reduced by one, and curRow must be at least 1.
        For i As Integer = curRow To repDt.Rows.Count
            ' Only rows whose "tp" is "row" are printed; other kinds of repDt rows are passed over
            ' but still move the loop forward.
            If repDt.Rows(i - 1).Item("tp") = "row" Then
                ' The category is cut to 12 characters and padded on the right so that it is
                ' left-aligned.
                row = Trim(Mid(repDt.Rows(i - 1).Item("categary"), 1, 12)) & Space(12 - Len(Trim(Mid(repDt.Rows(i - 1).Item("categary"), 1, 12))))

                ' Each amount is cut to its column width and padded on the left so that it is
                ' right-aligned, e.g. "1250.50" in the 14-wide column gets 7 leading spaces.
                row = row & Space(14 - Len(Trim(Mid(repDt.Rows(i - 1).Item("waterchg"), 1, 14)))) & Trim(Mid(repDt.Rows(i - 1).Item("waterchg"), 1, 14))

                row = row & Space(12 - Len(Trim(Mid(repDt.Rows(i - 1).Item("fix"), 1, 12)))) & Trim(Mid(repDt.Rows(i - 1).Item("fix"), 1, 12))
                row = row & Space(11 - Len(Trim(Mid(repDt.Rows(i - 1).Item("out"), 1, 11)))) & Trim(Mid(repDt.Rows(i - 1).Item("out"), 1, 11))
                row = row & Space(11 - Len(Trim(Mid(repDt.Rows(i - 1).Item("mrent"), 1, 11)))) & Trim(Mid(repDt.Rows(i - 1).Item("mrent"), 1, 11))
                row = row & Space(12 - Len(Trim(Mid(repDt.Rows(i - 1).Item("total"), 1, 12)))) & Trim(Mid(repDt.Rows(i - 1).Item("total"), 1, 12))
                row = row & Space(13 - Len(Trim(Mid(repDt.Rows(i - 1).Item("deposit"), 1, 13)))) & Trim(Mid(repDt.Rows(i - 1).Item("deposit"), 1, 13))
                row = row & Space(18 - Len(Trim(Mid(repDt.Rows(i - 1).Item("rebet"), 1, 18)))) & Trim(Mid(repDt.Rows(i - 1).Item("rebet"), 1, 18))
                row = row & Space(12 - Len(Trim(Mid(repDt.Rows(i - 1).Item("outst"), 1, 12)))) & Trim(Mid(repDt.Rows(i - 1).Item("outst"), 1, 12))
                row = row & Space(8 - Len(Trim(Mid(repDt.Rows(i - 1).Item("cnt"), 1, 8)))) & Trim(Mid(repDt.Rows(i - 1).Item("cnt"), 1, 8))
                ' Appending String.Empty turns a null "dcnt" into an empty string, which gives 6
                ' blank spaces.
                row = row & Space(6 - Len(Trim(Mid(repDt.Rows(i - 1).Item("dcnt") & String.Empty, 1, 6)))) & Trim(Mid(repDt.Rows(i - 1).Item("dcnt") & String.Empty, 1, 6))

                myViewMe.Rows.Add()
                myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
                myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
                SERIALNO = SERIALNO + 1
            End If
            ' When this page limit is reached, curRow is set to the next source row so that the
            ' following call resumes from there.
            If rowcnt >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next

        row = New String("="c, 130)
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        row = "Grand Total:"
        ' These totals are not cut to width first, so a value longer than its column would give
        ' Space a negative count, which raises an error.
        row = row & Space(14 - Len(Trim(waterchg))) & Trim(waterchg)
        row = row & Space(12 - Len(Trim(fix))) & Trim(fix)
        row = row & Space(11 - Len(Trim(out))) & Trim(out)
        row = row & Space(11 - Len(Trim(mrent))) & Trim(mrent)
        row = row & Space(12 - Len(Trim(total))) & Trim(total)
        row = row & Space(13 - Len(Trim(deposit))) & Trim(deposit)
        row = row & Space(18 - Len(Trim(rebet))) & Trim(rebet)
        row = row & Space(12 - Len(Trim(outst))) & Trim(outst)
        row = row & Space(8 - Len(Trim(cnt))) & Trim(cnt)
        row = row & Space(6 - Len(Trim(DCNT))) & Trim(DCNT)

        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1

        row = New String("="c, 130)
        myViewMe.Rows.Add()
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("sno") = SERIALNO
        myViewMe.Rows(myViewMe.Rows.Count - 1).Item("field") = row
        SERIALNO = SERIALNO + 1


        Dim tpg As Long = curPage
        Dim ctpg As Long = totalPage

    End Sub


End Class

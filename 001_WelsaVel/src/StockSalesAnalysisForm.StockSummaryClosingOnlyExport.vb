' Builds a closing-stock register in a new Excel workbook, and expands a range of document numbers
' into a quoted list. The export reads form state that must be filled before the call: dt lists
' the stores, repDt holds one row per item, and the date boxes and myStoreName feed the title.
' Each dt row's name heads a column pair, and its store value selects repDt's clsq_ and clsv_
' columns. Every row is written with a running MyRow/MyCol cursor, so the optional columns must be
' added under the same conditions and in the same order in every row. GET_FromToNo puts the shared
' mySeries value in front of every number it emits.
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports WelsaVel.SharedExport
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the title block, three heading rows and one body row per repDt row. It then shows
    ''' Excel to the user and leaves it running, releasing only this method's COM references.
    ''' </summary>
    Public Sub Export_Stock_Summary_ClosingOnly()

        ' Excel is started before the Try, so the Catch block can always call Quit on it.
        Dim objAppExcel As New Excel.Application
        Dim objBook As Excel.Workbook = Nothing
        Dim objSheet As Excel.Worksheet = Nothing
        Dim MyCol As Integer = 0
        Dim MyRow As Integer = 1
        Dim MyPath As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim Myfilename As String = String.Empty

        Try
            Cursor = Cursors.WaitCursor
            objBook = objAppExcel.Workbooks.Add
            objSheet = objBook.ActiveSheet
            MyCol = 1
            MyRow = 1
            ' Each title row writes its text in column 2 and passes column 13 to FormatRow with
            ' the Merge style. The last argument is 13 for the company name and 2 for the other
            ' title rows.
            objSheet.Cells(MyRow, 13).MergeCells = True
            objSheet.Cells(MyRow, 2).Value = CompanyModule.compname
            FormatRow(MyRow, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            MyRow += 1
            objSheet.Cells(MyRow, 13).MergeCells = True
            objSheet.Cells(MyRow, 2).Value = CompanyModule.companyadd
            FormatRow(MyRow, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            MyRow += 1
            objSheet.Cells(MyRow, 13).MergeCells = True
            objSheet.Cells(MyRow, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            FormatRow(MyRow, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            MyRow += 1
            objSheet.Cells(MyRow, 13).MergeCells = True
            objSheet.Cells(MyRow, 2).Value = "STOCK REGISTER Closing Only from " & txtDateFrom.Text & " to " & txtDateTo.Text
            FormatRow(MyRow, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The store line is added only when a store name is set, so the title block is four or
            ' five rows.
            If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
                MyRow += 1
                objSheet.Cells(MyRow, 13).MergeCells = True
                objSheet.Cells(MyRow, 2).Value = "Store : " & myStoreName
                FormatRow(MyRow, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If


            ' MyCol is still 1 here, so this range is just column 1 of the last title row.
            ' EntireColumn autofits that whole column.
            objSheet.Range(objSheet.Cells(MyRow, MyCol), objSheet.Cells(MyRow, 1)).EntireColumn.AutoFit()
            ' This is the first of three heading rows. The fixed columns number 3, plus one when
            ' itmcode is "A" and one when Excise is "Y".
            MyCol = 0
            MyRow += 1
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = ""
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' These two setting tests are repeated in every heading row and in the body. If only
            ' some of them change, the store columns stop lining up with their headings.
            If setupmodule.Setting.itmcode = "A" Then
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = ""
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            If setupmodule.Setting.Excise = "Y" Then
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = ""
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = ""
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = ""
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Each store takes two columns. FormatRow_Merge is given MyCol + 1 as its end column,
            ' and the second increment steps past it. For example, with both settings on and two
            ' stores, the stores sit at columns 6–7 and 8–9.
            For Each dr1 As DataRow In dt.Rows
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).MergeCells = True
                objSheet.Cells(MyRow, MyCol).Value = dr1("name")
                FormatRow_Merge(MyRow, MyCol, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, MyCol + 1)
                MyCol += 1
            Next

            MyCol = 0
            MyRow += 1
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = "S.No."
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            If setupmodule.Setting.itmcode = "A" Then
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = "Code"
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            If setupmodule.Setting.Excise = "Y" Then
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = "Tarif Head"
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = "Description"
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = "Packing"
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' dt is looped here only to emit one Quantity/Value heading pair per store, matching
            ' the merged store names above.
            For Each dr1 As DataRow In dt.Rows
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = "Quantity"
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = "Value"
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Next
            MyCol = 0
            MyRow += 1
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = ""
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            If setupmodule.Setting.itmcode = "A" Then
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = ""
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            If setupmodule.Setting.Excise = "Y" Then
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = ""
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = ""
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            MyCol += 1
            objSheet.Cells(MyRow, MyCol).Value = ""
            FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' The third heading row puts "Closing" over each quantity column and leaves the value
            ' column blank.
            For Each dr1 As DataRow In dt.Rows
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = "Closing"
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = ""
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Next

            ' i is 1-based, so it also serves as the S.No. value. repDr is a shared field and
            ' still holds the last row after the loop.
            For i As Integer = 1 To repDt.Rows.Count
                repDr = repDt.Rows(i - 1)

                MyRow += 1
                MyCol = 0
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = i
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.TopHeading,
                         Color.Black, Color.White, 0)

                If setupmodule.Setting.itmcode = "A" Then
                    MyCol += 1
                    objSheet.Cells(MyRow, MyCol).Value = repDr("name")
                    FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.SubHeading,
                            Color.Black, Color.White, 0)
                End If
                If setupmodule.Setting.Excise = "Y" Then
                    MyCol += 1
                    objSheet.Cells(MyRow, MyCol).Value = repDr("terhed")
                    FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.SubHeading,
                            Color.Black, Color.White, 0)
                End If
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = repDr("billname")
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.SubHeading,
                         Color.Black, Color.White, 0)
                MyCol += 1
                objSheet.Cells(MyRow, MyCol).Value = repDr("packing")
                FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.SubHeading,
                         Color.Black, Color.White, 0)
                For Each dr1 As DataRow In dt.Rows
                    MyCol += 1
                    ' Column names are built from the store value; for a store value of 3 they are
                    ' clsq_3 and clsv_3. A missing column throws and ends up in the Catch block. A
                    ' value that Val reads as zero prints as "-". IIf evaluates both arguments, so
                    ' the column is read either way.
                    objSheet.Cells(MyRow, MyCol).Value = IIf(Val(repDr("clsq_" & dr1("store")) & "") <> 0, repDr("clsq_" & dr1("store")), "-")
                    FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.TopHeading,
                                            Color.Black, Color.White, 0)
                    MyCol += 1
                    objSheet.Cells(MyRow, MyCol).Value = IIf(Val(repDr("clsv_" & dr1("store")) & "") <> 0, repDr("clsv_" & dr1("store")), "-")
                    FormatRow(MyRow, MyCol, objSheet, StyleExcel.SubHeading, StyleExcel.TopHeading,
                                            Color.Black, Color.White, 0)
                Next
            Next

            ' Autofit runs after all data is written, so the widths fit the longest values.
            objSheet.Columns.AutoFit()
            ' The workbook is shown rather than saved. The following calls drop only this method's
            ' references, and Excel stays open.
            objAppExcel.Visible = True


            releaseObject(objAppExcel)
            releaseObject(objBook)
            releaseObject(objSheet)
        Catch ex As Exception
            ' On failure the full exception text is shown. Save prompts are then suppressed so
            ' that Quit can close the hidden Excel instance without asking.
            MsgBox(ex.ToString)
            objAppExcel.DisplayAlerts = False
            objAppExcel.Quit()
            releaseObject(objAppExcel)
        Finally
            ' The Finally block runs on both paths and puts back the default cursor that replaced
            ' the wait cursor at the start.
            objAppExcel = Nothing
            objBook = Nothing
            objSheet = Nothing
            MyCol = 0
            MyRow = 0
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns "'0'" followed by one quoted entry for every number from the start number to the end
    ''' number, inclusive. The prefix and pad width come from startno only; endno supplies only its
    ''' number. For example, "INV0098" to "INV0101" with an empty series gives
    ''' "'0','INV0098','INV0099','INV0100','INV0101'".
    ''' </summary>
    Public Function GET_FromToNo(ByVal startno As String, ByVal endno As String) As String

        Dim mystr As String = String.Empty
        Dim myCol As String
        Dim MyLen As Int16
        Dim Mat(10) As Int16
        Dim temp As Int16
        Dim mnt As String = String.Empty
        Dim mstart As Integer = 0
        Dim mvalue As Object

        ' The '0' seed keeps the list non-empty, and each added entry begins with a comma.
        mystr = "'0'"
        If mySeries = Nothing Then mySeries = ""

        MyLen = Len(endno)
        myCol = endno

        ' Each entry is the first position of that digit, or 0 if it is absent. The start number
        ' must contain a digit, or Mat(0) stays 0 and Mid fails; an end number with none counts
        ' as 0.
        Mat(0) = InStr(1, myCol, "0")
        Mat(1) = InStr(1, myCol, "1")
        Mat(2) = InStr(1, myCol, "2")
        Mat(3) = InStr(1, myCol, "3")
        Mat(4) = InStr(1, myCol, "4")
        Mat(5) = InStr(1, myCol, "5")
        Mat(6) = InStr(1, myCol, "6")
        Mat(7) = InStr(1, myCol, "7")
        Mat(8) = InStr(1, myCol, "8")
        Mat(9) = InStr(1, myCol, "9")

        ' This exchange sort puts Mat(0..9) in ascending order. Digits that are absent (0) come
        ' first.
        For i = 0 To 9
            For j = i To 9
                If (Mat(i) > Mat(j)) Then
                    temp = Mat(i)
                    Mat(i) = Mat(j)
                    Mat(j) = temp
                End If
            Next
        Next

        ' The first nonzero entry is the earliest position of any digit. For "INV0101", "0" is at
        ' 4 and "1" is at 5, so 4 is kept.
        For i = 0 To 9
            If Mat(i) > 0 Then
                Mat(0) = Mat(i)
                Exit For
            End If
        Next
        If Mat(0) = 0 Then
            Mat(0) = MyLen + 1
        End If
        ' The text runs from the first digit to the end, and Val reads its leading number: "0101"
        ' gives 101. mstart holds this end value.
        mvalue = Val(Mid(Trim(myCol), Mat(0), (MyLen - Mat(0)) + 1))
        MyLen = Len(Mid(Trim(myCol), Mat(0), (((MyLen - Mat(0)))) + 1))
        mstart = Val(mvalue)

        ' The second pass, over startno, leaves its digit position in Mat(0) and its numeric width
        ' in MyLen. Both are used below for formatting.
        MyLen = Len(startno)
        myCol = startno

        Mat(0) = InStr(1, myCol, "0")
        Mat(1) = InStr(1, myCol, "1")
        Mat(2) = InStr(1, myCol, "2")
        Mat(3) = InStr(1, myCol, "3")
        Mat(4) = InStr(1, myCol, "4")
        Mat(5) = InStr(1, myCol, "5")
        Mat(6) = InStr(1, myCol, "6")
        Mat(7) = InStr(1, myCol, "7")
        Mat(8) = InStr(1, myCol, "8")
        Mat(9) = InStr(1, myCol, "9")

        For i = 0 To 9
            For j = i To 9
                If (Mat(i) > Mat(j)) Then
                    temp = Mat(i)
                    Mat(i) = Mat(j)
                    Mat(j) = temp
                End If
            Next
        Next

        For i = 0 To 9
            If Mat(i) > 0 Then
                Mat(0) = Mat(i)
                Exit For
            End If
        Next

        mvalue = Val(Mid(Trim(myCol), Mat(0), (MyLen - Mat(0)) + 1))
        ' MyLen becomes the pad width. "0098" gives 4, so 99 prints as "0099". A number wider than
        ' the pattern prints in full, because Format does not truncate.
        MyLen = Len(Mid(Trim(myCol), Mat(0), (((MyLen - Mat(0)))) + 1))
        mvalue = Val(mvalue)

        ' mvalue (an Object) is converted to Integer for the loop. When the start is greater than
        ' the end, the loop does not run and only '0' is returned.
        For i As Integer = mvalue To mstart
            ' Mat(0) > 1 means startno has characters before its first digit. They are copied as
            ' the prefix of every entry.
            If Mat(0) > 1 Then
                mnt = Mid(Trim(myCol), 1, Mat(0) - 1) + Format(Val(i), New String("0"c, MyLen))
                ' Each entry is mySeries, then the prefix, then the padded number, inside single
                ' quotes.
                mystr = mystr & ",'" & mySeries & mnt & "'"
            Else
                mnt = Format(Val(i), New String("0"c, MyLen))
                mystr = mystr & ",'" & mySeries & mnt & "'"
            End If
        Next

        Return mystr
    End Function
End Class

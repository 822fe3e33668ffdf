' Draws one page of a date-wise register onto the print surface each time the printer raises its
' page event. It first prints the page counter, the company header, the report title and the
' column headings, then prints records from repDt starting at curRow. The heading builds one
' column group per row of sdt, and each repDt record supplies matching values from column 6
' onward, so the two tables must list their groups in the same order. Position across pages lives
' in the shared curRow, curPage, TotalPage and RowPerPage values, which this method advances on
' each call and resets to 1 after the last page.
Imports WelsaVel.CompanyModule
Imports WelsaVel.setupmodule
Imports WelsaVel.commandeventcontrol
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports System.Web

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call draws exactly one page. curRow is a 1-based position in repDt and must point at
    ''' the first record still to print. After the call, e.HasMorePages tells the print engine
    ''' whether to call again.
    ''' </summary>
    Public Sub report_DATEREGISTERPRINT(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Double = 0
        Dim y As Double
        Dim txt As String = String.Empty
        Dim p1 As System.Drawing.Pen
        Dim B As System.Drawing.SolidBrush
        Dim pt1 As Point
        Dim pt2 As Point
        Dim F As System.Drawing.Font
        Dim SZ As System.Drawing.SizeF
        Dim txt1 As String = String.Empty

        ' The page counter is shown only on multi-page reports. It is right-aligned so that its
        ' text ends at 1130: a 100-unit-wide string starts at 50 + (1080 - 100) = 1030.
        If TotalPage > 1 Then
            txt1 = "Page : " & curPage & " of " & TotalPage
            F = New Font("Courier New", 10, FontStyle.Regular)
            SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
            B = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (1080 - SZ.Width), 10)
            e.Graphics.DrawString(txt1, F, B, pt1)
        End If

        ''--- print company name and address
        y = 30
        F = New Font("Times New Roman", 20, FontStyle.Bold)
        SZ = New SizeF(e.Graphics.MeasureString(compname, F))
        B = New SolidBrush(Color.Blue)
        ' Centred in the 1080-wide band that starts at 50. For example, a 400-wide name starts at
        ' 50 + (1080 - 400) / 2 = 390. The company address, second address line and phone lines
        ' below use the same formula.
        pt1 = New Point(50 + (1080 - SZ.Width) / 2, y)
        e.Graphics.DrawString(compname, F, B, pt1)

        F = New Font("Arial", 10, FontStyle.Regular)
        y += 40
        SZ = New SizeF(e.Graphics.MeasureString(companyadd, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (1080 - SZ.Width) / 2, y)
        e.Graphics.DrawString(companyadd, F, B, pt1)

        y += 20
        SZ = New SizeF(e.Graphics.MeasureString(companyAdd1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (1080 - SZ.Width) / 2, y)
        e.Graphics.DrawString(companyAdd1, F, B, pt1)

        y += 20
        SZ = New SizeF(e.Graphics.MeasureString(compphon, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (1080 - SZ.Width) / 2, y)
        e.Graphics.DrawString(compphon, F, B, pt1)

        F = New Font("Courier New", 12, FontStyle.Regular)
        y += 30
        ' The title puts the report kind (myType) in capitals and shows both date bounds as
        ' dd-MM-yyyy. It is redrawn at the top of every page.
        txt1 = "DATE WISE " + UCase(myType) + " REGISTER From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        F = New Font("Courier New", 14, FontStyle.Bold)
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (1080 - SZ.Width) / 2, y)
        e.Graphics.DrawString(txt1, F, B, pt1)


        ' This one-unit black pen draws every horizontal rule on the page, including the subtotal
        ' and closing rules.
        p1 = New Pen(Color.Black, 1)
        y += 20
        pt1 = New Point(50, y)
        pt2 = New Point(1120, y)
        e.Graphics.DrawLine(p1, pt1, pt2)

        y += 15
        F = New Font("Courier New", 8, FontStyle.Bold)
        txt1 = "DATE"
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(50, y)
        e.Graphics.DrawString(txt1, F, B, pt1)

        txt1 = "NUMBER"
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(110, y)
        e.Graphics.DrawString(txt1, F, B, pt1)

        txt1 = "PARTY NAME"
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(220, y)
        e.Graphics.DrawString(txt1, F, B, pt1)

        ' x tracks the left edge of the next numeric column. The TIN column fills 450 to 550
        ' unless the TIN choice is "WITHOUT TIN ONLY", in which case all money columns move 100 to
        ' the left. Body rows repeat this same test so that they line up with the headings.
        x = 450
        If txtTinNo.Text <> "WITHOUT TIN ONLY" Then

            txt1 = "TIN NO."
            SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
            B = New SolidBrush(Color.Black)
            pt1 = New Point(450, y)
            e.Graphics.DrawString(txt1, F, B, pt1)
            x = 550
        End If

        txt1 = "BILL VALUE"
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        ' Right-aligns the caption inside an 80-wide column: x + (80 - width) makes the text end
        ' at x + 80. Every numeric column below uses this pattern with its own width.
        pt1 = New Point(x + (80 - SZ.Width), y)
        e.Graphics.DrawString(txt1, F, B, pt1)
        x = x + 80
        ' Adds one heading group per sdt row. The group caption sits 8 above the heading line and
        ' "Amount" sits 8 below it. A group whose tax is non-zero also gets a 60-wide Tax column,
        ' so its caption is right-aligned across 140 (80 + 60) instead of 80.
        For Each r As DataRow In sdt.Rows
            If r("tax") <> 0 Then
                Try
                    ' Pads the name with dashes on both sides, using 6 - Len/2 dashes per side. A
                    ' 4-character name gets 6 - 2 = 4 dashes each side, giving "[----NAME----]". A
                    ' 14-character name gives 6 - 7 = -1, which makes New String throw, and the
                    ' Catch then prints the bare name in brackets.
                    txt1 = "[" & New String("-", 6 - Len(r("parnam")) / 2) & r("parnam") & New String("-", 6 - Len(r("parnam")) / 2) & "]"
                Catch ex As Exception
                    txt1 = "[" & r("parnam") & "]"
                End Try
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (140 - SZ.Width), y - 8)
                e.Graphics.DrawString(txt1, F, B, pt1)
            Else
                Try
                    ' Untaxed groups pad toward 4 instead of 6 because their caption spans only
                    ' the 80-wide Amount column. Here a 10-character name already gives 4 - 5 = -1
                    ' and falls back to the bracketed name.
                    txt1 = "[" & New String("-", 4 - Len(r("parnam")) / 2) & r("parnam") & New String("-", 4 - Len(r("parnam")) / 2) & "]"
                Catch ex As Exception
                    txt1 = "[" & r("parnam") & "]"
                End Try
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y - 8)
                e.Graphics.DrawString(txt1, F, B, pt1)
            End If

            txt1 = "Amount"
            SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
            B = New SolidBrush(Color.Black)
            pt1 = New Point(x + (80 - SZ.Width), y + 8)
            e.Graphics.DrawString(txt1, F, B, pt1)
            x = x + 80

            If r("tax") <> 0 Then
                txt1 = "Tax"
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (60 - SZ.Width), y + 8)
                e.Graphics.DrawString(txt1, F, B, pt1)
                x = x + 60
            End If
        Next

        ' OTHERS (80 wide) and R.OFF (50 wide) always close the heading, after every group column.
        txt1 = "OTHERS"
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(x + (80 - SZ.Width), y)
        e.Graphics.DrawString(txt1, F, B, pt1)

        x = x + 80
        txt1 = "R.OFF"
        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
        B = New SolidBrush(Color.Black)
        pt1 = New Point(x + (50 - SZ.Width), y)
        e.Graphics.DrawString(txt1, F, B, pt1)

        ' The rule under the headings sits 30 below the caption line. y is then moved back up by
        ' 10 so that the first record, which adds 18, lands 8 below this rule.
        y += 30
        pt1 = New Point(50, y)
        pt2 = New Point(1120, y)
        e.Graphics.DrawLine(p1, pt1, pt2)

        y -= 10
        Dim rowFont As New Font("Arial", 12, FontStyle.Bold)
        ' vR counts records actually drawn on this page, whatever their type, and is compared with
        ' RowPerPage to decide where the page ends.
        Dim vR As Integer = 0
        ' v is 1-based so that it can be stored straight back into curRow. This is why the row
        ' index is v - 1.
        For v As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(v - 1)

            ' Appending String.Empty turns the tp value into text before the comparison. A record
            ' whose tp matches none of the four kinds draws nothing and does not count toward vR.
            If repDr("tp") & String.Empty = "head" Then
                F = New Font("Arial", 10, FontStyle.Bold)
                vR = vR + 1
                y += 18
                ' A group heading record shows only its status text, cut to 15 characters, in
                ' 10-point bold at the left margin.
                txt1 = Mid(repDr("status"), 1, 15)
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(50, y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

            ElseIf repDr("tp") & String.Empty = "line" Then

                F = New Font("Arial", 8, FontStyle.Regular)
                vR = vR + 1
                y += 18
                ' A detail record is one voucher line: date, number, party, an optional TIN, bill
                ' value, then per-group values. These values print as stored text, without the
                ' decimal formatting that the total rows apply.
                txt1 = repDr("date")
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(50, y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

                txt1 = Mid(repDr("vcn"), 1, 15)
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(110, y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

                ' Keeps up to 20 characters of the party name and adds the city in parentheses
                ' only when the city is non-empty, then cuts the result to 30 characters. A
                ' 22-character name with city "XYZ" becomes its first 20 characters plus " (XYZ)",
                ' which is 26 characters and is kept whole.
                txt1 = Mid(repDr("lname"), 1, 20) & IIf(repDr("city") <> "", " (" & repDr("city") & ")", "")
                txt1 = Mid(txt1, 1, 30)
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(220, y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

                ' x is reset for every record so that each row restarts at the same column
                ' positions as the headings.
                x = 450
                If txtTinNo.Text <> "WITHOUT TIN ONLY" Then

                    txt1 = repDr("tin")
                    SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                    B = New SolidBrush(Color.Black)
                    pt1 = New Point(x, y)
                    e.Graphics.DrawString(txt1, F, B, pt1)
                    B.Dispose()
                    x = 550
                End If

                txt1 = repDr("total")
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()
                x = x + 80

                ' Group values start at repDt column ordinal 6 and follow sdt order: an amount,
                ' then a tax value only for taxed groups. With groups taxed, untaxed, taxed, the
                ' ordinals used are 6 and 7, then 8, then 9 and 10. K must advance in exactly this
                ' pattern, or later values would print under the wrong headings.
                Dim K As Integer = 6
                For Each m As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(K)) Then
                        ' A null cell, a zero, or text that Val reads as 0 prints as "-" so that
                        ' empty cells stay visible in the grid.
                        If Val(repDr(K)) <> 0 Then
                            txt1 = repDr(K)
                        Else
                            txt1 = "-"
                        End If
                    Else
                        txt1 = "-"
                    End If
                    SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                    B = New SolidBrush(Color.Black)
                    pt1 = New Point(x + (80 - SZ.Width), y)
                    e.Graphics.DrawString(txt1, F, B, pt1)
                    B.Dispose()
                    x = x + 80
                    K = K + 1
                    If m("tax") <> 0 Then
                        If Not IsDBNull(repDr(K)) Then
                            If Val(repDr(K)) <> 0 Then
                                txt1 = repDr(K)
                            Else
                                txt1 = "-"
                            End If
                        Else
                            txt1 = "-"
                        End If
                        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                        B = New SolidBrush(Color.Black)
                        pt1 = New Point(x + (60 - SZ.Width), y)
                        e.Graphics.DrawString(txt1, F, B, pt1)
                        B.Dispose()
                        x = x + 60
                        K = K + 1
                    End If
                Next

                ' others and roff print as stored. Appending String.Empty turns the cell into text
                ' before it is measured.
                txt1 = repDr("others") & String.Empty
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

                x = x + 80
                txt1 = repDr("roff") & String.Empty
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (50 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

            ElseIf repDr("tp") & String.Empty = "headtotal" Then

                ' A group subtotal record. Its rule and "Totals :" label start 100 left of the
                ' bill value column, over the TIN or party area, so the label sits just before the
                ' figures.
                F = New Font("Arial", 8, FontStyle.Bold)
                vR = vR + 1
                x = 450
                If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                    x = 550
                End If
                y += 15
                pt1 = New Point(x - 100, y)
                pt2 = New Point(1120, y)
                e.Graphics.DrawLine(p1, pt1, pt2)

                y += 10
                txt1 = "Totals : "
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x - 100, y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

                ' Totals are reformatted with Setting.Deci decimal places. With Deci = 2 the
                ' pattern is "0.00", so 1234.5 prints as 1234.50.
                txt1 = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()
                x = x + 80
                Dim K As Integer = 6
                For Each m As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(K)) Then
                        If Val(repDr(K)) <> 0 Then
                            txt1 = Format(Val(repDr(K)), "0." & New String("0", Setting.Deci))
                        Else
                            txt1 = "-"
                        End If
                    Else
                        txt1 = "-"
                    End If
                    SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                    B = New SolidBrush(Color.Black)
                    pt1 = New Point(x + (80 - SZ.Width), y)
                    e.Graphics.DrawString(txt1, F, B, pt1)
                    B.Dispose()
                    x = x + 80
                    K = K + 1
                    If m("tax") <> 0 Then
                        If Not IsDBNull(repDr(K)) Then
                            If Val(repDr(K)) <> 0 Then
                                txt1 = Format(Val(repDr(K)), "0." & New String("0", Setting.Deci))
                            Else
                                txt1 = "-"
                            End If
                        Else
                            txt1 = "-"
                        End If
                        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                        B = New SolidBrush(Color.Black)
                        pt1 = New Point(x + (60 - SZ.Width), y)
                        e.Graphics.DrawString(txt1, F, B, pt1)
                        B.Dispose()
                        x = x + 60
                        K = K + 1
                    End If
                Next

                ' Unlike detail rows, subtotal others and roff values get the same null, zero and
                ' "-" handling and decimal formatting as the group columns.
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        txt1 = Format(Val(repDr("others")), "0." & New String("0", Setting.Deci))
                    Else
                        txt1 = "-"
                    End If
                Else
                    txt1 = "-"
                End If
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()
                x = x + 80
                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        txt1 = Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci))
                    Else
                        txt1 = "-"
                    End If
                Else
                    txt1 = "-"
                End If
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (50 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

            ElseIf repDr("tp") & String.Empty = "total" Then

                ' The grand total record uses the same layout and formatting as a group subtotal,
                ' differing only in its label.
                F = New Font("Arial", 8, FontStyle.Bold)
                vR = vR + 1
                x = 450
                If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                    x = 550
                End If
                y += 15
                pt1 = New Point(x - 100, y)
                pt2 = New Point(1120, y)
                e.Graphics.DrawLine(p1, pt1, pt2)

                y += 10
                txt1 = "Grand Totals : "
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x - 100, y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()

                txt1 = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()
                x = x + 80

                Dim K As Integer = 6
                For Each m As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(K)) Then
                        If Val(repDr(K)) <> 0 Then
                            txt1 = Format(Val(repDr(K)), "0." & New String("0", Setting.Deci))
                        Else
                            txt1 = "-"
                        End If
                    Else
                        txt1 = "-"
                    End If
                    SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                    B = New SolidBrush(Color.Black)
                    pt1 = New Point(x + (80 - SZ.Width), y)
                    e.Graphics.DrawString(txt1, F, B, pt1)
                    B.Dispose()
                    x = x + 80
                    K = K + 1
                    If m("tax") <> 0 Then
                        If Not IsDBNull(repDr(K)) Then
                            If Val(repDr(K)) <> 0 Then
                                txt1 = Format(Val(repDr(K)), "0." & New String("0", Setting.Deci))
                            Else
                                txt1 = "-"
                            End If
                        Else
                            txt1 = "-"
                        End If
                        SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                        B = New SolidBrush(Color.Black)
                        pt1 = New Point(x + (60 - SZ.Width), y)
                        e.Graphics.DrawString(txt1, F, B, pt1)
                        B.Dispose()
                        x = x + 60
                        K = K + 1
                    End If
                Next

                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        txt1 = Format(Val(repDr("others")), "0." & New String("0", Setting.Deci))
                    Else
                        txt1 = "-"
                    End If
                Else
                    txt1 = "-"
                End If
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (80 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()
                x = x + 80
                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        txt1 = Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci))
                    Else
                        txt1 = "-"
                    End If
                Else
                    txt1 = "-"
                End If
                SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
                B = New SolidBrush(Color.Black)
                pt1 = New Point(x + (50 - SZ.Width), y)
                e.Graphics.DrawString(txt1, F, B, pt1)
                B.Dispose()
            End If
            ' The record's font is released after each record, and brushes in the body are
            ' released right after each draw.
            F.Dispose()
            ' The page stops once RowPerPage records have been drawn. With RowPerPage = 40 and
            ' curRow = 1, the record at v = 40 ends the loop and curRow becomes 41 for the next
            ' call. If the table runs out first, curRow is left unchanged.
            If vR >= RowPerPage Then
                curRow = v + 1
                Exit For
            End If
        Next
        ' A closing rule is drawn 25 below the last record printed on the page.
        y += 25
        pt1 = New Point(50, y)
        pt2 = New Point(1120, y)
        e.Graphics.DrawLine(p1, pt1, pt2)

        ''''If Function is continued to another page...Then
        If curPage < TotalPage Then
            ' Whether another page is requested depends only on curPage compared with TotalPage,
            ' not on how many records remain. curPage is raised before the note is drawn, so the
            ' note names the next page. Exit Sub skips the print-date footer and the reset below,
            ' which keeps curRow for the next call.
            e.HasMorePages = True
            curPage += 1
            y += 10
            F = New Font("Arial", 10, FontStyle.Regular)
            txt1 = "Continue on Page " & curPage
            SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
            B = New SolidBrush(Color.Black)
            ' Right-aligned so that the text ends at 1120 (50 + 1070), the same right edge as the
            ' rules.
            pt1 = New Point(50 + (1070 - SZ.Width), y)
            e.Graphics.DrawString(txt1, F, B, pt1)
            Exit Sub
        Else
            y += 4
            F = New Font("Arial", 7, FontStyle.Regular)
            txt1 = "**** End of document ****"
            SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
            B = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (1070 - SZ.Width), y)
            e.Graphics.DrawString(txt1, F, B, pt1)
        End If
        ' The print stamp appears only on the last page, at the same height as the end marker but
        ' from the left margin in its 7-point font. "D" prints the date only, "T" prints the date
        ' and time, and "N" suppresses the stamp.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                txt1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                txt1 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            SZ = New SizeF(e.Graphics.MeasureString(txt1, F))
            B = New SolidBrush(Color.Black)
            pt1 = New Point(50, y)
            e.Graphics.DrawString(txt1, F, B, pt1)
        End If

        ' The counters are reset so that the next preview or print of this report starts again at
        ' record 1 on page 1. HasMorePages = False ends the print job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False

    End Sub


End Class

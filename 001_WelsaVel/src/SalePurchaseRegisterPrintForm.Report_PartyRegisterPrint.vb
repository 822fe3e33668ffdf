' Draws one page of a party-wise register onto the page supplied by a PrintDocument PrintPage
' event, and is run again for each further page. Every page gets the same header: page counter,
' company block, a title built from myType and the date range, and the column captions. Rows of
' repDt are then drawn from the form's curRow cursor, and each row's tp value chooses its layout.
' The money columns come from sdt: each sdt row adds an amount column, plus a tax column when its
' tax is non-zero, and repDt's values from index 6 onward must follow that same order. curRow and
' curPage are shared form state that carries over between calls and is reset to 1 after the last
' page.
Imports System.Drawing.Printing
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' B is the running vertical position and CDAMT the running left edge of the current money
    ''' column. Most values are right-aligned in a fixed-width slot: the text is drawn at CDAMT plus
    ''' the slot width minus the measured text width, and then CDAMT moves on by the slot width.
    ''' </summary>
    Sub report_PARTYREGISTERPRINT(sender As Object, e As PrintPageEventArgs)
        Dim CDAMT As Double = 0
        Dim B As Double
        Dim strItem As String = String.Empty
        Dim mypen As System.Drawing.Pen
        Dim mybrush As New SolidBrush(Color.Black)
        Dim mypoint1, mypoint2 As Point
        Dim myfont As System.Drawing.Font = Nothing
        Dim rectSize As SizeF
        Dim cnt As Integer

        Dim curDate As Date

        Dim strPage As String = String.Empty

        ' Only multi-page reports get a page counter, so myfont is still Nothing at the disposal
        ' check below when TotalPage is 1.
        If TotalPage > 1 Then
            strPage = "Page : " & curPage & " of " & TotalPage
            myfont = New Font("Courier New", 10, FontStyle.Regular)
            rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
            mybrush.Color = Color.Black
            ' Right-aligns the counter so its right edge sits at x 1130. A text 120 wide starts at
            ' 50 + 960 = 1010. Point takes whole numbers, so the Single result is converted
            ' implicitly.
            mypoint1 = New Point(50 + (1080 - rectSize.Width), 10)
            e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
        End If

        ' The company name starts 30 from the top. The address, second address line and phone
        ' follow 40, 20 and 20 units lower.
        B = 30

        If myfont IsNot Nothing Then myfont.Dispose()
        myfont = New Font("Times New Roman", 20, FontStyle.Bold)
        rectSize = New SizeF(e.Graphics.MeasureString(compname, myfont))
        mybrush.Color = Color.Blue
        ' Centres the text in the 1080-wide band that starts at 50, so the centre line is x 590. A
        ' name 400 wide starts at 50 + 340 = 390. The address, phone and title lines use the same
        ' formula.
        mypoint1 = New Point(50 + (1080 - rectSize.Width) / 2, B)
        e.Graphics.DrawString(compname, myfont, mybrush, mypoint1)

        myfont.Dispose()
        myfont = New Font("Arial", 10, FontStyle.Regular)
        B = B + 40
        rectSize = New SizeF(e.Graphics.MeasureString(companyadd, myfont))
        mybrush.Color = Color.Black
        mypoint1 = New Point(50 + (1080 - rectSize.Width) / 2, B)
        e.Graphics.DrawString(companyadd, myfont, mybrush, mypoint1)

        B = B + 20
        rectSize = New SizeF(e.Graphics.MeasureString(companyAdd1, myfont))
        mybrush.Color = Color.Black
        mypoint1 = New Point(50 + (1080 - rectSize.Width) / 2, B)
        e.Graphics.DrawString(companyAdd1, myfont, mybrush, mypoint1)

        B = B + 20
        rectSize = New SizeF(e.Graphics.MeasureString(compphon, myfont))
        mybrush.Color = Color.Black
        mypoint1 = New Point(50 + (1080 - rectSize.Width) / 2, B)
        e.Graphics.DrawString(compphon, myfont, mybrush, mypoint1)


        myfont.Dispose()
        myfont = New Font("Courier New", 12, FontStyle.Regular)
        B += 30

        ' The title joins myType in upper case with repDateFrom and repDateTo as day-month-year.
        ' The Courier 12 font created just above is disposed again at once, so the title is
        ' measured and drawn in Courier 14 bold.
        strPage = "PARTY WISE " & UCase(myType) & " REGISTER From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        myfont.Dispose()
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
        mybrush.Color = Color.Black
        mypoint1 = New Point(50 + (1080 - rectSize.Width) / 2, B)
        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
        mypen = New Pen(Color.Black, 1)

        B = B + 20
        mypoint1 = New Point(50, B)
        mypoint2 = New Point(1120, B)
        e.Graphics.DrawLine(mypen, mypoint1, mypoint2)

        B = B + 15

        myfont.Dispose()
        myfont = New Font("Courier New", 8, FontStyle.Bold)
        strPage = "DATE"
        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

        mybrush.Color = Color.Black
        mypoint1 = New Point(50, B)
        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)


        strPage = "NUMBER"
        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

        mybrush.Color = Color.Black
        mypoint1 = New Point(110, B)
        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

        ' Money columns start at x 300. DATE and NUMBER use the fixed positions 50 and 110, which
        ' the line rows below reuse.
        CDAMT = 300


        strPage = "BILL VALUE"
        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

        mybrush.Color = Color.Black
        ' BILL VALUE is right-aligned in the first 80-wide slot, 300 to 380, the same slot that
        ' holds each line row's total.
        mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
        CDAMT = CDAMT + 80
        ' Adds one column group per sdt row, in sdt's order. Example with two rows, the first
        ' taxed and the second not: the first label spans 380 to 520 over Amount 380-460 and Tax
        ' 460-520, and the second spans 520-600 over its Amount. OTHERS then takes 600-680 and
        ' R.OFF 680-730.
        For Each sdr1 As DataRow In sdt.Rows
            If sdr1.Item("tax") <> 0 Then
                Try
                    ' Pads the group name with dashes on both sides to fill its 140-wide span: a
                    ' 4-character name gets 6 - 2 = 4 dashes per side. A name longer than 12
                    ' characters makes the count negative, the String constructor throws, and the
                    ' catch falls back to the bare bracketed name.
                    strPage = "[" + New String("-", 6 - Len(sdr1.Item("parnam")) / 2) & sdr1.Item("parnam") & New String("-", 6 - Len(sdr1.Item("parnam")) / 2) & "]"
                Catch ex As Exception
                    strPage = "[" & sdr1.Item("parnam") & "]"
                End Try
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
                mybrush.Color = Color.Black
                ' The group label sits 8 above the caption line and the Amount and Tax captions 8
                ' below it, giving a two-line header inside the same 30-unit band.
                mypoint1 = New Point(CDAMT + (140 - rectSize.Width), B - 8)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
            Else
                Try
                    ' An untaxed group spans only its 80-wide Amount slot, so padding starts from
                    ' 4. A 4-character name gets 2 dashes per side, and names over 8 characters
                    ' fall through to the catch.
                    strPage = "[" + New String("-", 4 - Len(sdr1.Item("parnam")) / 2) & sdr1.Item("parnam") & New String("-", 4 - Len(sdr1.Item("parnam")) / 2) & "]"
                Catch ex As Exception
                    strPage = "[" & sdr1.Item("parnam") & "]"
                End Try
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B - 8)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
            End If
            strPage = "Amount"
            rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

            mybrush.Color = Color.Black
            ' Each Amount caption takes an 80-wide slot, whether or not the group is taxed.
            mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B + 8)
            e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
            CDAMT = CDAMT + 80
            ' The Tax caption and its 60-wide slot exist only when the sdt row's tax is non-zero.
            ' Every body branch uses the same test, which keeps values under the right captions.
            If sdr1.Item("tax") <> 0 Then
                strPage = "Tax"
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (60 - rectSize.Width), B + 8)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 60
            End If
        Next

        ' OTHERS (80 wide) and R.OFF (50 wide) close every row after the tax groups.
        strPage = "OTHERS"
        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

        mybrush.Color = Color.Black
        mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
        CDAMT = CDAMT + 80

        strPage = "R.OFF"
        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

        mybrush.Color = Color.Black
        mypoint1 = New Point(CDAMT + (50 - rectSize.Width), B)
        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)


        ' Draws the rule under the captions; body rows start below it.
        B = B + 30
        mypoint1 = New Point(50, B)
        mypoint2 = New Point(1120, B)
        e.Graphics.DrawLine(mypen, mypoint1, mypoint2)

        Dim sB As Double = B

        Dim myFontD As New Font("Arial", 12, FontStyle.Bold)

        cnt = 0

        ' curRow is 1-based, hence the cIndx - 1 index. The loop resumes where the previous page
        ' stopped and exits early once cnt reaches RowPerPage.
        For cIndx As Integer = curRow To repDt.Rows.Count

            repDr = repDt.Rows(cIndx - 1)

            ' tp selects the row layout, and appending String.Empty lets the cell be compared as
            ' text. A row whose tp matches no branch draws nothing and does not count against
            ' RowPerPage.
            If repDr.Item("tp") & String.Empty = "head" Then
                myfont.Dispose()
                myfont = New Font("Arial", 10, FontStyle.Bold)
                cnt += 1
                B = B + 18
                ' A head row prints a bold heading at the left margin, cut to 15 characters.
                strPage = Mid(repDr.Item("status"), 1, 15)
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(50, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

            ElseIf repDr.Item("tp") & String.Empty = "head1" Then
                myfont.Dispose()
                myfont = New Font("Arial", 10, FontStyle.Bold)
                cnt += 1
                B = B + 18
                strPage = Mid(repDr.Item("lname"), 1, 30)
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(50, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

                strPage = repDr.Item("city")
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(350, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                strPage = repDr.Item("tin")
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(500, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

            ElseIf repDr.Item("tp") & String.Empty = "line" Then
                myfont.Dispose()
                myfont = New Font("Arial", 8, FontStyle.Regular)
                cnt += 1
                B = B + 18
                strPage = repDr.Item("date")
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(50, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

                ' The number text is cut to 20 characters so it stays to the left of the money
                ' columns that start at 300.
                strPage = Mid(repDr.Item("vcn"), 1, 20)
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(110, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

                ' CDAMT is reset on every line row so its money columns line up with the captions,
                ' starting at 300.
                CDAMT = 300


                ' The line total is drawn as stored, with no decimal formatting, unlike the totals
                ' rows.
                strPage = repDr.Item("total")
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80
                ' Index 6 is repDt's first per-group value column. For each sdt row the amount is
                ' read and x advances by one, and by one more after the tax value when the group
                ' is taxed. In the two-group example above, the amount, tax and second amount come
                ' from indexes 6, 7 and 8.
                Dim x As Integer = 6
                For Each sdr1 As DataRow In sdt.Rows

                    ' Null and zero both show as "-", so an empty group reads as a dash rather
                    ' than 0.
                    If IsDBNull(repDr(x)) = False Then
                        If Val(repDr(x)) <> 0 Then
                            strPage = repDr(x)

                        Else
                            strPage = "-"
                        End If

                    Else
                        strPage = "-"
                    End If
                    rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                    mybrush.Color = Color.Black
                    mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                    e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                    CDAMT = CDAMT + 80
                    x = x + 1
                    ' Uses the same taxed test as the header, so a tax value is read only for
                    ' groups that have a Tax caption.
                    If sdr1.Item("tax") <> 0 Then

                        If IsDBNull(repDr(x)) = False Then
                            If Val(repDr(x)) <> 0 Then
                                strPage = repDr(x)

                            Else
                                strPage = "-"
                            End If

                        Else
                            strPage = "-"
                        End If
                        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                        mybrush.Color = Color.Black
                        mypoint1 = New Point(CDAMT + (60 - rectSize.Width), B)
                        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                        CDAMT = CDAMT + 60
                        x = x + 1
                    End If
                Next

                ' others and roff are joined to String.Empty and drawn as text without the zero
                ' test, so a zero prints as stored.
                strPage = repDr.Item("others") & String.Empty

                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80

                strPage = repDr.Item("roff") & String.Empty

                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (50 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

            ElseIf repDr.Item("tp") & String.Empty = "headtotal1Line" Then
                cnt += 1
                CDAMT = 300

                B = B + 15


                mypoint1 = New Point(CDAMT - 100, B)
                mypoint2 = New Point(1120, B)
                e.Graphics.DrawLine(mypen, mypoint1, mypoint2)
            ElseIf repDr.Item("tp") & String.Empty = "headtotal1" Then
                myfont.Dispose()
                myfont = New Font("Arial", 8, FontStyle.Bold)
                cnt += 1
                B = B + 5

                CDAMT = 300


                strPage = "Totals : "
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT - 100, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

                ' Totals are formatted to setupmodule.Setting.Deci decimals: with Deci 2 the
                ' pattern is "0.00", so 1234.5 prints as 1234.50. Val reads the cell's leading
                ' number.
                strPage = Format(Val(repDr.Item("total")), "0." & New String("0", setupmodule.Setting.Deci))
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80

                ' Walks the indexes from 6 as line rows do, but formats each non-zero value to
                ' Deci decimals.
                Dim x As Integer = 6
                For Each sdr1 As DataRow In sdt.Rows

                    If IsDBNull(repDr(x)) = False Then
                        If Val(repDr(x)) <> 0 Then
                            strPage = Format(Val(repDr(x)), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            strPage = "-"
                        End If
                    Else
                        strPage = "-"
                    End If

                    rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                    mybrush.Color = Color.Black
                    mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                    e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                    CDAMT = CDAMT + 80
                    x = x + 1
                    If sdr1.Item("tax") <> 0 Then

                        If IsDBNull(repDr(x)) = False Then
                            If Val(repDr(x)) <> 0 Then
                                strPage = Format(Val(repDr(x)), "0." & New String("0", setupmodule.Setting.Deci))
                            Else
                                strPage = "-"
                            End If
                        Else
                            strPage = "-"
                        End If

                        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                        mybrush.Color = Color.Black
                        mypoint1 = New Point(CDAMT + (60 - rectSize.Width), B)
                        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                        CDAMT = CDAMT + 60
                        x = x + 1
                    End If

                Next
                ' Unlike line rows, totals rows show "-" for others and roff when they are null or
                ' zero.
                If IsDBNull(repDr.Item("others")) = False Then
                    If Val(repDr.Item("others")) <> 0 Then
                        strPage = Format(Val(repDr.Item("others")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        strPage = "-"
                    End If
                Else
                    strPage = "-"
                End If
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80

                If IsDBNull(repDr.Item("roff")) = False Then
                    If Val(repDr.Item("roff")) <> 0 Then
                        strPage = Format(Val(repDr.Item("roff")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        strPage = "-"
                    End If
                Else
                    strPage = "-"
                End If
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (50 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                ' An extra 16 units after this subtotal separate it from whatever row follows.
                B = B + 16

            ElseIf repDr.Item("tp") & String.Empty = "headtotalLine" Then
                cnt += 1
                CDAMT = 300

                B = B + 15
                mypoint1 = New Point(CDAMT - 100, B)
                mypoint2 = New Point(1120, B)
                e.Graphics.DrawLine(mypen, mypoint1, mypoint2)
            ElseIf repDr.Item("tp") & String.Empty = "headtotal" Then
                myfont.Dispose()
                myfont = New Font("Arial", 8, FontStyle.Bold)
                cnt += 1
                CDAMT = 300
                B = B + 15
                mypoint1 = New Point(CDAMT - 100, B)
                mypoint2 = New Point(1120, B)
                e.Graphics.DrawLine(mypen, mypoint1, mypoint2)

                B = B + 10

                strPage = "Totals : "
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT - 100, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

                strPage = Format(Val(repDr.Item("total")), "0." & New String("0", setupmodule.Setting.Deci))
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80

                Dim x As Integer = 6
                For Each sdr1 As DataRow In sdt.Rows

                    If IsDBNull(repDr(x)) = False Then
                        If Val(repDr(x)) <> 0 Then
                            strPage = Format(Val(repDr(x)), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            strPage = "-"
                        End If
                    Else
                        strPage = "-"
                    End If

                    rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                    mybrush.Color = Color.Black
                    mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                    e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                    CDAMT = CDAMT + 80
                    x = x + 1
                    If sdr1.Item("tax") <> 0 Then

                        If IsDBNull(repDr(x)) = False Then
                            If Val(repDr(x)) <> 0 Then
                                strPage = Format(Val(repDr(x)), "0." & New String("0", setupmodule.Setting.Deci))
                            Else
                                strPage = "-"
                            End If
                        Else
                            strPage = "-"
                        End If

                        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                        mybrush.Color = Color.Black
                        mypoint1 = New Point(CDAMT + (60 - rectSize.Width), B)
                        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                        CDAMT = CDAMT + 60
                        x = x + 1
                    End If

                Next
                If IsDBNull(repDr.Item("others")) = False Then
                    If Val(repDr.Item("others")) <> 0 Then
                        strPage = Format(Val(repDr.Item("others")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        strPage = "-"
                    End If
                Else
                    strPage = "-"
                End If
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80

                If IsDBNull(repDr.Item("roff")) = False Then
                    If Val(repDr.Item("roff")) <> 0 Then
                        strPage = Format(Val(repDr.Item("roff")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        strPage = "-"
                    End If
                Else
                    strPage = "-"
                End If
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (50 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
            ElseIf repDr.Item("tp") & String.Empty = "total" Then
                myfont.Dispose()
                myfont = New Font("Arial", 8, FontStyle.Bold)
                cnt += 1
                CDAMT = 300
                B = B + 15
                mypoint1 = New Point(CDAMT - 100, B)
                mypoint2 = New Point(1120, B)
                e.Graphics.DrawLine(mypen, mypoint1, mypoint2)

                B = B + 10

                ' The grand-total label starts at the same x 200 as the subtotal labels, so the
                ' values line up under one another.
                strPage = "Grand Totals : "
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT - 100, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

                strPage = Format(Val(repDr.Item("total")), "0." & New String("0", setupmodule.Setting.Deci))
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80
                Dim x As Integer = 6
                For Each sdr1 As DataRow In sdt.Rows

                    If IsDBNull(repDr(x)) = False Then
                        If Val(repDr(x)) <> 0 Then
                            strPage = Format(Val(repDr(x)), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            strPage = "-"
                        End If
                    Else
                        strPage = "-"
                    End If

                    rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                    mybrush.Color = Color.Black
                    mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                    e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                    CDAMT = CDAMT + 80
                    x = x + 1
                    If sdr1.Item("tax") <> 0 Then

                        If IsDBNull(repDr(x)) = False Then
                            If Val(repDr(x)) <> 0 Then
                                strPage = Format(Val(repDr(x)), "0." & New String("0", setupmodule.Setting.Deci))
                            Else
                                strPage = "-"
                            End If
                        Else
                            strPage = "-"
                        End If

                        rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                        mybrush.Color = Color.Black
                        mypoint1 = New Point(CDAMT + (60 - rectSize.Width), B)
                        e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                        CDAMT = CDAMT + 60
                        x = x + 1
                    End If
                Next
                If IsDBNull(repDr.Item("others")) = False Then
                    If Val(repDr.Item("others")) <> 0 Then
                        strPage = Format(Val(repDr.Item("others")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        strPage = "-"
                    End If
                Else
                    strPage = "-"
                End If
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (80 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
                CDAMT = CDAMT + 80

                If IsDBNull(repDr.Item("roff")) = False Then
                    If Val(repDr.Item("roff")) <> 0 Then
                        strPage = Format(Val(repDr.Item("roff")), "0." & New String("0", setupmodule.Setting.Deci))

                    Else
                        strPage = "-"
                    End If
                Else
                    strPage = "-"
                End If
                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))

                mybrush.Color = Color.Black
                mypoint1 = New Point(CDAMT + (50 - rectSize.Width), B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)


            End If
            ' Each counted row takes one of RowPerPage slots, whatever its height. When the page
            ' is full, curRow points to the next unprinted row so the next call resumes there. If
            ' the rows run out first, curRow is left unchanged.
            If cnt >= RowPerPage Then
                curRow = cIndx + 1
                Exit For
            End If
        Next


        ' Draws the closing rule 25 units below the last drawn row.
        B = B + 25
        mypoint1 = New Point(50, B)
        mypoint2 = New Point(1120, B)
        e.Graphics.DrawLine(mypen, mypoint1, mypoint2)

        ' The choice of another page compares curPage with TotalPage, not whether rows remain.
        ' TotalPage must therefore match the number of pages that RowPerPage splits repDt into.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1

            B = B + 10
            myfont.Dispose()
            myfont = New Font("Arial", 10, FontStyle.Regular)
            strPage = "Continue on Page " & curPage
            rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
            mybrush.Color = Color.Black
            ' Right-aligned so the text ends at x 1120, the right end of the rules.
            mypoint1 = New Point(50 + (1070 - rectSize.Width), B)
            e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
        Else

            ' On the last page, the end marker goes on the right, and any print stamp goes on the
            ' left on the same line.
            B = B + 4
            myfont.Dispose()
            myfont = New Font("Arial", 7, FontStyle.Regular)
            strPage = "**** End of document ****"
            rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
            mybrush.Color = Color.Black
            mypoint1 = New Point(50 + (1070 - rectSize.Width), B)
            e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)

            ' A setting of "N" prints no stamp, "D" the date only, and "T" the date and time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    strPage = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    strPage = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                rectSize = New SizeF(e.Graphics.MeasureString(strPage, myfont))
                mybrush.Color = Color.Black
                mypoint1 = New Point(50, B)
                e.Graphics.DrawString(strPage, myfont, mybrush, mypoint1)
            End If

            ' Resets the shared cursors so a later print or preview from this form starts again at
            ' the first row and page.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        ' Disposes the drawing objects created in this call. Wherever myfont is recreated in the
        ' body, the previous instance is disposed first, so only the last one is still open here.
        myfont.Dispose()
        myFontD.Dispose()
        mybrush.Dispose()
        mypen.Dispose()

    End Sub

End Class

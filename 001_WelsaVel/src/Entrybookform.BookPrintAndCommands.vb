' Prints an account book from the rows of the form's grid, and also handles several command labels
' and a WhatsApp balance message. Print_Book_Simple is a PrintPage handler, so the print system
' calls it once per page, and each page continues from where the last one stopped. Progress
' between calls is kept in form-level state: curPage, curRow, carrDebit and carrCredit. Before the
' first page, totalPage and rowPerPage must already agree with the grid's row count, because the
' page break and the last page are both decided from them. The other handlers either send a
' function key, queue a notification on the main window's background worker, or send the selected
' row's closing balance through WhatsAppModule.
Imports System.Data.SqlClient

Partial Friend Class Entrybookform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the page header, then grid rows from curRow onward until rowPerPage printed lines are
    ''' used, then a carried-over or grand total footer. Each row's debit and credit are added into
    ''' carrDebit and carrCredit, so those running totals must start at the intended value before
    ''' page one. The method sets them to nothing itself.
    ''' </summary>
    Public Sub Print_Book_Simple(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim mystr As String = String.Empty
        Dim ypos As Double
        Dim pen1 As Pen

        Dim solidBrush As SolidBrush
        Dim PointA As Point
        Dim PointB As Point
        Dim font As Font
        Dim stringSize As SizeF
        Dim mtext As String
        Dim mtext1 As String
        Dim mtext2 As String

        mtext = String.Empty

        ' The page number is right-aligned so its right edge sits at x = 750. For a text width of
        ' 120 it starts at 50 + (700 - 120) = 630.
        If totalPage > 0 Then
            mtext = "Page : " & curPage & " of " & totalPage
            font = New Font("Courier New", 8, FontStyle.Bold)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(50 + (700 - stringSize.Width), 10)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)
        End If

        ypos = 30

        font = New Font("Times New Roman", 20, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(compname, font)
        solidBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred in the 750-unit band that starts at x = 50. A title 300 wide
        ' starts at 50 + (750 - 300) / 2 = 275.
        PointA = New Point(50 + CInt((750 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(compname, font, solidBrush, PointA)

        font = New Font("Arial", 12, FontStyle.Regular)
        ypos = ypos + 30
        stringSize = e.Graphics.MeasureString(companyadd, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(50 + CInt((750 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(companyadd, font, solidBrush, PointA)

        ypos = ypos + 20
        stringSize = e.Graphics.MeasureString(companyAdd1, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(50 + CInt((750 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(companyAdd1, font, solidBrush, PointA)

        ypos = ypos + 20
        stringSize = e.Graphics.MeasureString(compphon, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(50 + CInt((750 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(compphon, font, solidBrush, PointA)

        ypos = ypos + 20
        mtext = myBookName
        font = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(50 + CInt((750 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        ypos = ypos + 30
        mtext = "From " + Format(myFromDate, "dd-MM-yyyy") + " To " + Format(myToDate, "dd-MM-yyyy")
        font = New Font("Courier New", 10, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(50 + CInt((750 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        pen1 = New Pen(Color.Black, 1)
        ypos = ypos + 20
        PointA = New Point(50, ypos)
        PointB = New Point(800, ypos)
        e.Graphics.DrawLine(pen1, PointA, PointB)

        ypos = ypos + 10

        font = New Font("Courier New", 12, FontStyle.Bold)
        mtext = "DATE"
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(50, ypos)
        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        mtext = "TYPE"
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(125 + CInt((50 - stringSize.Width) / 2), ypos)
        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        ' The VOUCHER column appears only when txtPVch reads "Yes". In that case the ledger column
        ' moves from x = 200 to x = 270, both here and for every row drawn below.
        If txtPVch.Text = "Yes" Then
            mtext = "VOUCHER"
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(180, ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)
        End If

        If txtStyle.Text = "Without Narration" Then
            mtext = "LEDGER"
        Else
            mtext = "LEDGER / NARRATION"
        End If
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        If txtPVch.Text = "Yes" Then
            PointA = New Point(270, ypos)
        Else
            PointA = New Point(200, ypos)
        End If

        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        mtext = "DEBIT"
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        ' Amount columns are right-aligned to a fixed edge: DEBIT ends at 670 and CREDIT at 780. A
        ' value 40 wide in the debit column starts at 560 + (110 - 40) = 630.
        PointA = New Point(560 + CInt((110 - stringSize.Width)), ypos)
        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        mtext = "CREDIT"
        stringSize = e.Graphics.MeasureString(mtext, font)
        solidBrush = New SolidBrush(Color.Black)
        PointA = New Point(670 + CInt((110 - stringSize.Width)), ypos)
        e.Graphics.DrawString(mtext, font, solidBrush, PointA)

        ypos = ypos + 25
        PointA = New Point(50, ypos)
        PointB = New Point(800, ypos)
        e.Graphics.DrawLine(pen1, PointA, PointB)

        ' Stepping back 10 and then forward 18 per row puts the first row 8 units below the header
        ' rule.
        ypos = ypos - 10
        Dim font2 As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim srowcount As Integer = 0

        ' Pages after the first open with the totals carried from earlier pages. This line counts
        ' toward rowPerPage, so with rowPerPage = 40, page two has room for 39 more lines. These
        ' figures are formatted with Setting.Deci zeros after the point, while the footers use
        ' currencyFormat.
        If curPage > 1 Then
            font = New Font("Arial", 10, FontStyle.Regular)
            ypos = ypos + 18
            mtext = "Totals Carried Over : "

            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(300, ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Format(Val(carrDebit), "0." + New String("0"c, Setting.Deci))
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(560 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Format(Val(carrCredit), "0." + New String("0"c, Setting.Deci))
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(670 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            srowcount = srowcount + 1
        End If

        Dim i As Integer

        For i = curRow To DGV.Rows.Count - 1
            ' The row font is created once, at the first row of the page, and reused for every row
            ' and for the footer that follows.
            If i = curRow Then font = New Font("Arial", 9, FontStyle.Regular)
            srowcount = srowcount + 1

            ypos = ypos + 18
            mtext = Mid(DGV.Item("colDate", i).Value, 1, 20)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush.Color = Color.Black
            PointA = New Point(50, ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Mid(DGV.Item("colType", i).Value, 1, 6)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush.Color = Color.Black
            PointA = New Point(135, ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            If txtPVch.Text = "Yes" Then
                mtext = Mid(DGV.Item("colVchno", i).Value, 1, 20)
                stringSize = e.Graphics.MeasureString(mtext, font)
                solidBrush.Color = Color.Black
                PointA = New Point(180, ypos)
                e.Graphics.DrawString(mtext, font, solidBrush, PointA)
            End If

            ' The ledger name is cut to 30 characters when narration goes on its own line, and to
            ' 20 otherwise.
            If txtStyle.Text = "With Narration" And txtNewLine.Text = "Yes" Then
                mtext = Mid(DGV.Item("colName", i).Value, 1, 30)
            Else
                mtext = Mid(DGV.Item("colName", i).Value, 1, 20)
            End If
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush.Color = Color.Black
            If txtPVch.Text = "Yes" Then
                PointA = New Point(270, ypos)
            Else
                PointA = New Point(200, ypos)
            End If

            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            ' The city is left out only in one layout: narration inline and the voucher column
            ' shown. It is drawn at x = 450 when narration has its own line or is absent, and at x
            ' = 375 for inline narration without vouchers.
            If Not (txtStyle.Text = "With Narration" And txtNewLine.Text = "No" And txtPVch.Text = "Yes") Then

                mtext = Mid(DGV.Item("city", i).Value, 1, 10)
                stringSize = e.Graphics.MeasureString(mtext, font)
                solidBrush.Color = Color.Black

                If (txtStyle.Text = "With Narration" And txtNewLine.Text = "Yes") Or txtStyle.Text = "Without Narration" Then
                    PointA = New Point(450, ypos)
                Else
                    PointA = New Point(375, ypos)
                End If

                e.Graphics.DrawString(mtext, font, solidBrush, PointA)
            End If

            mtext = Mid(DGV.Item("colDebit", i).Value, 1, 20)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush.Color = Color.Black
            PointA = New Point(560 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Mid(DGV.Item("colCredit", i).Value, 1, 20)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush.Color = Color.Black
            PointA = New Point(670 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            ' With narration on a new line, the remark takes an extra printed line that also
            ' counts toward rowPerPage. It is drawn after the last grid row, or when the next
            ' row's date is non-empty. A row followed by a row with an empty date gets no remark
            ' line.
            If txtStyle.Text = "With Narration" And txtNewLine.Text = "Yes" Then
                If i < DGV.Rows.Count - 1 Then
                    If DGV.Item("colDate", i + 1).Value <> "" Then
                        Dim font1 As Font
                        font1 = New Font("Arial", 8, FontStyle.Regular)

                        srowcount = srowcount + 1
                        ypos = ypos + 18
                        mtext = Mid(DGV.Item("colRemark1", i).Value, 1, 60)
                        stringSize = e.Graphics.MeasureString(mtext, font1)
                        solidBrush.Color = Color.Black
                        If txtPVch.Text = "Yes" Then
                            PointA = New Point(270, ypos)
                        Else
                            PointA = New Point(200, ypos)
                        End If
                        e.Graphics.DrawString(mtext, font1, solidBrush, PointA)
                        font1.Dispose()
                    End If
                Else
                    Dim font1 As Font
                    font1 = New Font("Arial", 8, FontStyle.Regular)

                    srowcount = srowcount + 1
                    ypos = ypos + 18
                    mtext = Mid(DGV.Item("colRemark1", i).Value, 1, 60)
                    stringSize = e.Graphics.MeasureString(mtext, font1)
                    solidBrush.Color = Color.Black
                    If txtPVch.Text = "Yes" Then
                        PointA = New Point(270, ypos)
                    Else
                        PointA = New Point(200, ypos)
                    End If
                    e.Graphics.DrawString(mtext, font1, solidBrush, PointA)
                    font1.Dispose()

                End If

            ElseIf txtStyle.Text = "With Narration" And txtNewLine.Text = "No" Then

                Dim font1 As Font
                font1 = New Font("Arial", 8, FontStyle.Regular)

                mtext = Mid(DGV.Item("colRemark1", i).Value, 1, 15)
                stringSize = e.Graphics.MeasureString(mtext, font1)
                solidBrush.Color = Color.Black
                PointA = New Point(470, ypos)
                e.Graphics.DrawString(mtext, font1, solidBrush, PointA)
                font1.Dispose()
            End If

            ' Thousands separators are removed before Val, so "1,250.50" adds 1250.5. Without the
            ' Replace, Val would stop at the comma and read only 1.
            carrDebit = carrDebit + Val(Replace(DGV.Item("colDebit", i).Value, ",", ""))
            carrCredit = carrCredit + Val(Replace(DGV.Item("colCredit", i).Value, ",", ""))

            ' curRow always moves past the row just printed. When the printed line count reaches
            ' rowPerPage the loop stops, and the next PrintPage call resumes at curRow.
            If srowcount >= rowPerPage Then
                curRow = i + 1
                Exit For
            Else
                curRow = i + 1
            End If

        Next

        ypos = ypos + 25
        PointA = New Point(50, ypos)
        PointB = New Point(800, ypos)
        e.Graphics.DrawLine(pen1, PointA, PointB)

        ' Whether another page follows depends on totalPage, not on how many grid rows remain.
        ' Rows still unprinted when curPage reaches totalPage are not printed.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ypos = ypos + 10
            mtext = "Totals Carried Over : "

            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(300, ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            ' This carried-over figure is the running total after this page, and it is shown again
            ' at the top of the next page.
            mtext = Format(Val(carrDebit), currencyFormat)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(560 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Format(Val(carrCredit), currencyFormat)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(670 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            ypos = ypos + 19
            PointA = New Point(50, ypos)
            PointB = New Point(800, ypos)
            e.Graphics.DrawLine(pen1, PointA, PointB)

            ypos = ypos + 10

            font = New Font("Arial", 10, FontStyle.Regular)
            mtext = "Continue on Page " & curPage

            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to x = 800.
            PointA = New Point(50 + CInt((750 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)
        Else


            ypos = ypos + 10
            mtext = "Grand Totals : "

            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(300, ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Format(Val(carrDebit), currencyFormat)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(560 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            mtext = Format(Val(carrCredit), currencyFormat)
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(670 + CInt((110 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)

            ypos = ypos + 19
            PointA = New Point(50, ypos)
            PointB = New Point(800, ypos)
            e.Graphics.DrawLine(pen1, PointA, PointB)

            ypos = ypos + 4
            font = New Font("Arial", 7, FontStyle.Regular)
            mtext = "**** End of document ****"
            stringSize = e.Graphics.MeasureString(mtext, font)
            solidBrush = New SolidBrush(Color.Black)
            PointA = New Point(50 + CInt((750 - stringSize.Width)), ypos)
            e.Graphics.DrawString(mtext, font, solidBrush, PointA)


            ' Setting.PrintReportDateTime chooses the print stamp: "N" prints none, "D" prints the
            ' date only, and "T" adds the time in 24-hour form. The stamp shares the line with the
            ' end-of-document marker and is drawn at the left edge.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    mtext = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    mtext = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = e.Graphics.MeasureString(mtext, font)
                solidBrush = New SolidBrush(Color.Black)
                PointA = New Point(50, ypos)
                e.Graphics.DrawString(mtext, font, solidBrush, PointA)
            End If

            ' Resetting page and row here lets the next print job of the same form start again
            ' from the first page and first grid row.
            curPage = 1
            curRow = 0
            e.HasMorePages = False

        End If

    End Sub

    ''' <summary>
    ''' Each command label posts a function-key press, F2 to F6, to the active window, so a click
    ''' acts the same as pressing the key.
    ''' </summary>
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs)
        SendKeys.Send("{F2}")
    End Sub

    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs)
        SendKeys.Send("{F3}")
    End Sub

    ''' <summary>
    ''' This handler is attached to LblDetailCmd's click and sends F4.
    ''' </summary>
    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblDetailCmd.Click
        SendKeys.Send("{F4}")

    End Sub

    Private Sub LblRefreshCmd_Click(sender As Object, e As EventArgs)
        SendKeys.Send("{F5}")
    End Sub

    ''' <summary>
    ''' Nothing is sent when the user's mobile number is empty or only spaces. The notification is
    ''' handed to MainMdi.bgwNotification only if that worker is idle; a click while it is busy is
    ''' dropped.
    ''' </summary>
    Private Sub lblPhone_Click(sender As Object, e As EventArgs)
        If Trim(UserPowerModule.UserPower.UserMobileNo & String.Empty).Length > 0 Then
            Dim obj As New ArgumentNotification
            obj._toMobile = UserPowerModule.UserPower.UserMobileNo
            obj._totype = "O"
            obj._notify_type = "Call"
            obj._voucherno = CStr(0)
            obj._entry_type_for_title = "Call"
            If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(obj)
        End If
    End Sub

    ''' <summary>
    ''' This builds the same "Call" notification as lblPhone_Click, but stores the trimmed mobile
    ''' number.
    ''' </summary>
    Private Sub lblWhatsApp_Click(sender As Object, e As EventArgs)
        If Trim(UserPowerModule.UserPower.UserMobileNo & String.Empty).Length > 0 Then
            Dim obj As New ArgumentNotification
            obj._toMobile = Trim(UserPowerModule.UserPower.UserMobileNo & String.Empty)
            obj._totype = "O"
            obj._notify_type = "Call"
            obj._voucherno = CStr(0)
            obj._entry_type_for_title = "Call"
            If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(obj)
        End If
    End Sub

    ''' <summary>
    ''' The form is disabled and a wait screen is shown while the message is sent. Both are restored
    ''' when the send ends, whether or not it succeeds.
    ''' </summary>
    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs)
        ' Disabling the form blocks further clicks while the message is built and sent. The
        ' Finally block re-enables it even if a step throws, for example when the grid has no
        ' current row.
        Enabled = False
        Try
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Please Relaxe"
        pleasewaitform.lblMsg2.Text = "Sending"

        Dim wtsMsg As String
        Dim mytemplate As String
        Dim mobno As String
        ' The asterisks make the balance bold and the underscores make "from" italic in WhatsApp
        ' text formatting. The balance and its type come from the selected grid row.
        wtsMsg = "Dear Sir," & vbCrLf & "Your closing balance is *" & DGV.Item("balance", DGV.CurrentRow.Index).Value & " " & DGV.Item("baltype", DGV.CurrentRow.Index).Value & "*" & vbCrLf & "Thanks" & vbCrLf & "_from_" & vbCrLf & GetWhatsAppCompanyInfo()

        mytemplate = Get_SmsTemplate(30)

        If mytemplate.Length > 0 Then
            mytemplate = Replace(mytemplate, "[", "*[")
            mytemplate = Replace(mytemplate, "]", "]*")
        End If

        ' The phone column is tried first. The mobile column is used only when phone is blank
        ' after trimming.
        mobno = DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty

        If mobno.Trim.Length = 0 Then
            mobno = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
        End If

        ' The message is URL-encoded before it is handed to SendWhatsAppMessage, so the line
        ' breaks and the asterisks travel as escaped characters.
        wtsMsg = System.Web.HttpUtility.UrlEncode(wtsMsg)

        WhatsAppModule.SendWhatsAppMessage(mobno, wtsMsg, "", "", "", "")

        Finally
        pleasewaitform.Close()
        WaitShadow.Close()
        Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Sends F6, so a click on the outstanding label acts like pressing that key.
    ''' </summary>
    Private Sub LblOutstandingCmd_Click(sender As Object, e As EventArgs)
        SendKeys.Send("{F6}")
    End Sub
End Class

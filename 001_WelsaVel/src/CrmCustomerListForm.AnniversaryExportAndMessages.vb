' Builds an anniversary report from repDt into a new Excel workbook through Office Interop, then
' shows it, exports it to PDF, or saves it and closes Excel. Export_ANNIVERSARIES sets the shared
' ExcelFilename, and Email_send later attaches that path in the mailer form, so an export should
' run before mailing. The SMS and WhatsApp handlers work from DGV: SMS passes the grid and its
' column names to the SMS form, and WhatsApp builds a URL for the current row's mobile number.
Imports MaterialSkin
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output. "excel" saves to ExcelFilename and shows Excel, "pdf" exports the
    ''' sheet without saving the workbook, and any other value saves and quits.
    ''' </summary>
    Sub Export_ANNIVERSARIES(ByVal Open As String)
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        ' The wait message is shown and refreshed before the Interop work starts, because that
        ' work then holds the UI thread until the export ends.
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBk As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim row As Int32
        Dim col As Integer

        xlWorkBk = Nothing
        xlWorkSheet = Nothing
        row = 0
        col = 1
        ' Time parts are not zero-padded, so 9:05:07 becomes "_9_5_7".
        Dim filename As String = "Anniversaries_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is assigned even for the "pdf" branch, so it can hold the path of a file
        ' that was never saved.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"
        Dim pdffilename As String = My.Application.Info.DirectoryPath & "\reports\" & filename
        Dim My_Heading As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            xlWorkBk = xlApp.Workbooks.Add
            xlWorkSheet = xlWorkBk.ActiveSheet
            ' Five matches the five data columns written below.
            Dim col_span As Integer = 5

            col = 1
            row = 1

            ' Four header rows follow in rows 1 to 4: company name, address, the two extra address
            ' lines, then the report heading. Each value goes in column 2.
            xlWorkSheet.Cells(row, col_span).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = compname
            FormatRow(row, col_span, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row = row + 1

            xlWorkSheet.Cells(row, col_span).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = companyadd
            FormatRow(row, col_span, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            xlWorkSheet.Cells(row, col_span).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(row, col_span, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            xlWorkSheet.Cells(row, col_span).MergeCells = True
            ' The heading says STUDENT when comptype is exactly "SCHOOL", and CUSTOMER otherwise.
            My_Heading = "ANNVERSARY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            xlWorkSheet.Cells(row, 2).Value = My_Heading
            FormatRow(row, col_span, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Only columns 1 and 2 are fitted here. All columns are refitted once the data rows
            ' are in.
            xlWorkSheet.Range(xlWorkSheet.Cells(row, col), xlWorkSheet.Cells(row, col + 1)).EntireColumn.AutoFit()
            ' The column headings go into row 5, columns 1 to 5, in the same order the data loop
            ' writes them.
            col = 0
            row = row + 1
            col = col + 1
            xlWorkSheet.Cells(row, col).Value = "S.NO."
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            xlWorkSheet.Cells(row, col).Value = "NAME"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            xlWorkSheet.Cells(row, col).Value = "D.O.B."
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            xlWorkSheet.Cells(row, col).Value = "MOBILE"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
            col = col + 1
            xlWorkSheet.Cells(row, col).Value = "PHONE"
            FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)

            ' Data starts at row 6. With three rows in repDt, rows 6 to 8 get serial numbers 1 to
            ' 3.
            Dim i As Integer = 1
            For Each dr As DataRow In repDt.Rows
                My_Heading = i
                row = row + 1
                col = 1
                xlWorkSheet.Cells(row, col).Value = My_Heading

                My_Heading = dr.Item("cname")
                col = col + 1
                xlWorkSheet.Cells(row, col).Value = My_Heading

                ' A date such as 5 March 1990 is written as the text "05-Mar-1990". Values that
                ' are not dates leave the cell blank.
                If IsDate(dr.Item("dob")) Then
                    My_Heading = Format(Convert.ToDateTime(dr.Item("dob")), "dd-MMM-yyyy")
                Else
                    My_Heading = ""
                End If
                col = col + 1
                xlWorkSheet.Cells(row, col).Value = My_Heading

                ' ToString turns a DBNull mobile or phone into an empty string.
                My_Heading = dr.Item("mobile").ToString()
                col = col + 1
                xlWorkSheet.Cells(row, col).Value = My_Heading

                My_Heading = dr.Item("phone").ToString()
                col = col + 1
                xlWorkSheet.Cells(row, col).Value = My_Heading

                FormatRow(row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver)
                i += 1
            Next

            row = row + 1
            col = 0
            col = col + 1
            col = col + 1
            col = col + 1
            xlWorkSheet.Columns.AutoFit()

            ' The footer goes three rows below the row after the data. If the last data row is 8,
            ' the footer goes in row 12.
            row = row + 3
            col = 0
            col = col + 1
            xlWorkSheet.Cells(row, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(row, 1).Value = "Our software: Contoso 00000000000"
            FormatRow_Merge(row, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            ' The comparison is case-sensitive, so "Excel" falls through to the save-and-quit
            ' branch.
            If Open = "excel" Then
                xlWorkBk.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The positional arguments set minimum quality, include document properties,
                ' ignore print areas, export pages 1 to 10 only, and open the PDF after
                ' publishing.
                xlWorkSheet.ExportAsFixedFormat _
                     (Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdffilename, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum,
                       True, True, 1, 10, True)
            Else
                ' Any value other than "excel" or "pdf" saves the workbook and then quits this
                ' Excel.
                xlWorkBk.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If
            ' This release runs only on success. The error path instead closes the workbook
            ' without saving and quits Excel.
            releaseObject(xlApp)
            releaseObject(xlWorkBk)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
            If xlWorkBk IsNot Nothing Then xlWorkBk.Close(False)
            xlApp.Quit()
        Finally
            ' These steps run on both paths, so the cursor is always restored.
            xlApp = Nothing
            xlWorkBk = Nothing
            xlWorkSheet = Nothing
            row = 0
            col = 0
            Me.Cursor = Cursors.Default
        End Try
        ' The wait form closes after the Try block, so it closes whether the export succeeded or
        ' failed.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' Opens the mailer form with a fixed subject and body. It adds a grid row and writes
    ''' ExcelFilename into the first row's "note" cell.
    ''' </summary>
    Private Sub Email_send()
        Me.Enabled = False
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
        Dim Email_Subject As String = "C.R.M. Report"
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' The mailer is given this form's name and grid through meLoadFrom and meFocusTo.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = Email_Subject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith your C.R.M. Report." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    ''' <summary>
    ''' Disables the grid and footer panels, then opens the report menu, with focus on the telephone
    ''' book button.
    ''' </summary>
    Private Sub pbPrint_Click(sender As System.Object, e As System.EventArgs) Handles pbPrint.Click
        panelDGV.Enabled = False
        panelFooter.Enabled = False
        Me.Shadow("menu")
        btnRptTelephoneBook.Focus()
    End Sub

    Private Sub pbSMS_Click(sender As System.Object, e As System.EventArgs) Handles pbSMS.Click
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = DGV
        ' These column names tell the SMS form which DGV columns hold the mobile number, name and
        ' code. The message text carries matching #Name# and #Code# placeholders.
        WavesSMSForm.myMobileName = "mobile"
        WavesSMSForm.mySendName = "cname"
        WavesSMSForm.mySendCode = "code"
        ' The recipient box reads "SELECTED" and is locked, because recipients come from myDGV
        ' instead of typed numbers.
        WavesSMSForm.txtTo.Text = "SELECTED"
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDGV = DGV
        WavesSMSForm.txtMessage.Text = "Dear #Name#, Thanks for Connecting with us. Your id is #Code# from " & Setting.SmsSignature
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub

    Private Sub PbWhatsApp_Click(sender As Object, e As EventArgs) Handles PbWhatsApp.Click
        Dim mystring As String = String.Empty
        mystring = "Thanks for Shopping," + vbCrLf +
                   "Hope you had a good Experience," + vbCrLf +
                   "Visit Again," + vbCrLf +
                   "Your Suggetion always welcome."
        ' SMS template 21 replaces the default thank-you text when it is non-empty. Company info
        ' is appended in both cases.
        Dim curString As String = Get_SmsTemplate(21)
        If curString.Length > 0 Then
            mystring = curString
        End If
        mystring += vbCrLf + vbCrLf + vbCrLf + "from" + vbCrLf + GetWhatsAppCompanyInfo()

        ' The text is URL-encoded here because SendWhatsAppMessage puts it into the query string
        ' unchanged.
        mystring = System.Web.HttpUtility.UrlEncode(mystring)
        If DGV.CurrentRow Is Nothing Then Exit Sub
        ' Concatenating with "" turns Nothing or DBNull into a string before trimming. A blank
        ' number sends nothing.
        Dim CellNo As String = Trim(DGV("mobile", DGV.CurrentRow.Index).Value & "")
        If CellNo.Length > 0 Then
            SendWhatsAppMessage(CellNo, mystring, "")
        End If
    End Sub

    ''' <summary>
    ''' A non-empty number gets the prefix "91", so "12345" becomes "phone=9112345&amp;". An empty
    ''' number leaves out the phone parameter entirely.
    ''' </summary>
    Sub SendWhatsAppMessage(ByVal mobileno As String, ByVal sms As String, Optional ByVal filename As String = "")
        Dim mystrPhone As String = String.Empty
        If mobileno.Length > 0 Then
            mystrPhone = "phone=91" & mobileno & "&"
        End If
        Dim myURL As String = String.Empty
        If Setting.WhatsAppUsingWebOrDesktop = "D" Then
            myURL = "whatsapp://send?" + mystrPhone + "text=" + sms
        Else
            myURL = "https://web.whatsapp.com/send?" + mystrPhone + "text=" + sms
        End If
        ' Process.Start hands the URL to whatever handler the system has registered for its
        ' scheme.
        Process.Start(myURL)
    End Sub


End Class

' Fills a copy of an Excel workbook template with VAT report rows, then saves it, shows it, or
' exports it to PDF, and prepares the mail and SMS forms that send the result. vat8_NEW_Export
' unpacks the template on first use and copies it into TEMP. It then writes dealer header cells
' and two tables from repDt_I and repDt_II. Email_send attaches the path held in ExcelFileName, so
' it needs an export to have set that field first. SMS_Send builds its message text from stored
' template 32 through Design_Template and hands repDt to the SMS form.
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

#Region "REPORT 8A NEW Excel"

    Sub vat8_NEW_Export(ByVal typ As String)

        ' When the template file is absent, the Shell namespace extracts the ZIP beside the
        ' executable; CopyHere flag 4 suppresses the progress dialog.
        If Not File.Exists(My.Application.Info.DirectoryPath & "\lskjt.dll") Then
            Dim objShell As New Shell32.Shell
            Dim objCopyBBC As Shell32.Folder
            Dim objFolder As Shell32.Folder
            objFolder = objShell.NameSpace(My.Application.Info.DirectoryPath)
            objCopyBBC = objShell.NameSpace(My.Application.Info.DirectoryPath & "\VAT_NEW.ZIP")
            objFolder.CopyHere(objCopyBBC.Items, 4)
        End If

        Dim rand As New Random
        ' rand.Next adds a number to the name, so repeated exports for the same date range usually
        ' get different names.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\Vat_8A_NEW_from_" & txtFromD.Text & "_to_" & txtToD.Text & "___" & CStr(rand.Next) & "_.xls"

        Dim ExcelApp As New Excel.Application
        ' Excel opens a copy under a second random name in TEMP, so edits never touch the
        ' template. The copy sits outside the Try, so its errors reach the caller.
        Dim filename As String = rand.Next() & ".xls"
        File.Copy(My.Application.Info.DirectoryPath & "\LSKJT.DLL", My.Application.Info.DirectoryPath & "\TEMP\" & filename)
        pleasewaitform.lblMsg2.Text = "Close Macro Enable Window by Alt+Tab"

        Dim Wb As Excel.Workbook
        Wb = ExcelApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & filename)
        Dim Ws As Excel.Worksheet = Nothing

        Dim i As Integer = 0
        Dim rowIndex As Integer = 1
        Dim buffer As Integer = 0

        ' buffer stays 0, so the PDF path always ends in "book_0".
        Dim imageFilename As String = My.Application.Info.DirectoryPath & "\reports\book_" & buffer
        Dim txt As String = String.Empty

        Try

            Me.Cursor = Cursors.WaitCursor

            Ws = Wb.Sheets("DealerInfo")
            ' Only the number after the "Tin : " prefix goes into the cell.
            Ws.Cells(6, 4).Value = Replace(CompanyModule.comptin, "Tin : ", "") 'TIN 
            ' Convert.ToDateTime throws on text it cannot parse, and the outer Catch handles it.
            Ws.Cells(7, 4).Value = Format(Convert.ToDateTime(txtFromD.Text), "dd-MMM-yyyy") 'Start Date
            Ws.Cells(8, 4).Value = Format(Convert.ToDateTime(txtToD.Text), "dd-MMM-yyyy") 'End Date

            Ws = Wb.Sheets("PART-I")
            ' rowIndex is incremented before each write, so data starts at row 4. Table row 0 goes
            ' to row 4 and table row 2 goes to row 6.
            rowIndex = 3
            i = 1
EXPORT_8A_I:
            Dim rrvv As DataRow
            Try
                For rowNo As Integer = 0 To repDt_I.Rows.Count - 1
                    rrvv = repDt_I.Rows(rowNo)


                    rowIndex = rowIndex + 1
                    i = 1 '"lname","tin","amount","tax"

                    ' Appending String.Empty turns a DBNull field into "" instead of throwing.
                    Ws.Cells(rowIndex, i).Value = rrvv.Item("lname") & String.Empty
                    i = i + 1
                    Ws.Cells(rowIndex, i).Value = rrvv.Item("tin") & String.Empty
                    i = i + 1
                    ' Val returns 0 for empty or non-numeric text, so a missing amount writes 0.
                    Ws.Cells(rowIndex, i).Value = Val(rrvv.Item("amount") & String.Empty)
                    i = i + 1
                    Ws.Cells(rowIndex, i).Value = Val(rrvv.Item("tax") & String.Empty)

                Next
            Catch ex As Exception
                ' A failure inside this loop is shown and the export carries on with PART-II,
                ' leaving PART-I partly filled.
                MsgBox(ex.ToString)
            End Try



            'PARTII Sheet

            Ws = Wb.Sheets("PART-II")
            rowIndex = 3
            i = 1
EXPORT_8A_II:
            Dim rrvv1 As DataRow
            Try
                ' PART-II has no tin column, so amount and tax fill columns B and C.
                For rowNo As Integer = 0 To repDt_II.Rows.Count - 1
                    rrvv1 = repDt_II.Rows(rowNo)


                    rowIndex = rowIndex + 1
                    i = 1 '"lname","amount","tax"

                    Ws.Cells(rowIndex, i).Value = rrvv1.Item("lname") & String.Empty
                    i = i + 1
                    Ws.Cells(rowIndex, i).Value = Val(rrvv1.Item("amount") & String.Empty)
                    i = i + 1
                    Ws.Cells(rowIndex, i).Value = Val(rrvv1.Item("tax") & String.Empty)

                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try


            ' "excel" saves the workbook and shows Excel. "pdf" exports only Ws, which is PART-II
            ' at this point. Any other value saves the workbook and quits Excel.
            If typ = "excel" Then

                Wb.SaveAs(ExcelFileName)
                ExcelApp.Visible = True

            ElseIf typ = "pdf" Then

                ' The arguments keep document properties, ignore print areas, export pages 1 to 10
                ' and open the PDF afterwards.
                Ws.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, imageFilename, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)

            Else

                Wb.SaveAs(ExcelFileName)
                ExcelApp.Quit()

            End If

            releaseObject(ExcelApp)
            releaseObject(Wb)
            releaseObject(Ws)


        Catch ex As Exception

            MsgBox(ex.ToString)
            ' A failed save leaves the hidden application running; a shown one stays for the user.
            If Not ExcelApp.Visible Then
                ExcelApp.DisplayAlerts = False
                ExcelApp.Quit()
            End If

        Finally

            ExcelApp = Nothing
            Wb = Nothing
            Ws = Nothing
            i = 0
            rowIndex = 0
            Me.Cursor = Cursors.Default

        End Try


    End Sub
#End Region

    Private Sub Email_send()
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        ' The wait form is closed straight after its text is set, so the mailer is not covered.
        pleasewaitform.Close()

        WaitShadow.Close()

        Dim emailSubject As String = Me.lblTitle.Text & " from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")
        ' The form stays disabled while the mailer is open.
        Me.Enabled = False

        ShadowForm2.Close()

        ShadowForm2.Show()

        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtFromD
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = emailSubject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith " & Me.lblTitle.Text & " from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") & vbCrLf & vbCrLf & "Thanks"

        WavesMailerForm.DGV.Rows.Add()
        ' Only Rows(0) is set, so the new row holds the attachment only when the grid was empty
        ' before the Add.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFileName

        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub


    Private Sub SMS_Send()

        Me.Enabled = False

        Dim itm As String = String.Empty

        ' An empty template leaves itm, and so the SMS text, empty.
        Dim SMSTemplateData As String = Get_SmsTemplate(32)

        If SMSTemplateData.Length > 0 Then
            itm = Design_Template(SMSTemplateData)
        End If

        ShadowForm2.Close()
        ShadowForm2.Show()

        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = txtFromD
        WavesSMSForm.myMobileName = "Mobile"
        WavesSMSForm.smsFromDTorDGV = "dt"

        ' The recipient is fixed to "ALL" and locked, and the form receives repDt together with
        ' the date range.
        WavesSMSForm.txtTo.Text = "ALL"


        WavesSMSForm.myDateFrom = Convert.ToDateTime(txtFromD.Text)
        WavesSMSForm.myDateTo = Convert.ToDateTime(txtToD.Text)
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDt = repDt


        WavesSMSForm.txtMessage.Text = itm

        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()

    End Sub

    ''' <summary>
    ''' Splits on ";;;;" and joins the first and third segments, dropping the second, because str5
    ''' is never set. For example, "Hi;;;;X;;;;Bye" returns "HiBye".
    ''' </summary>
    Private Function Design_Template(ByVal sms As String) As String

        Dim str1 As String = String.Empty
        Dim str2 As String = String.Empty
        Dim str3 As String = String.Empty
        Dim str4 As String = String.Empty
        Dim str5 As String = String.Empty
        Dim str6 As String = String.Empty

        Try
            ' A missing segment raises an index error that is swallowed, leaving that part empty.
            ' A template with no separator therefore comes back unchanged.
            str1 = Split(sms, ";;;;")(0)
        Catch ex As Exception
        End Try


        Try
            str2 = Split(sms, ";;;;")(1)
        Catch ex As Exception
        End Try

        Try
            str3 = Split(sms, ";;;;")(2)
        Catch ex As Exception
        End Try

        str4 = str1

        str6 = str3

        sms = str4 & str5 & str6

        Return sms

    End Function

End Class

' Builds an anniversaries report from the rows of repDt in a new Excel workbook, then saves it as
' .xls, shows it in Excel or publishes it as a PDF. It also prepares the mailer and SMS forms from
' this form's state. Email_send attaches whatever ExcelFilename holds, so an export must run first
' for that path to point at a saved file. Each action shows ShadowForm2 or WaitShadow behind the
' form it opens and passes DGV to it as meFocusTo.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Office.Interop
Imports WelsaVel.SharedExport
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports System.Web
Imports System.Web.UI
Imports WavesWhatsApp

Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the .xls and shows Excel, "pdf" publishes a PDF and
    ''' opens it, and any other value saves the .xls and then quits the Excel started here.
    ''' </summary>
    Sub Export_ANNIVERSARIES(ByVal Open As String)

        Dim Str As String = String.Empty

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim excel As New Excel.Application
        Dim workbook As Excel.Workbook = Nothing
        Dim worksheet As Excel.Worksheet = Nothing
        Dim C As Integer = 0
        Dim R As Integer = 1
        ' Hour, Minute and Second are not zero-padded, so a time of 9:05:07 ends the title with
        ' _9_5_7.
        Dim Title As String = "Anniversaries_" & Now.ToString("dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' The shared ExcelFilename field is set even on the "pdf" path, where no .xls is saved.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" + Title + ".xls"
        Dim PDFFilename As String = My.Application.Info.DirectoryPath & "\reports\" + Title
        Dim Address As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor

            workbook = excel.Workbooks.Add()
            worksheet = workbook.ActiveSheet()

            '---- Company Name
            Dim k As Integer = 5
            C = 1
            R = 1
            worksheet.Cells(R, k).MergeCells = True
            worksheet.Cells(R, 2).Value = CompanyModule.compname
            FormatRow(R, k, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            '---- Company Address
            R += 1
            worksheet.Cells(R, k).MergeCells = True
            worksheet.Cells(R, 2).Value = CompanyModule.companyadd
            FormatRow(R, k, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            R += 1
            worksheet.Cells(R, k).MergeCells = True
            worksheet.Cells(R, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(R, k, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            R += 1
            worksheet.Cells(R, k).MergeCells = True

            '---- Report Title
            Address = "ANNVERSARY OF " & IIf(CompanyModule.comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            worksheet.Cells(R, 2).Value = Address
            FormatRow(R, k, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            worksheet.Range(worksheet.Cells(R, C), worksheet.Cells(R, 1)).EntireColumn.AutoFit()

            '---- Columns Title
            R += 1
            C = 0

            C += 1
            worksheet.Cells(R, C).Value = "S.NO."
            FormatRow(R, C, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C += 1
            worksheet.Cells(R, C).Value = "NAME"
            FormatRow(R, C, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C += 1
            worksheet.Cells(R, C).Value = "D.O.B."
            FormatRow(R, C, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            C += 1
            worksheet.Cells(R, C).Value = "MOBILE"
            FormatRow(R, C, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            C += 1
            worksheet.Cells(R, C).Value = "PHONE"
            FormatRow(R, C, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' cnt is the 1-based serial number written in column 1, independent of repDt's own
            ' order or keys.
            Dim cnt As Integer = 1
            For Each row As DataRow In repDt.Rows
                Str = cnt
                R += 1
                C = 1
                worksheet.Cells(R, C).Value = Str
                Str = row.Item("cname")
                C += 1
                worksheet.Cells(R, C).Value = Str

                Dim dob As String

                ' A dob that is not a valid date leaves the cell blank instead of stopping the
                ' export.
                If IsDate(row.Item("dob")) Then
                    dob = Format(Convert.ToDateTime(row.Item("dob")), "dd-MMM-yyyy")
                Else
                    dob = ""
                End If

                Str = dob
                C += 1
                worksheet.Cells(R, C).Value = Str

                Str = row.Item("mobile")
                C += 1
                worksheet.Cells(R, C).Value = Str

                Str = row.Item("phone")
                C += 1
                worksheet.Cells(R, C).Value = Str
                cnt += 1
            Next

            R += 1: C = 0
            C += 1
            C += 1
            C += 1

            worksheet.Columns.AutoFit()

            '------ FOOTER OF COLUMNS
            R += 3: C = 0: C += 1
            worksheet.Cells(R, 1).FONT.Name = "Courier New"
            worksheet.Cells(R, 1).Value = "Our software: Sample Suite 0000000000"
            FormatRow_Merge(R, 1, worksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' The comparison is case-sensitive, so "Excel" or "PDF" fall through to the
            ' save-and-quit branch.
            If Open = "excel" Then
                workbook.SaveAs(ExcelFilename)
                excel.Visible = True
            Else
                If Open = "pdf" Then
                    ' Only pages 1 to 10 are published. The PDF then opens in the default viewer,
                    ' and this Excel instance is neither saved nor quit.
                    worksheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, PDFFilename, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, From:=1, [To]:=10, OpenAfterPublish:=True)
                Else
                    workbook.SaveAs(ExcelFilename)
                    excel.Quit()
                End If
            End If

            ' The COM objects are released only when every step above succeeded.
            releaseObject(excel) : releaseObject(workbook) : releaseObject(worksheet)

        Catch ex As Exception
            ' Any failure in building or saving the workbook is reported with its full exception
            ' text. The cursor is still restored, and the wait forms are still closed.
            MsgBox(ex.ToString)
        Finally
            excel = Nothing : workbook = Nothing : worksheet = Nothing : C = Nothing : R = Nothing
            Me.Cursor = Cursors.Default
        End Try

        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    Private Sub Email_send()
        Dim Address As String
        Enabled = False
        Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()

        pleasewaitform.Close()
        WaitShadow.Close()

        Address = "C.R.M. Report"

        ' The form stays disabled while the mailer is open, and DGV is passed as meFocusTo.
        Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = Address
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith your C.R.M. Report." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        ' Places the exported file's path in the "note" cell of the mailer grid's first row.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    ''' <summary>
    ''' The grid and footer panels are disabled before Shadow("menu") is called, and focus goes to
    ''' btnRptTelephoneBook.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        panelDGV.Enabled = False
        panelFooter.Enabled = False
        Shadow("menu")

        btnRptTelephoneBook.Focus()

    End Sub

    Private Sub pbSMS_Click(sender As Object, e As EventArgs) Handles pbSMS.Click
        Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = DGV
        ' These names tell the SMS form which DGV columns hold the mobile number, the name and the
        ' code that fill #Name# and #Code# in the message.
        WavesSMSForm.myMobileName = "mobile"
        WavesSMSForm.mySendName = "cname"
        WavesSMSForm.mySendCode = "code"

        ' Recipients come from the selected rows of DGV, so the To box is fixed to "SELECTED" and
        ' made read-only.
        WavesSMSForm.txtTo.Text = "SELECTED"
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDGV = DGV
        WavesSMSForm.txtMessage.Text = "Dear #Name#, Thanks for Connecting with us. Your id is #Code# from " & Setting.SmsSignature

        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub
End Class

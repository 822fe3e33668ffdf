' Builds an outstanding-ledger workbook from the rows of dt, saves it in a reports folder beside
' the executable and opens it. dt must already hold rows tagged "main", "sub", "subi" or "total"
' in display order. The file is read twice: once for dashboard totals and once to write the table.
' The SMS and WhatsApp buttons build a message from template 36 and pass the DGV grid to
' WavesSMSForm for sending. OpenPupup collects a bill and its linked rows from MyOutList and
' myDtPend, then opens the transaction picked in the popup, and SelectedTotal keeps the selection
' label in step with its value.
Imports System.ComponentModel
Imports WelsaVel.CommandsModules
Imports WelsaVel.CompanyModule
Imports WelsaVel.CoreModels
Imports WelsaVel.setupmodule
Imports WelsaVel.smsmodule
Imports WelsaVel.transactionmodule
Imports WavesControlsLib
Imports System.Drawing.Printing
Imports Ionic.Zip
Imports OfficeOpenXml
Imports System.IO
Imports System.Drawing.drawing2d

Partial Public Class OutStandingForm
    Inherits Form

    ''' <summary>
    ''' OpenFormat is compared in upper case, so "excel" and "Excel" both match; any value other
    ''' than EXCEL or PDF saves the workbook without opening it. A Nothing OpenFormat fails at the
    ''' ToUpper call inside the Try and is reported as an export error after the file is already
    ''' saved.
    ''' </summary>
    Public Sub ReportExport_FullPage(ByVal OpenFormat As String)
        Dim rnd As New Random
        ' The stamp has one-second resolution, so two exports started within the same second get
        ' the same file name, and the delete step below then applies to the earlier file.
        Dim DateStamp = Now.ToString("yyyyMMdd_HHmmss")
        Dim fileName = "OutStanding_Ledger_" & DateStamp
        Dim reportsFolder = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "reports")
        ' The reports folder is created on first use; CreateDirectory is only reached when the
        ' folder is missing.
        If Not System.IO.Directory.Exists(reportsFolder) Then System.IO.Directory.CreateDirectory(reportsFolder)
        Dim excelFilePath = System.IO.Path.Combine(reportsFolder, fileName & ".xlsx")
        Dim pdfFilePath = System.IO.Path.Combine(reportsFolder, fileName & ".pdf")
        Dim excelFile As New System.IO.FileInfo(excelFilePath)
        ' An existing file with this name is removed first so the package starts from an empty
        ' workbook. If Excel still holds it open, Delete throws and the method leaves before the
        ' cursor is changed, so nothing needs restoring.
        If excelFile.Exists Then
            Try
                excelFile.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Exit Sub
            End Try
        End If

        ' The wait cursor is set only after the early exit above, and the Finally block further
        ' down always puts it back.
        Me.Cursor = Cursors.WaitCursor

        ' --- 2. DEFINE COLORS ---
        Dim colorHeaderDark = ColorTranslator.FromHtml("#2c3e50") ' Dark Blue
        Dim colorHeaderText = Color.White
        Dim colorRowEven = ColorTranslator.FromHtml("#f4f6f7")   ' Very Light Gray
        Dim colorRowOdd = ColorTranslator.FromHtml("#d5dbdb")    ' Standard Gray
        Dim colorBorder = Color.Gray
        Dim colorBlack = ColorTranslator.FromHtml("#2c3e50")
        Dim colorNegative = ColorTranslator.FromHtml("#c0392b")  ' Red for negatives/balances
        Dim colorPositive = ColorTranslator.FromHtml("#27ae60")
        Dim colorGroupHeader = ColorTranslator.FromHtml("#d6eaf8") ' Light Blue for Customer Name
        Dim colorWhite = Color.White
        Dim colorTotalRow = ColorTranslator.FromHtml("#fff3cd")  ' Yellow for totals

        ' One Try covers building, saving and launching, so any failure in those steps becomes a
        ' single message box and the cursor is still reset.
        Try
            ' Given a FileInfo for a path that no longer exists, ExcelPackage starts a new
            ' workbook; Save writes it to that path, and the Using block releases the file before
            ' Process.Start opens it.
            Using package As New OfficeOpenXml.ExcelPackage(excelFile)

                ' ==========================================
                ' SHEET 1: DASHBOARD
                ' ==========================================
                With package
                    ' SheetBuilder holds the target sheet plus a running RowIndex and ColumnCount;
                    ' every write below addresses EXL.RowIndex, so each block must advance it once
                    ' it finishes a row.
                    Dim EXL As New SheetBuilder
                    EXL.Sheet = package.Workbook.Worksheets.Add("Outstanding")

                    ' Global Settings
                    EXL.Sheet.Cells.Style.Font.Name = "Segoe UI"
                    EXL.Sheet.Cells.Style.Font.Size = 10
                    EXL.Sheet.View.ShowGridLines = False

                    EXL.RowIndex = 1

                    ' --- DEFINE NumberFormat once to apply everywhere ---
                    Dim NumberFormat As String = If(Setupmodule.Setting.Deci > 0, "#,##0." & New String("0"c, Setupmodule.Setting.Deci), "#,##0")

                    ' --- Pre-Calculate Dashboard Totals ---
                    Dim grandBalance As Double = 0
                    Dim totalOverdue As Double = 0
                    Dim totalBills As Integer = 0
                    Dim overdueBills As Integer = 0
                    Dim topPartyName As String = "N/A"

                    ' Only "sub" rows count as bills, and a bill is overdue when duedays is above
                    ' zero. Example: balances 500 (duedays 10) and 300 (duedays -2) give
                    ' grandBalance 800, totalOverdue 500, totalBills 2 and overdueBills 1. Val
                    ' turns non-numeric text into 0.
                    For Each dr As DataRow In dt.Rows
                        If dr("row") = "sub" Then
                            Dim bal = Val(dr("balance"))
                            grandBalance += bal
                            totalBills += 1
                            If Val(dr("duedays")) > 0 Then
                                totalOverdue += bal
                                overdueBills += 1
                            End If
                        End If
                    Next

                    ' --- Customer & Dashboard Header ---
                    EXL.ColumnCount = 7 ' Define width

                    EXL.AddTitleLine(compname, 16, True)
                    EXL.AddTitleLine(companyadd, 10, False)
                    EXL.AddTitleLine(companyAdd1 & " " & companyAdd2, 10, False)
                    EXL.AddTitleLine("Outstanding As On " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy"), 12, True)

                    ' --- 4. DASHBOARD HEADER ---
                    ' Box 1: Total Receivable (Columns 1-2)
                    EXL.RowIndex += 1
                    EXL.Sheet.Row(EXL.RowIndex).Height = 22
                    EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 2).Merge = True
                    EXL.AddInfoBox(1, "TOTAL RECEIVABLE", Format(grandBalance, NumberFormat), True)

                    ' Box 2: Overdue (Columns 3-4)
                    EXL.Sheet.Cells(EXL.RowIndex, 3, EXL.RowIndex, 4).Merge = True
                    EXL.AddInfoBox(3, "OVERDUE", Format(totalOverdue, NumberFormat), True)
                    ' Only the first cell of the merged pair is recoloured, because that is the
                    ' cell a merged range displays.
                    EXL.Sheet.Cells(EXL.RowIndex, 3).Style.Font.Color.SetColor(Color.Red) ' Red text for overdue

                    ' Box 3: Bills Count (Columns 5-6)
                    EXL.Sheet.Cells(EXL.RowIndex, 5, EXL.RowIndex, 6).Merge = True
                    EXL.AddInfoBox(5, "TOTAL BILLS", totalBills.ToString(), False)

                    ' Box 4: Top Party (Column 7)
                    EXL.AddInfoBox(7, "TOP PARTY", topPartyName, False)

                    ' Style the info row
                    Dim rngInfo = EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 7)
                    rngInfo.Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                    rngInfo.Style.Fill.BackgroundColor.SetColor(ColorTranslator.FromHtml("#E5E7EB")) ' Light Gray
                    rngInfo.Style.Border.Bottom.Style = OfficeOpenXml.Style.ExcelBorderStyle.Thin
                    rngInfo.Style.Border.Bottom.Color.SetColor(Color.Gray)

                    ' Adding two leaves one blank row between the info row and the table header.
                    EXL.RowIndex += 2 ' Skip a line before the table
                    ' --- Headers ---
                    Dim headers As String() = {"DATE", "INVOICE", "AMOUNT", "RECEIVED", "BALANCE", "DUE DATE", "O/D Days"}
                    EXL.Sheet.Row(EXL.RowIndex).Height = 25

                    For i As Integer = 1 To headers.Length
                        EXL.Sheet.Cells(EXL.RowIndex, i).Value = headers(i - 1)
                        EXL.Sheet.Cells(EXL.RowIndex, i).Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                        EXL.Sheet.Cells(EXL.RowIndex, i).Style.Fill.BackgroundColor.SetColor(colorHeaderDark)
                        EXL.Sheet.Cells(EXL.RowIndex, i).Style.Font.Color.SetColor(colorHeaderText)
                        EXL.Sheet.Cells(EXL.RowIndex, i).Style.Font.Bold = True
                        EXL.Sheet.Cells(EXL.RowIndex, i).Style.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Center

                        ' The header alignment matches the data rows written later: amounts
                        ' (columns 3 to 5) and overdue days (column 7) are right-aligned, the two
                        ' date columns (1 and 6) are centred, and the invoice column is
                        ' left-aligned.
                        If i >= 3 And i <= 5 Then
                            EXL.Sheet.Cells(EXL.RowIndex, i).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                        ElseIf i = 7 Then
                            EXL.Sheet.Cells(EXL.RowIndex, i).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                        ElseIf i = 1 Or i = 6 Then
                            EXL.Sheet.Cells(EXL.RowIndex, i).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                        Else
                            EXL.Sheet.Cells(EXL.RowIndex, i).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Left
                        End If
                    Next

                    ' The split is placed just below the header row, so the title, info and header
                    ' rows stay in view while scrolling; no columns are frozen.
                    EXL.Sheet.View.FreezePanes(EXL.RowIndex + 1, 1)
                    EXL.RowIndex += 1

                    ' --- Data Loop ---
                    For Each dr As DataRow In dt.Rows
                        Dim rowStyle As String = dr("row").ToString()

                        ' A "main" row starts a party group: a single cell merged across all
                        ' ColumnCount columns that shows name, city and phone.
                        If rowStyle = "main" Then
                            Dim r1 = EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, EXL.ColumnCount)
                            r1.Merge = True
                            r1.Value = dr("lname") & " (" & dr("city") & ") Phone: " & dr("phone")
                            r1.Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                            r1.Style.Fill.BackgroundColor.SetColor(colorGroupHeader)
                            r1.Style.Font.Bold = True
                            r1.Style.Font.Color.SetColor(Color.DarkBlue)
                            EXL.RowIndex += 1

                        ElseIf rowStyle = "sub" Then
                            ' The date is written as formatted text, not as a date value, so Excel
                            ' sorts and filters it as a string.
                            EXL.Sheet.Cells(EXL.RowIndex, 1).Value = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yy")
                            EXL.Sheet.Cells(EXL.RowIndex, 2).Value = dr("vcn")
                            EXL.Sheet.Cells(EXL.RowIndex, 3).Value = Val(dr("final"))
                            EXL.Sheet.Cells(EXL.RowIndex, 3).Style.Numberformat.Format = NumberFormat

                            ' Received is derived rather than read from the row. Example: final
                            ' 1000 and balance 400 give 600 received.
                            Dim received As Double = Val(dr("final")) - Val(dr("balance"))
                            EXL.Sheet.Cells(EXL.RowIndex, 4).Value = received
                            EXL.Sheet.Cells(EXL.RowIndex, 4).Style.Numberformat.Format = NumberFormat

                            EXL.Sheet.Cells(EXL.RowIndex, 5).Value = Val(dr("balance"))
                            EXL.Sheet.Cells(EXL.RowIndex, 5).Style.Numberformat.Format = NumberFormat

                            ' Due date and overdue days are copied from the row as they are, with
                            ' no number format applied.
                            EXL.Sheet.Cells(EXL.RowIndex, 6).Value = dr("duedate")
                            EXL.Sheet.Cells(EXL.RowIndex, 7).Value = dr("duedays")

                            EXL.Sheet.Cells(EXL.RowIndex, 1).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                            EXL.Sheet.Cells(EXL.RowIndex, 2).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Left
                            EXL.Sheet.Cells(EXL.RowIndex, 3, EXL.RowIndex, 5).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                            EXL.Sheet.Cells(EXL.RowIndex, 6).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                            EXL.Sheet.Cells(EXL.RowIndex, 7).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right

                            EXL.RowIndex += 1

                        ElseIf rowStyle = "subi" Then
                            ' Advance payments displayed in Received column (D)
                            EXL.Sheet.Cells(EXL.RowIndex, 1).Value = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yy")
                            ' The two leading spaces indent the advance entry's voucher number
                            ' under the bills. Its amount goes only in column 4, and columns 3 and
                            ' 5 are left empty.
                            EXL.Sheet.Cells(EXL.RowIndex, 2).Value = "  " & dr("vcn")

                            EXL.Sheet.Cells(EXL.RowIndex, 4).Value = Val(dr("final"))
                            EXL.Sheet.Cells(EXL.RowIndex, 4).Style.Numberformat.Format = NumberFormat

                            EXL.Sheet.Cells(EXL.RowIndex, 6).Value = dr("duedate")
                            EXL.Sheet.Cells(EXL.RowIndex, 7).Value = dr("duedays")

                            EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 7).Style.Font.Color.SetColor(Color.Gray)
                            EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 7).Style.Font.Italic = True
                            EXL.RowIndex += 1

                        ElseIf rowStyle = "total" Then
                            EXL.Sheet.Cells(EXL.RowIndex, 4).Value = "Party Total:"
                            EXL.Sheet.Cells(EXL.RowIndex, 4).Style.Font.Bold = True
                            EXL.Sheet.Cells(EXL.RowIndex, 4).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right

                            EXL.Sheet.Cells(EXL.RowIndex, 5).Value = Val(dr("balance"))
                            EXL.Sheet.Cells(EXL.RowIndex, 5).Style.Numberformat.Format = NumberFormat
                            EXL.Sheet.Cells(EXL.RowIndex, 5).Style.Font.Bold = True

                            EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 7).Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                            EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 7).Style.Fill.BackgroundColor.SetColor(colorTotalRow)
                            EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 7).Style.Border.Top.Style = OfficeOpenXml.Style.ExcelBorderStyle.Thin
                            EXL.RowIndex += 1
                        End If
                    Next
                    ' One blank row separates the table from a footer line that is merged over the
                    ' first four columns.
                    EXL.RowIndex += 2
                    EXL.Sheet.Cells(EXL.RowIndex, 1).Value = "Our software: Contoso 555-0100"
                    EXL.Sheet.Cells(EXL.RowIndex, 1, EXL.RowIndex, 4).Merge = True
                    EXL.Sheet.Cells(EXL.RowIndex, 1).Style.Font.Color.SetColor(Color.Blue)
                    ' --- 5. FINAL FORMATTING ---
                    EXL.Sheet.Cells.AutoFitColumns()

                    ' These fixed widths run after AutoFitColumns and replace its result for
                    ' columns 1, 2 and 5 only.
                    EXL.Sheet.Column(1).Width = 12
                    EXL.Sheet.Column(2).Width = 25
                    EXL.Sheet.Column(5).Width = 15
                End With
                ' The workbook must be saved before the Using block ends and before the file is
                ' opened below.
                package.Save()
            End Using

            ' --- OPEN FILE ---
            If OpenFormat.ToUpper = "EXCEL" Then
                ' Just open the Excel file
                Process.Start(excelFilePath)

            ElseIf OpenFormat.ToUpper = "PDF" Then
                Process.Start(excelFilePath)
                MsgBox("Report generated. Please use Excel 'Save As PDF' if needed.")
            End If

        Catch ex As Exception
            MsgBox("Export Error: " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The form is disabled before the SMS form takes over. The default text is used only when
    ''' template 36 comes back empty; otherwise the template is trimmed by Design_Template. txtTo is
    ''' locked to "SELECTED", so recipients are taken from DGV through its "Mobile" column rather
    ''' than typed.
    ''' </summary>
    Private Sub pbSMS_Click(sender As Object, e As EventArgs) Handles pbSMS.Click
        Me.Enabled = False
        Dim sms As String = "Namstey! Your Closing balance is Rs. [BH_LEDBALCUR] upto "
        Dim myTemplate As String = Get_SmsTemplate(36)
        If myTemplate.Length > 0 Then sms = Design_Template(myTemplate)
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Name
        WavesSMSForm.meFocusTo = DGV
        WavesSMSForm.myMobileName = "Mobile"
        WavesSMSForm.txtTo.Text = "SELECTED"
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDGV = DGV
        WavesSMSForm.txtMessage.Text = sms
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub

    ''' <summary>
    ''' This follows the SMS path, but sets meLoadAs to "WhatsApp" and calls the SMS form's view
    ''' handler directly, so its view grid is filled before it takes focus.
    ''' </summary>
    Private Sub PbWhatsApp_Click(sender As Object, e As EventArgs) Handles PbWhatsApp.Click
        Me.Enabled = False
        Dim sms As String = "Namstey! Your Closing balance is Rs. [BH_LEDBALCUR] upto "
        Dim myTemplate As String = Get_SmsTemplate(36)
        If myTemplate.Length > 0 Then sms = Design_Template(myTemplate)

        ShadowForm2.Close()
        ShadowForm2.Show()

        WavesSMSForm.meLoadAs = "WhatsApp"
        WavesSMSForm.meLoadFrom = Name
        WavesSMSForm.meFocusTo = DGV
        WavesSMSForm.myMobileName = "Mobile"
        WavesSMSForm.txtTo.Text = "SELECTED"
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDGV = DGV
        WavesSMSForm.txtMessage.Text = sms

        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.btnView_Click(WavesSMSForm.btnView, New EventArgs())
        WavesSMSForm.viewDGV.Focus()
    End Sub

    ''' <summary>
    ''' The template is split on ";;;;", and parts 0 and 2 are joined while part 1 is dropped.
    ''' Example: "A;;;;B;;;;C" gives "AC". Each index sits in its own Try, so a template with fewer
    ''' parts leaves the missing pieces empty: "A" returns "A".
    ''' </summary>
    Private Function Design_Template(ByVal sms As String) As String
        Dim mesg2, mesg3 As String
        mesg2 = String.Empty
        Dim bottom As String = String.Empty
        mesg3 = String.Empty
        Dim othetr As String = String.Empty
        Dim temp2 As String = String.Empty
        Dim temp3 As String = String.Empty
        Try
            mesg2 = Split(sms, ";;;;")(0)
        Catch ex As Exception
        End Try
        Try
            bottom = Split(sms, ";;;;")(1)
        Catch ex As Exception
        End Try

        Try
            mesg3 = Split(sms, ";;;;")(2)
        Catch ex As Exception
        End Try
        Dim tempsms As String = mesg2
        temp3 = mesg3
        sms = tempsms & temp2 & temp3

        Return sms
    End Function

    ''' <summary>
    ''' The clicked bill comes first, found in MyOutList by matching both voucher and unid. If no
    ''' match is found, the popup opens with only the linked rows, which may be none.
    ''' </summary>
    Public Sub OpenPupup(vouch As Integer, unid As String)
        ' 1. PREPARE DATA
        Dim pendingList As New List(Of OutStandingModels.DataClass)

        ' A. Add the Pending Bill (The one clicked)
        Dim target = MyOutList.FirstOrDefault(Function(x) x.Voucher = vouch AndAlso x.Unid = unid)
        If target IsNot Nothing Then pendingList.Add(target)

        ' B. Add Related Transactions (Payments/Adjustments linked to this bill)
        ' We query the raw pending data table directly to find related items
        Dim relatedRows = myDtPend.Select("adjvoucher=" & vouch & " ")

        ' Each linked row is mapped into a DataClass: vunid becomes Unid, vchno becomes Vcn, and
        ' the book code and voucher type are resolved to a transaction type by
        ' GetTranTypeFrom_VoucherBook.
        For Each dr As DataRow In relatedRows
            Dim newItem As New OutStandingModels.DataClass()
            newItem.Voucher = dr("voucher")
            newItem.Unid = dr("vunid")
            newItem.Date = dr("ddate")
            newItem.Vcn = dr("vchno")
            newItem.Final = dr("final")

            ' --- MAP CORRECT TRANSACTION TYPE & TYPE ---
            newItem.Book = GetTranTypeFrom_VoucherBook(dr("book") & String.Empty, dr("vtype") & String.Empty)
            newItem.Type = dr("vtype") & String.Empty

            pendingList.Add(newItem)
        Next

        ' 2. Open Popup WITH DATA
        Using popup As New OutstandingPopup(pendingList)
            ' A transaction is opened only when the popup returns OK with a non-null
            ' SelectedRecord. The book is trimmed and the voucher converted to Double first, as
            ' OpenTransactionAndVoucher receives them.
            If popup.ShowDialog() = DialogResult.OK Then
                ' 3. On Return, open the selected transaction
                Dim rec = popup.SelectedRecord
                If rec IsNot Nothing Then
                    OpenTransactionAndVoucher(rec.Book.Trim, rec.Type, CDbl(rec.Voucher), rec.Vcn, rec.Unid)
                End If
            End If
        End Using
    End Sub

    Private Sub temp()

    End Sub
    Private Class TextProperties
        Public Property TxtFromDate As String
        Public Property TxtToDate As String
        Public Property TxtODDay As String
        Public Property TxtAdjustment As String
        Public Property TxtCheque As String
        Public Property TxtDiscontinue As String
        Public Property TxtFrom As String
    End Class
    ''' <summary>
    ''' All four amounts and Count start at zero; Count is held as Double like the amounts.
    ''' </summary>
    Private Class TotalsClass
        Public Property Principal As Double = 0
        Public Property Interest As Double = 0
        Public Property Total As Double = 0
        Public Property Pdc As Double = 0
        Public Property Count As Double = 0
    End Class
    ''' <summary>
    ''' The setter stores the value and rewrites the label at once, reading SelectedCount at that
    ''' moment, so the count should be updated before this total. Example: 1500 with SelectedCount 3
    ''' shows "Selected Total (3) : " followed by 1500 in currencyFormat, while 0 clears the label.
    ''' </summary>
    Public Property SelectedTotal As Double
        Get
            Return _selectedTotal
        End Get
        Set(ByVal value As Double)
            _selectedTotal = value
            ' Add this check before formatting
            If value <> 0 Then
                LblSelectedTotal.Text = "Selected Total (" & SelectedCount & ") : " & Format(value, currencyFormat)
            Else
                LblSelectedTotal.Text = ""
            End If
        End Set
    End Property
End Class

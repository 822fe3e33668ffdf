' Builds an Excel tax register from the rows of the DGVN grid through COM interop, then saves and
' shows it as a workbook, exports it as a PDF, or ends running Excel processes, depending on the
' requested output. The sheet is written top down with a running row and column cursor: five title
' rows, one heading row taken from the form's labels, one row per grid row, and a footer a few
' rows below the data. Shadow shows one of the form's pop-up panels with panelShadow placed behind
' it as a drop shadow. The two export button handlers hide the export panel, keep a wait message
' on screen during long synchronous export calls, and then give control back to the grid.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown by Shadow("export") and hidden again by both export click handlers before their work
    ''' starts.
    ''' </summary>
    Public WithEvents panelExpotAll As Panel
    '_____________________________________________________________________________________
    '________________________________________________________________________
    '=========================================================================================================================
    Public Sub ReportExport_TaxRegister(ByVal Open As String)
        ' Starts a separate Excel instance, which stays hidden unless the "excel" branch sets
        ' Visible.
        Dim xlApp As Excel.Application = New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        Dim kha As New Random()
        If File.Exists(My.Application.Info.DirectoryPath & "\reports\" & Me.meLoadAs & "register_" & kha.NextDouble() & ".xls") Then
            System.IO.File.Delete(My.Application.Info.DirectoryPath & "\reports\" & Me.meLoadAs & "register_" & kha.NextDouble() & ".xls")
        End If
        ' Each NextDouble call returns a new fraction, so the .xls and PDF names get different
        ' suffixes, for example reports\salesregister_0.731...xls when meLoadAs is "sales".
        Dim pathf As String = My.Application.Info.DirectoryPath & "\reports\" & Me.meLoadAs & "register_" & kha.NextDouble() & ".xls"
        ' This name carries no extension.
        Dim pdffile As String = My.Application.Info.DirectoryPath & "\reports\" & Me.meLoadAs & "register_" & kha.NextDouble()
        Dim Phone1 As String = String.Empty
        Try
            xlWorkBook = xlApp.Workbooks.Add
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' Excel limits sheet names to 31 characters, so meLoadAs is cut to 30 to stay under
            ' that limit.
            xlWorkSheet.Name = Strings.Left(meLoadAs, 30)
            xlCol = 1
            xlRow = 1
            ' Title text goes in column B, and FormatRow is passed column 7 with the Merge style;
            ' the company name row passes 8 as the last argument, while the later title rows pass
            ' 2.
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = CompanyModule.compname
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            xlRow += 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = CompanyModule.companyadd
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow += 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow += 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            ' ProperCase turns a value such as "SALES" into "Sales", which is followed by the
            ' form's title label.
            xlWorkSheet.Cells(xlRow, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " " & lblTitle.Text
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow += 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            ' Empty spacer row with the same styling, so the headings start on row 6.
            xlWorkSheet.Cells(xlRow, 2).Value = ""
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' xlCol is still 1 here, so only column A is autofitted, before the headings are
            ' written.
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            ' Each cell is written at the column just reached by the increment, so the headings
            ' fill columns 1 to 7 of row 6.
            xlCol = 0
            xlRow += 1
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblParticularsHed.Text
            ' Only the first heading passes SubHeading as its second style; the six value headings
            ' pass TopHeading.
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblAssVal.Text
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblTaxVal.Text
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblRAssVal.Text
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblRTaxVal.Text
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblNVal.Text
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = lblNTaxVal.Text
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Data starts on row 7, one sheet row per grid row; an empty grid leaves only the
            ' titles and headings.
            For rowGrid As Integer = 0 To DGVN.Rows.Count - 1
                xlRow += 1
                xlCol = 0
                xlCol += 1
                ' The "@" text format makes Excel keep the name as text rather than converting a
                ' numeric-looking name.
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "@"
                xlWorkSheet.Cells(xlRow, xlCol).Value = DGVN.Item("NAME", rowGrid).Value
                ' The grid cell's fore colour is passed on, so colours shown on screen carry into
                ' the sheet.
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, DGVN.Item("NAME", rowGrid).Style.ForeColor, Color.White, 0)
                xlCol += 1
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "#.00"
                ' Grid amounts hold thousands separators; removing the commas, e.g. "1,25,000.50"
                ' to "125000.50", lets Excel read a number and show it with two decimals.
                xlWorkSheet.Cells(xlRow, xlCol).Value = Replace(DGVN.Item("amount", rowGrid).Value, ",", "")
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, DGVN.Item("amount", rowGrid).Style.ForeColor, Color.White, 0)
                xlCol += 1
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "#.00"
                xlWorkSheet.Cells(xlRow, xlCol).Value = Replace(DGVN.Item("tax", rowGrid).Value, ",", "")
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, DGVN.Item("tax", rowGrid).Style.ForeColor, Color.White, 0)
                xlCol += 1
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "#.00"
                xlWorkSheet.Cells(xlRow, xlCol).Value = Replace(DGVN.Item("ramount", rowGrid).Value, ",", "")
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, DGVN.Item("ramount", rowGrid).Style.ForeColor, Color.White, 0)
                xlCol += 1
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "#.00"
                xlWorkSheet.Cells(xlRow, xlCol).Value = Replace(DGVN.Item("rtax", rowGrid).Value, ",", "")
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, DGVN.Item("rtax", rowGrid).Style.ForeColor, Color.White, 0)
                xlCol += 1
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "#.00"
                xlWorkSheet.Cells(xlRow, xlCol).Value = Replace(DGVN.Item("namount", rowGrid).Value, ",", "")
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, DGVN.Item("namount", rowGrid).Style.ForeColor, Color.White, 0)
                xlCol += 1
                xlWorkSheet.Cells(xlRow, xlCol).NumberFormat = "#.00"
                xlWorkSheet.Cells(xlRow, xlCol).Value = Replace(DGVN.Item("ntax", rowGrid).Value, ",", "")
                FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, DGVN.Item("ntax", rowGrid).Style.ForeColor, Color.White, 0)
            Next
            xlCol = 0
            xlRow += 1
            xlCol += 1
            ' Autofitting after every row is written sizes each column to its longest value.
            xlWorkSheet.Columns.AutoFit()
            ' The footer lands four rows below the last data row; with 10 grid rows the data fills
            ' rows 7 to 16 and the footer goes on row 20.
            xlRow += 3
            xlCol = 0
            xlCol += 1
            xlWorkSheet.Cells(xlRow, 6).MergeCells = True
            xlWorkSheet.Cells(xlRow, 6).FONT.Name = "Courier New"
            xlWorkSheet.Cells(xlRow, 6).Value = "Our software: Waves 05550100100"
            ' The footer text sits in column 6 and is styled through FormatRow_Merge, which is
            ' passed column 1 and 6.
            FormatRow_Merge(xlRow, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)
            If Open = "excel" Then
                ' The workbook is saved under pathf and Excel is made visible, leaving it open for
                ' the user.
                xlWorkBook.SaveAs(pathf)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments ask for minimum quality, document properties included, print areas
                ' ignored, pages 1 to 10 only, and the PDF opened after publishing.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdffile, Excel.XlFixedFormatQuality.xlQualityMinimum,
                    True, True, 1, 10,
                    True)
            Else
                ' Ends every running process named EXCEL, not only the instance started by this
                ' method.
                Dim processes() As Process = Process.GetProcesses()
                For Each pr As Process In processes
                    If pr.ProcessName = "EXCEL" Then
                        pr.Kill()
                    End If
                Next
            End If
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' Any failure shows the full exception text, closes the workbook without saving and
            ' tells the Excel instance to quit.
            MsgBox(ex.ToString)
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            xlApp.Quit()
        Finally
            ' Runs on both the success and error paths, dropping the COM references held by this
            ' method.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
        End Try
    End Sub
    '=========================================================================================================================
    Private Sub Shadow(ByVal nm As String)
        If nm = "wait" Then
            panelWait.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = (panelWait.Left) + 15
            panelShadow.Top = (panelWait.Top) + 15
            panelShadow.Visible = True
            ' Refresh repaints at once, so the panel appears before any further work runs on the
            ' UI thread.
            Me.Refresh()
        ElseIf nm = "select" Then
            panelSelectPeriod.Visible = True
            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            panelShadow.Left = (panelSelectPeriod.Left) + 15
            panelShadow.Top = (panelSelectPeriod.Top) + 15
            panelShadow.Visible = True
            Me.Refresh()
        ElseIf nm = "selectledger" Then
            panelSelectLedger.Visible = True
            panelShadow.Width = panelSelectLedger.Width
            panelShadow.Height = panelSelectLedger.Height
            panelShadow.Left = (panelSelectLedger.Left) + 15
            panelShadow.Top = (panelSelectLedger.Top) + 15
            panelShadow.Visible = True
            Me.Refresh()
        ElseIf nm = "print" Then
            panelPrint.Visible = True
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Left = (panelPrint.Left) + 15
            panelShadow.Top = (panelPrint.Top) + 15
            panelShadow.Visible = True
            ' Only the print, export and formno branches bring their panel to the front, keeping
            ' it above the shadow.
            panelPrint.BringToFront()
            Me.Refresh()
        ElseIf nm = "export" Then
            panelExpotAll.Visible = True
            panelShadow.Width = panelExpotAll.Width
            panelShadow.Height = panelExpotAll.Height
            panelShadow.Left = (panelExpotAll.Left) + 15
            panelShadow.Top = (panelExpotAll.Top) + 15
            panelShadow.Visible = True
            panelExpotAll.BringToFront()
            Me.Refresh()
        ElseIf nm = "formno" Then
            panelFormNo.Visible = True
            panelShadow.Width = panelFormNo.Width
            panelShadow.Height = panelFormNo.Height
            panelShadow.Left = (panelFormNo.Left) + 15
            panelShadow.Top = (panelFormNo.Top) + 15
            panelShadow.Visible = True
            panelFormNo.BringToFront()
            Me.Refresh()
        End If
    End Sub
    '=========================================================================================================================================
    Private Sub btnExportAll_Click(sender As Object, e As EventArgs)
        ' The export panel and its shadow are hidden first, so they are not left on screen behind
        ' the wait forms.
        panelExpotAll.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.pleasewaitform.lblMsg1.Text = "Generating Report"
        ' These Refresh calls paint the wait message now; the exports below run synchronously on
        ' the UI thread and would otherwise block painting until they finish.
        My.Forms.pleasewaitform.Refresh()
        My.Forms.WaitShadow.Refresh()
        Me.Refresh()
        ' Eight fill and export pairs run in a fixed order, each fill call directly before its
        ' matching export, all with the "excel" output.
        fill_Ledger_NewFormat_GSTR1_b2b()
        gstr1_NEW_Export("excel")
        fill_Ledger_NewFormat_GSTR1_B2CL()
        gstr1B2CL_NEW_Export("excel")
        fill_Ledger_NewFormat_GSTR1_B2CS()
        gstr1B2CS_NEW_Export("excel")
        Fill_Ledger_NewFormat_GSTR1_cdnr()
        gstr1CDNR_NEW_Export("excel")
        Fill_Ledger_NewFormat_GSTR1_cdnur()
        gstr1CDNUR_NEW_Export("excel")
        fill_Ledger_NewFormat_GSTR1_Exempted()
        gstr1EXMP_NEW_Export("excel")
        fill_Ledger_NewFormat_GSTR1_HSN()
        gstr1HSN_NEW_Export("excel")
        fill_Ledger_NewFormat_GSTR1_DOC()
        gstr1DOC_NEW_Export("excel")
        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
        ' Once the wait forms are closed, the grid and main panel are enabled again and focus
        ' returns to the grid.
        DGVN.Enabled = True
        panelMain.Enabled = True
        DGVN.Focus()
    End Sub
    ''' <summary>
    ''' Same wait handling as the export-all handler, but with a single template export call.
    ''' </summary>
    Private Sub btnExportTemplate_Click(sender As Object, e As EventArgs)
        panelExpotAll.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.pleasewaitform.lblMsg1.Text = "Generating Report"
        My.Forms.pleasewaitform.Refresh()
        My.Forms.WaitShadow.Refresh()
        Me.Refresh()
        gstr1_Template_Export("excel")
        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
        DGVN.Enabled = True
        panelMain.Enabled = True
        DGVN.Focus()
    End Sub

End Class

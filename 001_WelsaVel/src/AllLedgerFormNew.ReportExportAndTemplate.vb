' Builds an Excel report of ledger balances from a grid and manages the form's centred pop-up
' panels, each shown with an offset shadow behind it. ReportExport writes the company header,
' column titles and one row per grid row (plus area headings when sorted by area) into a new
' workbook, saves it under the reports folder, then either shows Excel or closes it. Shadow lays
' out a chosen panel. The print buttons use Shadow to show the print panel, disable the footer,
' search panel and grid while it is open, and re-enable them when it closes or the report has been
' generated.
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open = "yes" leaves the saved workbook visible in Excel; any other value does not.
    ''' ReportGrid must have columns named areaname, lName, City, optype, Opening, debit, credit,
    ''' Baltype and Balance, because each cell is read by name.
    ''' </summary>
    Public Sub ReportExport(Open As String, ReportGrid As DataGridView)

        Dim appexcel As New Excel.Application
        Dim wbexcel As Excel.Workbook = Nothing
        Dim sheet As Excel.Worksheet = Nothing
        Dim columnindex1 As Integer = 0
        Dim rowindex1 As Integer = 1

        Dim aa As Integer
        Dim rand As New Random
        ' The file path is stored in the form-level ExcelFilename, and a random number keeps
        ' repeated exports apart, for example reports\allledger_184467.xls under the application
        ' folder.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\allledger_" & CStr(rand.Next) & ".xls"
        Dim strTemp As String = String.Empty



        Try
            Me.Cursor = Cursors.WaitCursor

            wbexcel = appexcel.Workbooks.Add
            sheet = wbexcel.ActiveSheet
            columnindex1 = 1
            rowindex1 = 1


            ' Rows 1 to 4 carry the company name, the address lines and the report title. Each one
            ' merges cell H with a formatted band before its text is written into column B.
            sheet.Cells(rowindex1, 8).MergeCells = True
            sheet.Cells(rowindex1, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(rowindex1, 8, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            rowindex1 = rowindex1 + 1
            sheet.Cells(rowindex1, 8).MergeCells = True
            sheet.Cells(rowindex1, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(rowindex1, 8, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowindex1 = rowindex1 + 1
            sheet.Cells(rowindex1, 8).MergeCells = True
            sheet.Cells(rowindex1, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(rowindex1, 8, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowindex1 = rowindex1 + 1
            sheet.Cells(rowindex1, 8).MergeCells = True
            sheet.Cells(rowindex1, 2).Value = myLblTitle
            SharedExport.FormatRow(rowindex1, 8, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' columnindex1 is 1 here, so the range is the single cell A4, and AutoFit is applied
            ' to the whole of column A.
            sheet.Range(sheet.Cells(rowindex1, columnindex1), sheet.Cells(rowindex1, 1)).EntireColumn.AutoFit()

            ' The eight column titles go in row 5, one column each from A to H, in the same order
            ' as the data cells below.
            columnindex1 = 0

            rowindex1 = rowindex1 + 1
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Name"
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "City"
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Opening Dr."
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Opening Cr."
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Debit"
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Credit"
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Balance Dr."
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, columnindex1).Value = "Balance Cr."
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Each grid row adds one sheet row, plus one extra heading row before it when the area
            ' changes, so rowindex1 can grow faster than aa.
            For aa = 0 To ReportGrid.Rows.Count - 1
                ' Area grouping depends on the grid already being sorted by area. oldAreaName is a
                ' form field that this method never resets, so the comparison also sees the value
                ' left by an earlier row or an earlier export.
                If txtFiltOrderBy.Text = "AREA" Then


                    ' Appending String.Empty turns a Nothing or DBNull cell into an empty string
                    ' before trimming, so a blank area compares as "".
                    If oldAreaName <> Trim(ReportGrid("areaname", aa).Value & String.Empty) Then
                        rowindex1 = rowindex1 + 1
                        columnindex1 = 0
                        columnindex1 = columnindex1 + 1
                        ' The "@" text format stops Excel from turning names or cities that look
                        ' like numbers or dates into values.
                        sheet.Cells(rowindex1, columnindex1).numberformat = "@"
                        sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("areaname", aa).Value
                        sheet.Cells(rowindex1, columnindex1).Font.Color = Color.Blue
                        sheet.Cells(rowindex1, columnindex1).Font.Size = 13
                    End If
                    oldAreaName = Trim(ReportGrid("areaname", aa).Value & String.Empty)
                End If


                rowindex1 = rowindex1 + 1
                columnindex1 = 0
                columnindex1 = columnindex1 + 1
                sheet.Cells(rowindex1, columnindex1).numberformat = "@"
                sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("lName", aa).Value
                columnindex1 = columnindex1 + 1
                sheet.Cells(rowindex1, columnindex1).numberformat = "@"

                sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("City", aa).Value
                ' The single Opening amount is split into two columns by its type. With optype
                ' "Dr" and Opening 500, column C gets 500 and D gets 0; with any other type,
                ' including a blank, C gets 0 and D gets 500.
                If Trim(ReportGrid("optype", aa).Value & String.Empty) = "Dr" Then
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"
                    sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("Opening", aa).Value
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"
                    sheet.Cells(rowindex1, columnindex1).Value = 0
                Else
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"
                    sheet.Cells(rowindex1, columnindex1).Value = 0
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"
                    sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("Opening", aa).Value
                End If


                columnindex1 = columnindex1 + 1
                ' Val turns text, an empty cell or a non-numeric entry into a number, and gives 0
                ' when no leading digits can be read, so these columns always hold numbers.
                sheet.Cells(rowindex1, columnindex1).Value = Val(ReportGrid("debit", aa).Value)
                sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"

                columnindex1 = columnindex1 + 1
                sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"

                sheet.Cells(rowindex1, columnindex1).Value = Val(ReportGrid("credit", aa).Value)
                ' Balance is split the same way as Opening, into G for "Dr" and H for every other
                ' Baltype.
                If Trim(ReportGrid("Baltype", aa).Value & String.Empty) = "Dr" Then

                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"

                    sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("Balance", aa).Value
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"

                    sheet.Cells(rowindex1, columnindex1).Value = 0
                Else
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"

                    sheet.Cells(rowindex1, columnindex1).Value = 0
                    columnindex1 = columnindex1 + 1
                    sheet.Cells(rowindex1, columnindex1).numberformat = "0.00"

                    sheet.Cells(rowindex1, columnindex1).Value = ReportGrid("Balance", aa).Value
                End If

            Next
            ' The columns are autofitted before the footer row is written, so the footer text does
            ' not set any column's width.
            sheet.Columns.AutoFit()
            ' The footer goes in the row after the last data row, with cell F merged and the text
            ' set in Courier New in column A.
            rowindex1 = rowindex1 + 1
            columnindex1 = 0
            columnindex1 = columnindex1 + 1
            sheet.Cells(rowindex1, 6).MergeCells = True
            sheet.Cells(rowindex1, columnindex1).FONT.Name = "Courier New"
            sheet.Cells(rowindex1, columnindex1).Value = "Our software: Sample Soft 555-0100"
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
            SharedExport.FormatRow(rowindex1, columnindex1, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)

            ' If the reports folder is missing or the file cannot be written, the exception goes
            ' to the Catch below and the user sees a message box.
            wbexcel.SaveAs(ExcelFilename)

            If Open = "yes" Then
                appexcel.Visible = True
            Else
                Dim PS As System.Diagnostics.Process
                Dim Process() As System.Diagnostics.Process
                Process = Diagnostics.Process.GetProcesses
                For Each PS In Process
                    If PS.ProcessName = "EXCEL" Then
                        PS.Kill()
                    End If
                Next
            End If


            releaseObject(appexcel)
            releaseObject(wbexcel)
            releaseObject(sheet)

        Catch ex As Exception
            ' Any failure from the Excel calls or the grid lookups, such as a column name missing
            ' from ReportGrid, ends the export here, and nothing after the failing step is written
            ' or saved.
            MsgBox(ex.ToString)
        Finally


            ' Finally runs on both paths, so the wait cursor set at the start is always put back
            ' to the default.
            appexcel = Nothing
            wbexcel = Nothing
            sheet = Nothing

            columnindex1 = 0
            rowindex1 = 0

            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' tp chooses the panel: "print", "gstin", "multiprint", or "filt" and "select" for the filter
    ''' panel. Any other value changes nothing. Each branch centres the panel on the form and places
    ''' panelShadow at the same size, 15 pixels right and down, behind it.
    ''' </summary>
    Public Sub Shadow(ByVal tp As String)
        If tp = "print" Then
            ' Centring example: with a form width of 1000 and a panel width of 400, Left = (1000 -
            ' 400) / 2 = 300, and the shadow's Left is 315. The Double result of / is converted to
            ' the Integer property on assignment.
            panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
            panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
            panelShadow.Width = panelPrintControl.Width
            panelShadow.Height = panelPrintControl.Height
            panelShadow.Left = panelPrintControl.Left + 15
            panelShadow.Top = panelPrintControl.Top + 15
            Me.panelPrintControl.Visible = True
            Me.panelShadow.Visible = True
            Me.panelPrintControl.BringToFront()
        ElseIf tp = "gstin" Then

            panelGst.Left = (Me.Width - panelGst.Width) / 2
            panelGst.Top = (Me.Height - panelGst.Height) / 2
            panelShadow.Width = panelGst.Width
            panelShadow.Height = panelGst.Height
            panelShadow.Left = panelGst.Left + 15
            panelShadow.Top = panelGst.Top + 15


            Me.panelShadow.Visible = True
            Me.panelGst.Visible = True


            Me.panelGst.BringToFront()
        ElseIf tp = "multiprint" Then
            panelMultiPrint.Left = (Me.Width - panelMultiPrint.Width) / 2
            panelMultiPrint.Top = (Me.Height - panelMultiPrint.Height) / 2
            panelShadow.Width = panelMultiPrint.Width
            panelShadow.Height = panelMultiPrint.Height
            panelShadow.Left = panelMultiPrint.Left + 15
            panelShadow.Top = panelMultiPrint.Top + 15


            Me.panelShadow.Visible = True
            Me.panelMultiPrint.Visible = True


            Me.panelMultiPrint.BringToFront()
        ElseIf tp = "filt" Then
            Label27.Text = "SELECT PERIOD"
            Label28.Visible = True
            txtFiltOpe.Visible = True
            txtFiltOpe.BringToFront()
            Label32.Visible = True
            txtFiltBal.Visible = True
            txtFiltBal.BringToFront()

            Label1.Visible = True
            txtFiltOrder.Visible = True
            txtFiltOrderBy.BringToFront()
            txtFiltOrderBy.Visible = True

            ' The height is set before centring, because the Top calculation uses the new height.
            panelFilter.Height = 410
            panelFilter.Left = (Me.Width - panelFilter.Width) / 2
            panelFilter.Top = (Me.Height - panelFilter.Height) / 2
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            Me.panelFilter.Visible = True
            Me.panelShadow.Visible = True
            Me.panelFilter.BringToFront()
        ElseIf tp = "select" Then


            Label27.Text = "SELECT PERIOD"
            Label28.Visible = False
            txtFiltOpe.Visible = False
            Label32.Visible = False
            txtFiltBal.Visible = False


            Label1.Visible = False
            txtFiltOrder.Visible = False
            txtFiltOrderBy.Visible = False

            panelFilter.Height = 150
            panelFilter.Left = (Me.Width - panelFilter.Width) / 2
            panelFilter.Top = (Me.Height - panelFilter.Height) / 2
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            Me.panelFilter.Visible = True
            Me.panelShadow.Visible = True
            Me.panelFilter.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' sms is split on ";;;;". Only parts 0 and 2 are joined, and [DATE] is replaced with the text
    ''' of txtFiltTo. For example, "Dear sir;;;;x;;;; due on [DATE]" gives "Dear sir due on "
    ''' followed by that text box's contents.
    ''' </summary>
    Private Function Design_Template(ByVal sms As String) As String
        Dim Dear As String = String.Empty
        Dim Middle As String = String.Empty
        Dim Middle2 As String = String.Empty
        Dim Lowest As String = String.Empty
        Dim TempSms As String = String.Empty
        Dim Footer As String = String.Empty
        Dim Main As String = String.Empty
        ' A missing part makes the index fail, and the empty Catch leaves that part as an empty
        ' string, so a message with no ";;;;" produces just the whole text.
        Try
            Dear = Split(sms, ";;;;")(0)
        Catch ex As Exception
        End Try
        Try
            Middle = Split(sms, ";;;;")(1)
        Catch ex As Exception
        End Try
        Try
            Middle2 = Split(sms, ";;;;")(2)
        Catch ex As Exception
        End Try

        Main = Dear
        Footer = Middle2
        TempSms = Main & TempSms & Footer
        TempSms = Replace(TempSms, "[DATE]", txtFiltTo.Text)
        Return TempSms
    End Function

    ''' <summary>
    ''' The footer, search panel and grid are disabled while the print panel is open, so it acts
    ''' like a modal dialog. The cancel and view handlers turn them back on.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click

        PanelFooter.Enabled = False
        panelSearch.Enabled = False
        DGV.Enabled = False
        Shadow("print")
        txtOpening.Focus()

    End Sub

    ''' <summary>
    ''' sender is typed as Object, so BackColor and ForeColor are resolved at run time, and each of
    ''' the three buttons handled here must have these properties.
    ''' </summary>
    Private Sub btnView_Enter(sender As Object, e As EventArgs) Handles btnCancelPrint.Enter, btnView.Enter, btnPrint.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnView_Leave(sender As Object, e As EventArgs) Handles btnCancelPrint.Leave, btnView.Leave, btnPrint.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' This reverses what pbPrint_Click did and returns focus to the grid.
    ''' </summary>
    Private Sub btnCancelPrint_Click(sender As Object, e As EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False

        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' The print panel is hidden and the form repainted before the wait window appears, so the
    ''' dialog is not left drawn on screen while the report runs.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim Printdoc4 As New PrintDocument
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        ' The wait shadow is aligned to pleasewaitform before the message is set, and each Refresh
        ' forces a repaint because Report runs on the UI thread and no paint messages are handled
        ' until it returns.
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()


        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        ' Report("VIEW") runs synchronously. The wait windows are closed and the controls
        ' re-enabled only after it returns.
        Call Me.Report("VIEW")
        pleasewaitform.Close()
        WaitShadow.Close()

        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()

    End Sub

End Class

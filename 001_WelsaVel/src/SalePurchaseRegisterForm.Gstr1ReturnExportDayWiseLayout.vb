' Writes the rows of grid DGVN whose hidden "typ" cell is "gstr1sRs" to a comma-separated file
' under the application's Exports folder, then either opens that file in Excel or ends running
' Excel processes. It also lays out the day-wise sales summary view: heading labels are sized and
' stacked from the form's right edge leftwards, column panels and the footer are lined up under
' them, and DGVN's columns are rebuilt with widths copied from those labels. The two methods share
' the heading labels and the grid. The export's header line is the labels' current text. Its data
' fields are read from DGVN by column name, so the grid must already hold columns with those names
' when the export runs.
Imports System.IO
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    Sub gstr1_SalesReturnSummary_NEW_Export(typ As String)
        ' The random number goes into the file name so that repeated exports for the same date
        ' range get different files. Next() returns a non-negative Integer, so the suffix is only
        ' digits.
        Dim rn As Random = New Random()
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & "GSTR1_SalesReturnSummary_from_" + Format(myDateFrom, "dd-MM-yyyy") + "_to_" + Format(myDateTo, "dd-MM-yyyy") + "___" + CStr(rn.Next()) + "_.csv"
        Dim invChangesCSV As String = CStr(rn.Next()) & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Dim writer As StreamWriter = Nothing
        Try

            Dim firstline As String = String.Empty
            ' Counts only the rows actually written and drives the progress bar. Its highest value
            ' is Rows.Count - 1, which stays below the Maximum of Rows.Count + 1.
            Dim rowNo As Double = 0.0
            writer = New StreamWriter(ExcelFileName)

            ' The header comes from the on-screen heading labels, so it follows whatever text the
            ' layout method last set. Each field is followed by a comma, so every line ends with
            ' one empty trailing field before the newline.
            writer.Write(lblMonth.Text + ",")
            writer.Write(lblInfo1.Text + ",")
            writer.Write(lblInfo2.Text + ",")
            writer.Write(lblInfo3.Text + ",")
            writer.Write(lblInfo4.Text + ",")
            writer.Write(lblInfo5.Text + ",")
            writer.Write(lblInfo6.Text + ",")
            writer.Write(lblAssVal.Text + ",")
            writer.Write(lblTaxVal.Text + ",")
            writer.Write(lblRAssVal.Text + ",")
            writer.Write(lblRTaxVal.Text + ",")
            writer.Write(lblNVal.Text + ",")
            writer.Write(lblNTaxVal.Text + ",")
            writer.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            For Each rw As DataGridViewRow In DGVN.Rows    'GET ROW  
                ' Only rows tagged "gstr1sRs" in the hidden typ column are exported. Any other row
                ' in the grid is skipped and does not advance rowNo.
                If rw.Cells("typ").Value = "gstr1sRs" Then
                    With rw
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = rowNo
                        ' The loop runs on the UI thread, so the wait form is repainted explicitly
                        ' to show the current invoice number and progress.
                        pleasewaitform.Refresh()
                        ' Commas in the name would split the field into extra CSV columns, so they
                        ' become spaces. Numeric cells below drop commas instead, e.g. "1,234.50"
                        ' is written as "1234.50".
                        writer.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & ",")
                        writer.Write(.Cells("gstin").Value & String.Empty & ",")
                        writer.Write(.Cells("invno").Value & String.Empty & ",")
                        writer.Write(.Cells("invdate").Value & String.Empty & ",")
                        writer.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("doctype").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("namount").Value, ",", "") & ",")
                        ' A "-" placeholder in ntax, even with surrounding spaces, is written as 0
                        ' so the column stays numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            writer.Write("0,")
                        Else
                            writer.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If

                        writer.Write(Environment.NewLine)
                    End With
                    rowNo = rowNo + 1
                End If
            Next
            ' The writer is closed before Excel opens the file, so the content is flushed and the
            ' file is not held open by this process.
            writer.Close()

            ' "excel" opens the new file in a visible Excel instance. "pdf" does nothing further.
            ' Any other value ends every running process whose name is EXCEL.
            If typ = "excel" Then

                Dim app As New Microsoft.Office.Interop.Excel.Application
                app.Workbooks.Open(ExcelFileName)
                app.Visible = True
            ElseIf typ = "pdf" Then

            Else
                Dim AProcess As Process
                For Each AProcess In Process.GetProcesses()
                    If AProcess.ProcessName = "EXCEL" Then
                        AProcess.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Closes the file if it was opened before the failure, then shows the full exception
            ' text to the user.
            If writer IsNot Nothing Then writer.Close()
            MsgBox(ex.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the heading row, column panels and grid columns for the day-wise sales summary.
    ''' Info2, Info6 and Info7 and their panels are hidden, and lblInfo2 is given width 0 so it
    ''' takes no space in the right-to-left placement chain.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1Sales_DayWiseSummary()
        lblTitle.Text = "DAY WISE SALES SUMMARY"
        DGVN.Columns.Clear()
        Dim i As Integer = 0


        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width


        lblInfo1.Visible = True
        lblInfo2.Visible = False
        lblInfo3.Visible = True

        lblInfo4.Visible = True
        lblInfo5.Visible = True

        lblInfo6.Visible = False
        lblInfo7.Visible = False

        panelInfo1.Visible = True
        panelInfo2.Visible = False
        panelInfo3.Visible = True

        panelInfo4.Visible = True
        panelInfo5.Visible = True

        panelInfo6.Visible = False
        panelInfo7.Visible = False
        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True


        lblParticularsHed.Text = "From Number"
        ' All heading labels share lblMonth's Top, which is aligned to the particulars heading, so
        ' the headings sit on one row.
        lblMonth.Top = lblParticularsHed.Top


        lblInfo1.Text = "To Number"
        lblInfo1.Width = 200
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft


        lblInfo2.Text = ""
        lblInfo2.Width = 0
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft


        lblInfo3.Text = "Date"
        lblInfo3.Width = 100
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Bill Amount"
        lblInfo4.Width = 130

        lblInfo5.Text = "Rate"
        lblInfo5.Width = 50
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft


        lblAssVal.Text = "Taxable Value"
        lblAssVal.Width = 120

        lblTaxVal.Text = "I-GST"
        lblTaxVal.Width = 100

        lblRAssVal.Text = "S-GST"
        lblRAssVal.Width = 100
        lblRTaxVal.Text = "C-GST"
        lblRTaxVal.Width = 100

        lblNVal.Text = "TOTAL GST"
        lblNVal.Width = 110

        lblNTaxVal.Text = "CESS"
        lblNTaxVal.Width = 110


        lblNTaxVal.Top = lblMonth.Top
        lblNVal.Top = lblMonth.Top

        lblRTaxVal.Top = lblMonth.Top
        lblRAssVal.Top = lblMonth.Top

        lblTaxVal.Top = lblMonth.Top
        lblAssVal.Top = lblMonth.Top

        lblInfo5.Top = lblMonth.Top
        lblInfo4.Top = lblMonth.Top
        lblInfo3.Top = lblMonth.Top
        lblInfo2.Top = lblMonth.Top
        lblInfo1.Top = lblMonth.Top

        ' amount section
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
        ' Each heading's Left is the previous heading's Left minus its own width. For example,
        ' with Me.Width 1200: CESS is at 1080, TOTAL GST at 970, C-GST at 870, S-GST at 770, I-GST
        ' at 670, Taxable Value at 550, Rate at 500, Bill Amount at 370, Date and lblInfo2 both at
        ' 270, and To Number at 70.
        lblNVal.Left = lblNTaxVal.Left - lblNVal.Width

        lblRTaxVal.Left = lblNVal.Left - lblRTaxVal.Width
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width

        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width
        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width

        lblInfo5.Left = lblAssVal.Left - lblInfo5.Width

        lblInfo4.Left = lblInfo5.Left - lblInfo4.Width
        lblInfo3.Left = lblInfo4.Left - lblInfo3.Width
        lblInfo2.Left = lblInfo3.Left - lblInfo2.Width

        lblInfo1.Left = lblInfo2.Left - lblInfo1.Width

        lblParticularsHed.Left = 10
        ' The particulars heading takes whatever space is left between x = 10 and lblInfo1. In the
        ' 1200-wide example that is 60.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        'Panel layout
        panelNValue.Left = lblNTaxVal.Left + 3
        ' Each amount panel starts 3 px right of the heading at the same position in the chain,
        ' and the info panels start exactly at their headings. All of them then span from the
        ' header's top to the footer's top.
        panelRTax.Left = lblNVal.Left + 3

        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3

        panelAssValue.Left = lblTaxVal.Left + 3
        panelName.Left = lblAssVal.Left

        panelInfo1.Left = lblInfo1.Left
        panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left
        panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left

        panelNValue.Top = panelHeader.Top
        panelRTax.Top = panelNValue.Top
        panelRvalue.Top = panelNValue.Top
        panelTaxValue.Top = panelNValue.Top
        panelAssValue.Top = panelNValue.Top
        panelName.Top = panelNValue.Top
        panelInfo1.Top = panelNValue.Top
        panelInfo2.Top = panelNValue.Top
        panelInfo3.Top = panelNValue.Top
        panelInfo4.Top = panelNValue.Top
        panelInfo5.Top = panelNValue.Top


        ' The footer is pinned 30 px above the form's bottom edge, and the panel heights are taken
        ' from that position.
        PanelFooter.Top = Me.Height - PanelFooter.Height - 30
        panelNValue.Height = PanelFooter.Top - panelNValue.Top
        panelRTax.Height = panelNValue.Height
        panelRvalue.Height = panelNValue.Height
        panelTaxValue.Height = panelNValue.Height
        panelAssValue.Height = panelNValue.Height
        panelName.Height = panelNValue.Height
        panelInfo1.Height = panelNValue.Height
        panelInfo2.Height = panelNValue.Height
        panelInfo3.Height = panelNValue.Height
        panelInfo4.Height = panelNValue.Height
        panelInfo5.Height = panelNValue.Height

        ' The available height is rounded down to a multiple of 25, the row template height, so
        ' only whole rows show. For example, 412 px becomes Int(16.48) * 25 = 400.
        DGVN.Height = (Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25)) * 25
        DGVN.Left = 10
        ' Half of the leftover height goes above the grid to centre it below Panel6. In the
        ' example, 12 px are left, so the grid starts 6 px below Panel6.
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2)
        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows are drawn 10 units darker in each RGB channel than the base background
        ' colour.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' Columns are added in heading order with increasing DisplayIndex, and each width is
        ' copied from the matching heading label so cells line up under it.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = i
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i += 1

        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = i
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        i += 1


        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = i
        ' invno copies lblInfo2's width of 0 and is hidden. The export still reads it.
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = False
        i += 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = i
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        i += 1


        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = i
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = i
        DGVN.Columns("rate").Width = lblInfo5.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1

        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = i
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = i
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = i
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = i
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("cgst").DefaultCellStyle.ForeColor = Color.DarkBlue
        i += 1

        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = i
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1


        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = i
        ' The last visible column is 2 px wider than its heading.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The columns added from here on are hidden and carry row data not shown on screen. The
        ' typ column is the one the export checks to choose rows.
        DGVN.Columns.Add("ORDNO", "ORDNO")
        DGVN.Columns("ORDNO").Visible = False

        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False

        DGVN.Columns.Add("typ", "typ")
        DGVN.Columns("typ").Visible = False

        DGVN.Columns.Add("mth", "mth")
        DGVN.Columns("mth").Visible = False

        DGVN.Columns.Add("yr", "yr")
        DGVN.Columns("yr").Visible = False


        DGVN.Columns.Add("voucher", "voucher")
        DGVN.Columns("voucher").Visible = False
        DGVN.Columns.Add("vchType", "vchType")
        DGVN.Columns("vchType").Visible = False
        DGVN.Columns.Add("unid", "unid")
        DGVN.Columns("unid").Visible = False


    End Sub

End Class

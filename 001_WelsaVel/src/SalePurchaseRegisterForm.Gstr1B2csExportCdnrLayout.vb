' Writes the B2CS summary rows of the DGVN grid to a CSV file and then opens it in Excel or ends
' running Excel processes. It also rebuilds DGVN and its header labels for the credit/debit note
' (CDNR) view. Both routines share the grid and the lbl* header labels. The layout sets the label
' texts, and the export writes whatever texts the labels hold as its header row. The export reads
' cells by column name (amount, igst, ntax and others) that the CDNR layout here does not add, so
' the two run against differently built grids.
Imports System.IO

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

#Region "Export GST R1 EXCEL REGISTER DETAIL B2Cs REPORT"

    ''' <summary>
    ''' typ picks what happens after the file is written: "excel" opens it in Excel, "pdf" does
    ''' nothing more, and any other value ends every process named EXCEL.
    ''' </summary>
    Sub GstR1_Sales_B2CS_Bills_Export(ByVal typ As String)

        Dim r As New Random
        ' The name is built from the Exports folder under the application directory, the report's
        ' date range as dd-MM-yyyy and a random number, so repeated exports of the same period get
        ' different names. If the Exports folder is missing, the StreamWriter below throws and the
        ' Catch shows the error.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & "GSTR1_SalesSummary_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & r.Next & "_.csv"

        Dim ImageFileName As String = String.Concat(r.Next, ".", "csv")

        ' pleasewaitform is the progress display for the export: its message label shows the
        ' current invoice number and its bar advances once per exported row.
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Const COMMA As String = ","

        Try

            ' open file for writing
            Dim w As StreamWriter
            w = New StreamWriter(ExcelFileName)

            ' The header row is whatever the on-screen header labels currently say, so its column
            ' order follows the labels rather than the data columns below. Every field, including
            ' the last, is followed by a comma, so each line ends with an empty field.
            w.Write(lblMonth.Text & COMMA)
            w.Write(lblInfo1.Text & COMMA)
            w.Write(lblInfo2.Text & COMMA)
            w.Write(lblInfo3.Text & COMMA)
            w.Write(lblInfo4.Text & COMMA)
            w.Write(lblInfo5.Text & COMMA)
            w.Write(lblAssVal.Text & COMMA)
            w.Write(lblTaxVal.Text & COMMA)
            w.Write(lblRAssVal.Text & COMMA)
            w.Write(lblRTaxVal.Text & COMMA)
            w.Write(lblNVal.Text & COMMA)
            w.Write(lblNTaxVal.Text & COMMA)

            w.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' The maximum is one more than the total row count, while counter only counts rows
            ' that are exported, so the bar value set inside the loop always stays within range.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1


            Dim counter As Double = 0

            For Each curRow As DataGridViewRow In DGVN.Rows

                ' Only rows whose hidden typ cell is "gstr1ss" are written. A row with an empty
                ' typ cell compares as an empty string and is skipped.
                If curRow.Cells("typ").Value = "gstr1ss" Then
                    With curRow
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = counter
                        pleasewaitform.Refresh()
                        ' Fields are not quoted, so a comma inside a party name would split it
                        ' into two CSV columns. It is replaced with a space instead.
                        w.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & COMMA)

                        w.Write(.Cells("gstin").Value & String.Empty & COMMA)
                        w.Write(.Cells("invno").Value & String.Empty & COMMA)
                        w.Write(.Cells("invdate").Value & String.Empty & COMMA)
                        ' Thousands separators are stripped from the amounts so a spreadsheet
                        ' reads them as numbers. For example, "1,23,456.00" becomes "123456.00".
                        w.Write(Replace(.Cells("amount").Value, ",", "") & COMMA)
                        w.Write(Replace(.Cells("rate").Value, ",", "") & COMMA)
                        w.Write(Replace(.Cells("taxable").Value, ",", "") & COMMA)
                        w.Write(Replace(.Cells("igst").Value, ",", "") & COMMA)
                        w.Write(Replace(.Cells("sgst").Value, ",", "") & COMMA)
                        w.Write(Replace(.Cells("cgst").Value, ",", "") & COMMA)
                        w.Write(Replace(.Cells("namount").Value, ",", "") & COMMA)
                        ' A "-" in the ntax cell is a placeholder for no value, and it is exported
                        ' as 0 so the column stays numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            w.Write("0" & COMMA)
                        Else
                            w.Write(Replace(.Cells("ntax").Value, ",", "") & COMMA)
                        End If
                        w.Write(Environment.NewLine)
                    End With
                    ' counter advances only for exported rows, so the progress bar tracks written
                    ' lines rather than grid rows.
                    counter += 1
                End If
            Next
            ' Closing flushes the buffered text to disk. This must happen before Excel opens the
            ' file, or the workbook could be empty or the file locked.
            w.Close()


            If typ = "excel" Then

                ' Excel is started through COM interop and left visible for the user. The object
                ' is not quit here, so the Excel window stays open after this method returns.
                Dim objExcel As New Microsoft.Office.Interop.Excel.Application
                objExcel.Workbooks.Open(ExcelFileName)
                objExcel.Visible = True
            ElseIf typ = "pdf" Then

            Else
                ' This ends every running Excel process by name, including workbooks the user
                ' opened independently, and any unsaved work in them is lost.
                Dim myProcesses() As System.Diagnostics.Process
                myProcesses = System.Diagnostics.Process.GetProcesses
                For Each ps As System.Diagnostics.Process In myProcesses
                    If ps.ProcessName = "EXCEL" Then
                        ps.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure, from file creation to Excel interop, is shown as the full exception
            ' text, and the method returns normally.
            MsgBox(ex.ToString)

        End Try

    End Sub
#End Region


#Region "Align DGV NEW Report Format GSTR1_cdnr"
    ''' <summary>
    ''' Rebuilds the header labels and grid columns for the CDNR view. The labels are laid out right
    ''' to left from the form's right edge, and each grid column then takes its width from the label
    ''' above it.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1_cdnr()

        Dim colIndex As Integer = 0

        '----------DGV Setting-Starts
        lblTitle.Text = "GSTR-1   (C D N R)"
        ' Removing all columns first keeps a repeated call from adding duplicate columns.
        DGVN.Columns.Clear()

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = True
        lblInfo7.Visible = True

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = True
        panelInfo7.Visible = True

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblParticularsHed.Text = "Name"
        ' Every header label is given lblMonth's Top, so the whole header row sits on one line
        ' level with the Name heading.
        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN"
        lblInfo1.Width = 170
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblInfo2.Text = "Inv.No."
        lblInfo2.Width = 130
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Inv.Date"
        lblInfo3.Width = 110
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "C/D Note No."
        ' lblInfo4's text alignment is not set here, so it keeps whatever alignment it had before.
        lblInfo4.Width = 130

        lblInfo5.Text = "C/D Note Date"
        lblInfo5.Width = 110
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "Doc. Type"
        lblAssVal.Width = 50

        lblTaxVal.Text = "Reason"
        lblTaxVal.Width = 50

        lblRAssVal.Text = "Place Of Supply"
        lblRAssVal.Width = 100


        lblRTaxVal.Text = "C/D Note Amount"
        lblRTaxVal.Width = 100

        lblNVal.Text = "Rate"
        lblNVal.Width = 50

        lblNTaxVal.Text = "Taxable Value"
        lblNTaxVal.Width = 110

        lblInfo6.Text = "Cess Amount"
        lblInfo6.Width = 100

        lblInfo7.Text = "Pre GST"
        lblInfo7.Width = 50


        lblNTaxVal.Top = lblMonth.Top
        lblNVal.Top = lblMonth.Top
        lblRTaxVal.Top = lblMonth.Top
        lblRAssVal.Top = lblMonth.Top
        lblTaxVal.Top = lblMonth.Top
        lblAssVal.Top = lblMonth.Top
        lblInfo7.Top = lblMonth.Top
        lblInfo6.Top = lblMonth.Top

        lblInfo5.Top = lblMonth.Top
        lblInfo4.Top = lblMonth.Top
        lblInfo3.Top = lblMonth.Top
        lblInfo2.Top = lblMonth.Top
        lblInfo1.Top = lblMonth.Top

        ' Each label sits directly to the left of the one after it, starting 10 pixels in from the
        ' right edge. The widths total 1260, so on a form 1600 wide lblInfo7 starts at 1540 and
        ' lblInfo1 at 330.
        lblInfo7.Left = Me.Width - lblInfo7.Width - 10
        lblInfo6.Left = lblInfo7.Left - lblInfo6.Width
        lblNTaxVal.Left = lblInfo6.Left - lblNTaxVal.Width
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
        ' Name fills the space between the left margin and GSTIN. At a form width of 1600 that is
        ' 330 - 10 = 320 pixels, and below a width of 1280 the result is negative.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' Each value panel is aligned to the left edge of a header label. Some are shifted 3
        ' pixels right, and panelName lines up with the Doc. Type label rather than the Name
        ' label.
        panelNValue.Left = lblNTaxVal.Left + 3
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
        panelInfo6.Left = lblInfo6.Left + 3
        panelInfo7.Left = lblInfo7.Left + 3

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
        panelInfo6.Top = panelNValue.Top
        panelInfo7.Top = panelNValue.Top

        ' All the panels are stretched to the full form height so they run down past the grid
        ' rows.
        panelNValue.Height = Me.Height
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
        panelInfo6.Height = panelNValue.Height
        panelInfo7.Height = panelNValue.Height

        ' The grid height is rounded down to a whole number of 25-pixel rows to match
        ' RowTemplate.Height, and the leftover space is split above and below. For example, 612
        ' pixels available gives a height of 600 and a top offset of 6 below Panel6.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        DGVN.Top = Panel6.Height + (((panelMain.Height - Panel6.Height - Panel6.Top)) - DGVN.Height) / 2


        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternating rows are drawn 10 units darker in each RGB channel than the base background
        ' colour.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25


        ' Columns are added in the same order as the labels run from left to right, and colIndex
        ' gives each one its DisplayIndex so the on-screen order matches.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = colIndex
        ' Each visible column takes its width from the header label above it, and the DisplayIndex
        ' values follow the same left-to-right order, so cells line up under their headers. On a screen too narrow for
        ' the labels the Name column is its minimum width (Mono throws below it).
        DGVN.Columns("NAME").Width = Math.Max(lblParticularsHed.Width, DGVN.Columns("NAME").MinimumWidth)
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colIndex += 1


        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = colIndex
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        colIndex += 1


        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = colIndex
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        colIndex += 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = colIndex
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        colIndex += 1


        DGVN.Columns.Add("cdno", "cdno")
        DGVN.Columns("cdno").DisplayIndex = colIndex
        DGVN.Columns("cdno").Width = lblInfo4.Width
        DGVN.Columns("cdno").Visible = True
        DGVN.Columns("cdno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colIndex += 1


        DGVN.Columns.Add("cddate", "cddate")
        DGVN.Columns("cddate").DisplayIndex = colIndex
        DGVN.Columns("cddate").Width = lblInfo5.Width
        DGVN.Columns("cddate").Visible = True
        colIndex += 1


        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").DisplayIndex = colIndex
        DGVN.Columns("doctype").Width = lblAssVal.Width
        DGVN.Columns("doctype").Visible = True
        colIndex += 1

        DGVN.Columns.Add("reason", "reason")
        DGVN.Columns("reason").DisplayIndex = colIndex
        DGVN.Columns("reason").Width = lblTaxVal.Width
        DGVN.Columns("reason").Visible = True
        colIndex += 1


        DGVN.Columns.Add("states", "states")
        DGVN.Columns("states").DisplayIndex = colIndex
        DGVN.Columns("states").Width = lblRAssVal.Width
        DGVN.Columns("states").Visible = True
        DGVN.Columns("states").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colIndex += 1


        DGVN.Columns.Add("cdamount", "cdamount")
        DGVN.Columns("cdamount").DisplayIndex = colIndex
        DGVN.Columns("cdamount").Width = lblRTaxVal.Width
        DGVN.Columns("cdamount").Visible = True
        DGVN.Columns("cdamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("cdamount").DefaultCellStyle.ForeColor = Color.DarkBlue
        colIndex += 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = colIndex
        DGVN.Columns("rate").Width = lblNVal.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colIndex += 1


        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = colIndex
        ' The last three visible columns are 2 pixels wider than their labels.
        DGVN.Columns("taxable").Width = lblNTaxVal.Width + 2
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colIndex += 1


        DGVN.Columns.Add("cess", "cess")
        DGVN.Columns("cess").DisplayIndex = colIndex
        DGVN.Columns("cess").Width = lblInfo6.Width + 2
        DGVN.Columns("cess").Visible = True
        DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colIndex += 1


        ' pgst is the last visible column, so colIndex is not advanced after it. The hidden
        ' columns that follow keep the display order in which they are added.
        DGVN.Columns.Add("pgst", "pgst")
        DGVN.Columns("pgst").DisplayIndex = colIndex
        DGVN.Columns("pgst").Width = lblInfo7.Width + 2
        DGVN.Columns("pgst").Visible = True
        DGVN.Columns("pgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The hidden columns carry per-row data that is not displayed. typ is the one the export
        ' above filters on to select rows.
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

#End Region

End Class

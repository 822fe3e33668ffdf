' Writes the purchase-return rows of the DGVN grid to a CSV file and rebuilds DGVN and its header
' labels into a side-by-side comparison layout. The export takes its header row from the current
' label texts. It then writes one line per grid row whose hidden "typ" cell is "gstr2PR". After
' that it opens the file in Excel, does nothing more, or terminates Excel processes, depending on
' its argument. The layout method places the labels from right to left and then sizes the visible
' grid columns from those label widths, so headers and cells line up. The export reads cells such
' as "doctype", "rate" and "igst", which the comparison layout does not add, so it needs a grid
' built with those columns.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    Public Sub gstr2_PurchaseReturnSummary_NEW_Export(ByVal typ As String)
        Dim f As Double
        Dim fr As System.IO.StreamWriter = Nothing
        Dim dr As DataGridViewRow
        Dim myExcelapp As Excel.Application

        Dim r1 As New Random

        ' The path is the application folder, then Exports, then the date range in dd-MM-yyyy
        ' form, then a random non-negative integer, so repeated exports of the same range get
        ' different names. If the Exports folder does not exist, the StreamWriter constructor
        ' throws and the Catch block reports it.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & "GSTR2_purchaseReturnSummary_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & r1.Next() & "_.csv"

        Dim shName As String = r1.Next() & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Try
            'Open a file in CSV format 
            fr = New System.IO.StreamWriter(ExcelFileName)
            ' The header row is whatever the labels show at export time, so it follows the last
            ' layout applied. It has 13 fields, which matches the 13 fields written per data row
            ' below. Every field, including the last, is followed by a comma, so each line ends
            ' with a trailing comma.
            fr.Write(lblMonth.Text & ",")
            fr.Write(lblInfo1.Text & ",")
            fr.Write(lblInfo2.Text & ",")
            fr.Write(lblInfo3.Text & ",")
            fr.Write(lblInfo4.Text & ",")
            fr.Write(lblInfo5.Text & ",")
            fr.Write(lblInfo6.Text & ",")
            fr.Write(lblAssVal.Text & ",")
            fr.Write(lblTaxVal.Text & ",")
            fr.Write(lblRAssVal.Text & ",")
            fr.Write(lblRTaxVal.Text & ",")
            fr.Write(lblNVal.Text & ",")
            fr.Write(lblNTaxVal.Text & ",")
            fr.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' f counts only matching rows and stays below Rows.Count, so setting Value from it can
            ' never exceed this Maximum.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            f = 0
            'Export the values from the Grid in csv 
            For Each dr In DGVN.Rows
                ' Rows with any other hidden type are skipped entirely and do not advance the
                ' progress bar.
                If dr.Cells("typ").Value = "gstr2PR" Then
                    With dr
                        ' Appending String.Empty turns a Nothing cell value into an empty string
                        ' for display.
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = CInt(f)
                        pleasewaitform.Refresh()

                        ' Commas in the name become spaces so the name stays one CSV field.
                        ' Numeric cells below have their commas removed instead, for example
                        ' "1,250.00" becomes "1250.00", so Excel reads them as numbers. No quoting
                        ' is applied.
                        fr.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & ",")

                        fr.Write(.Cells("gstin").Value & String.Empty & ",")
                        fr.Write(.Cells("invno").Value & String.Empty & ",")
                        fr.Write(.Cells("invdate").Value & String.Empty & ",")
                        fr.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("doctype").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        fr.Write(Replace(.Cells("namount").Value, ",", "") & ",")
                        ' A "-" placeholder in the tax cell is written as 0 so the column stays
                        ' numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            fr.Write("0" & ",")
                        Else
                            fr.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If

                        fr.Write(Environment.NewLine)

                    End With
                    f = f + 1
                End If
            Next
            ' The writer is closed before Excel opens the file, so all buffered output is on disk
            ' first.
            fr.Close()

            ' "excel" opens the CSV in a new visible Excel instance, and "pdf" does nothing after
            ' writing. Any other value ends every running process named EXCEL, including ones not
            ' started here.
            If typ = "excel" Then
                ' Open the CSV in Excel 
                myExcelapp = New Excel.Application()
                myExcelapp.Workbooks.Open(ExcelFileName)
                myExcelapp.Visible = True
            ElseIf typ = "pdf" Then
            Else
                Dim myProc As Process
                For Each myProc In Process.GetProcesses
                    If myProc.ProcessName = "EXCEL" Then
                        myProc.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' The full exception text is shown, and the writer is closed; any lines already
            ' written remain in the file.
            MsgBox(ex.ToString)
            If fr IsNot Nothing Then fr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Run this before filling DGVN for the comparison: it clears all columns, so any existing rows
    ''' are lost.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR2_Compare()
        lblTitle.Text = "GSTR-2 " & " (COMPARISON)"
        DGVN.Columns.Clear()

        Dim c As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = False
        lblInfo7.Visible = False
        lblNVal.Visible = True
        lblNTaxVal.Visible = True

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = False
        panelInfo7.Visible = False
        panelNValue.Visible = True
        panelRTax.Visible = True
        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblParticularsHed.Text = "Name (SOFTWARE)"

        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN"
        lblInfo1.Width = 170
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        lblInfo2.Text = "Inv.No."
        lblInfo2.Width = 130
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        lblInfo3.Text = "Inv.Date"
        lblInfo3.Width = 100
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        lblInfo4.Text = "Bill Amount"
        lblInfo4.Width = 130
        lblInfo5.Text = "Name (GSTN PORTAL)"
        lblInfo5.Width = 220
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "GSTIN"
        lblAssVal.Width = 170
        lblTaxVal.Text = "Inv.No."
        lblTaxVal.Width = 130

        lblRAssVal.Text = "Inv.Date"
        lblRAssVal.Width = 90
        lblRTaxVal.Text = "Bill Amount"
        lblRTaxVal.Width = 120


        ' These two labels stay visible but get zero width and no text, so the right-to-left chain
        ' below effectively starts at lblRTaxVal.
        lblNVal.Text = ""
        lblNVal.Width = 0
        lblNTaxVal.Text = ""
        lblNTaxVal.Width = 0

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

        ' Each label's Left is its right neighbour's Left minus its own width. With Me.Width 1400:
        ' NTaxVal and NVal 1390, RTaxVal 1270, RAssVal 1180, TaxVal 1050, AssVal 880, Info5 660,
        ' Info4 530, Info3 430, Info2 300, Info1 130.
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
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
        ' The name header takes whatever width is left between x=10 and lblInfo1; in the 1400
        ' example that is 120. On a narrow form this can become zero or negative.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        ' Each panel is placed at the left edge of a label: the value panels are offset 3 pixels,
        ' while panelName and the info panels sit exactly on it.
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


        ' The footer is kept 30 pixels above the form's bottom edge, and the panels below stretch
        ' from the header top down to it.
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

        ' Dividing by 25 and truncating gives a height in whole 25-pixel rows, matching
        ' RowTemplate.Height. For example, 613 available pixels gives Int(24.52) = 24 rows, which
        ' is 600 pixels.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25

        DGVN.Left = 10
        ' The leftover space, 13 pixels in the example above, is halved and added above the grid
        ' to centre it vertically below Panel6.
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2)


        DGVN.BackgroundColor = colorMybaseBack

        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows are 10 units darker in each RGB channel than the base colour. RGB returns
        ' an OLE colour value, which FromOle converts back to a Color.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.RowTemplate.Height = 25

        ' Each visible column takes the width of the header label it sits under, and c increases
        ' by one per column so the display order follows the order in which they are added.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = c
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        c = c + 1
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = c
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True

        c = c + 1
        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = c
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True

        c = c + 1
        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = c
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True

        c = c + 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = c
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        c = c + 1
        DGVN.Columns.Add("Oname", "Oname")
        DGVN.Columns("Oname").DisplayIndex = c
        DGVN.Columns("Oname").Width = lblInfo5.Width
        DGVN.Columns("Oname").Visible = True
        DGVN.Columns("Oname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        c = c + 1
        DGVN.Columns.Add("Ogstin", "Ogstin")
        DGVN.Columns("Ogstin").DisplayIndex = c
        DGVN.Columns("Ogstin").Width = lblAssVal.Width
        DGVN.Columns("Ogstin").Visible = True
        DGVN.Columns("Ogstin").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        c = c + 1
        DGVN.Columns.Add("Oinvno", "Oinvno")
        DGVN.Columns("Oinvno").DisplayIndex = c
        DGVN.Columns("Oinvno").Width = lblTaxVal.Width
        DGVN.Columns("Oinvno").Visible = True
        DGVN.Columns("Oinvno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        c = c + 1
        DGVN.Columns.Add("Oinvdate", "Oinvdate")
        DGVN.Columns("Oinvdate").DisplayIndex = c
        DGVN.Columns("Oinvdate").Width = lblRAssVal.Width
        DGVN.Columns("Oinvdate").Visible = True
        DGVN.Columns("Oinvdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        c = c + 1
        DGVN.Columns.Add("Oinvamount", "Oinvamount")
        DGVN.Columns("Oinvamount").DisplayIndex = c
        DGVN.Columns("Oinvamount").Width = lblRTaxVal.Width
        DGVN.Columns("Oinvamount").Visible = True
        DGVN.Columns("Oinvamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' These columns are hidden and are added without a DisplayIndex, so they follow the
        ' visible ones. The export relies on "typ" to choose which rows to write.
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

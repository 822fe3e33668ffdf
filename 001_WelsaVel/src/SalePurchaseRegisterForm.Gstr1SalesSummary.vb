' Builds a GSTR-1 sales summary on this form in three steps: lay out the headings, panels and
' grid, load the invoice figures, and export the grid to CSV.
' Align_DGV_NewFormat_GSTR1Sales_Summary places the heading labels from right to left and clears
' and recreates the DGVN columns, sizing each column from its heading label.
' GstR1_Sales_SummeryGettingData reads sales detail lines for myDateFrom to myDateTo, grouped per
' invoice and tax rate, with an optional voucher-series filter, then copies party details from
' dtLedger onto each row. gstr1_SalesSummary_NEW_Export reads grid cells by the column names the
' layout method creates, and takes its CSV header from the same labels, so the layout must run
' before the grid is filled or exported.
Imports System.Data.OleDb
Imports System.IO

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

#Region "----GST R1 SALES SUMMARY----"
    ''' <summary>
    ''' Re-runnable layout: it clears every grid column before adding them again, so calling it
    ''' twice does not duplicate columns.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR1Sales_Summary()
        lblTitle.Text = "GST- SALES REGISTER"

        DGVN.Columns.Clear()

        Dim colHead As Integer = 0

        Panel6.Top = 0
        Panel6.Left = 0
        Panel6.Width = Me.Width

        ' This layout uses only five info columns, so the sixth and seventh labels and panels are
        ' hidden.
        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = False
        lblInfo7.Visible = False

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = False
        panelInfo7.Visible = False

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        ''align panels
        lblParticularsHed.Text = "Name"
        ' The month label is moved onto the heading row first, because every later heading label
        ' copies lblMonth.Top.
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

        ' Headings are chained from the right. The CESS label sits 10 px inside the form's right
        ' edge, and each label starts where the one to its right begins minus its own width. On a
        ' 1600 px form: 1480, 1370, 1270, 1170, 1070, 950, 900, 770, 670, 540, 370.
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
        ' The Name heading gets whatever is left between x=10 and the GSTIN label, so it shrinks
        ' as the form narrows. In the 1600 px example it is 360 px wide.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' Each value panel lines up with a label by position, not by name. For example,
        ' panelNValue sits under the CESS label and panelAssValue under the I-GST label. The
        ' panels are inset 3 px, except panelName, which sits flush with the Taxable Value label.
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

        ' The footer is kept 30 px above the form's bottom edge, and every column panel stretches
        ' from the header top down to the footer.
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

        ' The available height is rounded down to a multiple of 25, the row height set below, so
        ' only whole rows show. The top offset then splits the leftover space evenly. Example: 563
        ' px available gives Int(22.52)*25 = 550, and the grid moves down by half of the 13 px
        ' left over.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25
        DGVN.Left = 10
        DGVN.Top = Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2

        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternating rows are the base colour darkened by 10 in each of R, G and B.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' Each visible column takes its width from the heading label above it, and its
        ' DisplayIndex from the running colHead counter (0 to 11). The grid therefore lines up
        ' with the headings placed earlier.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = colHead
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        colHead = colHead + 1
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = colHead
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True

        colHead = colHead + 1
        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = colHead
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True


        colHead = colHead + 1
        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = colHead
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True


        colHead = colHead + 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = colHead
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colHead = colHead + 1
        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = colHead
        DGVN.Columns("rate").Width = lblInfo5.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        colHead = colHead + 1
        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = colHead
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colHead = colHead + 1
        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = colHead
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colHead = colHead + 1
        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = colHead
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colHead = colHead + 1
        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = colHead
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("cgst").DefaultCellStyle.ForeColor = Color.DarkBlue

        colHead = colHead + 1
        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = colHead
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colHead = colHead + 1
        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = colHead
        ' The last visible column is 2 px wider than its heading label.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        '--------------------------------Invisible
        DGVN.Columns.Add("ORDNO", "ORDNO")
        ' The hidden columns are added without a DisplayIndex, so they follow the visible ones.
        ' They carry per-row keys that are not shown on screen.
        DGVN.Columns("ORDNO").Visible = False

        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False

        DGVN.Columns.Add("typ", "typ")
        ' The export method writes only rows whose typ value is "gstr1ss".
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
    ''' <summary>
    ''' Returns a DataSet with one table named "led". On any error it shows the message and returns
    ''' whatever has been built so far, which can be an empty DataSet.
    ''' </summary>
    Public Function GstR1_Sales_SummeryGettingData() As DataSet
        Dim myds As New DataSet

        Try
            Using mycon As New OleDbConnection
            Dim com As OleDbCommand

            Dim myqry As String
            Dim seriesValues As New List(Of String)

            mycon.ConnectionString = connectionString
            mycon.Open()

            com = New OleDbCommand
            com.Connection = mycon

            ' The series filter becomes an AND group of prefix tests on m.vcn, one per
            ' comma-separated entry in MySeries.Series. Each test uses the dialect's substring
            ' function held in midCommand and a ? placeholder. An entry wrapped in quotes is
            ' measured without them: 'AB' has 4 characters, so it becomes midCommand(m.vcn,1,2)=?
            ' with the value AB.
            myqry = String.Empty
            If MySeries.Series <> "" Then
                Dim MySeriesDMY() As String = Split(MySeries.Series, ",", , CompareMethod.Binary)

                myqry = myqry & " and ("

                For i = 0 To MySeriesDMY.Length - 1
                    If InStr(MySeriesDMY(i), "'") > 0 Then
                        myqry = myqry & " " & midCommand & "(m.vcn,1," & Len(MySeriesDMY(i)) - 2 & ")=? or"
                        seriesValues.Add(Replace(MySeriesDMY(i), "'", ""))
                    Else
                        myqry = myqry & " " & midCommand & "(m.vcn,1," & Len(MySeriesDMY(i)) & ")=? or"
                        seriesValues.Add(MySeriesDMY(i))
                    End If
                Next
                ' The built text ends in " or". Cutting the last two characters removes "or" and
                ' keeps the space, then ")" closes the group. For example, " and (
                ' mid(m.vcn,1,2)=? or" becomes " and ( mid(m.vcn,1,2)=? )".
                myqry = Mid(myqry, 1, Len(myqry) - 2) & ")"

            End If
            ' The two query texts differ only in how the type column is bracketed. Both skip
            ' CANCEL and DELETE lines and cancelled masters, and keep only type 'S' with account
            ' 'Y'. The grouping yields one row per invoice for each distinct combination of
            ' IGST/CGST/SGST rates, flags and tax.
            If DataFrom = "server" Then
                com.CommandText = "select " & _
                    "'NO' AS prt,m.unid," & _
                    "sum(d.ammmount) as taxable," & _
                    "sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp," & _
                    "sum(d.beda) as cess," & _
                    "sum(d.ssex) as adcess," & _
                    "m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,m.codep " & _
                    "from dis as d,mdis as m where d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn " & _
                    "and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' " & myqry & " group by " & _
                    "m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.codep,m.unid order by m.[type],m.date,m.vcn"
            Else
                com.CommandText = "select " & _
                    "'NO' AS prt,m.unid," & _
                    "sum(d.ammmount) as taxable," & _
                    "sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp," & _
                    "sum(d.beda) as cess," & _
                    "sum(d.ssex) as adcess," & _
                    "m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,m.codep " & _
                    "from dis as d,mdis as m where d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn " & _
                    "and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' " & myqry & " group by " & _
                    "m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.codep,m.unid order by m.type,m.date,m.vcn"
            End If

            ' OleDb binds ? placeholders by position, not by name. The order must therefore match
            ' the query text: date from, date to, then the series values in the same order as
            ' their tests in myqry.
            com.Parameters.AddWithValue("@df", myDateFrom)
            com.Parameters.AddWithValue("@dt", myDateTo)
            For Each seriesValue As String In seriesValues
                com.Parameters.AddWithValue("@vcn", seriesValue)
            Next

            Dim da As New OleDbDataAdapter(com)
            myds = New DataSet
            ' The table is filled under the name "led", and it is the first and only table, so the
            ' code below uses Tables(0).
            da.Fill(myds, "led")

            ''''add some columns required party name , part add, gstno,gsttype 
            If myds.Tables(0).Columns.Count > 0 Then
                myds.Tables(0).Columns.Add("lname", System.Type.GetType("System.String"))
                myds.Tables(0).Columns.Add("paradd", System.Type.GetType("System.String"))
                myds.Tables(0).Columns.Add("gstno", System.Type.GetType("System.String"))
                myds.Tables(0).Columns.Add("gsttype", System.Type.GetType("System.String"))

                For Each r As DataRow In myds.Tables(0).Rows
                    ' Ledger rows are matched on id = codep. If there is no match, the four party
                    ' fields stay DBNull. If several rows match, the last one's values remain.
                    Dim arr() As DataRow = dtLedger.Select("id='" & r("codep") & "' ")
                    For i = 0 To arr.Length - 1
                        With arr(i)
                            r("lname") = .Item("lname")
                            r("paradd") = .Item("paradd")
                            r("gstno") = .Item("gstno")
                            r("gsttype") = .Item("gsttype")
                        End With
                    Next
                Next
            End If
            End Using

        Catch ex As Exception
            ' The message box replaces the exception. The caller still gets myds and cannot tell a
            ' failed load from an empty period.
            MsgBox(ex.Message)
        End Try
        Return myds
    End Function
    ''' <summary>
    ''' Writes the grid's summary rows to a CSV file in the Exports folder under the application
    ''' directory. typ "excel" then opens the file in Excel. "pdf" does nothing more after writing.
    ''' Any other value ends every running process named EXCEL.
    ''' </summary>
    Public Sub gstr1_SalesSummary_NEW_Export(ByVal typ As String)
        Dim r As New Random

        ' A random number in the file name keeps repeated exports of the same date range from
        ' overwriting each other. If the Exports folder is missing, StreamWriter throws and the
        ' handler below reports it.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & _
                      "GSTR1_SalesSummary_from_" & Format(myDateFrom, "dd-MM-yyyy") & _
                        "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & r.Next & "_.csv"
        Dim partyfilename As String = r.Next & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Using sr As New StreamWriter(ExcelFileName)

            'Header
            sr.Write(lblMonth.Text & ",")
            ' Header fields come from the heading label texts, in the same order as the data
            ' fields written per row. The first field is lblMonth's text. Every field, including
            ' the last, is followed by a comma.
            sr.Write(lblInfo1.Text & ",")
            sr.Write(lblInfo2.Text & ",")
            sr.Write(lblInfo3.Text & ",")
            sr.Write(lblInfo4.Text & ",")
            sr.Write(lblInfo5.Text & ",")
            sr.Write(lblAssVal.Text & ",")
            sr.Write(lblTaxVal.Text & ",")
            sr.Write(lblRAssVal.Text & ",")
            sr.Write(lblRTaxVal.Text & ",")
            sr.Write(lblNVal.Text & ",")
            sr.Write(lblNTaxVal.Text & ",")


            sr.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' The bar's maximum is the total row count plus one, while progress counts only
            ' exported rows, so its value stays within range.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim progress As Double = 0

            For Each row As DataGridViewRow In DGVN.Rows
                ' Rows of any other typ are skipped and do not advance the progress bar.
                If row.Cells("typ").Value = "gstr1ss" Then
                    With row
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = progress
                        pleasewaitform.Refresh()

                        ' Fields are written without quotes. Commas inside names become spaces so
                        ' they do not split the field, and GSTIN, invoice number and date are
                        ' written as they are.
                        sr.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & ",")
                        sr.Write(.Cells("gstin").Value & String.Empty & ",")
                        sr.Write(.Cells("invno").Value & String.Empty & ",")
                        sr.Write(.Cells("invdate").Value & String.Empty & ",")

                        ' Numeric cells have their grouping commas removed, so "1,23,456.00" is
                        ' written as 123456.00.
                        sr.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        sr.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        sr.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        sr.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        sr.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        sr.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        sr.Write(Replace(.Cells("namount").Value, ",", "") & ",")
                        ' A "-" placeholder in the CESS column is written as 0, so that column
                        ' stays numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            sr.Write("0" & ",")
                        Else
                            sr.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If

                        sr.Write(Environment.NewLine)

                    End With
                    progress += 1
                End If

            Next

            sr.Close()
            End Using
            ' Excel opens the file only after the writer has been disposed, so the file is no
            ' longer held open by this method.
            If typ = "excel" Then

                Dim ExcelApplicationobject As Microsoft.Office.Interop.Excel.Application
                ExcelApplicationobject = New Microsoft.Office.Interop.Excel.Application
                ExcelApplicationobject.Workbooks.Open(ExcelFileName, Type.Missing, Type.Missing, _
                                                      Type.Missing, Type.Missing, Type.Missing, Type.Missing, _
                                                      Type.Missing, Type.Missing, Type.Missing, _
                                                      Type.Missing, Type.Missing, Type.Missing, _
                                                      Type.Missing, Type.Missing)
                ExcelApplicationobject.Visible = True

            ElseIf typ = "pdf" Then

            Else

                ''kill Excel task

                Dim proc As Process

                ' Every process named EXCEL is terminated, whether or not this program started it.
                For Each proc In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next

            End If

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown. A failure part-way
            ' through can leave a partly written CSV in the Exports folder.
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class

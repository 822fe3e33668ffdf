' Builds a GST reversal book in the DGVN grid and exports it to CSV. Fill_DGV_GST_ReversalBook
' queries GST detail records in the myDateFrom–myDateTo range and keeps those whose tax type
' starts with "T". It merges records into one grid row per voucher and rate, and writes the grand
' totals into a header row pinned at index 0. Export_GST_ReversalBook then reads those grid rows
' back through their "typ" tag and writes them to a CSV file. The export relies on the fill having
' run first and on the same column names in both methods.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports WelsaVel.ModMain
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Plain holder for a state, GST type, percent and type, with empty-string and zero defaults.
    ''' </summary>
    Public Class B2csDetails
        Public Property State As String = String.Empty
        Public Property GstType As String = String.Empty
        Public Property GstPercent As Double = 0
        Public Property Type As String = String.Empty
    End Class

    ''' <summary>
    ''' Every read calls GstR1_Sales_SummeryGettingData again, so each access fetches a new DataSet
    ''' with no caching.
    ''' </summary>
    Private ReadOnly Property SalesSummaryData As DataSet
        Get
            Return GstR1_Sales_SummeryGettingData()
        End Get
    End Property

    Public Sub Fill_DGV_GST_ReversalBook()

        Align_DGV_GST_ReversalBook()
        meAs = "GstReversalBook"
        btnExpotOnly.Text = "Reversal Book Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.Refresh()
        ' The form stays disabled while rows are built, and the Finally block turns it back on
        ' even if the query throws.
        Me.Enabled = False

        ' Clearing first lets repeated calls rebuild the grid from scratch instead of appending to
        ' an earlier run.
        DGVN.Rows.Clear()

        Dim f3 As String
        Dim f4 As String

        f3 = String.Empty
        f4 = String.Empty

        Dim cnGstRegisterSales As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand

        cnGstRegisterSales = New OleDb.OleDbConnection()
        cnGstRegisterSales.ConnectionString = CompanyModule.connectionString
        Try
        cnGstRegisterSales.Open()
        cmd = New OleDb.OleDbCommand

        Dim gtotal As Double = 0
        Dim gtotalitem As Double = 0
        Dim gigst As Double = 0
        Dim gsgst As Double = 0
        Dim gcgst As Double = 0
        Dim gcess As Double = 0
        Dim xtotal As Double = 0

        ' The totals row is added before any data so it is always row 0. Its figures are filled in
        ' after the loop.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "Reversal Book Total"
            .Cells("NAME").Style.ForeColor = Color.Red

        End With

        Dim a1 As Integer = 0
        Dim chg As Double = 0

        Dim vatot As Double = 0
        Dim ptot As Double = 0
        cmd = New OleDb.OleDbCommand
        If DataFrom = "server" Then
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='RV') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='RV') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        End If
        cmd.Connection = cnGstRegisterSales
        ' OleDb binds parameters by position, so these must stay in the same order as the two ?
        ' marks: from date, then to date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim da33 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim Dt As DataTable = New DataTable()

        da33.Fill(Dt)

        Dim rRate As Double = 0

        ' The sort by date, vcn and then rate keeps records of the same voucher and rate next to
        ' each other, which the row merging below depends on.
        For Each DRow As DataRow In Dt.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
            ' A new grid row starts on a new voucher, on a change in the combined igstp+sgstp
            ' rate, or on the very first record (a1 = 0). For example, two 18% records of voucher
            ' 10 share one row, but a following 5% record of voucher 10 gets its own row.
            If vatot <> DRow("voucher") Or rRate <> Val(DRow("igstp") + DRow("sgstp")) Or a1 = 0 Then
                DGVN.Rows.Add()
            End If
            ' chg, a1 and xtotal move only on the first record of a voucher. So the header count
            ' and amount count each voucher once, while gtotal adds pamount for every record. The
            ' row's amount cell shows pamount once, as it is the whole voucher's amount.
            If vatot <> DRow("voucher") Then
                xtotal += Val(DRow("pamount") & String.Empty)
                chg += 1
                a1 += 1
            End If


            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("voucher").Value = DRow("voucher")
                .Cells("unid").Value = DRow("unid")
                .Cells("vchType").Value = DRow("mybook")

                .Cells("ORDNO").Value = ""

                .Cells("NAME").Value = DRow("lname")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("gstin").Value = DRow("gstno")
                .Cells("invno").Value = DRow("vcn")
                .Cells("invdate").Value = Format(DRow("pdate"), "dd-MMM-yy")
                ' Looks up the party ledger by pcode in the in-memory ledger table. If several
                ' rows match, the last one wins; if none match, acname keeps its previous value.
                Dim DrLedger = ledgermodule.dtLedger.Select("id='" & DRow("pcode") & "'")
                For Each dpLedger In DrLedger
                    .Cells("acname").Value = dpLedger("lname")
                Next

                ' HSN lookup by numeric id fills the code and description. With no match, both
                ' cells keep whatever they held.
                Dim DrItemHSN = item_module.hsnDt.Select("nid=" & DRow("hsnid") & "")
                For Each dpitemsg In DrItemHSN
                    .Cells("hsnsac").Value = dpitemsg("code")
                    .Cells("hsndesc").Value = dpitemsg("details")
                Next


                ' Joins account name, HSN code and HSN description into one multi-line cell,
                ' trimming each part and treating an empty cell as "".
                .Cells("account").Value = Trim(.Cells("acname").Value & String.Empty) + vbCrLf + Trim(.Cells("hsnsac").Value & String.Empty) + vbCrLf + Trim(.Cells("hsndesc").Value & String.Empty)
                ' Shows the IGST percent when it is positive, otherwise CGST plus SGST. For
                ' example, 0/9/9 displays as "18.00".
                .Cells("rate").Value = IIf(DRow("igstp") > 0, Format(Val(DRow("igstp")), "0.00"), Format(Val(DRow("cgstp") + DRow("sgstp")), "0.00"))
                .Cells("doctype").Value = "Rev"
                .Cells("amount").Value = Format(Val(DRow("pamount") & String.Empty), currencyFormat)
                gtotal += Val(DRow("pamount") & String.Empty)

                gtotalitem += Val(DRow("pamount") & String.Empty)

                ' When a merged record is added, the cell's current text has its commas stripped
                ' and is parsed and added to. For example, "1,000.00" plus 500 gives 1500 in
                ' currencyFormat. A record whose taxable value is not positive replaces the cell
                ' with "- ".
                .Cells("taxable").Value = IIf(DRow("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(DRow("taxable")), currencyFormat), "- ")

                ' The tax cells add up the same way across merged records, using the stripped text
                ' plus this record's amount.
                .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(DRow("igstamo") & String.Empty), currencyFormat)
                .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(DRow("sgstamo") & String.Empty), currencyFormat)
                .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(DRow("cgstamo") & String.Empty), currencyFormat)
                .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(DRow("igstamo")) + Val(DRow("sgstamo")) + Val(DRow("cgstamo"))), currencyFormat)
                .Cells("ntax").Value = "- "

                ' Running grand totals for the header row. These add every record, unlike xtotal.
                ptot += Val(DRow("taxable"))
                gigst += DRow("igstamo")
                gcgst += DRow("cgstamo")
                gsgst += DRow("sgstamo")
                gcess += 0
                ' a1 counts vouchers, so the rows of the first, third, fifth and later
                ' odd-numbered vouchers are drawn in purple.
                If a1 Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                ' Marks the record in the local DataTable as placed in the grid.
                DRow("prt") = "YES"
                .Cells("typ").Value = "GstReversalBook"
            End With
            ' Stores the rate and voucher so the next record can decide whether it continues this
            ' row.
            rRate = Val(DRow("igstp") + DRow("sgstp"))

            vatot = DRow("voucher")
        Next

        ' The header shows the voucher count and xtotal, so each voucher's amount is counted once.
        ' The other totals use "0.00" rather than currencyFormat.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & chg
            .Cells("amount").Value = Format(xtotal, currencyFormat)
            .Cells("taxable").Value = Format(ptot, "0.00")
            .Cells("igst").Value = Format(gigst, "0.00")
            .Cells("cgst").Value = Format(gcgst, "0.00")
            .Cells("sgst").Value = Format(gsgst, "0.00")
            .Cells("namount").Value = Format((gigst + gsgst + gcgst), "0.00")
            .Cells("ntax").Value = Format(gcess, "0.00")
        End With
        ' Freezing row 0 keeps the totals visible while the user scrolls the detail rows.
        DGVN.Rows(0).Frozen = True


        Finally
        ' Runs on both success and failure, so the connection is closed and the wait windows are
        ' dismissed either way.
        cnGstRegisterSales.Close()

        Me.Enabled = True

        pleasewaitform.Close()

        WaitShadow.Close()
        End Try
        DGVN.Focus()

    End Sub

    Public Sub Export_GST_ReversalBook(typ As String)
        Dim r As Random
        r = New Random()
        Dim num As Integer = r.[Next]()
        Dim num1 As Integer = r.[Next]()
        Dim ExcelPath As String


        ' The file goes under the application's Exports folder. Its name carries the date range
        ' and a random number, so repeated exports of the same range get distinct names.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GST_ReversalBook_" & "from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & num & "_.csv"

        ExcelPath = num1 & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Dim outstream As StreamWriter = Nothing
        Try

            outstream = New StreamWriter(ExcelFileName)
            ' The header line has 16 columns: seven label captions, three fixed titles and six
            ' more captions, matching the 16 values written per data row. Each value is followed
            ' by a comma, so every line ends with a trailing comma.
            outstream.Write(lblMonth.Text & ",")
            outstream.Write(lblInfo1.Text & ",")
            outstream.Write(lblInfo2.Text & ",")
            outstream.Write(lblInfo3.Text & ",")
            outstream.Write(lblInfo4.Text & ",")
            outstream.Write(lblInfo5.Text & ",")
            outstream.Write(lblInfo6.Text & ",")
            outstream.Write("To Account,")
            outstream.Write("Hsn/Sac Code,")
            outstream.Write("Hsn/Sac Description,")
            outstream.Write(lblAssVal.Text & ",")
            outstream.Write(lblTaxVal.Text & ",")
            outstream.Write(lblRAssVal.Text & ",")
            outstream.Write(lblRTaxVal.Text & ",")
            outstream.Write(lblNVal.Text & ",")
            outstream.Write(lblNTaxVal.Text & ",")

            outstream.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' chg counts only the rows actually written, so the bar's value stays under this
            ' maximum.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1

            Dim chg As Double = 0

            For Each DgvRow As DataGridViewRow In DGVN.Rows
                ' Only the detail rows tagged in the fill are exported. The "head" totals row is
                ' skipped.
                If DgvRow.Cells("typ").Value = "GstReversalBook" Then
                    With DgvRow
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = chg
                        pleasewaitform.Refresh()


                        ' Commas in the party name become spaces so the CSV columns stay aligned.
                        ' In the other cells, commas are removed, which also strips thousands
                        ' separators from numbers.
                        outstream.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & ",")
                        outstream.Write(.Cells("gstin").Value & String.Empty & ",")
                        outstream.Write(.Cells("invno").Value & String.Empty & ",")
                        outstream.Write(.Cells("invdate").Value & String.Empty & ",")

                        outstream.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("doctype").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("acname").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("hsnsac").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("hsndesc").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("taxable").Value, ",", "") & ",")

                        outstream.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        outstream.Write(Replace(.Cells("cgst").Value, ",", "") & ",")

                        outstream.Write(Replace(.Cells("namount").Value, ",", "") & ",")
                        ' The fill writes "- " into ntax. After trimming, that placeholder is
                        ' written as 0 so the column stays numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            outstream.Write("0" & ",")
                        Else
                            outstream.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If

                        outstream.Write(Environment.NewLine)
                        chg += 1
                    End With
                End If


            Next
            ' Closing here flushes the file to disk before Excel opens it. The Finally close
            ' covers the case where an exception skips this line.
            outstream.Close()

            ' "excel" opens the CSV in Excel through Interop, and "pdf" does nothing more. Any
            ' other value kills every running process named EXCEL.
            If typ = "excel" Then
                Dim oExceldoc As New Microsoft.Office.Interop.Excel.Application
                oExceldoc.Workbooks.Open(ExcelFileName)
                oExceldoc.Visible = True
            ElseIf typ = "pdf" Then

            Else
                For Each PrsList As Process In Process.GetProcesses
                    If PrsList.ProcessName = "EXCEL" Then
                        PrsList.Kill()
                    End If
                Next
            End If

        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so callers never see an
            ' exception from the export.
            MsgBox(ex.ToString)
        Finally
            If outstream IsNot Nothing Then outstream.Close()
        End Try


    End Sub

End Class

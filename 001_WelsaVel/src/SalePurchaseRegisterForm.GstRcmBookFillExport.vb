' Builds the reverse-charge (RCM) book for the period myDateFrom to myDateTo in the DGVN grid, and
' can write that grid out as a CSV file. Fill_DGV_GST_RCMBook reads gstdetail lines of book 'RC',
' joined to vouchers and ledger names. It merges adjacent lines of the same voucher and tax rate
' into one grid row and writes period totals into a header row kept at index 0. Export_GST_RCMBook
' reads those grid cells back as text, taking only rows whose typ is "GstRCMBook", so it depends
' on the fill having run first. Both methods share DGVN, the date range and the please-wait form.
Imports System.Math
Imports System.IO
Imports CaldaTro
Imports Microsoft.Office.Interop
Imports WavesControlsLib
Imports System.Web.Script.Serialization
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Formatters.Binary
Imports WelsaVel.AI
Imports Ionic.Zip
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Google.Apis.Gmail.v1.Data
Imports MimeKit
Imports CyvaVio
Imports System.ServiceModel


Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub Fill_DGV_GST_RCMBook()
        Call Align_DGV_GST_RCMBook()
        meAs = "GstRCMBook"
        btnExpotOnly.Text = "RCM Book Only"

        ' The wait form is shown before the query runs, and Refresh repaints its label at once
        ' because the UI thread stays busy until the grid is filled.
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The form stays disabled while the grid loads and is enabled again after the totals are
        ' written, or when loading fails.
        Me.Enabled = False

        ' Clearing the grid first makes the header row added below always row 0, which the totals
        ' block and the Frozen setting at the end rely on.
        DGVN.Rows.Clear()
        Dim vchTyp As String = String.Empty
        Dim subType As String = String.Empty

        Dim ComnECnnn As New OleDbConnection
        ComnECnnn.ConnectionString = CompanyModule.connectionString
        Try
        ComnECnnn.Open()
        Dim cmd As New OleDbCommand



        Dim amountTo As Double = 0, voucherAmount As Double = 0, igstTo As Double = 0, cgstTo As Double = 0, sgstTo As Double = 0, gstTo As Double = 0
        ' This header row is marked typ "head" so the export skips it, and its cells get the
        ' totals only after the loop.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "RCM Book Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        ' Voucher holds the previous line's voucher for change detection, and Count and totalCount
        ' count distinct vouchers. totalamo adds pamount once per voucher, and ttaxt sums taxable
        ' over every line.
        Dim Count As Integer = 0, Voucher As Double = 0, totalCount As Double = 0, totalamo As Double = 0, ttaxt As Double = 0
        cmd = New OleDbCommand
        If DataFrom = "server" Then
            ' The query sums taxable and tax amounts per group of voucher, rate, party and HSN,
            ' and it leaves out lines whose IGST and SGST are both zero.
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='RC') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='RC') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        End If
        cmd.Connection = ComnECnnn
        ' OleDb binds "?" placeholders by position and ignores these names, so the from-date must
        ' be added before the to-date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)

        Dim da As New OleDbDataAdapter(cmd)
        Dim tmpdt As New DataTable
        da.Fill(tmpdt)
        Dim taxP As Double = 0
        ' Only lines whose tax type starts with "T" are used, and they are sorted so lines of the
        ' same voucher and rate sit next to each other, which the row merging below depends on.
        For Each dr As DataRow In tmpdt.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
            ' A new grid row starts on a voucher change, a change of combined rate, or the first
            ' line. For example, a voucher with lines at 18% and 5% gives two rows, while two 18%
            ' lines share one row.
            If Voucher <> dr("voucher") Or taxP <> Val(dr("igstp") + dr("sgstp")) Or Count = 0 Then DGVN.Rows.Add()
            ' pamount, the voucher count and Count advance once per voucher, not once per line.
            If Voucher <> dr("voucher") Then
                totalamo += Val(dr("pamount") & String.Empty)
                totalCount += 1
                Count = Count + 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("voucher").Value = dr("voucher")
                .Cells("unid").Value = dr("unid")
                .Cells("vchType").Value = dr("mybook")
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = dr("lname")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("gstin").Value = dr("gstno")
                .Cells("invno").Value = dr("vcn")
                .Cells("invdate").Value = Format(dr("pdate"), "dd-MMM-yy")
                ' If several ledger rows match, the last one wins, and if none match, acname keeps
                ' whatever it held.
                For Each ledgerRow As DataRow In ledgermodule.dtLedger.Select("id='" & dr("pcode") & "'")
                    .Cells("acname").Value = ledgerRow("lname")
                Next
                For Each hsnRow As DataRow In item_module.hsnDt.Select("nid=" & dr("hsnid") & "")
                    .Cells("hsnsac").Value = hsnRow("code")
                    .Cells("hsndesc").Value = hsnRow("details")
                Next
                ' This cell stacks account, HSN code and description on separate lines for
                ' display, while the export uses the three separate cells.
                .Cells("account").Value = Trim(.Cells("acname").Value & String.Empty) & vbCrLf & Trim(.Cells("hsnsac").Value & String.Empty) & vbCrLf & Trim(.Cells("hsndesc").Value & String.Empty)
                ' The rate shows IGST % when it is positive, otherwise CGST % plus SGST %, so 9
                ' and 9 give "18.00".
                .Cells("rate").Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                .Cells("doctype").Value = "RCM"
                .Cells("amount").Value = Format(Val(dr("pamount") & String.Empty), setupmodule.currencyFormat)

                amountTo += Val(dr("pamount") & String.Empty)
                voucherAmount += Val(dr("pamount") & String.Empty)
                ' Amount cells accumulate across merged lines: the cell text has its thousands
                ' commas removed, because Val stops at the first comma, and the line's value is
                ' added. For example, "1,200.00" plus 300 gives 1500 before formatting. A taxable
                ' value that is not positive replaces the cell with "- ".
                .Cells("taxable").Value = IIf(dr("taxable") > 0, Format((Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(dr("taxable"))), setupmodule.currencyFormat), "- ")
                .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(dr("igstamo") & String.Empty), setupmodule.currencyFormat)
                .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(dr("sgstamo") & String.Empty), setupmodule.currencyFormat)
                .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(dr("cgstamo") & String.Empty), setupmodule.currencyFormat)
                .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(dr("igstamo")) + Val(dr("sgstamo")) + Val(dr("cgstamo"))), setupmodule.currencyFormat)
                ' ntax is always the "- " placeholder, which the export turns into 0.
                .Cells("ntax").Value = "- "
                ttaxt += Val(dr("taxable"))
                ' The header totals add up every line, while gstTo stays zero.
                igstTo = igstTo + dr("igstamo") : cgstTo = cgstTo + dr("cgstamo")
                sgstTo = sgstTo + dr("sgstamo") : gstTo += 0
                ' Count changes only per voucher, so the purple colour alternates from one voucher
                ' to the next.
                If Count Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple
                dr("prt") = "YES"
                ' This typ value is the only thing the export uses to pick rows.
                .Cells("typ").Value = "GstRCMBook"
            End With
            taxP = Val(dr("igstp") + dr("sgstp"))
            Voucher = dr("voucher")
        Next
        ' In the header, the amount is the per-voucher sum and the tax columns are line sums, with
        ' namount being IGST plus SGST plus CGST.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & totalCount
            .Cells("amount").Value = Format(totalamo, setupmodule.currencyFormat)
            .Cells("taxable").Value = Format(ttaxt, "0.00")
            .Cells("igst").Value = Format(igstTo, "0.00")
            .Cells("cgst").Value = Format(cgstTo, "0.00")
            .Cells("sgst").Value = Format(sgstTo, "0.00")
            .Cells("namount").Value = Format(igstTo + sgstTo + cgstTo, "0.00")
            .Cells("ntax").Value = Format(gstTo, "0.00")
        End With
        ' Freezing row 0 keeps the totals visible at the top while scrolling.
        DGVN.Rows(0).Frozen = True
        Finally
            ComnECnnn.Close()
            Me.Enabled = True
            pleasewaitform.Close() : WaitShadow.Close()
        End Try
        DGVN.Focus()


    End Sub
    Public Sub Export_GST_RCMBook(ByVal typ As String)
        Dim _rand As New Random
        ' The date range plus a random number in the name keeps repeated exports from overwriting
        ' each other. If the Exports folder is missing, the StreamWriter throws and the Catch
        ' below reports it.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GST_RCMBook_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & _rand.Next & "_.csv"
        Dim BackupFile As String = _rand.Next & ".csv"
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Dim monthwisewriter As StreamWriter = Nothing
        Try
            monthwisewriter = New StreamWriter(ExcelFileName)
            ' The header has 16 columns, matching the 16 fields written per data row, and every
            ' line ends with a trailing comma.
            monthwisewriter.Write(lblMonth.Text + ",")
            monthwisewriter.Write(lblInfo1.Text + ",")
            monthwisewriter.Write(lblInfo2.Text + ",")
            monthwisewriter.Write(lblInfo3.Text + ",")
            monthwisewriter.Write(lblInfo4.Text + ",")
            monthwisewriter.Write(lblInfo5.Text + ",")
            monthwisewriter.Write(lblInfo6.Text + ",")
            monthwisewriter.Write("To Account,")
            monthwisewriter.Write("Hsn/Sac Code,")
            monthwisewriter.Write("Hsn/Sac Description,")
            monthwisewriter.Write(lblAssVal.Text + ",")
            monthwisewriter.Write(lblTaxVal.Text + ",")
            monthwisewriter.Write(lblRAssVal.Text + ",")
            monthwisewriter.Write(lblRTaxVal.Text + ",")
            monthwisewriter.Write(lblNVal.Text + ",")
            monthwisewriter.Write(lblNTaxVal.Text + ",")
            monthwisewriter.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            ' The progress bar advances only for exported rows, so it may stop short of its
            ' maximum.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim r As Double = 0
            For Each row As DataGridViewRow In DGVN.Rows
                ' Only data rows filled by the RCM book are written, and the totals row is
                ' skipped.
                If row.Cells("typ").Value = "GstRCMBook" Then
                    With row
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = r
                        pleasewaitform.Refresh()
                        ' Fields are not quoted, so commas are removed from each value. NAME gets
                        ' spaces in their place, while the other fields simply lose them, which
                        ' also strips thousands separators from amounts.
                        monthwisewriter.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty + ",")
                        monthwisewriter.Write(.Cells("gstin").Value & String.Empty & ",")
                        monthwisewriter.Write(.Cells("invno").Value & String.Empty & ",")
                        monthwisewriter.Write(.Cells("invdate").Value & String.Empty & ",")
                        monthwisewriter.Write(Replace(.Cells("amount").Value, ",", "") + ",")
                        monthwisewriter.Write(Replace(.Cells("doctype").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("acname").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("hsnsac").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("hsndesc").Value, ",", "") & ",")

                        monthwisewriter.Write(Replace(.Cells("taxable").Value, ",", "") & ",")

                        monthwisewriter.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        monthwisewriter.Write(Replace(.Cells("namount").Value, ",", "") & ",")

                        ' The "- " placeholder trims to "-" and is written as 0.
                        If Trim(.Cells("ntax").Value) = "-" Then

                            monthwisewriter.Write("0" & ",")
                        Else

                            monthwisewriter.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If
                        monthwisewriter.Write(Environment.NewLine)
                    End With
                    r = r + 1
                End If
            Next

            ' The writer is closed before Excel opens the file.
            monthwisewriter.Close()
            If typ = "excel" Then
                Dim ExcellApp As Excel.Application = New Excel.Application
                ExcellApp.Workbooks.Open(ExcelFileName)
                ExcellApp.Visible = True
            ElseIf typ = "pdf" Then
            Else
                ' For any typ other than "excel" or "pdf", every running process named EXCEL is
                ' ended.
                Dim p As Process
                For Each p In System.Diagnostics.Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure shows the full exception text, and Finally closes the writer again,
            ' which StreamWriter allows.
            MsgBox(ex.ToString)
        Finally
            If monthwisewriter IsNot Nothing Then monthwisewriter.Close()
        End Try
    End Sub



End Class

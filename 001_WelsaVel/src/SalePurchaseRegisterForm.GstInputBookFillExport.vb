' Builds the GST input book in the form's grid and writes it out as CSV. Fill_DGV_GST_InputBook
' reads input-book GST lines for the range myDateFrom to myDateTo. It merges lines that share a
' voucher and a combined rate into one grid row, and puts the totals in a frozen row 0.
' Export_GST_InputBook then walks that same grid and writes only the rows the fill tagged with typ
' "GstInputBook", so it gives useful output only after a fill. Both methods share the form's grid,
' date range and wait form.
Imports System.Data.OleDb

Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Runs one query, then groups rows in client code. A new grid row starts only when the voucher
    ''' or rate differs from the previous record, so lines merge only when they sit next to each
    ''' other in the pdate, vcn, igstp, sgstp order.
    ''' </summary>
    Public Sub Fill_DGV_GST_InputBook()
        Align_DGV_GST_InputBook()
        ' Enabled stays False until the Finally block, which also closes the wait forms, so a
        ' failing query still gives the form back.
        meAs = "GstInputBook" : btnExpotOnly.Text = "Input Book Only" : pleasewaitform.lblMsg1.Text = "Generating Summary" : WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh() : Enabled = False
        DGVN.Rows.Clear()

        Dim fromDate As String = String.Empty
        Dim toDate As String = String.Empty


        Dim cn As New OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        Try
        cn.Open()
        Dim com As New OleDbCommand
        Dim amon As Double = 0.0, amo As Double = 0.0, iga As Double = 0.0, cga As Double = 0.0, sga As Double = 0.0, naval1 As Double = 0.0

        ' Row 0 holds the totals and is filled only after the loop; its "head" tag keeps the
        ' export from writing it.
        DGVN.Rows.Add()

        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "Input Book Total" : .Cells("NAME").Style.ForeColor = Color.Red
        End With

        Dim cnt As Integer = 0
        Dim unid As Double = 0.0, naval As Double = 0.0, nigsta As Double = 0.0, nvt As Double = 0.0
        com = New OleDbCommand
        ' Both branches send the same text. Amounts are summed per voucher, rate and HSN, only for
        ' book 'I' with nonzero IGST or SGST; the left joins let lname, gstno and unid come back
        ' null.
        If DataFrom = "server" Then
            com.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        Else
            com.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        End If

        com.Connection = cn
        ' OleDb binds ? markers by position, not name, so date-from must be added before date-to.
        com.Parameters.AddWithValue("@df", myDateFrom) : com.Parameters.AddWithValue("@dt", myDateTo)
        Dim da As New System.Data.OleDb.OleDbDataAdapter(com)
        Dim dt As New DataTable
        da.Fill(dt)
        Dim lgun As Double = 0.0
        ' Only rows whose tax type starts with 'T' reach the grid.
        Dim drw() As DataRow = dt.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
        For Each dro As DataRow In drw
            With dro
                ' Example: records (voucher 5, igstp 0, sgstp 9), (5, 0, 9), (5, 0, 14) give two
                ' grid rows. The second merges into the first; the third opens a new row because
                ' lgun changes from 9 to 14. cnt = 0 forces a row for the first record.
                If unid <> .Item("voucher") Or lgun <> Val(.Item("igstp") + .Item("sgstp")) Or cnt = 0 Then DGVN.Rows.Add()
                ' Once per new voucher, pamount enters the header total, naval counts the voucher
                ' and cnt moves the colour alternation.
                If unid <> .Item("voucher") Then nigsta += Val(.Item("pamount") & String.Empty) : naval += 1 : cnt += 1
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("voucher").Value = dro.Item("voucher")
                    .Cells("unid").Value = dro.Item("unid") : .Cells("vchType").Value = dro.Item("mybook") : .Cells("ORDNO").Value = ""
                    .Cells("NAME").Value = dro.Item("lname")
                    .Cells("mth").Value = myDateFrom : .Cells("yr").Value = myDateTo
                    .Cells("gstin").Value = dro.Item("gstno")
                    .Cells("invno").Value = dro.Item("vcn")
                    .Cells("invdate").Value = Format(dro.Item("pdate"), "dd-MMM-yy")
                    ' When no ledger matches, acname keeps what the row held; when several match,
                    ' the last one wins.
                    Dim lda() As DataRow = dtLedger.Select("id='" & dro.Item("pcode") & "'")
                    For Each dra As DataRow In lda
                        .Cells("acname").Value = dra.Item("lname")
                    Next
                    ' hsnid is put in the filter unquoted, so it must be numeric; an unmatched HSN
                    ' leaves both cells as they were.
                    Dim hda() As DataRow = hsnDt.Select("nid=" & dro.Item("hsnid") & "")
                    For Each dra As DataRow In hda
                        .Cells("hsnsac").Value = dra.Item("code")
                        .Cells("hsndesc").Value = dra.Item("details")
                    Next
                    ' Stacks ledger name, HSN code and HSN description on three lines in one cell.
                    .Cells("account").Value = Trim(.Cells("acname").Value & String.Empty) + vbCrLf + Trim(.Cells("hsnsac").Value & String.Empty) + vbCrLf + Trim(.Cells("hsndesc").Value & String.Empty)
                    ' Shows IGST% when above zero, else CGST% plus SGST%, e.g. 9 + 9 gives
                    ' "18.00".
                    .Cells("rate").Value = IIf((dro.Item("igstp")) > 0, Format(Val(dro.Item("igstp")), "0.00"), Format(Val(dro.Item("cgstp") + dro.Item("sgstp")), "0.00"))
                    .Cells("doctype").Value = "Input GST"

                    ' pamount is the whole voucher's amount, so it is shown once even when lines
                    ' that share a voucher and rate add up into one grid line.
                    .Cells("amount").Value = Format(Val(dro.Item("pamount") & String.Empty), currencyFormat)
                    amon += Val(dro.Item("pamount") & String.Empty) : amo += Val(dro.Item("pamount") & String.Empty)
                    ' These cells add the new line to what the merged row already holds, after
                    ' stripping the thousand separators the format put in. If currencyFormat uses
                    ' separators, "1,200.00" plus 300 gives "1,500.00". A line with taxable 0 or
                    ' less sets the cell to "- ", which Val reads back as 0 on the next merge.
                    .Cells("taxable").Value = IIf(dro.Item("taxable") > 0, Format((Val(Replace((.Cells("taxable").Value & String.Empty), ",", "")) + Val(dro.Item("taxable"))), currencyFormat), "- ")
                    .Cells("igst").Value = Format((Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(dro.Item("igstamo") & String.Empty)), currencyFormat)
                    .Cells("sgst").Value = Format((Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(dro.Item("sgstamo") & String.Empty)), currencyFormat)
                    .Cells("cgst").Value = Format((Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(dro.Item("cgstamo") & String.Empty)), currencyFormat)
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(dro.Item("igstamo")) + Val(dro.Item("sgstamo")) + Val(dro.Item("cgstamo"))), currencyFormat)
                    ' Always "- " here; the export writes it as 0.
                    .Cells("ntax").Value = "- "
                    nvt += Val(dro.Item("taxable"))
                    iga += dro.Item("igstamo") : cga += dro.Item("cgstamo") : sga += dro.Item("sgstamo") : naval1 += 0.0
                    ' cnt grows once per voucher, so all rows of one voucher share a colour and
                    ' odd-numbered vouchers show purple.
                    If cnt Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple
                    ' This tag is what the export filters on.
                    dro.Item("prt") = "YES" : .Cells("typ").Value = "GstInputBook"
                End With
                ' Remembered for the new-row check on the next record.
                lgun = Val(.Item("igstp") + .Item("sgstp")) : unid = .Item("voucher")
            End With
        Next

        ' Totals use "0.00" while detail rows use currencyFormat. The amount is pamount summed
        ' once per voucher, not once per grid row; ntax always totals 0 because naval1 never
        ' grows.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & naval
            .Cells("amount").Value = Format((nigsta), currencyFormat)
            .Cells("taxable").Value = Format((nvt), "0.00")
            .Cells("igst").Value = Format((iga), "0.00")
            .Cells("cgst").Value = Format((cga), "0.00")
            .Cells("sgst").Value = Format((sga), "0.00")
            .Cells("namount").Value = Format(iga + sga + cga, "0.00")
            .Cells("ntax").Value = Format(naval1, "0.00")
        End With

        ' Keeps the totals row in view while scrolling.
        DGVN.Rows(0).Frozen = True
        Finally
        cn.Close() : Me.Enabled = True : pleasewaitform.Close() : WaitShadow.Close()
        End Try


        DGVN.Focus()
    End Sub

    ''' <summary>
    ''' typ picks what follows the CSV: "excel" opens it, "pdf" does nothing more, any other value
    ''' ends EXCEL processes.
    ''' </summary>
    Public Sub Export_GST_InputBook(ByVal typ As String)

        Dim rand As New Random, fnm As String
        ' The random number keeps repeated exports of the same range from sharing one file name.
        ' The Exports folder must already exist, or the StreamWriter throws and the error is
        ' shown.
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\GST_InputBook_from_" + Format(myDateFrom, "dd-MM-yyyy") + "_to_" + Format(myDateTo, "dd-MM-yyyy") + "___" & rand.Next & "_.csv"
        fnm = rand.Next & ".csv"


        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Dim WriteCSV As System.IO.StreamWriter = Nothing
        Try
            WriteCSV = New System.IO.StreamWriter(ExcelFileName)
            ' Sixteen header fields, each followed by a comma, match the sixteen values written
            ' per data row below, so every line ends with a trailing comma.
            WriteCSV.Write(lblMonth.Text + ",")
            WriteCSV.Write(lblInfo1.Text + ",")
            WriteCSV.Write(lblInfo2.Text + ",")
            WriteCSV.Write(lblInfo3.Text + ",")
            WriteCSV.Write(lblInfo4.Text + ",")
            WriteCSV.Write(lblInfo5.Text + ",")
            WriteCSV.Write(lblInfo6.Text + ",")
            WriteCSV.Write("To Account" + ",")
            WriteCSV.Write("Hsn/Sac Code" + ",")
            WriteCSV.Write("Hsn/Sac Description" + ",")
            WriteCSV.Write(lblAssVal.Text + ",") : WriteCSV.Write(lblTaxVal.Text + ",") : WriteCSV.Write(lblRAssVal.Text + ",") : WriteCSV.Write(lblRTaxVal.Text + ",") : WriteCSV.Write(lblNVal.Text + ",") : WriteCSV.Write(lblNTaxVal.Text + ",")
            WriteCSV.Write(System.Environment.NewLine)
            ' rw counts only exported rows and Maximum is the total row count plus one, so Value
            ' stays within range.
            pleasewaitform.pgBar.Visible = True : pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim rw As Double = 0.0
            For Each DGVRow As DataGridViewRow In DGVN.Rows
                ' The totals row is tagged "head" and so is skipped.
                If DGVRow.Cells("typ").Value = "GstInputBook" Then
                    With DGVRow
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty : pleasewaitform.pgBar.Value = rw : pleasewaitform.Refresh()
                        ' A comma inside a value would split the CSV field. It is replaced by a
                        ' space in the name and removed elsewhere, which drops thousand separators
                        ' from numbers; gstin, invno and invdate are written as they are.
                        WriteCSV.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty + ",")
                        WriteCSV.Write(.Cells("gstin").Value & String.Empty & ",")
                        WriteCSV.Write(.Cells("invno").Value & String.Empty & ",")
                        WriteCSV.Write(.Cells("invdate").Value & String.Empty & ",")
                        WriteCSV.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("doctype").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("acname").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("hsnsac").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("hsndesc").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        WriteCSV.Write(Replace(.Cells("namount").Value, ",", "") & ",")
                        ' The fill leaves "- " here; writing 0 keeps the column numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            WriteCSV.Write("0" & ",")
                        Else
                            WriteCSV.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If
                        WriteCSV.Write(System.Environment.NewLine)
                        rw += 1
                    End With
                End If
            Next


            ' Closing first flushes the file and frees it before Excel opens it.
            WriteCSV.Close()
            If typ = "excel" Then

                Dim WK As Microsoft.Office.Interop.Excel.Application
                WK = New Microsoft.Office.Interop.Excel.Application
                WK.Workbooks.Open(ExcelFileName)
                WK.Visible = True
            ElseIf typ <> "pdf" Then
                ' Any typ other than "excel" or "pdf" ends every running process named EXCEL.
                For Each PROCS As Process In System.Diagnostics.Process.GetProcesses
                    If PROCS.ProcessName = "EXCEL" Then
                        PROCS.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Shows the full exception text, stack included.
            MsgBox(ex.ToString)
        Finally
            ' Also closes the writer when an exception skipped the Close above; a second Close on
            ' the normal path does nothing more.
            If WriteCSV IsNot Nothing Then WriteCSV.Close()
        End Try
    End Sub

End Class

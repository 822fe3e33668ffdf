' Builds a GST output book for the date range myDateFrom to myDateTo in the grid DGVN, then writes
' that grid to a CSV file. Fill_DGV_GST_OutputBook reads grouped gstdetail rows. It merges
' neighbouring rows that share a voucher and combined rate into one grid row, and puts the totals
' in a frozen row 0. Export_GST_OutputBook writes only the rows whose typ cell is "GstOutputBook",
' so the fill must run first. Both methods share the form's date fields, DGVN, pleasewaitform and
' ExcelFileName.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports WavesControlsLib

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub Fill_DGV_GST_OutputBook()
        Align_DGV_GST_OutputBook()
        meAs = "GstOutputBook"
        btnExpotOnly.Text = "Output Book Only"

        ' The wait form and its shadow are shown before the query starts. The Finally block closes
        ' them again.
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh()
        ' The form stays disabled while loading. Re-enabling it in Finally keeps an exception from
        ' leaving it locked.
        Me.Enabled = False
        DGVN.Rows.Clear()

        Dim myWhr As String = String.Empty
        Dim myOrd As String = String.Empty
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        Try
        cn.Open()
        Dim cm As New OleDb.OleDbCommand
        Dim myTaxable As Double = 0.0
        Dim r1 As Double = 0.0
        Dim i1 As Double = 0.0
        Dim u1 As Double = 0.0
        Dim c1 As Double = 0.0
        Dim n1 As Double = 0.0


        ' The first row added is the totals row, so it is always index 0. Its typ value "head"
        ' keeps it out of the export.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "Output Book Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With

        Dim i As Integer = 0
        ' Despite its name, lastPcode holds the previous row's voucher. A change in it starts a
        ' new grid row and a new invoice count.
        Dim lastPcode As Double = 0.0
        Dim cTotal As Double = 0.0
        Dim pTotal As Double = 0.0
        Dim aTotal As Double = 0.0
        cm = New OleDb.OleDbCommand
        If DataFrom = "server" Then
            ' Amounts are summed per voucher, rate, HSN and party. Only output-book rows
            ' (mybook='O') with nonzero IGST or SGST are kept. The left joins keep gstdetail rows
            ' that have no matching voucher or ledger, leaving those names null.
            cm.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        Else
            cm.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,d.pcode,d.hsnid,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,d.pcode,d.hsnid,v.unid order by d.pdate,d.vcn"
        End If
        cm.Connection = cn
        ' OleDb binds ? placeholders by position, not by name. The start date must be added before
        ' the end date.
        cm.Parameters.AddWithValue("@df", myDateFrom)
        cm.Parameters.AddWithValue("@dt", myDateTo)
        Dim da As New OleDb.OleDbDataAdapter(cm)
        Dim dt As New DataTable
        da.Fill(dt)
        Dim taxr As Double = 0.0
        ' Only tax types starting with 'T' are kept. They are sorted by date, VCN and rates so
        ' that rows of one voucher at one rate sit next to each other, which the merge below
        ' relies on.
        For Each row As DataRow In dt.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")

            ' A new grid row starts on the first row, on a new voucher, or when igstp+sgstp
            ' changes. Example: voucher 10 with two 18% HSN rows and one 12% row gives two grid
            ' rows, the first holding the sum of both 18% rows.
            If lastPcode <> row.Item("voucher") Or taxr <> Val(row.Item("igstp") + row.Item("sgstp")) Or i = 0 Then
                DGVN.Rows.Add()
            End If

            ' The count and pTotal move only when the voucher changes. A voucher spread over
            ' several rates therefore counts once. The counter i also drives the alternating row
            ' colour.
            If lastPcode <> row.Item("voucher") Then
                pTotal += Val(row.Item("pamount") & String.Empty)
                cTotal += 1
                i += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("voucher").Value = row.Item("voucher")
                .Cells("unid").Value = row.Item("unid")
                .Cells("vchType").Value = row.Item("mybook")
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = row.Item("lname")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("gstin").Value = row.Item("gstno")
                .Cells("invno").Value = row.Item("vcn")
                .Cells("invdate").Value = Format(row.Item("pdate"), "dd-MMM-yy")

                ' The account name is looked up by pcode in dtLedger. If several rows match, the
                ' last one wins; if none match, acname stays empty.
                For Each ro As DataRow In dtLedger.Select("id='" & row.Item("pcode") & "'")
                    .Cells("acname").Value = ro("lname")
                Next

                For Each ro As DataRow In hsnDt.Select("nid=" & row.Item("hsnid") & "")
                    .Cells("hsnsac").Value = ro("code")
                    .Cells("hsndesc").Value = ro("details")
                Next
                ' The account cell joins account name, HSN code and HSN description on separate
                ' lines. Empty parts still leave their line breaks.
                .Cells("account").Value = Trim(.Cells("acname").Value & String.Empty) & vbCrLf & Trim(.Cells("hsnsac").Value & String.Empty) & vbCrLf & Trim(.Cells("hsndesc").Value & String.Empty)
                ' The rate shows igstp when it is positive, otherwise cgstp+sgstp. For example, 9
                ' and 9 give "18.00".
                .Cells("rate").Value = IIf(row.Item("igstp") > 0, Format(Val(row.Item("igstp")), "0.00"), Format(Val(row.Item("cgstp") + row.Item("sgstp")), "0.00"))
                .Cells("doctype").Value = "Output GST"
                ' When source rows merge into one grid row, amount, taxable, the tax cells and
                ' namount add each row's values to what the cell already holds.
                .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + Val(row.Item("pamount") & String.Empty), currencyFormat)


                r1 += Val(row.Item("pamount") & String.Empty)
                myTaxable += Val(row.Item("pamount") & String.Empty)

                ' A source row with taxable of zero or less sets the cell to "- ", replacing any
                ' sum already there.
                .Cells("taxable").Value = IIf(row.Item("taxable") > 0, Format(Val(Replace((.Cells("taxable").Value & String.Empty), ",", "")) + Val(row.Item("taxable")), currencyFormat), "- ")

                .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(row.Item("igstamo") & String.Empty), currencyFormat)
                .Cells("sgst").Value = Format(Val(.Cells("sgst").Value & String.Empty) + Val(row.Item("sgstamo") & String.Empty), currencyFormat)
                .Cells("cgst").Value = Format(Val(.Cells("cgst").Value & String.Empty) + Val(row.Item("cgstamo") & String.Empty), currencyFormat)
                .Cells("namount").Value = Format(Val(Replace((.Cells("namount").Value & String.Empty), ",", "")) + (Val(row.Item("igstamo")) + Val(row.Item("sgstamo")) + Val(row.Item("cgstamo"))), currencyFormat)

                .Cells("ntax").Value = "- "

                ' These running totals feed the totals row. u1 only ever adds zero, so the ntax
                ' total shows 0.00.
                aTotal += Val(row.Item("taxable"))
                i1 += row.Item("igstamo")
                c1 += row.Item("cgstamo")
                n1 += row.Item("sgstamo")
                u1 += 0.0
                ' Rows are coloured purple when the invoice counter is odd, so colour alternates
                ' by voucher, not by grid row.
                If i Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple
                ' The prt flag is set only in the in-memory DataTable.
                row.Item("prt") = "YES"

                .Cells("typ").Value = "GstOutputBook"
            End With
            taxr = Val(row.Item("igstp") + row.Item("sgstp"))
            lastPcode = row.Item("voucher")
        Next

        ' The totals go into row 0 once the loop ends. "Count" is the number of voucher changes
        ' seen.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & cTotal
            .Cells("amount").Value = Format(pTotal, currencyFormat)
            .Cells("taxable").Value = Format(aTotal, "0.00")
            .Cells("igst").Value = Format(i1, "0.00")
            .Cells("cgst").Value = Format(c1, "0.00")
            .Cells("sgst").Value = Format(n1, "0.00")
            .Cells("namount").Value = Format(i1 + n1 + c1, "0.00")
            .Cells("ntax").Value = Format(u1, "0.00")
        End With
        ' Freezing row 0 keeps the totals visible while scrolling.
        DGVN.Rows(0).Frozen = True

        Finally
        ' There is no Catch, so a failure still closes the connection, re-enables the form and
        ' hides the wait forms before the exception reaches the caller.
        cn.Close()
        Me.Enabled = True
        pleasewaitform.Close() : WaitShadow.Close()
        End Try
        DGVN.Focus()
    End Sub
    Public Sub Export_GST_OutputBook(ByVal typ As String)
        Dim Obj As New Random()
        ' The file goes in an Exports folder under the application directory. Its name carries the
        ' date range and a random number, so repeated exports get different names. If the folder
        ' is missing, StreamWriter throws, and the Catch below reports it.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & "GST_OutputBook_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & Obj.Next() & "_" & ".csv"
        Dim csvfile As String = Obj.Next() & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Dim sw As IO.StreamWriter = Nothing
        Try
            sw = New IO.StreamWriter(ExcelFileName)
            ' The header line comes from the form's label captions plus three fixed titles. Every
            ' field is followed by a comma, so each line ends with one.
            sw.Write(Me.lblMonth.Text + ",")
            sw.Write(Me.lblInfo1.Text + ",")
            sw.Write(Me.lblInfo2.Text + ",")
            sw.Write(Me.lblInfo3.Text + ",")
            sw.Write(Me.lblInfo4.Text + ",")
            sw.Write(Me.lblInfo5.Text + ",")
            sw.Write(Me.lblInfo6.Text + ",")
            sw.Write("To Account,")
            sw.Write("Hsn/Sac Code,")
            sw.Write("Hsn/Sac Description,")
            sw.Write(Me.lblAssVal.Text + ",")
            sw.Write(Me.lblTaxVal.Text + ",")
            sw.Write(Me.lblRAssVal.Text + ",")
            sw.Write(Me.lblRTaxVal.Text + ",")
            sw.Write(Me.lblNVal.Text + ",")
            sw.Write(Me.lblNTaxVal.Text + ",")
            sw.Write(System.Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' The progress bar advances once per exported row. Its maximum is the total grid row
            ' count plus one.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim pbMax As Double = 0.0
            For Each _row As DataGridViewRow In DGVN.Rows()

                ' Only data rows are written; the totals row and any other rows are skipped.
                If _row.Cells("typ").Value = "GstOutputBook" Then
                    With _row
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = pbMax
                        pleasewaitform.Refresh()
                        ' Commas inside values are removed (spaces for the name) so they cannot
                        ' split columns. Numbers lose their thousands separators, for example
                        ' "1,234.00" becomes "1234.00".
                        sw.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty + ",")
                        sw.Write(.Cells("gstin").Value & String.Empty & ",")
                        sw.Write(.Cells("invno").Value & String.Empty & ",")
                        sw.Write(.Cells("invdate").Value & String.Empty & ",")
                        sw.Write(Replace(.Cells("amount").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("doctype").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("rate").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("acname").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("hsnsac").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("hsndesc").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("taxable").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("igst").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("sgst").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("cgst").Value, ",", "") + ",")
                        sw.Write(Replace(.Cells("namount").Value, ",", "") + ",")

                        ' The "- " placeholder in ntax trims to "-" and is written as 0 so the
                        ' column stays numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            sw.Write("0" + ",")
                        Else
                            sw.Write(Replace(.Cells("ntax").Value, ",", "") + ",")
                        End If

                        sw.Write(System.Environment.NewLine)
                    End With
                    pbMax += 1
                End If
            Next
            sw.Close()

            ' "excel" opens the CSV in Excel through Interop and shows it. "pdf" does nothing
            ' more. Any other value ends every running process named EXCEL.
            If typ = "excel" Then
                Dim excel1 As New Microsoft.Office.Interop.Excel.Application
                excel1.Workbooks.Open(ExcelFileName)
                excel1.Visible = True
            Else
                If typ = "pdf" Then
                Else
                    For Each clsProcess As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                        If clsProcess.ProcessName = "EXCEL" Then
                            clsProcess.Kill()
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ' Any error, including file-creation failures, appears as a message box. The Finally
            ' block closes the writer again, which is harmless after the earlier Close.
            MsgBox(ex.ToString)
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

End Class

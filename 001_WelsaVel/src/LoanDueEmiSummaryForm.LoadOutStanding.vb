' Fills the loan outstanding grid and its footer totals. It lays out a grid whose visible columns
' line up with the header labels, then reads each loan joined to its ledger record. It awaits the
' pending and merge steps, then adds one grid row per loan whose balance is nonzero. While rows
' are added, area and route names are looked up in dtSupportAll and written into both the data row
' and the grid cell. The loop sums principal, interest and signed balance, which are formatted
' into the labels with Setting.Deci decimal places, and the wait form is closed on both the normal
' and the error path.
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports WavesApiInterfaces
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Web.UI.WebControls
Imports System.Diagnostics.Eventing.Reader
Imports Google.Apis.Gmail.v1.Data
Imports WelsaVel.ExcelReportMaker
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Being an Async Sub, callers cannot await it. When started from the UI thread, code after
    ''' each Await resumes there, so the loop can update DGV and the labels directly. Exceptions
    ''' from the awaited calls also land in the Catch below.
    ''' </summary>
    Public Async Sub LoadOutStanding()
        ' Declared outside the Try so the Catch can close it too.
        Dim cn As New OleDb.OleDbConnection
        Try
            Me.align_Header()
            WaitShadow.Close()
            WaitShadow.Show()
            pleasewaitform.lblMsg1.Text = "Loading OutStanding"
            Call WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Arial", Color.DarkGreen, Color.DarkGreen, Color.White, 1)
            ' Alternate rows are 10 darker on each channel than the base colour; a base of
            ' (240,240,240) gives (230,230,230).
            Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.colorMybaseBack.R - 10, Me.colorMybaseBack.G - 10, Me.colorMybaseBack.B - 10))
            ' Removing every column also empties the grid's rows, so each load starts from a blank
            ' grid.
            Me.DGV.Columns.Clear()

            Dim check As DataGridViewColumn
            check = New DataGridViewCheckBoxColumn()
            check.Name = "check"
            DGV.Columns.Add(check)
            DGV.Columns.Add("codep", "Pcode")
            DGV.Columns.Add("ordno", "ordno")
            DGV.Columns.Add("no", "no")
            DGV.Columns.Add("vcn", "vcn")
            DGV.Columns.Add("Date", "Date")
            DGV.Columns.Add("Name", "name")
            DGV.Columns.Add("emiamt", "emiamt")
            DGV.Columns.Add("totalemi", "interest")
            DGV.Columns.Add("dueemi", "Debit")
            DGV.Columns.Add("balance", "")
            DGV.Columns.Add("overdue", "Credit")
            DGV.Columns.Add("overdueamount", "Credit")
            DGV.Columns.Add("recemi", "Credit")
            DGV.Columns.Add("Voucher", "")
            DGV.Columns.Add("sVoucher", "")
            DGV.Columns.Add("dueday", "")
            DGV.Columns.Add("over", "")
            DGV.Columns.Add("pdc", "")
            DGV.Columns.Add("duedate", "")
            DGV.Columns.Add("remark", "")
            DGV.Columns.Add("Add1", "")
            DGV.Columns.Add("Add2", "")
            DGV.Columns.Add("City", "")
            DGV.Columns.Add("Area", "")
            DGV.Columns.Add("Rout", "")
            DGV.Columns.Add("Contact", "")
            DGV.Columns.Add("Phone", "")
            DGV.Columns.Add("mobile", "")
            DGV.Columns.Add("Tin", "")
            DGV.Columns.Add("ceby", "")
            DGV.Columns.Add("cedt", "")
            DGV.Columns.Add("cmby", "")
            DGV.Columns.Add("cmbdt", "")
            DGV.Columns.Add("book", "")
            DGV.Columns.Add("type", "")
            DGV.Columns.Add("bok", "")
            DGV.Columns.Add("unid", "")
            DGV.Columns.Add("penalty", "")
            DGV.Columns.Add("LedType", "")
            ' Every column starts hidden; only the ones set below are shown, in the DisplayIndex
            ' order given by Lcol (check 0, Date 1, no 2, Name 3, City 4, and so on up to recemi
            ' 11).
            For i As Integer = 0 To DGV.Columns.Count - 1
                DGV.Columns(i).Visible = False
            Next
            DGV.Width = Me.Width
            Dim Lcol As Integer = 0
            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = 30
            DGV.Columns("check").DisplayIndex = Lcol
            Lcol = Lcol + 1

            DGV.Columns("Date").Width = Me.lblDate.Width
            DGV.Columns("Date").Visible = True
            DGV.Columns("Date").DisplayIndex = Lcol
            DGV.Columns("Date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns("Date").DefaultCellStyle.Format = Format("dd-MM-yy")
            Lcol = Lcol + 1

            DGV.Columns("no").Width = Me.lblNo.Width
            DGV.Columns("no").Visible = True
            DGV.Columns("no").DisplayIndex = Lcol
            DGV.Columns("no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Lcol = Lcol + 1

            ' The 200 taken from Name matches City's fixed width, so the two columns together span
            ' the name header label.
            DGV.Columns("Name").Width = Me.lblName.Width - 200
            DGV.Columns("Name").Visible = True
            DGV.Columns("Name").DisplayIndex = Lcol
            DGV.Columns("Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Lcol = Lcol + 1

            DGV.Columns("City").Width = 200
            DGV.Columns("City").Visible = True
            DGV.Columns("City").DisplayIndex = Lcol
            DGV.Columns("City").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Lcol = Lcol + 1

            DGV.Columns("emiamt").Width = Me.LblEmiAmount.Width
            DGV.Columns("emiamt").Visible = True
            DGV.Columns("emiamt").DisplayIndex = Lcol
            DGV.Columns("emiamt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lcol = Lcol + 1

            DGV.Columns("totalemi").Width = Me.lblTotalEmi.Width
            DGV.Columns("totalemi").Visible = True
            DGV.Columns("totalemi").DisplayIndex = Lcol
            DGV.Columns("totalemi").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lcol = Lcol + 1

            DGV.Columns("dueemi").Width = Me.lblDueEmi.Width
            DGV.Columns("dueemi").Visible = True
            DGV.Columns("dueemi").DisplayIndex = Lcol
            DGV.Columns("dueemi").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lcol = Lcol + 1

            DGV.Columns("balance").Width = Me.lblDueAmount.Width
            DGV.Columns("balance").Visible = True
            DGV.Columns("balance").DisplayIndex = Lcol
            DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lcol = Lcol + 1
            DGV.Columns("overdue").Width = Me.LblOverDueEmi.Width
            DGV.Columns("overdue").Visible = True
            DGV.Columns("overdue").DisplayIndex = Lcol
            DGV.Columns("overdue").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lcol = Lcol + 1
            DGV.Columns("overdueamount").Width = Me.LblOverDueAmount.Width
            DGV.Columns("overdueamount").Visible = True
            DGV.Columns("overdueamount").DisplayIndex = Lcol
            DGV.Columns("overdueamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lcol = Lcol + 1
            DGV.Columns("recemi").Width = Me.LblRecEmi.Width
            DGV.Columns("recemi").Visible = True
            DGV.Columns("recemi").DisplayIndex = Lcol
            DGV.Columns("recemi").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The masked box shows "-  -" when empty; in that case myFromDate keeps its previous
            ' value.
            If Trim(Me.txtDateFrom.Text) <> "-  -" Then myFromDate = Convert.ToDateTime(Me.txtDateFrom.Text)

            ' No such check exists for the to-date, so an empty or invalid box throws here and
            ' ends up in the Catch.
            myToDate = Convert.ToDateTime(txtDateTo.Text)
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim ToDate1 As String
            ToDate1 = Format(CDate(Me.myToDate), "dd-MM-yyyy")
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = cn
            Dim stQr As String
            stQr = String.Empty
            ' The area, route, due and balance columns are returned as empty or 0 placeholders, so
            ' myDt carries writable columns that later code fills in.
            stQr = "select '' as areaName,'' as routName,0 as dueemi,"
            stQr += " 0 as overdueemi,"
            stQr += " 0 as balance,"
            stQr += " 0 as overbalance,"
            stQr += " L.lname,L.[add],L.add1,L.city,L.confir,L.phone1,L.phone,L.mobile,L.office,L.stno,L.email,l.rate,l.ordno,l.id,L.area as larea,l.rout as lrout"
            stQr += " ,m.*"
            ' The inner join drops loans with no matching ledger row. The list is sorted by ledger
            ' name, which fixes the grid order.
            stQr += " From mloan as m,ledgername as l where l.id=m.code "
            stQr += " order by l.lname"

            cmd.CommandText = stQr

            Dim dtaCust As New OleDb.OleDbDataAdapter(cmd)
            myDt = New DataTable
            dtaCust.Fill(myDt)
            myDtPend = New DataTable

            ' The pendings are loaded first and then passed into the merge step; the loop below
            ' depends on both having finished.
            Me.myDtPend = Await LoadPendings()

            Await LoadMergeData(myDtPend)
            Dim emiamt, lastint, loanamt, overdue, noofemi As Double
            Dim ordno As String
            emiamt = 0
            lastint = 0 : loanamt = 0 : overdue = 0 : noofemi = 0
            ordno = String.Empty
            For Each ROW As DataRow In myDt.Rows
                ' Appending String.Empty turns DBNull into "", so Val yields 0. Because the query
                ' returns balance as 0, a row is listed only if its balance has been set to a
                ' nonzero value by the time this loop runs.
                If Val(ROW("balance") & String.Empty) <> 0 Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("unid").Value = String.Empty
                        .Cells("codep").Value = ROW("code")
                        .Cells("ordno").Value = ROW("ordno") & String.Empty
                        ' Overwritten on every listed row, so after the loop it holds the last
                        ' listed loan's ordno, or stays empty if none was listed.
                        ordno = ROW("ordno") & String.Empty
                        .Cells("no").Value = ROW("vcn")
                        .Cells("vcn").Value = ROW("vcn")
                        ' The cell holds an already formatted string, so the column's own format
                        ' has no effect on it. A DBNull date throws here and is caught below.
                        .Cells("Date").Value = Format(Convert.ToDateTime(ROW("emifromdate")), "dd-MM-yy")
                        .Cells("remark").Value = String.Empty
                        .Cells("Name").Value = ROW("lname")
                        .Cells("emiamt").Value = ROW("emiAmount")
                        .Cells("totalemi").Value = ROW("actuleEmi")
                        .Cells("dueemi").Value = ROW("dueemi")
                        ' The format string gets Setting.Deci zeros after the point; with Deci = 2
                        ' it is "0.00", and 1234.5 shows as "1234.50".
                        .Cells("balance").Value = Format(ROW("balance"), "0." & New String("0", Setting.Deci))
                        .Cells("overdue").Value = ROW("overdueemi")
                        .Cells("overdueamount").Value = ROW("overbalance")
                        ' The received count is the actual EMI count minus the due count, for
                        ' example 12 - 4 = 8.
                        .Cells("recemi").Value = ROW("actuleEmi") - ROW("dueemi")

                        .Cells("Voucher").Value = ROW("voucher")
                        .Cells("sVoucher").Value = 0
                        .Cells("Add1").Value = ROW("add")
                        .Cells("Add2").Value = ROW("add1")
                        .Cells("City").Value = ROW("city")
                        .Cells("Contact").Value = ROW("confir")
                        ' The four numbers are joined with double spaces, trimmed, and each double
                        ' space becomes ", ". With mobile "A", office "B" and both phones empty,
                        ' this gives "A  B" and then "A, B". An empty value in the middle leaves
                        ' an empty slot, as in "A, , C".
                        .Cells("Phone").Value = Replace(Trim(ROW("mobile") & "  " & ROW("office") & "  " & ROW("phone1") & "  " & ROW("phone")), "  ", ", ")
                        .Cells("mobile").Value = Trim(ROW("mobile") & String.Empty)
                        .Cells("Tin").Value = ROW("stno")
                        ' When several support rows match, the last one wins. When none match, the
                        ' name stays empty.
                        Dim drr() As DataRow = dtSupportAll.Select("code='" & ROW("larea") & "' and sgcode='AREA'")
                        For Each drr1 In drr
                            ROW("areaName") = drr1("sname")
                            .Cells("Area").Value = drr1("sname")
                        Next
                        Dim dr() As System.Data.DataRow = dtSupportAll.Select("code='" & ROW("lrout") & "' and sgcode='ROUTE'")
                        Dim drr11 As DataRow
                        For Each drr11 In dr
                            ROW("routName") = drr11("sname")
                            .Cells("Rout").Value = drr11("sname")
                        Next

                    End With
                    ' Both branches add the signed balance, so lastint is the net of all listed
                    ' balances.
                    If Val(ROW("balance")) <= 0 Then
                        lastint += ROW("balance")
                    Else

                        lastint += ROW("balance")
                    End If
                    ' The principal and interest totals add each listed loan's amount and total
                    ' interest. No post-dated cheques are read here, so emiamt, the PDC total,
                    ' stays 0.
                    loanamt += Val(ROW("loanamount") & String.Empty)
                    ' Despite its name, overdue accumulates total interest, which is shown in
                    ' LblTotalInt.
                    overdue += Val(ROW("totalInt") & String.Empty)
                    ' This counts listed rows, not EMIs, and feeds lblCount.
                    noofemi += 1
                End If
            Next
            cn.Close()
            ' The label wording depends on comptype: a value containing "FINANCE" gives "EMIs" and
            ' also renames lblFinal; anything else gives "Bills".
            If InStr(comptype, "FINANCE") > 0 Then
                Me.lblCount.Text = noofemi & " EMIs"
                Me.lblFinal.Text = "EMI"
            Else
                Me.lblCount.Text = noofemi & " Bills"
            End If
            Me.LblTotalPrinc.Text = Format(Math.Abs(loanamt), "0." & New String("0", Setting.Deci)) & "   "
            Me.LblTotalInt.Text = Format(Math.Abs(overdue), "0." & New String("0", Setting.Deci)) & "   "
            ' A sign is shown as a suffix: lastint = -500 with two decimals gives "500.00 Cr", and
            ' any value of zero or more gets " Dr".
            Me.lblPending.Text = Format(Math.Abs(lastint), "0." & New String("0", Setting.Deci)) & IIf(lastint < 0, " Cr", " Dr")
            ' The suffix is the reverse of lblPending: negative gives Dr, otherwise Cr. With
            ' emiamt 0 this always reads "0.00 Cr".
            Me.lblPdc.Text = Format(Math.Abs(emiamt), "0." & New String("0", Setting.Deci)) & IIf(emiamt < 0, " Dr", " Cr")
            ' The net label is chosen by the first two characters of the last listed ordno and by
            ' the sign of lastint. A lastint of exactly 0 always falls through to the final Else.
            If Mid(ordno, 1, 2) = "C6" AndAlso lastint < 0 Then
                Me.lblNetBalance.Text = Format(Math.Abs(lastint) + Math.Abs(emiamt), "0." & New String("0", Setting.Deci)) & " Cr"
            ElseIf Mid(ordno, 1, 2) = "C6" AndAlso lastint > 0 Then
                Me.lblNetBalance.Text = Format(Math.Abs(lastint) - Math.Abs(emiamt), "0." & New String("0", Setting.Deci)) & IIf(Math.Abs(lastint) - Math.Abs(emiamt) < 0, " Cr", " Dr")
            ElseIf Mid(ordno, 1, 2) = "D3" AndAlso lastint > 0 Then
                Me.lblNetBalance.Text = Format(Math.Abs(lastint) + Math.Abs(emiamt), "0." & New String("0", Setting.Deci)) & " Dr"
            ElseIf Mid(ordno, 1, 2) = "D3" AndAlso lastint < 0 Then

                ' With emiamt 0 the difference is Math.Abs(lastint). For example, a D3 ordno with
                ' lastint = -300 gives 300 > 0 and shows "300.00 Cr".
                Me.lblNetBalance.Text = Format(Math.Abs(lastint) - Math.Abs(emiamt), "0." & New String("0", Setting.Deci)) & IIf(Math.Abs(lastint) - Math.Abs(emiamt) > 0, " Cr", " Dr")

            Else
                ' With emiamt 0 the difference is never negative, so this branch always shows Dr.
                ' For example, lastint = -300 shows "300.00 Dr".
                Me.lblNetBalance.Text = Format(Math.Abs(lastint) - Math.Abs(emiamt), "0." & New String("0", Setting.Deci)) & IIf(Math.Abs(lastint) - Math.Abs(emiamt) < 0, " Cr", " Dr")
            End If
            ' The selection-changed handler is called directly, with the grid as sender, so it
            ' runs against the freshly loaded rows.
            DGV_SelectionChanged(Me.DGV, New System.EventArgs)

            pleasewaitform.Close()
            WaitShadow.Close()
        Catch ex As Exception
            ' The full exception text, stack trace included, is shown to the user before the wait
            ' forms are closed.
            cn.Close()
            MsgBox(ex.ToString)
            pleasewaitform.Close()
            WaitShadow.Close()
        End Try
    End Sub
End Class

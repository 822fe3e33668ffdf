' Recalculates the payable amount for every water bill in the chosen computer-number range and
' writes it back, then reloads those bills joined with their ledger names and sends them to a
' preview, a printer or an export. The two loops use the same divide-or-multiply rounding, so the
' printed components add up to the stored pAmount. Results are left in form-level fields
' (RowPerPage, repDt, totalPage, curRow, curPage, ftp_Dmp) before BillPrint_Laser,
' report_MonthWisePrint_DMP or ReportExport is reached. The only database writes are the pAmount
' and kool updates; the report rows are scaled in memory.
Imports System.Data.OleDb
Partial Public Class WaterWorksBillGeneratorForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_MonthWise(ByVal pp As String)
        Dim print As New Printing.PrintDocument
        Dim Str1 As String = String.Empty
        Dim DataCmd As New OleDbCommand
        ' PaperSize takes hundredths of an inch, so this page is 8.96 by 11.3 inches;
        ' BillPrint_Laser draws each page once printing or preview starts.
        print.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("A4", 896, 1130)
        AddHandler print.PrintPage, AddressOf BillPrint_Laser
        If txtFormatReport.Text = "LASER" Then
            RowPerPage = 2
        Else
            RowPerPage = 62
        End If

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        Dim ds As New DataSet
        cn.Open()
        ' The Finally closes the connection even if a query or update fails, and it does so before
        ' the report rows are scaled or printed.
        Try
        DataCmd = New OleDbCommand
        DataCmd.Connection = cn
        ' cno is compared by its numeric value, and a To value of zero or blank leaves the range
        ' open at the top.
        DataCmd.CommandText = "SELECT * from waterBills WHERE VAL(cno)>=" & Val(txtFrom.Text) & " "
        If Val(txtTo.Text) > 0 Then
            DataCmd.CommandText = DataCmd.CommandText & " and val(cno)<=" & Val(txtTo.Text)
        End If
        If CheckBox1.Checked = True Then
            If TxtDontPrint.Text = "OUT=0" Then
                DataCmd.CommandText = DataCmd.CommandText & " and not out=0 "
            End If
        End If
        Dim da3 As New OleDbDataAdapter(DataCmd)
        Dim dt = New DataTable
        da3.Fill(dt)
        For Each DRow As DataRow In dt.Rows
            ' And binds tighter than Or, so a bill is zeroed when both rashi and out are zero, or
            ' whenever ceby is NO.
            If Val(DRow("rashi") & String.Empty) = 0 And Val(DRow("out") & String.Empty) = 0 Or Trim(DRow("ceby") & String.Empty) = "NO" Then
                DataCmd = New OleDbCommand
                DataCmd.Connection = cn
                DataCmd.CommandText = "update waterbills set pAmount=0,kool=0 where id=?"
                ' OleDb matches ? placeholders by position, so the parameter name is not used.
                DataCmd.Parameters.AddWithValue("@id", DRow("id") & String.Empty)
                DataCmd.ExecuteNonQuery()
            Else

                Dim divRebet As Double = 0, DpAmount As Double = 0
                ' A divisor above 1 takes precedence over the multiplier. With divisor 2 and fix
                ' 101, rashi 40, m_rent 10, out 30, rebet 15: rebate 7.5 rounds away from zero to
                ' 8, and the total is 51+20+5+30-8 = 98. out is never scaled.
                If Val(txtDevidedBy.Text) > 1 Then
                    divRebet = Math.Round((Val(DRow("rebet") & String.Empty) / Val(txtDevidedBy.Text)), 0, MidpointRounding.AwayFromZero)
                    DpAmount = Math.Round(Val((DRow("fix") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val((DRow("rashi") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val((DRow("m_rent") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero) + Val((DRow("out") & String.Empty)) - divRebet
                ElseIf Val(txtMultiBy.Text) > 1 Then
                    divRebet = Math.Round(Val(DRow("rebet") & String.Empty) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                    DpAmount = Math.Round(Val((DRow("fix") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val((DRow("rashi") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val((DRow("m_rent") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero) + Val((DRow("out") & String.Empty)) - divRebet
                Else
                    divRebet = Val(DRow("rebet") & String.Empty)
                    DpAmount = Val(DRow("fix") & String.Empty) + Val(DRow("out") & String.Empty) + Val(DRow("rashi") & String.Empty) + Val(DRow("m_rent") & String.Empty) - divRebet
                End If
                ' When the amount is zero or negative, kool gets that amount; otherwise the rebate
                ' is added back, so the example gives kool 8+98 = 106.
                If DpAmount <= 0 Then
                    DataCmd = New OleDbCommand
                    DataCmd.Connection = cn
                    DataCmd.CommandText = "update waterbills set pAmount=" & DpAmount & ",kool=" & DpAmount & " where id=?"
                    DataCmd.Parameters.AddWithValue("@id", DRow("id") & String.Empty)
                    DataCmd.ExecuteNonQuery()
                Else
                    DataCmd = New OleDbCommand
                    DataCmd.Connection = cn
                    DataCmd.CommandText = "update waterbills set pAmount=" & DpAmount & ",kool=" & divRebet + DpAmount & " where id=?"
                    DataCmd.Parameters.AddWithValue("@id", DRow("id") & String.Empty)
                    DataCmd.ExecuteNonQuery()
                End If
            End If

        Next

        ' Each bill must match a ledger row on both id and scode. Every row is tagged tp='row',
        ' and ledger address columns come back as ladd1 and ladd2.
        Str1 = "select 'row' as tp,w.*,l.lname,l.add as ladd1,l.add1 as ladd2 from waterbills as w,ledgername as l WHERE l.id=w.id and VAL(l.scode)=Val(w.cno) and VAL(w.cno)>=" & Val(txtFrom.Text) & "  "


        If Val(txtTo.Text) > 0 Then
            Str1 = Str1 & " and val(w.cno)<=" & Val(txtTo.Text)
        End If
        If txtOrder.Text = "SERIES" Then
            Str1 = Str1 & " and w.Series=" & Val(txtSeriesFrom.Text) & " "
        End If
        ' NO keeps only bills with rashi above zero, ONLY keeps only bills where it is zero, and
        ' any other value applies no filter.
        If txtDC.Text = "NO" Then
            Str1 = Str1 & " and W.rashi>0 "
        ElseIf txtDC.Text = "ONLY" Then
            Str1 = Str1 & " and W.rashi=0 "
        End If
        If CheckBox1.Checked = True Then
            If TxtDontPrint.Text = "OUT=0" Then
                Str1 = Str1 & " AND not W.out=0 "
            End If
        End If
        If txtOrder.Text = "COMPUTER NO." Then
            Str1 = Str1 & " order by VAL(w.cno)"
        ElseIf txtOrder.Text = "TYPE" Then
            Str1 = Str1 & " order by [w.type],VAL(w.cno)"
        ElseIf txtOrder.Text = "SERIES" Then
            Str1 = Str1 & " order by [w.series],VAL(w.cno)"
        End If

        DataCmd = New OleDbCommand
        DataCmd.Connection = cn
        DataCmd.CommandText = Str1
        Dim da As New OleDbDataAdapter(DataCmd)
        da.Fill(ds, "mdis")
        Finally
            cn.Close()
        End Try

        ' The same scaling and rounding as above runs again on the fetched components, so fix,
        ' rashi, m_rent and rebet on the report match the stored pAmount. The database rows are
        ' not changed.
        If Val(txtDevidedBy.Text) > 1 Then
            For Each ROW As DataRow In ds.Tables("mdis").Rows
                ROW.Item("fix") = Math.Round(Val((ROW("fix") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                ROW.Item("rashi") = Math.Round(Val((ROW("rashi") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                ROW.Item("m_rent") = Math.Round(Val((ROW("m_rent") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
                ROW.Item("rebet") = Math.Round(Val((ROW("rebet") & String.Empty)) / Val(txtDevidedBy.Text), 0, MidpointRounding.AwayFromZero)
            Next
        ElseIf Val(txtMultiBy.Text) > 1 Then
            For Each ROW As DataRow In ds.Tables("mdis").Rows

                ROW.Item("fix") = Math.Round(Val((ROW("fix") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                ROW.Item("rashi") = Math.Round(Val((ROW("rashi") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                ROW.Item("m_rent") = Math.Round(Val((ROW("m_rent") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
                ROW.Item("rebet") = Math.Round(Val((ROW("rebet") & String.Empty)) * Val(txtMultiBy.Text), 0, MidpointRounding.AwayFromZero)
            Next
        End If

        repDt = New DataTable

        ' repDt gets a separate copy of the fetched table for paging.
        repDt = ds.Tables("mdis").Copy


        ' The second check adds a page when the stored quotient does not cover every row. For
        ' example, 124 rows at 62 per page give exactly 2 pages.
        totalPage = repDt.Rows.Count / RowPerPage
        If totalPage * RowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' Paging restarts at the first row of the first page on each run.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' pp chooses the output: view opens the preview, print sends to the printer, and any
            ' other value exports.
            If pp = "view" Then
                ' The form stays disabled while the preview is open, and this method does not
                ' re-enable it.
                Me.Enabled = False
                ' Dot-matrix output is built by report_MonthWisePrint_DMP and shown in the preview
                ' grid, while laser output hands the PrintDocument to the preview control.
                If txtFormatReport.Text = "DOT MATRIX" Then
                    report_MonthWisePrint_DMP()
                    ftp_Dmp = "Y"
                    PrintPriviewForm.printerType = "D.M.P."
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtFormatReport
                    PrintPriviewForm.DGV.Focus()
                Else
                    ftp_Dmp = "N"
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtFormatReport
                    PrintPriviewForm.PrintPreviewControl1.Document = print

                End If
                Exit Sub
            ElseIf pp = "print" Then
                If txtFormatReport.Text = "DOT MATRIX" Then
                    report_MonthWisePrint_DMP()
                    print_DMPformat()
                Else
                    print.DocumentName = "WAVES-DayWiseStatement"
                    print.Print()
                End If
            Else
                ReportExport()
            End If
        Else
            ' When no rows match, the form is re-enabled and focus returns to the format box.
            MsgBox("No record found")
            Me.Enabled = True
            txtFormatReport.Focus()
        End If
    End Sub

End Class

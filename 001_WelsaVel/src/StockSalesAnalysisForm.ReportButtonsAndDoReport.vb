' Drives the output buttons and filter keys of a stock sales report form, and works out an item's
' opening stock. Each output button passes a mode string to Do_Report. Do_Report disables the form
' behind a wait dialog, copies the filters into shared report variables and picks one of three
' report routines by report type and company type. Afterwards it re-enables the form and resets
' the filters to ALL. GetOpening starts from a stored opening column on the item and adds the
' signed movements dated before a given day.
Imports Ionic.Zip
Imports System.Data
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Management
Imports System.Security.Principal
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    Private Sub txtRout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRout.KeyDown
        Dim kcode As Integer = e.KeyCode
        ChangeTextForAll(Me, kcode, txtRout, "ALL,SELECTED")
        ' Key code 13 is Enter. Choosing SELECTED opens the route list in multiselect mode, with
        ' this form's name as its source, and leaves this form disabled until something else
        ' enables it again.
        If kcode = 13 Then
            If txtRout.Text = "SELECTED" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                btnView.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            txtArea.Focus()
        End If
    End Sub

    Private Sub btnPreviewReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Enter, btnView.Enter, btnPrintReport.Enter, btnExcel.Enter, btnEmail.Enter
        ' Enter and Leave swap blue and white so the focused output button stands out. The sender
        ' is set through late binding.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Leave, btnView.Leave, btnPrintReport.Leave, btnExcel.Leave, btnEmail.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnPreviewReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        Do_Report("view")
    End Sub

    Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        Do_Report("print")
    End Sub

    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        Do_Report("email")
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Do_Report("excel")
    End Sub

    Private Sub btnCancelReort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Click
        ' Cancel closes this form and its shadow, then gives focus back to the first button of the
        ' main form.
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Sub Do_Report(ByVal rpt As String)

        ' The report runs on the UI thread, so the Refresh calls make the disabled form and the
        ' wait message paint before the work starts.
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()

        Try
        ' Dates are rewritten as dd-MM-yyyy. If the date text can't be parsed, Finally still
        ' closes the wait dialog, but the exception skips the filter reset below.
        repDateFrom = Format$(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format$(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        ' The number range is only built when a From number is given; otherwise it is empty.
        If repNoFrom.ToString.Length > 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If
        ' Area and route are cleared only for ALL; any other value keeps whatever repArea or
        ' repRout already held.
        If txtArea.Text = "ALL" Then repArea = ""
        If txtRout.Text = "ALL" Then repRout = ""
        If txtReportType.Text = "Detail-1" Then
            Stock_Detail_1(rpt)
        Else
            ' Summary reports go to GeneralParcha_Summary when the company type contains
            ' RESTAURANT or BAR, and to Stock_Summary otherwise.
            If InStr(comptype, "RESTAURANT") > 0 Or InStr(comptype, "BAR") > 0 Then
                GeneralParcha_Summary(rpt)
            Else
                Stock_Summary(rpt)
            End If
        End If
        Finally
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End Try
        ' Every filter goes back to ALL and its code is cleared, so the next report starts with no
        ' filters.
        txtCompany.Text = "ALL"
        myGroupCode = ""
        txtGodwon.Text = "ALL"
        myStore = ""
        myStoreCount = Nothing
        txtParty.Text = "ALL"
        myPartyId = ""
        txtCity.Text = "ALL"
        myPartyCity = ""
        txtMr.Text = "ALL"
        myMrId = ""
        mySeries = ""
        txtArea.Text = "ALL"
        myAreaCodeList = ""
        txtRout.Text = "ALL"
        myRoutCodeList = ""
        If mePrint = "print" Then
            txtDateFrom.Focus()

        End If
    End Sub

    Private Function GetOpening(ByVal code As Double, ByVal batch As String, ByVal fd As DateTime, ByVal godwon As String) As Double
        GetOpening = 0
        Dim str As String = String.Empty
        Dim sqty As String
        ' With no godwon or "Z", the plain opening column is read. Otherwise each branch ends on
        ' the column "STO_" plus godwon, so godwon G1 reads STO_G1.
        If godwon <> Nothing Then
            If godwon <> "Z" Then
                If InStr(godwon, ",") > 0 Then
                    sqty = "STQ_" & godwon
                    sqty = "STO_" & godwon
                Else
                    sqty = "STQ_" & godwon
                    sqty = "STO_" & godwon
                End If
            Else
                sqty = "opening"
            End If
        Else
            sqty = "opening"
        End If

        str = "select " & sqty & " AS op from items WHERE code=" & code

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionstring
        cn.Open()
        Try

        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter(str, cn)
        da.Fill(ds, "dis")
        ' If no item row is found, the opening stays 0 and only movements are applied.
        If ds.Tables("dis").Rows.Count > 0 Then
            GetOpening = Val(ds.Tables("dis").Rows(0)("op").ToString)
        End If

        ' Only movements strictly before fd count, and cancelled, deleted and X, V, W, Q flagged
        ' rows are left out.
        str = "select d.qty,d.free,d.flag from dis as d WHERE d.code=" & code & " AND d.Date<? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' AND flg<>'W' and flg<>'Q' "
        If batch.Length > 0 Then
            str = str & " and d.batchno=? "
        End If

        If godwon <> Nothing Then
            If godwon <> "Z" Then str = str & " and D.godwon =? "
        End If
        Dim acmd As New OleDbCommand
        acmd.Connection = cn
        acmd.CommandText = str
        ' OleDb parameters are positional, so they must be added in the same order as the ? marks:
        ' date, then batch, then godwon.
        acmd.Parameters.AddWithValue("@dt", fd)
        If batch.Length > 0 Then
            acmd.Parameters.AddWithValue("@batch", batch)
        End If
        If godwon <> Nothing Then
            If godwon <> "Z" Then acmd.Parameters.AddWithValue("@godwon", godwon)
        End If

        Dim da1 As New OleDb.OleDbDataAdapter(acmd)
        Dim ds1 As New DataSet
        da1.Fill(ds1, "dis")

        Dim dr As DataRow
        For Each dr In ds1.Tables("dis").Rows
            ' Flag "5" adds qty plus free, and any other flag subtracts it. For example, an
            ' opening of 10, a flag-5 row with 4 plus 1, and another row with 3 plus 0 gives 12.
            If dr("flag") = "5" Then
                GetOpening = GetOpening + (dr("qty") + dr("free"))
            Else
                GetOpening = GetOpening - (dr("qty") + dr("free"))
            End If
        Next
        Finally
            ' The connection is closed even when a query fails.
            cn.Close()
        End Try

    End Function

End Class

' Builds a month-by-month debit and credit chart of outstanding balances for the parties the form
' is loaded with, and runs the Excel and PDF export buttons. The chart query is filtered by the
' form's load mode and date text boxes, and its monthly rows are laid onto twelve slots running
' April to March. Both export handlers show a wait overlay, call Report synchronously, then close
' the overlay and give focus back to the grid.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json.Linq

Imports Newtonsoft.Json
Imports System.Web.Services.Description
Imports System.Data.Odbc
Imports System.Globalization.CultureInfo
Imports System.Windows.Forms.DataVisualization.Charting
Imports WavesContacts.AddressForm
Imports System.IO
Imports MimeKit
Imports System.Data.SqlTypes.SqlBytes


Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

#Region "Init"

#End Region

#Region "Chart Design"
    Sub DesignChart()

        Try
            ' Clearing first stops a redraw from stacking extra series or legends on the old ones.
            Chart1.Series.Clear()
            Chart1.Legends.Clear()

            ' Unparseable date text throws here, lands in the catch below and leaves the chart
            ' empty.
            myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            myToDate = Convert.ToDateTime(txtDateTo.Text)
            Dim Sql As String = String.Empty
            ' One row a month: cash sums the debit (positive) balances and credit the credit
            ' (negative) ones as a positive amount, mth and yr give the bill month, as the loop
            ' below reads them.
            Sql = "select sum((P.balance+abs(P.balance))/2) as cash,sum((abs(P.balance)-P.balance)/2) as credit,month(P.ddate) as mth,year(P.ddate) as yr from pendings as P,ledgername as L WHERE P.dDate>=? AND P.dDate<=? and L.id=P.ord "
            ' Whole-ledger modes keep account groups starting with C or D, and DataFrom picks
            ' substring or mid so the clause fits the connected database's SQL dialect.
            If meLoadAs = "debwhole" Then
                If DataFrom = "server" Then
                    Sql += " and substring(P.acgroup,1,1)='C' "
                Else
                    Sql += " and mid(P.acgroup,1,1)='C' "
                End If
            ElseIf meLoadAs = "crewhole" Then
                If DataFrom = "server" Then
                    Sql += " and substring(P.acgroup,1,1)='D' "
                Else
                    Sql += " and mid(P.acgroup,1,1)='D' "
                End If
            ElseIf meLoadAs = "single" Then
                ' The code list is spliced into the text as is, so it must already be a
                ' comma-separated id list.
                Sql += " and P.ord=" & myPartyCodeList & " "
            ElseIf meLoadAs = "debparty" Or meLoadAs = "creparty" Then
                Sql += " and P.ord in(" & myPartyCodeList & ") "
            ElseIf meLoadAs = "area" Then
                ' With no list set, no filter is added and every party in the date range is
                ' summed.
                If Not myAreaCodeList = Nothing Then
                    Sql += " and P.ord in(" & myAreaCodeList & ") "
                End If
            ElseIf meLoadAs = "rout" Then
                If Not myRoutCodeList = Nothing Then
                    Sql += " and P.ord in(" & myRoutCodeList & ") "
                End If
            ElseIf meLoadAs = "mr" Then
                If Not myMrId = Nothing Then
                    Sql += " and P.mr in(" & myMrId & ") "
                End If
            End If
            ' Because rows come oldest first, a range over a year puts both years' same month in
            ' the loop, and the earlier one is charted.
            Sql += " group by year(P.ddate),month(P.ddate) ORDER BY year(P.ddate),month(P.ddate)"
            Dim cn As New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim da As OleDbDataAdapter
            Dim dt As DataSet
            Dim cmd As OleDbCommand
            cmd = New  _
            OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = Sql
            ' OleDb binds each ? by position, not by name, so the from-date must be added before
            ' the to-date.
            cmd.Parameters.AddWithValue("@fd", myFromDate)
            cmd.Parameters.AddWithValue("@td", myToDate)
            da = New  _
            OleDbDataAdapter(cmd)
            dt = New DataSet
            Try
                da.Fill(dt, "mdis")
            Finally
                cn.Close()
            End Try
            Chart1.ChartAreas(0).BackColor = BackColor
            If dt.Tables.Item("mdis").Rows.Count > 0 Then
                Chart1.Legends.Add("Legend1")
                Chart1.Legends("Legend1").BorderColor = Color.Black
                ' Series 0 carries the cash sums and series 1 the credit sums.
                Chart1.Series.Add("Debit")
                Chart1.Series.Add("Credit")
                Dim tr As Boolean = False

                ' Slot i shows month i+3 for i 1 to 9 (April to December) and month i-9 for i 10
                ' to 12; for example i=10 matches mth=1 and is labelled Jan.
                For i = 1 To 12
                    For Each r As DataRow In dt.Tables.Item("mdis").Rows
                        ' A row whose cash and credit are both zero counts as no data for that
                        ' slot.
                        If r("mth") = i + 3 And r("mth") > 3 And (r("cash") > 0 Or r("credit") > 0) Then
                            Chart1.Series(0).Points.AddXY(i, r("cash"))
                            Chart1.Series(1).Points.AddXY(i, r("Credit"))
                            ' Each slot adds exactly one point per series, so index i-1 is the
                            ' point just added.
                            Chart1.Series(0).Points(i - 1).Label = Mid(MonthName(i + 3), 1, 3)
                            Chart1.Series(1).Points(i - 1).Label = Mid(MonthName(i + 3), 1, 3)
                            tr = True
                            Exit For
                        ElseIf r("mth") = i - 9 And r("mth") < 4 And (r("cash") > 0 Or r("credit") > 0) Then
                            Chart1.Series(0).Points.AddXY(i, r("cash"))
                            Chart1.Series(1).Points.AddXY(i, r("Credit"))
                            Chart1.Series(0).Points(i - 1).Label = Mid(MonthName(i - 9), 1, 3)
                            Chart1.Series(1).Points(i - 1).Label = Mid(MonthName(i - 9), 1, 3)
                            tr = True
                            Exit For
                        Else
                            ' tr is reset on every non-matching row, so only a match followed by
                            ' Exit For leaves it True.
                            tr = False
                        End If
                    Next

                    ' Empty months get zero points without a month label, so each series keeps
                    ' twelve contiguous points.
                    If tr = False Then
                        Chart1.Series(0).Points.AddXY(i, 0)
                        Chart1.Series(1).Points.AddXY(i, 0)
                    End If

                    Chart1.Series(0).Points(i - 1).LabelBackColor = Color.Blue
                    Chart1.Series(0).Points(i - 1).LabelForeColor = Color.White
                    Chart1.Series(1).Points(i - 1).LabelBackColor = Color.Red
                    Chart1.Series(1).Points(i - 1).LabelForeColor = Color.White

                Next
            End If


        Catch ex As Exception
            ' Any failure, from date parsing to the query, is shown as the full exception text.
            MsgBox(ex.ToString)
        End Try


    End Sub
#End Region

    Private Sub pbExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExcel.Click
        Me.Focus()
        ' Closing before showing resets any overlay left open, and the refreshes paint it before
        ' the blocking Report call.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        ' Runs on the UI thread, so the form stays unresponsive until the export returns.
        Report("EXCEL")
        Me.Enabled = False
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub pbPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "to PDF file"
        pleasewaitform.Refresh()

        ' Same wait-overlay steps as the Excel handler, passing pdf to Report instead.
        Report("pdf")

        Me.Enabled = False
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub
End Class

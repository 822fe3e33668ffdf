' Draws a twelve-month debit and credit chart from the pendings table, and handles the Excel and
' PDF export buttons. DesignChart builds a grouped query. Its date range comes from the two date
' text boxes, and its extra filter depends on meLoadAs. InPlaceholders turns a comma-separated
' code list into positional ? marks plus a matching value list. The result rows become one chart
' point per month, ordered April to March, while the export handlers put the form into a busy
' state and pass a format word to _Do or Report.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports CyvaVio

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    Public Sub DesignChart()
        Try

            ' Series and legends are cleared first because each call adds Debit, Credit and
            ' Legend1 again, and adding an existing series name to the chart throws.
            Chart1.Series.Clear()
            Chart1.Legends.Clear()
            ' A date text that cannot be converted throws here and ends in the message box of the
            ' Catch block, leaving the chart empty.
            myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            myToDate = Convert.ToDateTime(txtDateTo.Text)
            Dim in1 As String = String.Empty
            Dim filterValues As New List(Of Object)
            ' The month loop below reads each row's "mth", "cash" and "credit" columns, and
            ' expects "mth" to be a calendar month number from 1 to 12. The query gives one row a
            ' month: cash sums the debit (positive) balances and credit the credit (negative) ones
            ' as a positive amount.
            in1 = "select sum((P.balance+abs(P.balance))/2) as cash,sum((abs(P.balance)-P.balance)/2) as credit,month(P.ddate) as mth,year(P.ddate) as yr from pendings as P,ledgername as L WHERE P.dDate>=? AND P.dDate<=? and L.id=P.ord "

            If meLoadAs = "debwhole" Then

                ' substring and mid both take the first character of acgroup, one for each data
                ' source's SQL dialect; debwhole keeps groups starting with C and crewhole those
                ' starting with D.
                If DataFrom = "server" Then
                    in1 += " and substring(P.acgroup,1,1)='C' "
                Else : in1 += " and mid(P.acgroup,1,1)='C' "
                End If
            ElseIf meLoadAs = "crewhole" Then
                If DataFrom = "server" Then
                    in1 += " and substring(P.acgroup,1,1)='D' "
                Else : in1 += " and mid(P.acgroup,1,1)='D' "
                End If
            ElseIf meLoadAs = "single" Then
                in1 += " and P.ord=" & InPlaceholders(myPartyCodeList, filterValues) & " "
            ElseIf meLoadAs = "debparty" Or meLoadAs = "creparty" Then
                in1 += " and P.ord in(" & InPlaceholders(myPartyCodeList, filterValues) & ") "
            ElseIf meLoadAs = "area" Then
                ' In VB an empty string equals Nothing, so an empty or unset list adds no filter
                ' and every party in the date range is summed.
                If myAreaCodeList <> Nothing Then
                    in1 += " and P.ord in(" & InPlaceholders(myAreaCodeList, filterValues) & ") "
                End If
            ElseIf meLoadAs = "rout" Then
                If myRoutCodeList <> Nothing Then
                    in1 += " and P.ord in(" & InPlaceholders(myRoutCodeList, filterValues) & ") "
                End If
            ElseIf meLoadAs = "mr" Then
                If myMrId <> Nothing Then
                    in1 += " and P.mr in(" & InPlaceholders(myMrId, filterValues) & ") "
                End If
            End If
            ' Grouping by year and month gives one row per calendar month, so a range longer than
            ' a year can give two rows with the same mth.
            in1 += " group by year(P.ddate),month(P.ddate) ORDER BY year(P.ddate),month(P.ddate)"

            Using cn1 As New OleDbConnection
            cn1.ConnectionString = connectionString
            cn1.Open()
            Dim cmd1 As New OleDbCommand
            cmd1.Connection = cn1
            cmd1.CommandText = in1
            ' OleDb binds parameters by position, not by name, so the two dates must be added
            ' before the filter values to match the order of the ? marks in in1.
            cmd1.Parameters.AddWithValue("@fd", myFromDate)
            cmd1.Parameters.AddWithValue("@td", myToDate)
            For i As Integer = 0 To filterValues.Count - 1
                cmd1.Parameters.AddWithValue("@p" & i.ToString(), filterValues(i))
            Next

            Dim da1 As New OleDbDataAdapter(cmd1)
            Dim ds1 As New DataSet
            da1.Fill(ds1, "mdis")
            cn1.Close()

            Chart1.ChartAreas(0).BackColor = Me.BackColor
            If ds1.Tables("mdis").Rows.Count > 0 Then


                Chart1.Legends.Add("Legend1")
                Chart1.Legends("Legend1").BorderColor = Color.Black
                Chart1.Series.Add("Debit")
                Chart1.Series.Add("Credit")
                Dim foundMonth As Boolean = False
                ' m is the chart slot: slots 1 to 9 take months 4 to 12 (m+3) and slots 10 to 12
                ' take months 1 to 3 (m-9), e.g. m = 10 matches mth 1 and gets the first three
                ' letters of its month name.
                For m As Integer = 1 To 12
                    ' The first matching row wins, so when two years share a month only the
                    ' earlier year by the ORDER BY is plotted; rows with zero cash and zero credit
                    ' are passed over.
                    For Each mdr As DataRow In ds1.Tables("mdis").Rows

                        If mdr.Item("mth") = m + 3 And mdr.Item("mth") > 3 And (mdr.Item("cash") > 0 Or mdr.Item("credit") > 0) Then
                            Chart1.Series(0).Points.AddXY(m, mdr.Item("cash"))
                            Chart1.Series(1).Points.AddXY(m, mdr.Item("Credit"))
                            Chart1.Series(0).Points(m - 1).Label = Mid(MonthName(m + 3), 1, 3)
                            Chart1.Series(1).Points(m - 1).Label = Mid(MonthName(m + 3), 1, 3)
                            foundMonth = True : Exit For
                        ElseIf mdr.Item("mth") = m - 9 And mdr.Item("mth") < 4 And (mdr.Item("cash") > 0 Or mdr.Item("credit") > 0) Then
                            Chart1.Series(0).Points.AddXY(m, mdr.Item("cash"))
                            Chart1.Series(1).Points.AddXY(m, mdr.Item("Credit"))
                            Chart1.Series(0).Points(m - 1).Label = Mid(MonthName(m - 9), 1, 3)
                            Chart1.Series(1).Points(m - 1).Label = Mid(MonthName(m - 9), 1, 3)
                            foundMonth = True : Exit For
                        Else : foundMonth = False
                        End If
                    Next
                    ' Every slot gets exactly one point per series, which keeps Points(m - 1) on
                    ' slot m; a month with no row gets zero values and no label.
                    If foundMonth = False Then
                        Chart1.Series(0).Points.AddXY(m, 0)
                        Chart1.Series(1).Points.AddXY(m, 0)
                    End If
                    Chart1.Series(0).Points(m - 1).LabelBackColor = Color.Blue
                    Chart1.Series(0).Points(m - 1).LabelForeColor = Color.White
                    Chart1.Series(1).Points(m - 1).LabelBackColor = Color.Red
                    Chart1.Series(1).Points(m - 1).LabelForeColor = Color.White
                Next
            End If
            End Using
        Catch ex As Exception : MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Strips spaces and single quotes from each comma-separated code, skips empties, and appends a
    ''' Decimal parsed with invariant culture or else the text itself to values; e.g. "'12', 'A7',"
    ''' adds 12 and "A7" and returns "?,?".
    ''' </summary>
    Private Function InPlaceholders(codeList As String, values As List(Of Object)) As String
        Dim marks As New List(Of String)
        For Each item As String In codeList.Split(","c)
            Dim code As String = item.Trim().Trim("'"c)
            If code.Length = 0 Then Continue For
            Dim num As Decimal
            If Decimal.TryParse(code, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, num) Then
                values.Add(num)
            Else
                values.Add(code)
            End If
            marks.Add("?")
        Next
        Return String.Join(",", marks)
    End Function
    Private Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click
        ' The button panel and grid are disabled before the export call so they cannot be used
        ' while it runs.
        panelButton.Enabled = False
        DGV.Enabled = False
        _Do("EXCEL")
    End Sub
    Private Sub pbPDF_Click(sender As Object, e As EventArgs)
        Me.Focus()
        ' The Refresh calls paint the wait form and its messages at once, before Report runs on
        ' this same thread.
        WaitShadow.Close() : WaitShadow.Show() : WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "to PDF file" : pleasewaitform.Refresh()
        Report("pdf")
        ' The form is disabled while the wait forms close, then re-enabled with focus returned to
        ' the grid.
        Me.Enabled = False
        pleasewaitform.Close() : WaitShadow.Close()
        Me.Focus() : Me.Enabled = True
        DGV.Focus()
    End Sub
End Class

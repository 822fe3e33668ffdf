' Builds a one-month, day-by-day debit and credit register in the DGV grid, then redraws Chart1
' from the same daily totals. It first picks ledger codes from supportall according to meLoadAs
' and turns them into a parameterised IN list. It then sums vouchers per e_date, optionally adds
' an opening row, and writes a running balance and totals into the grid and the total labels. A
' second Try block reads the daily table left in GDS, so the grid query must run before the chart
' code.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports MaterialSkin

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    'For FillDGV_Daily
    'For FillDGV_Daily
    Public Sub FillDGV_Daily(ByVal myMonth As Integer, ByVal myOpe As String)
        ' The flag is set before the query runs, so it stays True even when loading fails.
        meAsDaily = True
        Dim GDS As New DataSet
        Dim debit As Double, credit As Double, balance As Double, ope As Double
        Dim myOperator As String, myLcode As String
        Dim GCAND As String
        Dim lcodeValues As New List(Of Object)
        Dim acconn As OleDbConnection = Nothing
        Try
            Align_DGV_Main()
            DGV.Rows.Clear()
            myOperator = String.Empty
            myLcode = String.Empty
            GCAND = String.Empty
            ' Any meLoadAs other than these three leaves the query text empty, so the Fill below
            ' throws and the Catch shows the error.
            If meLoadAs = "sale" Then
                GCAND = "select scode from supportall where " & SubstringCmd & "(sgcode,1,2)='J6'"
            ElseIf meLoadAs = "purchase" Then
                GCAND = "select scode from supportall where " & SubstringCmd & "(sgcode,1,2)='J5'"
            ElseIf meLoadAs = "tax" Then
                GCAND = "select tcode as scode from supportall where " & SubstringCmd & "(tgcode,1,2)='D1'"
            End If
            acconn = New OleDbConnection
            acconn.ConnectionString = connectionString
            acconn.Open()
            Dim GDA As New OleDbDataAdapter(GCAND, acconn)
            GDS = New DataSet
            GDA.Fill(GDS, "Lcode")
            ' The table is added as "Lcode" but read as "lcode"; DataTableCollection lookup falls
            ' back to a case-insensitive match.
            If GDS.Tables("lcode").Rows.Count > 0 Then
                For Each GDR As DataRow In GDS.Tables("lcode").Rows
                    ' Adds one placeholder per code, so three codes give "?,?,?," and the trailing
                    ' comma is cut off below.
                    myLcode = myLcode + "?,"
                    lcodeValues.Add(GDR("scode"))
                Next
                If myLcode.Length > 0 Then myLcode = Mid(myLcode, 1, Len(myLcode) - 1)
                ' OleDb parameters are matched by position, so the code values are added first in
                ' list order and the month last, following the placeholders.
                GCAND = "Select sum(debit) as debit,sum(credit) as credit,e_date,sum(credit-debit) as daily from vouchers where pcode in (" & Trim(myLcode) & ") and month(e_date)=? group by e_date order by e_date"
                Dim GDA1 As New OleDbDataAdapter(GCAND, acconn)
                For Each lcodeValue As Object In lcodeValues
                    GDA1.SelectCommand.Parameters.AddWithValue("?", lcodeValue)
                Next
                GDA1.SelectCommand.Parameters.AddWithValue("?", myMonth)
                GDS = New DataSet
                GDA1.Fill(GDS, "daily")
                debit = 0
                credit = 0
                balance = 0
                ' "0" means there is no opening amount. Otherwise the last two characters give the
                ' side, e.g. "1500.00Dr" gives ope = 1500 and myOperator = "Dr".
                If myOpe = "0" Then
                    ope = 0
                Else
                    ope = Val(Mid(myOpe, 1, Len(myOpe) - 2))
                    myOperator = Trim(Mid(myOpe, Len(myOpe) - 1, 2))
                End If
                If GDS.Tables("daily").Rows.Count > 0 Then
                    ' The opening row is added only when there is at least one daily row and a
                    ' positive opening amount. Its amount is added to the debit or credit total
                    ' according to its side.
                    If ope > 0 Then
                        DGV.Rows.Add()
                        With DGV.Rows.Item(DGV.Rows.Count - 1)
                            .Cells("mth").Value = ""
                            .Cells("month").Value = "Opening"
                            ' Setting.Deci sets the decimal places, so Deci = 2 builds the format
                            ' "0.00". Sides that don't apply show "- ".
                            .Cells("debit").Value = IIf(myOperator = "Dr", Format(ope, "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("credit").Value = IIf(myOperator = "Cr", Format(ope, "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("monthly").Value = "- "
                            .Cells("balance").Value = Format(Math.Abs(ope), "0." & New String("0", Setting.Deci)) & " " & myOperator
                            If myOperator = "Dr" Then
                                debit = debit + ope
                            Else
                                credit = credit + ope
                            End If
                        End With
                    End If
                    For Each GDR As DataRow In GDS.Tables("daily").Rows
                        DGV.Rows.Add()
                        With DGV.Rows.Item(DGV.Rows.Count - 1)
                            .Cells("typ").Value = "daily"
                            .Cells("mth").Value = GDR("e_date")
                            .Cells("month").Value = Format(GDR("e_date"), "dd-MM-yyyy")
                            .Cells("debit").Value = IIf(GDR("debit") > 0, Format(GDR("debit"), "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("credit").Value = IIf(GDR("credit") > 0, Format(GDR("credit"), "0." & New String("0", Setting.Deci)), "- ")
                            ' daily is credit minus debit, so a positive value reads Cr and zero
                            ' or less reads Dr. For example, credit 500 and debit 200 give "300.00
                            ' Cr".
                            .Cells("monthly").Value = Format(Math.Abs(GDR("daily")), "0." & New String("0", Setting.Deci)) & IIf(GDR("daily") > 0, " Cr", " Dr")
                            ' ope becomes the running balance, starting from the opening amount
                            ' and adding each day's net.
                            ope = ope + GDR("daily")
                            .Cells("balance").Value = Format(Math.Abs(ope), "0." & New String("0", Setting.Deci)) & IIf(ope > 0, " Cr", " Dr")
                            debit = debit + GDR("debit")
                            credit = credit + GDR("credit")
                            ' balance sums only the daily nets. The debit and credit totals above
                            ' also include the opening amount.
                            balance = balance + GDR("daily")
                        End With
                    Next
                End If
                DGV.Focus()
                lblTotDebit.Text = IIf(debit > 0, Format(debit, "0." & New String("0", Setting.Deci)), "- ")
                lblTotCredit.Text = IIf(credit > 0, Format(credit, "0." & New String("0", Setting.Deci)), "- ")
                lblTotMonth.Text = Format(balance, "0." & New String("0", Setting.Deci)) & IIf(balance > 0, " Cr", " Dr")
                lblMonth.Text = "DATE"
                lblMonthly.Text = "DAILY"
            Else
                ' With no matching ledger codes, the form closes and control goes back to the main
                ' form.
                MsgBox(StrConv(meLoadAs, VbStrConv.ProperCase) & " Not found")
                Me.Close()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            End If
            ' The Finally block closes the connection again; closing an OleDbConnection that is
            ' already closed has no effect.
            acconn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If acconn IsNot Nothing Then acconn.Close()
        End Try
        ' The chart is built in its own Try, so a chart error cannot undo the grid that is already
        ' filled.
        Dim i As Integer
        Try
            Chart1.BackColor = colorMybaseBack
            Chart1.Series.Clear()
            Chart1.ChartAreas.Item(0).BackColor = colorMybaseBack
            ' After an early failure, GDS may hold only the Lcode table or nothing at all; this
            ' check then skips the chart.
            If GDS.Tables("daily") IsNot Nothing AndAlso GDS.Tables("daily").Rows.Count > 0 Then
                '#######Chart Area
                Chart1.Series.Add("Debit")
                Chart1.Series.Add("Credit")
                Chart1.Series("Debit").XValueType = ChartValueType.String
                Chart1.Series("Credit").XValueType = ChartValueType.String
                ' X values are row sequence numbers (1, 2, 3...), not dates, and Points(i - 1) is
                ' the point just added for that row.
                i = 1
                For Each GDR As DataRow In GDS.Tables("daily").Rows
                    If Not IsDBNull(GDR("debit")) Then
                        If GDR("debit") > 0 Then
                            Chart1.Series("Debit").Points.AddXY(i, GDR("DEBIT"))
                            Chart1.Series("Debit").Points(i - 1).Label = ""
                        Else
                            Chart1.Series("Debit").Points.AddXY(i, 0)
                            Chart1.Series("Debit").Points(i - 1).Label = ""
                        End If
                    End If
                    If Not IsDBNull(GDR("credit")) Then
                        If GDR("credit") > 0 Then
                            Chart1.Series("Credit").Points.AddXY(i, GDR("credit"))
                            Chart1.Series("Credit").Points(i - 1).Label = ""
                        Else
                            Chart1.Series("Credit").Points.AddXY(i, 0)
                            Chart1.Series("Credit").Points(i - 1).Label = ""
                        End If
                    End If
                    ' Debit points are red and credit points blue, matching the colours of the
                    ' legend items added below.
                    Chart1.Series("Debit").Points(i - 1).Color = Color.Red
                    Chart1.Series("Credit").Points(i - 1).Color = Color.Blue
                    Chart1.Series("Debit").Points(i - 1).MarkerColor = Color.Red
                    Chart1.Series("Credit").Points(i - 1).MarkerColor = Color.Blue
                    Chart1.Series("Debit").Points(i - 1).LabelBackColor = Color.Red
                    Chart1.Series("Debit").Points(i - 1).LabelForeColor = Color.White
                    Chart1.Series("Credit").Points(i - 1).LabelBackColor = Color.Blue
                    Chart1.Series("Credit").Points(i - 1).LabelForeColor = Color.White
                    i = i + 1
                Next
                ' The series' own legend entries are hidden, and custom items with matching
                ' colours give them mode-specific captions instead.
                Chart1.Series("Debit").IsVisibleInLegend = False
                Chart1.Series("Credit").IsVisibleInLegend = False
                Chart1.Legends.Clear()
                Chart1.Legends.Add("Legend1")
                ' Red always labels the debit series and blue the credit series; only the caption
                ' text changes with meLoadAs.
                If meLoadAs = "sale" Then
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Return")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Sales")
                ElseIf meLoadAs = "purchase" Then
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Purchase")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Purchase Return")
                ElseIf meLoadAs = "tax" Then
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Purchase Tax")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Sales Tax")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the grid's keyboard shortcuts in the main window's status strip while DGVN has focus.
    ''' </summary>
    Private Sub DGVN_Enter(sender As Object, e As EventArgs) Handles DGVN.Enter
        MainMdi.ssCommand.Text = "Ctrl+P=Print AND Export,   F10=Filter"
    End Sub
    Private Sub DGVN_Leave(sender As Object, e As EventArgs) Handles DGVN.Leave

    End Sub
End Class

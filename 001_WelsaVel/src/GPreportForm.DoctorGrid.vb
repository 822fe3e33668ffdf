' Builds a gross-profit grid with one row per gene4 value. FillDGV_Doctor reads G, R and W voucher
' lines for the chosen date range through OleDb, adjusts each row's cost and amount, then folds
' them into grid rows showing amount, cost, profit and margin, and fills the total labels.
' AlignHeader_Doctor_COMPANY lays out the header labels, column panels and total labels for a view
' with four value columns and the name and number columns hidden. The fill reads myFromDate,
' myToDate and the Setting values, and leaves the query result in the shared myDTM field.
Imports System.Data.OleDb

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

#Region "DOCTOR"
    Public Sub FillDGV_Doctor()
        myDGV_At = "doctor"
        Dim myDTS As New DataSet
        Dim mySQL As String = String.Empty
        Dim mySQL1 As String = String.Empty
        Dim pCost As Double
        Dim pCostT As Double
        Dim pAmount As Double
        Dim pTax As Double
        Dim cmdCompany As OleDbCommand = Nothing
        Dim cnCompany As New OleDbConnection
        Dim daCompany As OleDbDataAdapter = Nothing
        Try
            Shadow("wait")
            mySQL = String.Empty
            mySQL1 = String.Empty
            AlignHeader_Doctor()
            Align_DGV_Doctor()
            Dim Row As DataRow
            cnCompany.ConnectionString = CompanyModule.connectionString
            cnCompany.Open()
            ' Amount, tax and cost (purchase rate times quantity plus free quantity) are summed
            ' per pack, tax code, flag and gene4 value. The two ? markers are positional, so the
            ' parameters must be added in from-then-to order.
            mySQL1 = "Select sum(d.rate_qty_dis) as amount," &
            "sum(d.sstaamo) as taxamo,sum(d.lprate*(d.qty+d.free)) as cost,d.pack,d.tax,d.flg,m.gene4 " &
            "from dis as d,mdis as m where " &
            "m.voucher=d.voucher and " &
            "(d.flg='G' or d.flg='R' or d.flg='W') and d.mfritem='A' and d.date>=? and " &
            "d.date<=? "
            ' Under the "N" setting, lines with a zero purchase rate are left out of the sums.
            If Setting.ProfitDontCalCostZero = "N" Then mySQL1 = mySQL1 + " and d.lprate<>0 "
            mySQL1 = mySQL1 + "group by d.PACK,d.tax,d.flg,m.gene4 order by m.gene4,d.flg"
            cmdCompany = New OleDbCommand
            cmdCompany.Connection = cnCompany
            cmdCompany.CommandText = mySQL1
            ' OleDb ignores the names "@a" and "@b" and binds the values by the order they are
            ' added.
            cmdCompany.Parameters.AddWithValue("@a", myFromDate)
            cmdCompany.Parameters.AddWithValue("@b", myToDate)
            daCompany = New OleDbDataAdapter(cmdCompany)
            myDTM = New DataTable
            daCompany.Fill(myDTM)
            cnCompany.Close()
            For Each Row In myDTM.Rows
                ' Under the "N" setting, a row with zero cost skips the two adjustments below, but
                ' it stays in the table and is still counted in the grouping.
                If Setting.ProfitDontCalCostZero = "N" And Val(Row("cost") & String.Empty) = 0 Then Continue For
                ' With RateOnUnit "2", cost becomes a per-unit figure, e.g. cost 120 with pack 10
                ' becomes 12.
                If Val(Row("pack") & String.Empty) > 0 And Setting.RateOnUnit = "2" Then
                    Row("cost") = Row("cost") / Row("pack")
                End If
                ' When characters two and three of the tax code are "IS", the tax is taken out of
                ' the amount, e.g. amount 118 with tax 18 becomes 100.
                If Mid(Row("tax") & String.Empty, 2, 2) = "IS" Then
                    Row("amount") = Row("amount") - Row("taxamo")
                End If
            Next
            pCost = 0
            pCostT = 0
            pAmount = 0
            pTax = 0
            If myDTM.Rows.Count > 0 Then
                ' Both branches regroup by gene4 and flag only, dropping pack and tax, and sum
                ' amount and cost per group; ordering by gene4 keeps all groups of one gene4
                ' together.
                Dim myRows As IEnumerable(Of DataRow) = myDTM.AsEnumerable()
                Dim aTypes As Object
                If DataFrom = "server" Then
                    aTypes = From p In myRows
                             Group By gene4 = p.Field(Of String)("gene4"),
                                      flg = p.Field(Of String)("flg") Into g = Group
                             Order By gene4
                             Select gene4, flg,
                                        amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                        cost = g.Sum(Function(p) p.Field(Of Double)("cost"))
                Else
                    aTypes = From p In myRows
                             Group By gene4 = p.Field(Of String)("gene4"),
                                      flg = p.Field(Of String)("flg") Into g = Group
                             Order By gene4
                             Select gene4, flg,
                                        amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                        cost = g.Sum(Function(p) p.Field(Of Double)("cost"))
                End If

                Dim mySTM As String = String.Empty
                Dim myTMM As Integer = 0
                For Each i As Object In aTypes
                    ' A new grid row starts only on the first group or when gene4 changes, so the
                    ' G, R and W groups of one gene4 merge into one row.
                    If mySTM <> Trim(i.gene4 & String.Empty) Or myTMM = 0 Then
                        DGV.Rows.Add()
                    End If
                    myTMM = 1
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("month").Value = Trim(i.gene4 & String.Empty)
                        ' G groups add to the row and totals; R and W groups subtract. For
                        ' example, G with amount 500 and cost 300, then R with amount 100 and cost
                        ' 60, leave amount 400, cost 240 and gp 160, shown as 66.67%.
                        If i.flg = "G" Then
                            .Cells("amount").Value = Format(i.amount + Val(.Cells("amount").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(i.cost + Val(.Cells("cost").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(i.amount) - Val(i.cost) + Val(.Cells("gp").Value & String.Empty), "0." & New String("0", Setting.Deci))
                            ' pCost carries the net amount, pCostT the net cost and pAmount the
                            ' net profit for the total labels.
                            pCost = pCost + i.amount
                            pCostT = pCostT + i.cost
                            pAmount = pAmount + Val(i.amount) - Val(i.cost)
                        Else
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) - i.amount, "0." & New String("0", Setting.Deci))
                            .Cells("cost").Value = Format(Val(.Cells("cost").Value & String.Empty) - i.cost, "0." & New String("0", Setting.Deci))
                            .Cells("gp").Value = Format(Val(.Cells("gp").Value & String.Empty) - (Val(i.amount) - Val(i.cost)), "0." & New String("0", Setting.Deci))
                            pCost = pCost - i.amount
                            pCostT = pCostT - i.cost
                            pAmount = pAmount - (Val(i.amount) - Val(i.cost))
                        End If
                        pTax = pTax + Val(i.amount) - Val(i.cost)
                        ' The percentage is profit over cost, not over amount. For example, amount
                        ' 150 and cost 100 give 50.00%. It is worked from the row's net figures,
                        ' so a row holding both G and a return shows its net margin.
                        If Val(.Cells("cost").Value & String.Empty) = 0 Then
                            .Cells("perc").Value = "-"
                        Else
                            .Cells("perc").Value = Format(Val(.Cells("gp").Value & String.Empty) / Val(.Cells("cost").Value & String.Empty) * 100, "0." & New String("0", 2)) & "%"
                        End If
                    End With
                    mySTM = Trim(i.gene4 & String.Empty)
                Next

                DGV.Focus()
                ' Net amount and cost are shown only when positive and read "- " otherwise; profit
                ' is shown as it stands, even when negative.
                lblTotAmount.Text = IIf(pCost > 0, Format(Math.Abs(pCost), currencyFormat), "- ")
                lblTotCOST.Text = IIf(pCostT > 0, Format(Math.Abs(pCostT), currencyFormat), "- ")
                lblTotGP.Text = Format(pAmount, currencyFormat)
            Else
                ' With no rows, the user is told, this form closes and the main form is re-enabled
                ' and given focus.
                MsgBox(UCase(meLoadAs) + " Not found")
                Me.Close()
                Call loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
            ' The wait panels are hidden here on success and again in Catch on failure.
            panelWait.Visible = False
            panelShadow.Visible = False

            DGV.Focus()
        Catch ex As Exception
            panelWait.Visible = False
            panelShadow.Visible = False
            ' A failure anywhere from the query to the grid is reported with the full exception
            ' text.
            MsgBox(ex.ToString)
        Finally
            ' Adapter, command and connection are disposed on every path; on success the
            ' connection was already closed after the fill.
            If daCompany IsNot Nothing Then daCompany.Dispose()
            If cmdCompany IsNot Nothing Then cmdCompany.Dispose()
            cnCompany.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sizes and places the header labels, the column panels below them and the total labels,
    ''' right-aligning the four value columns against the form's edge.
    ''' </summary>
    Public Sub AlignHeader_Doctor_COMPANY()
        lblDate.Text = "COMPANY"
        lblDate.Visible = True
        lblNumber.Visible = True
        lblName.Visible = True
        lblAmount.Visible = True
        lblCost.Visible = True
        lblGP.Visible = True
        lblPercent.Visible = True

        ' All labels are first shown, then name and number are hidden again with their panels.
        ' This leaves the date column and the four value columns.
        lblNumber.Visible = False
        lblName.Visible = False
        panelName.Visible = False
        panelNumber.Visible = False
        ' For a form 1000 wide, percent sits at 795, GP at 595, cost at 395 and amount at 195.
        Dim FixedWidth As Integer = 200
        lblAmount.Width = FixedWidth
        lblCost.Width = FixedWidth
        lblGP.Width = FixedWidth
        lblPercent.Width = FixedWidth
        lblDate.Width = Me.Width - lblAmount.Width - lblCost.Width - lblGP.Width - lblPercent.Width
        lblDate.Left = 5
        lblPercent.Left = Me.Width - lblPercent.Width - 5
        lblGP.Left = lblPercent.Left - lblGP.Width
        lblCost.Left = lblGP.Left - lblCost.Width
        lblAmount.Left = lblCost.Left - lblAmount.Width
        ' This width overrides the one set above: the date label spans from 5 to the amount
        ' column, e.g. 190 for a form 1000 wide.
        lblDate.Width = lblAmount.Left - lblDate.Left

        panelPercent.Left = lblPercent.Left
        panelGP.Left = lblGP.Left
        panelCost.Left = lblCost.Left
        panelAmount.Left = lblAmount.Left
        panelName.Left = lblName.Left
        panelNumber.Left = lblNumber.Left
        ' Every column panel reaches from panelPercent's top down to the totals panel, so all
        ' columns have the same height.
        panelPercent.Height = panelTotal.Top - panelPercent.Top
        panelGP.Height = panelTotal.Top - panelPercent.Top
        panelCost.Height = panelTotal.Top - panelPercent.Top
        panelAmount.Height = panelTotal.Top - panelPercent.Top
        panelName.Height = panelTotal.Top - panelPercent.Top
        panelNumber.Height = panelTotal.Top - panelPercent.Top

        ' The total labels take the width and position of their column headers so the totals line
        ' up under each column.
        lblTotAmount.Width = lblAmount.Width
        lblTotAmount.Left = lblAmount.Left
        lblTotCOST.Width = lblCost.Width
        lblTotCOST.Left = lblCost.Left
        lblTotGP.Width = lblGP.Width
        lblTotGP.Left = lblGP.Left

        lblTotAmount.Font = New Font("Verdana", 14, FontStyle.Regular)
        lblTotCOST.Font = New Font("Verdana", 14, FontStyle.Regular)
        lblTotGP.Font = New Font("Verdana", 14, FontStyle.Regular)
        Refresh()
    End Sub
#End Region
End Class

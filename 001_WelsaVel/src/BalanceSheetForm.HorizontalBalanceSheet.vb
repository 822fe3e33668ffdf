Imports System.Data.SqlClient
Imports CaldaTro
Imports CaldaTro.Extensions
Imports CaldaTro.Services
Imports CaldaTro.Models

Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the net profit/loss labels and appends the I-group breakdown to the profit grid
    ''' (DGV_GP) when the running figure is positive, or to the loss grid (DGV_GL) otherwise.
    ''' </summary>
    Sub HORIZONTAL_BALANCESHEET()
        ' Any failing statement, such as a conversion of an empty or non-numeric cell, is skipped
        ' silently and execution moves on, so that row's contribution or cell value is simply
        ' missing from the output.
        On Error Resume Next
        Dim netProfit As Double = 0, netLoss As Double = 0, grpName As String = String.Empty
        For Each row As DataRow In dtGroup.Rows
            ' Order codes A, B, D and G count a positive Dr balance as loss; anything else in
            ' those groups, including Cr balances and zero or negative Dr balances, is added to
            ' profit as it stands.
            If Trim(row("ordno")) = "A" Or Trim(row("ordno")) = "B" Or Trim(row("ordno")) = "D" Or Trim(row("ordno")) = "G" Then
                If row("baltype") = "Dr" And Val(row("balance")) > 0 Then
                    netLoss += Math.Round(row("balance"), Setting.Deci)
                Else
                    netProfit += Math.Round(row("balance"), Setting.Deci)
                End If
            ElseIf Trim(row("ordno")) = "C" Or Trim(row("ordno")) = "E" Or Trim(row("ordno")) = "F" Or Trim(row("ordno")) = "H" Or Trim(row("ordno")) = "K" Then
                If row("baltype") = "Cr" And Val(row("balance")) > 0 Then
                    netProfit += Math.Round(row("balance"), Setting.Deci)
                Else
                    netLoss += Math.Round(row("balance"), Setting.Deci)
                End If
            End If


        Next
        For Each row As DataRow In dtGroup.Select("ordno='I'")
            If Trim(row("ordno")) = "I" Then
                If Val(Math.Round(netLoss, Setting.Deci) - Math.Round(netProfit, Setting.Deci)) > 0 Then
                    If row("baltype") = "Dr" And Val(row("balance")) > 0 Then
                        netProfit -= Math.Round(row("balance"), Setting.Deci)
                    Else
                        netProfit += Math.Round(row("balance"), Setting.Deci)
                    End If
                Else
                    If row("baltype") = "Dr" And Val(row("balance")) > 0 Then
                        netLoss += Math.Round(row("balance"), Setting.Deci)
                    Else
                        netLoss -= Math.Round(row("balance"), Setting.Deci)
                    End If
                End If
            End If
        Next
        lblNPamt.Text = Format(netProfit, currencyFormat)
        lblNLamt.Text = Format(netLoss, currencyFormat)

        Dim netGlGp = Val(Math.Round(netLoss, Setting.Deci) - Math.Round(netProfit, Setting.Deci))
        If netGlGp <> 0 Then
            ' Detail rows are taken in parnam order, and netGlGp carries over from one row to the
            ' next, so each row's side depends on all earlier rows.
            For Each detailrow As DataRow In dtGroupDetail.Select("ordno='I'", "parnam")
                ' In both branches a Cr balance raises the running figure and a Dr balance lowers
                ' it, whatever its current sign. For example, 200 with a Cr 50 row becomes 250.
                If netGlGp > 0 Then
                    If detailrow("baltype") = "Cr" Then
                        netGlGp = netGlGp + Val(detailrow("balance"))
                    ElseIf detailrow("baltype") = "Dr" Then
                        netGlGp = netGlGp - Val(detailrow("balance"))
                    End If
                Else
                    If detailrow("baltype") = "Cr" Then
                        netGlGp = netGlGp + Val(detailrow("balance"))
                    ElseIf detailrow("baltype") = "Dr" Then
                        netGlGp = netGlGp - Val(detailrow("balance"))
                    End If
                End If
                ' A positive running figure sends this detail row to the profit grid, and zero or
                ' negative sends it to the loss grid. For example, 200 with a Dr 300 row becomes
                ' -100 and lands in DGV_GL.
                If netGlGp > 0 Then
                    DGV_GP.Rows.Add()
                    ' A row whose typ is blankline carries no name or amount and separates this
                    ' block from the previous one.
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "blankline"
                    DGV_GP.Rows.Add()
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = StrConv((detailrow("parnam")), VbStrConv.ProperCase) & " (NET PROFIT)"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = Format(netGlGp, currencyFormat)
                    ' The heading row is tagged typ maingroups with ind 2, and the lines under it
                    ' are tagged led.
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = detailrow("ordno")
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "maingroups"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("dsign").Value = ""

                    ' The opening line is added only when the opening value is nonzero. A Dr
                    ' opening is shown negative with a (-) prefix in red.
                    If detailrow("opning") <> 0 Then
                        DGV_GP.Rows.Add()
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "  Opening Balance"
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = ""
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "led"
                        If detailrow("optype") = "Dr" And detailrow("opning") <> 0 Then
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Val(detailrow("opning")), currencyFormat)
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                        Else
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = IIf(Val(detailrow("opning")) = 0, "", Format(Val(detailrow("opning")), currencyFormat))
                        End If
                    End If

                    DGV_GP.Rows.Add()
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "  Current Period"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = ""
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "led"

                    If (netLoss - netProfit) < 0 Then
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Math.Abs(netLoss - netProfit), currencyFormat)
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                    Else
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = Format(Math.Abs(netLoss - netProfit), currencyFormat)
                    End If

                    ' A net debit on the detail row is shown as Less: Transferred in red with (-),
                    ' and a net credit as Add: Received. An equal debit and credit adds no line.
                    If detailrow("debit") - detailrow("credit") <> 0 Then
                        DGV_GP.Rows.Add()
                        If detailrow("debit") - detailrow("credit") > 0 Then
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "  Less: Transferred"
                        Else
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "  Add: Received"
                        End If
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = ""
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "led"
                        If detailrow("debit") - detailrow("credit") > 0 Then
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Math.Abs(detailrow("debit") - detailrow("credit")), currencyFormat)
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                        Else
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = Format(Math.Abs(detailrow("debit") - detailrow("credit")), currencyFormat)
                        End If
                    End If
                    ' Adds the loss-minus-profit difference back to profit, so the profit label
                    ' ends up equal to the loss total. For example, loss 1000 and profit 800 give
                    ' 1000, so both sides of the sheet show the same figure.
                    lblNPamt.Text = Format(netProfit + Val(Math.Round(netLoss, Setting.Deci) - Math.Round(netProfit, Setting.Deci)), currencyFormat)
                Else
                    DGV_GL.Rows.Add()
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "blankline"
                    DGV_GL.Rows.Add()
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = StrConv((detailrow("parnam")), VbStrConv.ProperCase) & " (NET LOSS)"
                    ' In the loss grid a negative running figure is shown by magnitude with a (-)
                    ' prefix in red, while a zero figure is shown plainly.
                    If netGlGp < 0 Then
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = "(-) " & Format(Math.Abs(netGlGp), currencyFormat)
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Style.ForeColor = Color.Red
                    Else
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = Format(Math.Abs(netGlGp), currencyFormat)
                    End If

                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = detailrow("ordno")
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "maingroups"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("dsign").Value = ""

                    ' The opening, current-period and transfer lines below follow the same rules
                    ' as the profit-grid block above.
                    If detailrow("opning") <> 0 Then
                        DGV_GL.Rows.Add()
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "  Opening Balance"
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = ""
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "led"
                        If detailrow("optype") = "Dr" And detailrow("opning") <> 0 Then
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Val(detailrow("opning")), currencyFormat)
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                        Else
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = IIf(Val(detailrow("opning")) = 0, "", Format(Val(detailrow("opning")), currencyFormat))
                        End If
                    End If

                    DGV_GL.Rows.Add()
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "  Current Period"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = ""
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "led"

                    If (netLoss - netProfit) < 0 Then
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Math.Abs(netLoss - netProfit), currencyFormat)
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                    Else
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = Format(Math.Abs(netLoss - netProfit), currencyFormat)
                    End If

                    If detailrow("debit") - detailrow("credit") <> 0 Then
                        DGV_GL.Rows.Add()
                        If detailrow("debit") - detailrow("credit") > 0 Then
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "  Less: Transferred"
                        Else
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "  Add: Received"
                        End If
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = ""
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "led"
                        If detailrow("debit") - detailrow("credit") > 0 Then
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Math.Abs(detailrow("debit") - detailrow("credit")), currencyFormat)
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                        Else
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = Format(Math.Abs(detailrow("debit") - detailrow("credit")), currencyFormat)
                        End If
                    End If
                    ' Subtracts the difference from loss, so the loss label ends up equal to the
                    ' profit total. For example, loss 800 and profit 1000 give 1000, which
                    ' balances both labels.
                    lblNLamt.Text = Format(netLoss - Val(Math.Round(netLoss, Setting.Deci) - Math.Round(netProfit, Setting.Deci)), currencyFormat)
                End If
            Next
        End If

    End Sub
End Class

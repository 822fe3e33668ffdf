' Builds the profit-or-loss section of a vertical balance sheet in the DGV_VERT grid and sets the
' asset and liability total labels. It first totals the group rows of dtGroup by their Dr/Cr type.
' It then folds in the ordno 'I' group rows, which shift the difference between the two sides. If
' the sides still differ, it walks the ordno 'I' rows of dtGroupDetail and appends a net profit or
' net loss heading, followed by opening-balance, current-period and transfer lines. It reads
' dtGroup, dtGroupDetail, checkloadgroup_balancesheet, Setting.Deci and currencyFormat from the
' form, and appends to the grid without clearing it, so any clearing must happen before the call.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CaldaTro
Imports System.Web.Script.Serialization
Imports Ionic.Zip
Imports WaveControls
Imports WaveControls.WaveToast
Imports WelsaVel.AI
Partial Class BalanceSheetForm
    ''' <summary>
    ''' Returns nothing; its results are the rows appended to DGV_VERT and the text of lblAssetTotal
    ''' and lblLiabilityTotal.
    ''' </summary>
    Public Sub VERTICAL_BALACNESHEET()
        Try
            ' Running totals for the two sides; every amount added to them is first rounded to
            ' Setting.Deci places, so the totals match what the labels display.
            Dim T_LIABILITY As Double = 0
            Dim T_ASSETS As Double = 0

            ' The filter leaves out ordno 'I', which is handled by the next loop, and the sort by
            ' parnam only fixes the visiting order, since nothing is drawn here.
            For Each dr As DataRow In dtGroup.Select("ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='K'", "parnam")
                ' A 'K' group counts only while its balance is positive, so a zero or negative 'K'
                ' balance moves neither total; every other selected group counts whatever its
                ' sign.
                If dr("ordno") <> "K" Or (dr("ordno") = "K" And Val(dr("balance")) > 0) Then

                    If Not dr("ordno") = "I" Then
                        ' Dr groups feed the asset side and Cr groups the liability side; a row
                        ' whose baltype is neither is skipped.
                        If dr("baltype") = "Dr" Then
                            T_ASSETS += Math.Round(dr("balance"), Setting.Deci)
                        ElseIf dr("baltype") = "Cr" Then
                            T_LIABILITY += Math.Round(dr("balance"), Setting.Deci)
                        End If
                    End If
                End If
            Next

            ' Runs after the first loop because each 'I' row is placed by comparing the totals
            ' already built; with several 'I' rows, the comparison is redone per row using the
            ' totals the earlier rows changed.
            For Each dr As DataRow In dtGroup.Select("ordno='I'")
                If Trim(dr("ordno")) = "I" Then
                    ' When assets lead, the 'I' amount is applied to liabilities, otherwise to
                    ' assets. Example: assets 1000, liabilities 800, a Cr 'I' row of 150 gives
                    ' 1000 > 800, so it is added and liabilities become 950.
                    If Val(Math.Round(T_ASSETS, Setting.Deci) - Math.Round(T_LIABILITY, Setting.Deci)) > 0 Then
                        ' A positive Dr balance reduces liabilities here; any other row, including
                        ' a Dr row with zero or negative balance, is added to liabilities.
                        If dr("baltype") = "Dr" And Val(dr("balance")) > 0 Then
                            T_LIABILITY -= Math.Round(dr("balance"), Setting.Deci)
                        Else
                            T_LIABILITY += Math.Round(dr("balance"), Setting.Deci)
                        End If
                    ElseIf dr("baltype") = "Dr" And Val(dr("balance")) > 0 Then
                        T_ASSETS += Math.Round(dr("balance"), Setting.Deci)
                    Else
                        T_ASSETS -= Math.Round(dr("balance"), Setting.Deci)
                    End If
                End If
            Next
            ' Any other value of checkloadgroup_balancesheet skips the grid rows and writes the
            ' labels the other way round.
            If checkloadgroup_balancesheet = Nothing Or checkloadgroup_balancesheet = "balancesheet" Then
                ' These first label values stand when the sides balance; the profit and loss
                ' branches below overwrite one label so both show the same figure.
                lblLiabilityTotal.Text = Format(T_LIABILITY, currencyFormat)
                lblAssetTotal.Text = Format(T_ASSETS, currencyFormat)
                ' Both sides are rounded before subtracting, so a gap smaller than the last shown
                ' decimal counts as zero and no profit or loss rows are added.
                Dim BALANCESHEET = Val(Math.Round(T_ASSETS, Setting.Deci) - Math.Round(T_LIABILITY, Setting.Deci))
                Dim DBAL As Double = BALANCESHEET
                If DBAL <> 0 Then
                    ' DBAL carries over from one detail row to the next, so with several 'I'
                    ' detail rows each heading shows the cumulative figure, not that row's own
                    ' balance.
                    For Each dr As DataRow In dtGroupDetail.Select("ordno='I'", "parnam")
                        ' Both sign branches apply the same rule: a Cr balance raises DBAL and a
                        ' Dr balance lowers it. Example: DBAL 200 and a Cr detail row of 50 give
                        ' 250.
                        If DBAL > 0 Then
                            If dr("baltype") = "Cr" Then
                                DBAL += Val(dr("balance"))
                            ElseIf dr("baltype") = "Dr" Then
                                DBAL -= Val(dr("balance"))
                            End If
                        Else
                            If dr("baltype") = "Cr" Then
                                DBAL += Val(dr("balance"))
                            ElseIf dr("baltype") = "Dr" Then
                                DBAL -= Val(dr("balance"))
                            End If
                        End If

                        ' A spacer row marked only by typ "blankline" goes before each heading;
                        ' its other cells are left empty.
                        DGV_VERT.Rows.Add()
                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "blankline"
                        ' Profit or loss is chosen from DBAL after this row's adjustment, not from
                        ' the raw difference. A difference of 200 with a Dr detail row of 300
                        ' leaves -100 and so produces a NET LOSS heading.
                        If DBAL > 0 Then
                            DGV_VERT.Rows.Add()
                            ' The profit heading puts DBAL in the debit column and leaves credit
                            ' blank; the loss branch mirrors this in credit.
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = StrConv(dr("parnam"), VbStrConv.ProperCase) & " (NET PROFIT)"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = Format(DBAL, currencyFormat)
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "maingroups"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = dr("ordno")
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = dr("ordno")
                            ' The main heading carries the group's ordno in ordno, eno and seno,
                            ' while the sub-lines below set these to empty strings; every row here
                            ' is marked as not expandable with oind "2".
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"

                            ' The opening line appears only for a nonzero opening amount and, in
                            ' the profit layout, sits in the ldebit column.
                            If dr("opning") <> 0 Then
                                DGV_VERT.Rows.Add()
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Opening Balance"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
                                ' A Dr opening balance is shown as a red "(-)" amount and any
                                ' other opening type as a plain amount; the second opning test
                                ' repeats the outer check and always holds here.
                                If dr("optype") = "Dr" And dr("opning") <> 0 Then
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = "(-) " & Format(Val(dr("opning")), currencyFormat)
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Style.ForeColor = Color.Red
                                Else
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = IIf(Val(dr("opning")) = 0, "", Format(Val(dr("opning")), currencyFormat))
                                End If
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"
                            End If
                            ' The current-period line is always added under a profit heading. It
                            ' uses the unrounded T_ASSETS minus T_LIABILITY, which already include
                            ' the 'I' adjustment from the second loop.
                            DGV_VERT.Rows.Add()
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Current Period"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""

                            ' A negative difference is shown as its absolute value with a red
                            ' "(-)" prefix; a zero difference leaves the cell blank.
                            If T_ASSETS - T_LIABILITY < 0 Then
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = "(-) " & Format(Math.Abs(T_ASSETS - T_LIABILITY), currencyFormat)
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Style.ForeColor = Color.Red
                            Else
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = IIf(Math.Abs(T_ASSETS - T_LIABILITY) = 0, "", Format(Math.Abs(T_ASSETS - T_LIABILITY), currencyFormat))
                            End If
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"

                            ' The transfer line appears only when the detail row's debit and
                            ' credit differ. Debit above credit is a red "Less: Transferred"
                            ' amount, and credit above debit is a plain "Add: Received" amount,
                            ' both shown as absolute values.
                            If dr("debit") - dr("credit") <> 0 Then
                                DGV_VERT.Rows.Add()
                                If dr("debit") - dr("credit") > 0 Then
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Less: Transferred"
                                Else
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Add: Received"
                                End If
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
                                If dr("debit") - dr("credit") > 0 Then
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = "(-) " & Format(Math.Abs(dr("debit") - dr("credit")), currencyFormat)
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Style.ForeColor = Color.Red
                                Else
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = Format(Math.Abs(dr("debit") - dr("credit")), currencyFormat)
                                End If
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"
                            End If

                            ' Adds the rounded gap to liabilities so this label equals the asset
                            ' total. Example: assets 1200 and liabilities 1000 show 1200 on both
                            ' labels.
                            lblLiabilityTotal.Text = Format(T_LIABILITY + Val(Math.Round(T_ASSETS, Setting.Deci) - Math.Round(T_LIABILITY, Setting.Deci)), currencyFormat)
                        Else
                            ' The loss layout mirrors the profit one but uses the credit and
                            ' lcredit columns, leaving debit and ldebit blank.
                            DGV_VERT.Rows.Add()
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = StrConv(dr("parnam"), VbStrConv.ProperCase) & " (NET LOSS)"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                            ' A negative DBAL shows as a red "(-)" amount. A DBAL of exactly zero
                            ' reaches this branch too and is shown as the formatted zero, not as a
                            ' blank.
                            If DBAL < 0 Then
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = "(-) " & Format(Math.Abs(DBAL), currencyFormat)
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Style.ForeColor = Color.Red
                            Else
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = Format(Math.Abs(DBAL), currencyFormat)
                            End If
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "maingroups"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = dr("ordno")
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = dr("ordno")
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"

                            ' The opening line uses the same Dr-means-"(-)" rule as the profit
                            ' layout, but writes to lcredit.
                            If dr("opning") <> 0 Then
                                DGV_VERT.Rows.Add()
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Opening Balance"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = ""
                                If dr("optype") = "Dr" And dr("opning") <> 0 Then
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = "(-) " & Format(Val(dr("opning")), currencyFormat)
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Style.ForeColor = Color.Red
                                Else
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = IIf(Val(dr("opning")) = 0, "", Format(Val(dr("opning")), currencyFormat))
                                End If
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"
                            End If
                            ' For a negative difference, the "(-)" prefix is followed by the
                            ' formatted absolute value. A zero difference goes to the Else branch
                            ' and leaves the cell blank.
                            DGV_VERT.Rows.Add()
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Current Period"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = ""
                            If T_ASSETS - T_LIABILITY < 0 Then
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = "(-) " & IIf(Math.Abs(T_ASSETS - T_LIABILITY) = 0, "", Format(Math.Abs(T_ASSETS - T_LIABILITY), currencyFormat))
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Style.ForeColor = Color.Red
                            Else
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = IIf(Math.Abs(T_ASSETS - T_LIABILITY) = 0, "", Format(Math.Abs(T_ASSETS - T_LIABILITY), currencyFormat))
                            End If

                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = ""
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"

                            ' The transfer line follows the same debit-minus-credit rule as under
                            ' a profit heading, but writes its amount to lcredit.
                            If dr("debit") - dr("credit") <> 0 Then
                                DGV_VERT.Rows.Add()
                                If dr("debit") - dr("credit") > 0 Then
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Less: Transferred"
                                Else
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = "  Add: Received"
                                End If
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = ""
                                If dr("debit") - dr("credit") > 0 Then
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = "(-) " & Format(Math.Abs(dr("debit") - dr("credit")), currencyFormat)
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Style.ForeColor = Color.Red
                                Else
                                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = Format(Math.Abs(dr("debit") - dr("credit")), currencyFormat)
                                End If

                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = ""
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = "2"
                            End If
                            ' Subtracts the rounded gap, which is negative here, from assets so
                            ' this label equals the liability total. Example: assets 800 and
                            ' liabilities 1000 give 800 − (−200) = 1000 on both labels.
                            lblAssetTotal.Text = Format(T_ASSETS - Val(Math.Round(T_ASSETS, Setting.Deci) - Math.Round(T_LIABILITY, Setting.Deci)), currencyFormat)
                        End If
                    Next
                End If

            Else
                ' This branch adds no grid rows and puts the liability total on the asset label
                ' and the asset total on the liability label.
                lblAssetTotal.Text = Format(T_LIABILITY, currencyFormat)
                lblLiabilityTotal.Text = Format(T_ASSETS, currencyFormat)
            End If

        Catch ex As Exception
            ' Any failure shows the full exception text in a message box; rows already appended to
            ' DGV_VERT stay, and the labels keep whatever was last written.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class

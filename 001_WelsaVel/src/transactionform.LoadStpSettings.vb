' Lays out the transaction form's item grid and a few related controls from the loaded setup
' options, the current series and the transaction type code held in mdistype(TFindex).
' Load_stpSettings goes through the possible grid columns in a fixed order. It shows or adds each
' column the options call for and gives it the next DisplayIndex from the running counter smno, so
' the visible order follows the order of the blocks. Column widths are copied from the matching
' header labels, so those labels need their final sizes before this runs. An exception stops the
' layout partway and is reported through ErrorInfoForm.
Imports System.Data.SqlClient
Imports System.Math
Imports Ionic.Zip
Imports System.Runtime.CompilerServices
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

#Region "Load Properties"

    ''' <summary>
    ''' Reads Setting, MySeries, meAsGP, comptype and the header label widths, and changes only
    ''' control properties, grid columns and, on failure, ErrorInfoForm. The columns sign, fSign,
    ''' mrp, qty1, qtyfree, avrate, gp and sstatax are created here with Columns.Add, while the
    ''' others must already exist and are only shown, sized and placed.
    ''' </summary>
    Sub Load_stpSettings()
        ' smno starts at -1 because every block increments it before use, so the first column
        ' shown gets DisplayIndex 0. Example: with the serial column on, Itmcode "A" and codes in
        ' transaction, sno, name, billname and sign get 0, 1, 2 and 3.
        Dim smno As Integer = -1
        Try

            ' These five type codes take the sale calculation setting, and every other code takes
            ' the purchase one.
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
                txtCalculation.Text = Setting.CalculatioSale
            Else
                txtCalculation.Text = Setting.CalculatiooPur
            End If

            ' A non-empty series calculation other than "P" is used as it stands; an empty one, or
            ' "P" itself, puts "P" in the box.
            If MySeries.Calculation.Length > 0 AndAlso MySeries.Calculation <> "P" Then
                txtCalculation.Text = MySeries.Calculation
            Else
                txtCalculation.Text = "P"
            End If

            If Setting.AskSalesman = "Y" Then
                lblSalesMan.Visible = True
                txtSalesMan.Visible = True
            Else
                lblSalesMan.Visible = False
                txtSalesMan.Visible = False
                LblColon22.Visible = False
            End If

            ' When the serial column is on it always comes first, because it is the first block to
            ' take a DisplayIndex.
            If Setting.SerialColumn = "Y" Then
                smno = smno + 1
                DGV.Columns("sno").Visible = True
                DGV.Columns("sno").DisplayIndex = smno
                DGV.Columns("sno").Width = lblItemSno.Width
                DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGV.Columns("sno").DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Regular)
            End If

            ' Both branches show billname and add the sign column, but only Itmcode "A" or "S" can
            ' put the item code column before them, and only when ItmCodeInTransaction is "Y".
            ' billname is 20 narrower than its header, so billname and the 20-wide sign column
            ' together fill lblItemName's width.
            If Setting.Itmcode = "A" Or Setting.Itmcode = "S" Then
                If Setting.ItmCodeInTransaction = "Y" Then
                    smno = smno + 1
                    DGV.Columns("name").Visible = True
                    DGV.Columns("name").DisplayIndex = smno
                    DGV.Columns("name").Width = lblItemCode.Width
                End If

                smno = smno + 1
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DisplayIndex = smno
                DGV.Columns("billname").Width = lblItemName.Width - 20

                smno = smno + 1
                ' sign is created here rather than only shown, so the grid has this column only
                ' after this method runs.
                DGV.Columns.Add("sign", "Sign")
                DGV.Columns("sign").Width = 20
                DGV.Columns("sign").Visible = True
                DGV.Columns("sign").DisplayIndex = smno
                DGV.Columns("sign").DefaultCellStyle.ForeColor = Color.Purple
                DGV.Columns("sign").DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            Else
                smno = smno + 1
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DisplayIndex = smno
                DGV.Columns("billname").Width = lblItemName.Width - 20

                smno = smno + 1
                DGV.Columns.Add("sign", "Sign")
                DGV.Columns("sign").Width = 20
                DGV.Columns("sign").Visible = True
                DGV.Columns("sign").DisplayIndex = smno
                DGV.Columns("sign").DefaultCellStyle.ForeColor = Color.Purple
                DGV.Columns("sign").DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            End If

            ' A zero-width packing header means no packing column is placed, and billname gives up
            ' 5 pixels instead.
            If lblItemPackingHead.Width > 0 Then
                smno = smno + 1
                DGV.Columns("packing").Visible = True
                DGV.Columns("packing").DisplayIndex = smno
                ' When Withitemintransaction is "N", the packing column is 5 narrower than its
                ' header.
                If Setting.Withitemintransaction <> "N" Then
                    DGV.Columns("packing").Width = lblItemPackingHead.Width
                Else
                    DGV.Columns("packing").Width = lblItemPackingHead.Width - 5
                End If
            Else
                DGV.Columns("billname").Width -= 5
            End If

            ' With meAsGP False, the grid gets the normal billing columns: batch or its variants,
            ' quantities, free, rate and discounts. With True it gets the qtyfree, lprate, avrate
            ' and gp set in the Else branch.
            If meAsGP = False Then


                If Setting.Withitemintransaction <> "N" Then

                    If Setting.Withitemintransaction = "P" Then
                        ' Withitemintransaction "P" shares WidthBatchInTransaction among sph, cyl,
                        ' axis and addd, or among five columns when batch joins them. Example: a
                        ' setting of 200 gives 50 each, or 40 each with
                        ' EyeWithPowerInBillingOptical "Y". Val gives 0 for a non-numeric setting,
                        ' so the computed widths are then 0.
                        Dim smw As Double = Val(Setting.WidthBatchInTransaction) / 4
                        If Setting.EyeWithPowerInBillingOptical = "Y" Then
                            smw = Val(Setting.WidthBatchInTransaction) / 5
                            smno = smno + 1
                            DGV.Columns("batch").Visible = True
                            DGV.Columns("batch").DisplayIndex = smno
                            DGV.Columns("batch").Width = smw
                        End If

                        smno = smno + 1
                        DGV.Columns("sph").Visible = True
                        DGV.Columns("sph").DisplayIndex = smno
                        DGV.Columns("sph").Width = smw
                        smno = smno + 1
                        DGV.Columns("cyl").Visible = True
                        DGV.Columns("cyl").DisplayIndex = smno
                        DGV.Columns("cyl").Width = smw

                        smno = smno + 1
                        DGV.Columns("axis").Visible = True
                        DGV.Columns("axis").DisplayIndex = smno
                        DGV.Columns("axis").Width = smw

                        smno = smno + 1
                        DGV.Columns("addd").Visible = True
                        DGV.Columns("addd").DisplayIndex = smno
                        DGV.Columns("addd").Width = smw

                    Else
                        ' InStr returns the match position, and any nonzero position counts as
                        ' True. So the four dimension columns appear whenever comptype contains
                        ' that text anywhere, and each takes a quarter of WidthBatchInTransaction.
                        If InStr(comptype, "TIMBER MERCHANT") Then
                            smno = smno + 1
                            DGV.Columns("wtQty").Visible = True
                            DGV.Columns("wtQty").DisplayIndex = smno
                            DGV.Columns("wtQty").Width = Val(Setting.WidthBatchInTransaction) / 4

                            smno = smno + 1
                            DGV.Columns("htQty").Visible = True
                            DGV.Columns("htQty").DisplayIndex = smno
                            DGV.Columns("htQty").Width = Val(Setting.WidthBatchInTransaction) / 4

                            smno = smno + 1
                            DGV.Columns("lnQty").Visible = True
                            DGV.Columns("lnQty").DisplayIndex = smno
                            DGV.Columns("lnQty").Width = Val(Setting.WidthBatchInTransaction) / 4

                            smno = smno + 1
                            DGV.Columns("pcsQty").Visible = True
                            DGV.Columns("pcsQty").DisplayIndex = smno
                            DGV.Columns("pcsQty").Width = Val(Setting.WidthBatchInTransaction) / 4

                        ElseIf lblItemBatch.Width > 0 Then
                            ' If comptype has no match, a single batch column is shown only when
                            ' its header label has width. Under the M.R.P heading it is
                            ' right-aligned like the other amount columns.
                            smno = smno + 1
                            DGV.Columns("batch").Visible = True
                            DGV.Columns("batch").DisplayIndex = smno
                            DGV.Columns("batch").Width = lblItemBatch.Width
                            If Setting.BatchHeading = "M.R.P" Then
                                DGV.Columns("batch").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            End If

                        End If

                    End If
                Else
                    ' With Withitemintransaction "N" no batch grid column is used. Instead the
                    ' batch text box is moved into the batch detail panel at the lblInfo2
                    ' position, and under the M.R.P heading two info labels are hidden.
                    txtItemBatch.Parent = panelItemBatchDetail
                    txtItemBatch.Left = lblInfo2.Left
                    txtItemBatch.Top = lblInfo2Hed.Top
                    txtItemBatch.Width = 180
                    txtItemBatch.BringToFront()
                    If Setting.BatchHeading = "M.R.P" Then
                        lblInfo4Hed.Visible = False
                        lblInfo5.Visible = False
                    End If
                End If
                If Setting.ShowMRPwithItemInTransaction = "Y" Then
                    smno = smno + 1
                    DGV.Columns.Add("mrp", "mrp")
                    DGV.Columns("mrp").Width = lblItemMrp.Width
                    DGV.Columns("mrp").Visible = True
                    DGV.Columns("mrp").DisplayIndex = smno
                    DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' The format string is built by formatting zero with a pattern of Setting.Deci
                    ' zeros. For Deci 2 this gives "0.00", which then serves as the column's
                    ' numeric format, and the same step sets every decimal format below.
                    DGV.Columns("mrp").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
                End If

                ' Three branches pick the quantity columns, and only the first adds qty1 before
                ' qty. It applies with MultiUnitBill "Y" for the five sale-side codes, for any
                ' code when MultiUnitBillingIn_Purchase is "Y", or for "B", "Q", "C" and "D" when
                ' that option is "N". Example: code "B" with MultiUnitBill "Y" and option "A" goes
                ' to the second branch. Every branch adds fSign, which the free-quantity block
                ' below hides by name.
                If ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.MultiUnitBillingIn_Purchase = "Y") And Setting.MultiUnitBill = "Y") Or ((mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And Setting.MultiUnitBill = "Y" And Setting.MultiUnitBillingIn_Purchase = "N") Then
                    smno = smno + 1
                    DGV.Columns.Add("qty1", "qty1")
                    DGV.Columns("qty1").Width = lblItemQty1.Width
                    DGV.Columns("qty1").Visible = True
                    DGV.Columns("qty1").DisplayIndex = smno
                    DGV.Columns("qty1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    smno = smno + 1
                    DGV.Columns("qty").Width = lblItemQty.Width
                    DGV.Columns("qty").Visible = True
                    DGV.Columns("qty").DisplayIndex = smno
                    DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    smno = smno + 1
                    DGV.Columns.Add("fSign", "+")
                    DGV.Columns("fSign").Width = 20
                    DGV.Columns("fSign").Visible = True
                    DGV.Columns("fSign").DisplayIndex = smno
                ElseIf (mdistype(TFindex) = "P" And Setting.MultiUnitBill = "Y" And (Setting.MultiUnitBillingIn_Purchase = "N" Or Setting.MultiUnitBillingIn_Purchase = "A")) Or ((mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And Setting.MultiUnitBill = "Y" And Setting.MultiUnitBillingIn_Purchase = "A") Then

                    ' Its columns are the same as in the Else branch: qty followed by the "+"
                    ' column.
                    smno = smno + 1
                    DGV.Columns("qty").Width = lblItemQty.Width
                    DGV.Columns("qty").Visible = True
                    DGV.Columns("qty").DisplayIndex = smno
                    DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    smno = smno + 1
                    DGV.Columns.Add("fSign", "+")
                    DGV.Columns("fSign").Width = 20
                    DGV.Columns("fSign").Visible = True
                    DGV.Columns("fSign").DisplayIndex = smno
                Else
                    smno = smno + 1
                    DGV.Columns("qty").Width = lblItemQty.Width
                    DGV.Columns("qty").Visible = True
                    DGV.Columns("qty").DisplayIndex = smno
                    DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    smno = smno + 1
                    DGV.Columns.Add("fSign", "+")
                    DGV.Columns("fSign").Width = 20
                    DGV.Columns("fSign").Visible = True
                    DGV.Columns("fSign").DisplayIndex = smno


                End If

                ' FreeQty "A" shows the free column for every type; any other value must equal the
                ' current type code. When free is hidden, the "+" column added above is hidden
                ' with it. free is 20 narrower than its header, so free and the 20-wide fSign
                ' together match lblItemFreeQty's width.
                If Setting.FreeQty = "A" Or Setting.FreeQty = mdistype(TFindex) Then
                    smno = smno + 1
                    DGV.Columns("free").Width = lblItemFreeQty.Width - 20
                    DGV.Columns("free").Visible = True
                    DGV.Columns("free").DisplayIndex = smno
                    DGV.Columns("free").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    DGV.Columns("fSign").Visible = False
                End If
                smno = smno + 1
                DGV.Columns("rate").Width = lblItemRate.Width
                DGV.Columns("rate").Visible = True
                DGV.Columns("rate").DisplayIndex = smno
                ' Rate precision follows the group the type code belongs to, and a code not listed
                ' keeps the column's existing format.
                If mdistype(TFindex) = "S" Then
                    DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalSales))
                ElseIf mdistype(TFindex) = "P" Then
                    DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalPurchase))
                ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                    DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalIssues))
                ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                    DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalReceives))
                End If
                DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' When tax on margin is on, lprate sits right after rate and has the same width.
                If Setting.TaxOnMargin = "Y" AndAlso meAsGP = False Then
                    smno = smno + 1
                    DGV.Columns("lprate").Width = lblItemRate.Width
                    DGV.Columns("lprate").Visible = True
                    DGV.Columns("lprate").DisplayIndex = smno
                    ' This copies the rate format, so it has to come after the rate format is
                    ' chosen above.
                    DGV.Columns("lprate").DefaultCellStyle.Format = DGV.Columns("rate").DefaultCellStyle.Format
                    DGV.Columns("lprate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

                ' ItemDisc "1" gives one discount column the full header width, and "2" splits it
                ' in two, so 80 becomes 40 and 40. Any other value shows no discount column.
                If Setting.ItemDisc = "1" Then
                    smno = smno + 1
                    DGV.Columns("disc1").Width = lblItemDisc.Width
                    DGV.Columns("disc1").Visible = True
                    DGV.Columns("disc1").DisplayIndex = smno
                    DGV.Columns("disc1").DefaultCellStyle.Format = Format(0, "0." & New String("0", myDecimalDiscount))
                    DGV.Columns("disc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf Setting.ItemDisc = "2" Then
                    smno = smno + 1
                    DGV.Columns("disc1").Width = lblItemDisc.Width / 2
                    DGV.Columns("disc1").Visible = True
                    DGV.Columns("disc1").DisplayIndex = smno
                    DGV.Columns("disc1").DefaultCellStyle.Format = Format(0, "0." & New String("0", myDecimalDiscount))
                    DGV.Columns("disc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    smno = smno + 1
                    DGV.Columns("disc2").Width = lblItemDisc.Width / 2
                    DGV.Columns("disc2").Visible = True
                    DGV.Columns("disc2").DisplayIndex = smno
                    DGV.Columns("disc2").DefaultCellStyle.Format = Format(0, "0." & New String("0", myDecimalDiscount))
                    DGV.Columns("disc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

            Else
                ' In GP mode fSign is still added but kept hidden, so a column of that name exists
                ' in both modes.
                DGV.Columns.Add("fSign", "fSign")
                DGV.Columns("fSign").Visible = False
                smno = smno + 1
                DGV.Columns.Add("qtyfree", "qtyfree")
                DGV.Columns("qtyfree").Width = lblItemQty.Width 'width necessary here
                DGV.Columns("qtyfree").Visible = True
                DGV.Columns("qtyfree").DisplayIndex = smno
                DGV.Columns("qtyfree").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DeciStock))
                DGV.Columns("qtyfree").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                smno = smno + 1
                ' Here lprate takes the free-quantity header's width and stock decimals, unlike
                ' its rate-matched form in the normal branch.
                DGV.Columns("lprate").Width = lblItemFreeQty.Width
                DGV.Columns("lprate").Visible = True
                DGV.Columns("lprate").DisplayIndex = smno
                DGV.Columns("lprate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DeciStock))
                DGV.Columns("lprate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                smno = smno + 1
                ' avrate and gp, like qtyfree and lprate in this mode, use Setting.DeciStock
                ' decimals.
                DGV.Columns.Add("avrate", "")
                DGV.Columns("avrate").Width = lblItemRate.Width
                DGV.Columns("avrate").Visible = True
                DGV.Columns("avrate").DisplayIndex = smno
                DGV.Columns("avrate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DeciStock))
                DGV.Columns("avrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                smno = smno + 1
                DGV.Columns.Add("gp", "")
                DGV.Columns("gp").Width = lblItemDisc.Width
                DGV.Columns("gp").Visible = True
                DGV.Columns("gp").DisplayIndex = smno
                DGV.Columns("gp").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DeciStock))
                DGV.Columns("gp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            End If

            ' amount is placed after every optional column above, so its DisplayIndex is one past
            ' the last column shown.
            smno = smno + 1
            DGV.Columns("amount").Width = lblItemAmount.Width
            DGV.Columns("amount").Visible = True
            DGV.Columns("amount").DisplayIndex = smno
            DGV.Columns("amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("amount").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))

            ' sstatax is added in both branches, so the column exists whatever the tax header
            ' width, but it is shown only when that header has width.
            If lblItemTaxHead.Width > 0 Then
                smno = smno + 1
                DGV.Columns.Add("sstatax", "sstatax")
                DGV.Columns("sstatax").Width = lblItemTaxHead.Width
                DGV.Columns("sstatax").Visible = True
                DGV.Columns("sstatax").DisplayIndex = smno
                DGV.Columns("sstatax").DefaultCellStyle.Font = New Font("Calibri", 10, FontStyle.Bold)
                DGV.Columns("sstatax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV.Columns("sstatax").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            Else
                DGV.Columns.Add("sstatax", "sstatax")
                DGV.Columns("sstatax").Width = 0
                DGV.Columns("sstatax").Visible = False

            End If
            'March 6, 2023. Margin Should be shown independently, not with ItemDisc
            If (Setting.MarginColumnInReceive = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) Or (Setting.MarginColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L")) Then
                ' The margin column depends only on the type code and its own receive or sales
                ' option, not on the discount setting. It is placed after amount and any tax
                ' column.
                smno = smno + 1
                DGV.Columns("mrgin").Width = lblItemMarginHead.Width
                DGV.Columns("mrgin").Visible = True
                DGV.Columns("mrgin").DisplayIndex = smno
                DGV.Columns("mrgin").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV.Columns("mrgin").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            End If

            ' Clears the tax detail text, so no earlier text shows once the layout is set.
            lblItemTaxDetail.Text = ""


        Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = 0
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Changes As per Setups" & vbCrLf & ex.Message()
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub

#End Region

End Class

' When the item grid's current row changes, this handler finds the selected code in the cached
' item table and takes one of two paths. The first fills the footer labels with prices, tax,
' margin, scheme, flags, barcodes and group. The second only refreshes stock. Both re-read the
' item's balance columns from the database through OleDb, write them back into the cached row, and
' start a BackgroundWorker that passes the item's image paths to BgImage_DoWork. Any exception is
' caught and dropped, and the grid and detail panels are repainted afterwards either way.
Imports System.ComponentModel

Partial Class itemform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            ' The full footer path needs uset_ItemListFooterShow to be "X" and the form not loaded
            ' for the three optical detail modes. Any other case with a current row falls to the
            ' ElseIf, which only refreshes stock and image.
            If DGV.CurrentRow IsNot Nothing AndAlso uset_ItemListFooterShow = "X" AndAlso (meLoadAs <> "OpticalDetailFormLenseR" AndAlso meLoadAs <> "OpticalDetailFormLenseL" AndAlso meLoadAs <> "OpticalDetailFormFrame") Then
                ' Labels are blanked before the lookup so that a code not found in itemDt shows
                ' empty values rather than the previous item's details.
                lblMRP.Text = ""
                lblRateB.Text = ""
                lblSaleType.Text = ""
                lblSaleFtaxRate.Text = ""
                lblSaleMargin.Text = ""
                lblPRate.Text = ""
                lblPCost.Text = ""
                lblPurType.Text = ""
                lblPurFtaxRate.Text = ""
                lblFreeSchm.Text = ""
                lblGroupName.Text = ""
                lblConv.Text = ""
                ' The grid's code cell goes into the filter unquoted, so it is compared as a
                ' number. If several rows matched, the last one would leave its values in the
                ' labels.
                For Each ro As DataRow In itemDt.Select("code=" & DGV("code", DGV.CurrentRow.Index).Value, "")
                    ' The format pattern gets Setting.Deci zeros after the point: with Deci = 2
                    ' the pattern is "0.00", so 12.5 shows as 12.50.
                    lblMRP.Text = Format(ro("mrp"), "0." & StrDup(Setting.Deci, "0"))
                    lblRateB.Text = Format(ro("rateb"), "0." & StrDup(Setting.Deci, "0"))
                    ' And binds tighter than Or, so GST mode applies when GstApply is "Y" and
                    ' either the form isn't a transaction or the transaction has transactionGST
                    ' "yes". The same test repeats for the full-tax rates below.
                    If Setting.GstApply = "Y" And (transactionGST = "yes" And meLoadAs = "transaction" Or meLoadAs <> "transaction") Then
                        Label15.Text = "GST Details:"
                        Label7.Text = "HSN/SAC   :"
                        ' The compact code is a type letter, the IGST percent and an inclusion
                        ' code, and any unrecognised sgstinex value gives ES. Example: Taxable,
                        ' igst 18, Deci 2, "Exclusive S/R" gives "T  18.00%  ES".
                        lblSaleType.Text = IIf(ro("gsttype") = "Taxable", "T", IIf(ro("gsttype") = "Taxpaid", "P", "E")) & "  " & Format(Val(ro("igst")), "0." & StrDup(Setting.Deci, "0")) & "%  " & IIf(Trim(ro("sgstinex")) = "Inclusive S/R", "IS", IIf(Trim(ro("sgstinex")) = "Inclusive MRP", "IM", IIf(Trim(ro("sgstinex")) = "Exclusive S/R", "ES", "ES")))
                        ' The HSN table is only searched when the hsn field is non-blank and its
                        ' numeric value exceeds 1. In GST mode lblPurType shows the HSN code,
                        ' matching the "HSN/SAC" caption set above.
                        If Trim(ro("hsn") & String.Empty).Length > 0 And Val(ro("hsn") & String.Empty) > 1 Then
                            For Each roHsn As DataRow In hsnDt.Select("nid=" & ro("hsn") & String.Empty)
                                lblPurType.Text = roHsn("code")
                            Next
                        Else
                            lblPurType.Text = String.Empty
                        End If
                    Else
                        ' Outside GST mode the captions revert, and lblPurType shows the purchase
                        ' tax code built the same way as the sale one.
                        Label15.Text = "Sales Tax  :"
                        Label7.Text = "Pur. Tax  :"
                        lblSaleType.Text = IIf(ro("taxl") = "Taxable", "T", IIf(ro("taxl") = "Taxpaid", "P", "E")) & "  " & Format(ro("saltax"), "0." & StrDup(Setting.Deci, "0")) & "%  " & IIf(Trim(ro("salinex")) = "Inclusive S/R", "IS", IIf(Trim(ro("salinex")) = "Inclusive MRP", "IM", IIf(Trim(ro("salinex")) = "Exclusive S/R", "ES", "ES")))
                        lblPurType.Text = IIf(ro("taxc") = "Taxable", "T", IIf(ro("taxc") = "Taxpaid", "P", "E")) & "  " & Format(ro("purtax"), "0." & StrDup(Setting.Deci, "0")) & "%  " & IIf(Trim(ro("purinex")) = "Inclusive S/R", "IS", IIf(Trim(ro("purinex")) = "Inclusive MRP", "IM", IIf(Trim(ro("purinex")) = "Exclusive S/R", "ES", "ES")))
                    End If
                    ' This test reads salinex in both tax modes. Only an exclusive rate gets tax
                    ' added: ratea 100 with igst 12 shows 112.00. Any other value shows ratea
                    ' unchanged.
                    If Trim(ro("salinex")) = "Exclusive S/R" Then
                        If Setting.GstApply = "Y" And (transactionGST = "yes" And meLoadAs = "transaction" Or meLoadAs <> "transaction") Then
                            lblSaleFtaxRate.Text = Format(ro("ratea") + (Val(ro("ratea")) * Val(ro("igst")) / 100), "0." & StrDup(Setting.Deci, "0"))
                        Else
                            lblSaleFtaxRate.Text = Format(ro("ratea") + (Val(ro("ratea")) * Val(ro("saltax")) / 100), "0." & StrDup(Setting.Deci, "0"))
                        End If
                    Else
                        lblSaleFtaxRate.Text = Format(ro("ratea"), "0." & StrDup(Setting.Deci, "0"))
                    End If
                    ' Purchase rate, cost and margin are shown only when uset_TabItemForm is "O".
                    If uset_TabItemForm = "O" Then
                        lblPRate.Text = Format(ro("prate"), "0." & StrDup(Setting.Deci, "0"))
                        lblPCost.Text = Format(ro("lprate"), "0." & StrDup(Setting.Deci, "0"))
                        Dim phyCol As String = "prate"
                        If Setting.SaleMarginOn = "C" Then phyCol = "lprate"
                        ' Margin is computed over prate, or over lprate when SaleMarginOn is "C".
                        ' Example: ratea 120 on a base of 100 gives 20.00%. A zero base skips the
                        ' division and leaves the label blank.
                        If Val(ro(phyCol)) <> 0 Then lblSaleMargin.Text = Format(((Val(ro("ratea")) - Val(ro(phyCol))) / Val(ro(phyCol))) * 100, "0." & StrDup(Setting.Deci, "0")) & "%"
                    End If
                    ' For an exclusive purchase, PurFullTaxRate "C" switches the base to lprate.
                    ' Example: 50 with 5% purchase tax shows 52.50. Non-exclusive items always
                    ' show prate.
                    If Trim(ro("purinex")) = "Exclusive S/R" Then
                        Dim phyCol As String = "prate"
                        If Setting.PurFullTaxRate = "C" Then phyCol = "lprate"
                        If Setting.GstApply = "Y" And (transactionGST = "yes" And meLoadAs = "transaction" Or meLoadAs <> "transaction") Then
                            lblPurFtaxRate.Text = Format(ro(phyCol) + (Val(ro(phyCol)) * Val(ro("igst")) / 100), "0." & StrDup(Setting.Deci, "0"))
                        Else
                            lblPurFtaxRate.Text = Format(ro(phyCol) + (Val(ro(phyCol)) * Val(ro("purtax")) / 100), "0." & StrDup(Setting.Deci, "0"))
                        End If
                    Else
                        lblPurFtaxRate.Text = Format(ro("prate"), "0." & StrDup(Setting.Deci, "0"))
                    End If
                    ' Shows the scheme as deal plus free quantity, e.g. "10 + 1".
                    lblFreeSchm.Text = ro("deal") & " + " & ro("free")
                    lblConv.Text = ro("pack")
                    ' Each statutory flag shows in red when the stored text is exactly "Yes" and
                    ' in blue otherwise.
                    If Setting.Narco = "Y" Then
                        lblNarco.Text = ro("narco") & String.Empty
                        If lblNarco.Text = "Yes" Then lblNarco.ForeColor = Color.Red Else lblNarco.ForeColor = Color.Blue
                    End If
                    If Setting.ScheduleH = "Y" Then
                        lblSchh.Text = ro("schh") & String.Empty
                        If lblSchh.Text = "Yes" Then lblSchh.ForeColor = Color.Red Else lblSchh.ForeColor = Color.Blue
                    End If
                    If Setting.ScheduleH1 = "Y" Then
                        lblSchh1.Text = ro("schh1") & String.Empty
                        If lblSchh1.Text = "Yes" Then lblSchh1.ForeColor = Color.Red Else lblSchh1.ForeColor = Color.Blue
                    End If
                    If Setting.Barcode <> "N" Then
                        If Not IsDBNull(ro("barcode")) Then
                            lblBarcode.Text = Trim(ro("barcode"))
                        Else
                            lblBarcode.Text = ""
                        End If
                        ' The second barcode is appended after a comma only when the first is
                        ' non-empty, so a lone second barcode has no leading comma.
                        If Not IsDBNull(ro("barcode2")) AndAlso Trim(ro("barcode2")).Length > 0 Then
                            lblBarcode.Text += (IIf(lblBarcode.Text.Trim.Length > 0, ",", "") & Trim(ro("barcode2")))
                        End If
                    End If
                    ' The placeholder is set only when no picture is showing yet; the worker
                    ' started below supplies the item's own image.
                    If Image1.Image Is Nothing Then Image1.Image = My.Resources.nophotoicon

                    ' Each selection change creates a new worker that receives this item's local
                    ' and server image paths as its argument.
                    Dim myProduct As Images = New Images
                    myProduct.myImageLocal = Trim(ro("Images") & String.Empty)
                    myProduct.myImageServer = Trim(ro("imgServer") & String.Empty)
                    Dim bgImage As BackgroundWorker = New BackgroundWorker
                    AddHandler bgImage.DoWork, AddressOf BgImage_DoWork
                    bgImage.RunWorkerAsync(myProduct)

                    lblGroupName.Text = ""
                    itemGroupName = ""
                    ' Only the first GROUP match is used. itemGroupName keeps the name as a class
                    ' field alongside the label.
                    For Each RoParent As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & ro("gcode") & "' ")
                        lblGroupName.Text = RoParent("parnam")
                        itemGroupName = RoParent("parnam")
                        Exit For
                    Next
                    ' Balances are re-read unless the data comes from the server and
                    ' ServerItemBalance is not "Y".
                    If DataFrom = "server" And Setting.ServerItemBalance = "Y" Or DataFrom <> "server" Then
                        Dim ItemBalanceCol As String = String.Empty
                        ' The store column is "STQ_" plus the store code, or plain "balance" when
                        ' no store is set.
                        If myStore <> String.Empty Then ItemBalanceCol = "STQ_" & myStore Else ItemBalanceCol = "balance"
                        Dim qryB As String = String.Empty
                        ' The per-store column is queried only when the configured store is not
                        ' "01"; otherwise the plain balance column is read.
                        If myStore <> "" And Setting.Store <> "01" Then
                            qryB = qryB & "select (" & ItemBalanceCol & "+b_d-o_d) AS balance1,pack," & ItemBalanceCol &
                                " AS balance,b_d,o_d from items where code=?"
                        Else
                            qryB = qryB & "select (balance+b_d-o_d) AS balance1,pack,balance,b_d,o_d from items where code=?"
                        End If
                        Dim conB As New System.Data.OleDb.OleDbConnection
                        conB.ConnectionString = connectionString
                        ' The connection is opened per selection. The Finally closes it even when
                        ' Fill throws, and the outer Catch then swallows the error.
                        conB.Open()
                        Dim daB As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(qryB, conB)
                        ' OleDb parameters are positional, so this value binds to the single "?"
                        ' whatever its name.
                        daB.SelectCommand.Parameters.AddWithValue("?", ro("code"))
                        Dim dsB As DataSet = New DataSet
                        Try
                            daB.Fill(dsB, "item")
                        Finally
                            conB.Close()
                        End Try
                        ' The fresh figures are written into the cached itemDt row, so later
                        ' readers of that row see current stock, b_d and o_d.
                        If dsB.Tables("item").Rows.Count > 0 Then
                            Dim rob As DataRow = dsB.Tables("item").Rows(0)
                            ro(ItemBalanceCol) = rob("balance")
                            ro("balance") = rob("balance")
                            ro("b_d") = rob("b_d")
                            ro("o_d") = rob("o_d")
                        End If
                    End If
                    If Setting.Salt = "Y" Then
                        lblSaltName.Text = ""
                        ' For salt and category, the last matching support row wins; with no match
                        ' the label stays blank.
                        For Each rop As DataRow In dtSupportAll.Select("sgcode='SALT' and code='" & ro("gcode3") & "' ")
                            lblSaltName.Text = rop("parnam") & String.Empty
                        Next
                    End If
                    If Setting.AskCategary = "Y" Then
                        lblCategary.Text = ""
                        For Each rocat As DataRow In dtSupportAll.Select("sgcode='CATEG' and code='" & ro("gcode2") & "' ")
                            lblCategary.Text = rocat("parnam") & String.Empty
                        Next
                    End If
                Next
            ElseIf DGV.CurrentRow IsNot Nothing AndAlso (DataFrom = "server" And Setting.ServerItemBalance = "Y" Or DataFrom <> "server") Then
                For Each ro As DataRow In itemDt.Select("code=" & DGV("code", DGV.CurrentRow.Index).Value, "")
                    Dim qryB As String = String.Empty
                    qryB = qryB & "select (" & storeQ &
                        "+b_d-o_d) AS balance1,pack," & storeQ &
                        " AS balance,b_d,o_d from items where code=?"
                    Dim conB As New System.Data.OleDb.OleDbConnection
                    conB.ConnectionString = connectionString
                    conB.Open()
                    Dim daB As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(qryB, conB)
                    daB.SelectCommand.Parameters.AddWithValue("?", ro("code"))
                    Dim dsB As DataSet = New DataSet
                    Try
                        daB.Fill(dsB, "item")
                    Finally
                        conB.Close()
                    End Try
                    If dsB.Tables("item").Rows.Count > 0 Then
                        Dim rob As DataRow = dsB.Tables("item").Rows(0)
                        ro(storeQ) = rob("balance")
                        ro("b_d") = rob("b_d")
                        ro("o_d") = rob("o_d")
                    End If
                    Dim myProduct As Images = New Images
                    myProduct.myImageLocal = Trim(ro("Images") & String.Empty)
                    myProduct.myImageServer = Trim(ro("imgServer") & String.Empty)
                    Dim bgImage As BackgroundWorker = New BackgroundWorker
                    AddHandler bgImage.DoWork, AddressOf BgImage_DoWork
                    bgImage.RunWorkerAsync(myProduct)
                Next
            End If
        Catch ex As Exception
        End Try
        ' Runs after the Try, so the grid and panels repaint even when an exception was swallowed.
        DGV.Refresh() : panelDetail1.Refresh() : panelDetail2.Refresh() : panelDetail3.Refresh()
    End Sub
End Class

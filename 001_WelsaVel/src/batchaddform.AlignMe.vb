' Lays out and pre-fills the batch-creation form before it is shown. alignMe picks a colour scheme
' from the number of open MDI child windows, then sizes and stacks the panels depending on whether
' the form is opened for stock opening and whether the entry is new, and paints every text box
' with that scheme. For a new entry it opens one OleDb connection, proposes the next barcode (and
' a second barcode when enabled) from the highest value stored in probat, and closes the
' connection before filling item, tax, date and rate fields. When meLoadFrom is "transactionform",
' many values are copied from newTranForm(TFindex), so that form and index must already be set.
' The shared setting object and the global strings comptype and DataFrom decide each branch.
Imports System.Data.OleDb
Partial Class batchaddform
    Inherits Form

    ''' <summary>
    ''' Reads meLoadFor, meLoadAs, meLoadFrom, myItemName and MyItem, so callers must set these
    ''' before calling it; it only sets up the form and writes nothing to the database.
    ''' </summary>
    Public Sub alignMe()

        ' Counts only the forms that are currently MDI children, for example 0 with no child open
        ' or 3 with three open, and uses that number to pick the colour scheme.
        Dim count As Integer = (From openForm As Form In Application.OpenForms.Cast(Of Form)()
                               Where openForm.IsMdiChild()).Count()

        ' A count of 0 to 6 maps to Window1 to Window7 (3 open children gives Window4). A count of
        ' 7 or more matches no case, so no scheme is loaded and the shared Color values keep
        ' whatever they held before.
        Select Case count
            Case 0
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            Case 1
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            Case 2
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            Case 3
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            Case 4
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            Case 5
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            Case 6
                Load_Color_From_ColorMenu(ColorMenu.Window7)

        End Select
        ' Copies the shared colours into this form's own fields, which all the painting below
        ' uses. It must follow the Select so the copied values come from the scheme just loaded.
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV


        Me.Width = 875
        ' Stock-opening mode unlocks the batch, power and size boxes and keeps panelStock visible.
        ' The height is 511, or 474 when the best-before row is hidden.
        If meLoadFor = "StockOpening" Then
            txtBatch.ReadOnly = False
            txtSph.ReadOnly = False
            txtCyl.ReadOnly = False
            txtAxis.ReadOnly = False
            txtAdd.ReadOnly = False
            txtWidth.ReadOnly = False
            txtHeight.ReadOnly = False
            Me.Height = 511
            ' Hiding the best-before label and boxes removes 37 pixels from the form (511 to 474).
            ' panelTop is fixed at 230 so the panels stacked below move up with it.
            If setting.BestBeforeDayMonthItemWise = "N" Then
                Label37.Visible = False
                TxtBestBeforeType.Visible = False
                TxtBestBefore.Visible = False
                Me.Height = 474
                panelTop.Height = 230
            End If
            ' The panels are chained top to bottom, each starting one pixel above the previous
            ' panel's bottom so their borders overlap. With a 30-pixel title and a 230-pixel
            ' panelTop, panelMid.Top is 30 + 230 - 1 = 259. A new entry puts panelStock last; any
            ' other entry puts it first.
            If meLoadAs = "new" Then
                panelTop.Top = lblTitle.Height
                panelMid.Top = panelTop.Top + panelTop.Height - 1
                panelBott.Top = panelMid.Top + panelMid.Height - 1
                panelStock.Top = panelBott.Top + panelBott.Height - 1
            Else
                panelStock.Top = lblTitle.Height
                panelTop.Top = panelStock.Top + panelStock.Height - 1
                panelMid.Top = panelTop.Top + panelTop.Height - 1
                panelBott.Top = panelMid.Top + panelMid.Height - 1

            End If
        Else
            ' Every mode other than stock opening hides panelStock and stacks only the other three
            ' panels. Its heights are again 37 apart: 461, or 424 without the best-before row.
            Me.Height = 461
            panelStock.Visible = False
            If setting.BestBeforeDayMonthItemWise = "N" Then
                Label37.Visible = False
                TxtBestBeforeType.Visible = False
                TxtBestBefore.Visible = False
                Me.Height = 424
                panelTop.Height = 230
            End If
            panelTop.Top = lblTitle.Height
            panelMid.Top = panelTop.Top + panelTop.Height - 1
            panelBott.Top = panelMid.Top + panelMid.Height - 1
        End If

        ' Centres the form in the area given by mainwidth and mainheight2. With a width of 875 and
        ' a mainwidth of 1275, Left becomes 200. The Double quotient is rounded when it is
        ' assigned to the integer position.
        Me.Left = ((mainwidth - Me.Width) / 2)
        Me.Top = ((mainheight2 - Me.Height) / 2)
        Me.BackColor = colorMybaseBack
        ' Stretches panelBott to the form's bottom edge. This uses the panelBott.Top and Me.Height
        ' settled just above, so it must stay after the stacking.
        panelBott.Height = Me.Height - panelBott.Top
        ' Shoe-distributor mode calls the batch a size. Otherwise the configurable BatchHeading
        ' word is used in the title.
        If setting.ShoeDistributorsWorking = "Y" Then
            Me.lblTitle.Text = "CREATE SIZE for " + myItemName
        Else
            Me.lblTitle.Text = "CREATE " + setting.BatchHeading + " for " + myItemName
        End If
        Me.lblTitle.Left = 0
        Me.lblTitle.Width = Me.Width

        ' panelMid is hidden in every mode after the layout has been worked out.
        panelMid.Visible = False
        ' Every text box gets the same back and text colours. A text box added to the form later
        ' needs its own pair of lines here to match the scheme.
        txtStock.BackColor = colorMybaseBack
        txtStock.ForeColor = colorMybaseTextFore
        txtContinue.BackColor = colorMybaseBack
        txtContinue.ForeColor = colorMybaseTextFore
        txtSmsCode.BackColor = colorMybaseBack
        txtSmsCode.ForeColor = colorMybaseTextFore
        txtBarcode.BackColor = colorMybaseBack
        txtBarcode.ForeColor = colorMybaseTextFore
        TxtBarcodeCompany.BackColor = colorMybaseBack
        TxtBarcodeCompany.ForeColor = colorMybaseTextFore
        txtSph.BackColor = colorMybaseBack
        txtSph.ForeColor = colorMybaseTextFore
        txtCyl.BackColor = colorMybaseBack
        txtCyl.ForeColor = colorMybaseTextFore
        txtAxis.BackColor = colorMybaseBack
        txtAxis.ForeColor = colorMybaseTextFore
        txtAdd.BackColor = colorMybaseBack
        txtAdd.ForeColor = colorMybaseTextFore
        txtBatch.BackColor = colorMybaseBack
        txtBatch.ForeColor = colorMybaseTextFore
        txtWidth.BackColor = colorMybaseBack
        txtWidth.ForeColor = colorMybaseTextFore
        txtHeight.BackColor = colorMybaseBack
        txtHeight.ForeColor = colorMybaseTextFore
        txtPacking.BackColor = colorMybaseBack
        txtPacking.ForeColor = colorMybaseTextFore
        txtUnit.BackColor = colorMybaseBack
        txtUnit.ForeColor = colorMybaseTextFore
        txtUnit2.BackColor = colorMybaseBack
        txtUnit2.ForeColor = colorMybaseTextFore
        txtConv.BackColor = colorMybaseBack
        txtConv.ForeColor = colorMybaseTextFore
        txtMin.BackColor = colorMybaseBack
        txtMin.ForeColor = colorMybaseTextFore
        txtMax.BackColor = colorMybaseBack
        txtMax.ForeColor = colorMybaseTextFore
        txtRack.BackColor = colorMybaseBack
        txtRack.ForeColor = colorMybaseTextFore
        TxtBestBeforeType.BackColor = colorMybaseBack
        TxtBestBeforeType.ForeColor = colorMybaseTextFore
        TxtBestBefore.BackColor = colorMybaseBack
        TxtBestBefore.ForeColor = colorMybaseTextFore
        txtExp.BackColor = colorMybaseBack
        txtExp.ForeColor = colorMybaseTextFore
        txtMfd.BackColor = colorMybaseBack
        txtMfd.ForeColor = colorMybaseTextFore
        txtDecimal.BackColor = colorMybaseBack
        txtDecimal.ForeColor = colorMybaseTextFore
        txtSalType.BackColor = colorMybaseBack
        txtSalType.ForeColor = colorMybaseTextFore
        txtSalTax.BackColor = colorMybaseBack
        txtSalTax.ForeColor = colorMybaseTextFore
        txtSalInEx.BackColor = colorMybaseBack
        txtSalInEx.ForeColor = colorMybaseTextFore
        txtPurType.BackColor = colorMybaseBack
        txtPurType.ForeColor = colorMybaseTextFore
        txtPurTax.BackColor = colorMybaseBack
        txtPurTax.ForeColor = colorMybaseTextFore
        txtPurInEx.BackColor = colorMybaseBack
        txtPurInEx.ForeColor = colorMybaseTextFore
        txtMrp.BackColor = colorMybaseBack
        txtMrp.ForeColor = colorMybaseTextFore
        txtPRate.BackColor = colorMybaseBack
        txtPRate.ForeColor = colorMybaseTextFore
        txtLpRate.BackColor = colorMybaseBack
        txtLpRate.ForeColor = colorMybaseTextFore
        txtRateA.BackColor = colorMybaseBack
        txtRateA.ForeColor = colorMybaseTextFore
        txtRateB.BackColor = colorMybaseBack
        txtRateB.ForeColor = colorMybaseTextFore
        txtRateC.BackColor = colorMybaseBack
        txtRateC.ForeColor = colorMybaseTextFore
        txtRateD.BackColor = colorMybaseBack
        txtRateD.ForeColor = colorMybaseTextFore
        txtRateE.BackColor = colorMybaseBack
        txtRateE.ForeColor = colorMybaseTextFore
        txtRateF.BackColor = colorMybaseBack
        txtRateF.ForeColor = colorMybaseTextFore
        txtRateG.BackColor = colorMybaseBack
        txtRateG.ForeColor = colorMybaseTextFore
        txtRateH.BackColor = colorMybaseBack
        txtRateH.ForeColor = colorMybaseTextFore
        txtRateI.BackColor = colorMybaseBack
        txtRateI.ForeColor = colorMybaseTextFore

        ' One connection serves all the barcode queries below. It is closed once the barcode
        ' lookup is done for a new entry, or at once for any other entry.
        Dim tcon As New OleDbConnection
        tcon.ConnectionString = connectionString
        tcon.Open()


        ' When a second barcode is in use, txtBarcode moves to the top and TxtBarcodeCompany is
        ' placed 5 pixels below it with the same left edge, width and bold font. A new entry
        ' repeats this placement after filling the second barcode.
        If setting.Barcode = "B" AndAlso setting.BarcodeSecond = "Y" Then

            Me.txtBarcode.Top = 5
            Me.txtBarcode.Font = New Font("Arial", 9, FontStyle.Bold)
            Me.TxtBarcodeCompany.Left = txtBarcode.Left
            Me.TxtBarcodeCompany.Width = txtBarcode.Width
            Me.TxtBarcodeCompany.Font = New Font("Arial", 9, FontStyle.Bold)
            Me.TxtBarcodeCompany.Top = Me.txtBarcode.Top + txtBarcode.Height + 5
            Me.TxtBarcodeCompany.Visible = True

        End If

        ' A new entry starts with "Yes" in the continue box and an empty SMS code.
        If meLoadAs = "new" Then
            txtContinue.Text = "Yes"
            txtSmsCode.Text = ""
            ' A barcode is proposed only in barcode mode "B" when the copy-barcode question is
            ' off. In every other case the box is left blank for the user to fill in.
            If setting.Barcode = "B" And setting.AskExtraItemDetailCopyBarcode = "N" Then

                Dim sql As String = String.Empty
                Try


                    ' Numeric mode takes the highest existing barcode plus one, so a top value of
                    ' 1049 gives 1050. The server query casts to FLOAT. The other query uses
                    ' val(), a function of the Access/Jet SQL dialect, so that "100" sorts above
                    ' "99".
                    If setting.BarcodeAtuoGenerate = "N" Then

                        Try

                            If DataFrom = "server" Then
                                sql = "select top 1 barcode from probat order by CAST(barcode AS FLOAT) desc"
                            Else
                                sql = "select top 1 barcode from probat order by val(barcode) desc"
                            End If

                            Dim da As New OleDbDataAdapter(sql, tcon)
                            Dim ds As New DataSet
                            da.Fill(ds, "barcode")
                            If ds.Tables("barcode").Rows.Count > 0 Then
                                ' Val reads only the leading number of the stored text, so "123AB"
                                ' gives 123 and the proposal becomes 124. An empty table falls
                                ' back to BarcodeFrom plus one, for example 1000 gives 1001. A
                                ' failed query leaves the box empty.
                                txtBarcode.Text = Val(ds.Tables("barcode").Rows(0)("barcode").ToString) + 1
                            Else
                                txtBarcode.Text = Val(setting.BarcodeFrom) + 1
                            End If
                        Catch ex As Exception
                            txtBarcode.Text = String.Empty
                        End Try

                    ElseIf setting.BarcodeAtuoGenerate = "A" Then


                        ' Alphanumeric mode orders barcodes as plain text, and both DataFrom
                        ' branches run the same query. As text, "99" sorts above "100", so the top
                        ' row is the greatest string rather than the greatest number.
                        ' Get_NextAlfaNumericValue then derives the proposal from that row.
                        Try
                            If DataFrom = "server" Then
                                sql = "select top 1 barcode from probat order by barcode desc"
                            Else
                                sql = "select top 1 barcode from probat order by barcode desc"
                            End If

                            Dim da As New OleDbDataAdapter(sql, tcon)
                            Dim ds As New DataSet
                            da.Fill(ds, "barcode")
                            If ds.Tables("barcode").Rows.Count > 0 Then

                                txtBarcode.Text = Get_NextAlfaNumericValue(ds.Tables("barcode").Rows(0)("barcode").ToString)
                            Else
                                txtBarcode.Text = Val(setting.BarcodeFrom) + 1
                            End If
                        Catch ex As Exception
                            txtBarcode.Text = String.Empty
                        End Try


                    End If

                Catch ex As Exception
                    ' Reached only when something outside the two inner Try blocks fails. Each
                    ' inner Try has its own handler that empties the box instead.
                    txtBarcode.Text = Val(setting.BarcodeFrom) + 1
                End Try

            Else
                txtBarcode.Text = ""
            End If


            ' The second barcode comes from the barcode2 column, and empty values are filtered
            ' out. On the server, isnumeric also filters out non-numeric text so the cast to float
            ' cannot fail. The local query relies on val(), which turns non-numeric text into 0.
            If setting.Barcode = "B" AndAlso setting.BarcodeSecond = "Y" Then


                Dim Barcode2 As String = String.Empty
                Dim sql As String = String.Empty

                If setting.BarcodeAtuoGenerate = "N" Then

                    Try

                        If DataFrom = "server" Then
                            sql = "select top 1 barcode2 from probat where barcode2<>'' and isnumeric(barcode2)=1 ORDER BY cast(barcode2 as float) desc"
                        Else
                            sql = "select top 1 barcode2 from probat where barcode2<>'' ORDER BY val(barcode2) DESC"

                        End If

                        Dim da As New OleDbDataAdapter(sql, tcon)
                        Dim ds As New DataSet

                        da.Fill(ds, "items")
                        If ds.Tables("items").Rows.Count > 0 Then
                            Barcode2 = Val(ds.Tables("items").Rows(0)("barcode2").ToString) + 1
                        Else
                            ' CDbl, unlike Val, throws on non-numeric or empty BarcodeFrom text.
                            ' That drops into the Catch and leaves Barcode2 empty, where the first
                            ' barcode would still get 1.
                            Barcode2 = CDbl(setting.BarcodeFrom) + 1
                        End If
                    Catch ex As Exception
                        Barcode2 = String.Empty
                    End Try

                ElseIf setting.BarcodeAtuoGenerate = "A" Then

                    Try


                        If DataFrom = "server" Then
                            sql = "select top 1 barcode2 from probat where barcode2<>'' ORDER BY barcode2 desc"
                        Else
                            sql = "select top 1 barcode2 from probat where barcode2<>'' ORDER BY barcode2 DESC"

                        End If

                        Dim da As New OleDbDataAdapter(sql, tcon)
                        Dim ds As New DataSet

                        da.Fill(ds, "items")
                        If ds.Tables("items").Rows.Count > 0 Then
                            Barcode2 = Get_NextAlfaNumericValue(ds.Tables("items").Rows(0)("barcode2").ToString)
                        Else
                            Barcode2 = CDbl(setting.BarcodeFrom) + 1
                        End If
                    Catch ex As Exception
                        Barcode2 = String.Empty
                    End Try

                End If

                ' Barcode2 is declared as a String, so the numeric results above were already
                ' turned into text when they were assigned.
                TxtBarcodeCompany.Text = Barcode2.ToString


                Me.txtBarcode.Top = 5
                Me.txtBarcode.Font = New Font("Arial", 9, FontStyle.Bold)
                Me.TxtBarcodeCompany.Left = txtBarcode.Left
                Me.TxtBarcodeCompany.Width = txtBarcode.Width
                Me.TxtBarcodeCompany.Font = New Font("Arial", 9, FontStyle.Bold)
                Me.TxtBarcodeCompany.Top = Me.txtBarcode.Top + txtBarcode.Height + 5
                Me.TxtBarcodeCompany.Visible = True
            End If

            ' The connection is closed here, before the fields that need no database are filled.
            tcon.Close()


            ' Optical mode needs "OPTICALS" somewhere in comptype (a substring match through
            ' InStr) and OpticalPower set to "Y". The batch box is hidden and the power labels
            ' take the configured headings. Width and height are set to "0" so later numeric reads
            ' see zero.
            If InStr(comptype, "OPTICALS") > 0 And setting.OpticalPower = "Y" Then
                txtBatch.Visible = False
                lblBatch.Text = setting.HeadSph
                lblCyl.Text = setting.HeadCyl
                lblAxis.Text = setting.HeadAxis
                lblAdd.Text = setting.HeadAddd
                txtBatch.Text = ""
                txtSph.Text = ""
                txtCyl.Text = ""
                txtAxis.Text = ""
                txtAdd.Text = ""
                ' Copies the lens power already typed on the transaction line, so the user does
                ' not have to enter it again.
                If meLoadFrom = "transactionform" Then
                    txtSph.Text = newTranForm(TFindex).txtSph.Text
                    txtCyl.Text = newTranForm(TFindex).txtCyl.Text
                    txtAxis.Text = newTranForm(TFindex).txtAxis.Text
                    txtAdd.Text = newTranForm(TFindex).txtAdd.Text
                End If
                txtWidth.Visible = False
                txtHeight.Visible = False
                txtWidth.Text = "0"
                txtHeight.Text = "0"
                ' Only when opened from Batchform are the power fields unlocked. Cylinder and axis
                ' stay locked unless ShoeDistributorsWorking is exactly "N".
                If meLoadFrom = My.Forms.Batchform.Name Then
                    txtSph.ReadOnly = False
                    If setting.ShoeDistributorsWorking = "N" Then
                        txtCyl.ReadOnly = False
                        txtAxis.ReadOnly = False
                    End If
                    txtAdd.ReadOnly = False
                End If
            ElseIf comptype = "TIMBER MERCHANT" Then
                ' Timber mode reuses the batch label as "Width" and the cylinder label as
                ' "Height", and shows the two size boxes in place of the batch box.
                txtBatch.Visible = False
                lblBatch.Text = "Width"
                txtWidth.Visible = True
                txtHeight.Visible = True
                lblCyl.Visible = True
                lblCyl.Text = "Height"
                txtWidth.Text = ""
                txtHeight.Text = ""
                If meLoadFrom = "transactionform" Then
                    txtWidth.Text = newTranForm(TFindex).txtWidth.Text
                    txtHeight.Text = newTranForm(TFindex).txtHeight.Text
                End If
                If meLoadFrom = My.Forms.Batchform.Name Then
                    txtWidth.ReadOnly = False
                    txtHeight.ReadOnly = False
                End If
            Else
                ' In the default mode the batch text is the key. Every optical field and label is
                ' hidden and emptied, and width and height are set to "0".
                txtWidth.Visible = False
                txtHeight.Visible = False
                txtWidth.Text = "0"
                txtHeight.Text = "0"
                txtBatch.Text = ""
                If meLoadFrom = "transactionform" Then
                    txtBatch.Text = newTranForm(TFindex).txtItemBatch.Text
                End If
                If meLoadFrom = My.Forms.Batchform.Name Then
                    txtBatch.ReadOnly = False
                End If
                txtSph.Visible = False
                txtSph.Text = ""
                lblCyl.Visible = False
                txtCyl.Visible = False
                txtCyl.Text = ""
                lblAxis.Visible = False
                txtAxis.Visible = False
                txtAxis.Text = ""
                lblAdd.Visible = False
                txtAdd.Visible = False
                txtAdd.Text = ""
                Label34.Visible = False
                Label35.Visible = False
                Label36.Visible = False

            End If
            ' Packing, units, pack conversion and stock limits default to the item master values
            ' held in MyItem.
            txtPacking.Text = MyItem.Packing
            txtUnit.Text = MyItem.Unit
            txtUnit2.Text = MyItem.Unit2
            txtConv.Text = MyItem.Pack
            txtMin.Text = MyItem.Minimum
            txtMax.Text = MyItem.Maximum
            ' A manufacturing month from the transaction is used as it is when MfdInDateFormat is
            ' "Y" and the text already parses as a date. Otherwise "01-" is put in front so
            ' month-year text becomes the first day of that month. If neither parses, the box is
            ' left empty.
            If setting.AskMfd = "Y" Then
                If meLoadAs = "new" And meLoadFrom = "transactionform" Then
                    If setting.MfdInDateFormat = "Y" AndAlso IsDate(newTranForm(TFindex).txtItemMfgMonth.Text) Then
                        txtMfd.Text = newTranForm(TFindex).txtItemMfgMonth.Text
                    ElseIf IsDate("01-" & newTranForm(TFindex).txtItemMfgMonth.Text) Then
                        txtMfd.Text = "01-" & newTranForm(TFindex).txtItemMfgMonth.Text
                    Else
                        txtMfd.Text = String.Empty
                    End If
                Else
                    txtMfd.Text = String.Empty
                End If
                txtMfd.BackColor = colorMybaseBack
                txtMfd.ForeColor = colorMybaseTextFore
            Else
                txtMfd.Visible = False
                Label7.Visible = False
            End If
            ' When only expiry is asked, expiry takes over Label7 and moves to the column of
            ' txtMin, and its own label is hidden, so the row has no gap.
            If setting.AskExp = "Y" Then
                If setting.AskMfd = "N" Then
                    Label7.Visible = True
                    Label7.Text = "Exp.Date:"
                    txtExp.Left = txtMin.Left
                    Label9.Visible = False
                End If
                If meLoadAs = "new" And meLoadFrom = "transactionform" Then
                    If setting.ExpiryInDateFormat = "Y" AndAlso IsDate(newTranForm(TFindex).txtItemExpMonth.Text) Then
                        txtExp.Text = newTranForm(TFindex).txtItemExpMonth.Text
                    ElseIf IsDate("01-" & newTranForm(TFindex).txtItemExpMonth.Text) Then
                        ' Unlike the manufacturing date, expiry is re-formatted as dd-MM-yyyy.
                        ' IsDate and Convert.ToDateTime both parse with the current culture, so
                        ' the check above protects this conversion.
                        txtExp.Text = Format(Convert.ToDateTime("01-" & newTranForm(TFindex).txtItemExpMonth.Text), "dd-MM-yyyy")
                    Else
                        txtExp.Text = String.Empty
                    End If
                Else
                    txtExp.Text = String.Empty
                End If
            Else
                txtExp.Visible = False
                Label9.Visible = False
            End If
            ' Sale and purchase share the item's single GST type, and both tax percentages are
            ' shown with two decimals. Decimal quantity defaults to "No".
            txtDecimal.Text = "No"
            txtSalType.Text = MyItem.Taxes.Gsttype
            txtSalTax.Text = Format(MyItem.Taxes.Saltax, "0.00")
            txtSalInEx.Text = MyItem.Taxes.Salinex
            txtPurType.Text = MyItem.Taxes.Gsttype
            txtPurTax.Text = Format(MyItem.Taxes.Purtax, "0.00")
            txtPurInEx.Text = MyItem.Taxes.Purinex
            ' Rates are pre-filled only when the form is not for stock opening and is opened from
            ' a transaction. In every other case the rate boxes keep their previous contents.
            If meLoadFor <> "StockOpening" Then
                If meLoadFrom = "transactionform" Then
                    ' Called before any rate is read from the transaction form.
                    Call GetItemAndGroupDetail()


                    Dim myMrp As Double = 0
                    ' When Withitemintransaction is "M", the transaction's batch box holds the
                    ' MRP, so the MRP is read from there. The mask is "0." followed by Deci zeros,
                    ' so with Deci 2 the value 12.5 shows as "12.50". myMrp keeps the unformatted
                    ' number for the markdown mode below.
                    If setting.Withitemintransaction = "M" Then
                        txtMrp.Text = Format(Val(newTranForm(TFindex).txtItemBatch.Text), "0." + New String("0", setting.Deci))
                        myMrp = Val(newTranForm(TFindex).txtItemBatch.Text)
                    Else
                        txtMrp.Text = Format(Val(newTranForm(TFindex).txtItemDetailMrp.Text), "0." + New String("0", setting.Deci))
                        myMrp = Val(newTranForm(TFindex).txtItemDetailMrp.Text)
                    End If

                    ' The best-before unit comes from the item's own "D" or "M" code, and
                    ' otherwise from the global default. Any other global value leaves the unit
                    ' text unchanged. The loaded pair is also copied into MyOldBestBeforeType and
                    ' MyOldBestBefore.
                    If setting.BestBeforeDayMonthItemWise = "Y" Then
                        If newTranForm(TFindex).myItemBestBeforeType = "D" Then
                            TxtBestBeforeType.Text = "DAYs"
                        ElseIf newTranForm(TFindex).myItemBestBeforeType = "M" Then
                            TxtBestBeforeType.Text = "MONTHs"
                        Else

                            If setting.BestBeforeDayMonth = "D" Then
                                TxtBestBeforeType.Text = "DAYs"
                            ElseIf setting.BestBeforeDayMonth = "M" Then
                                TxtBestBeforeType.Text = "MONTHs"
                            End If

                        End If

                        ' Adding String.Empty turns a Nothing value into "", so Val returns 0
                        ' instead of failing.
                        TxtBestBefore.Text = Val(newTranForm(TFindex).myItemBestBefore & String.Empty)
                        MyOldBestBeforeType = TxtBestBeforeType.Text
                        MyOldBestBefore = TxtBestBefore.Text
                    End If


                    ' For document types P, C and D, the transaction rate is taken as the purchase
                    ' rate and rate A comes from the item. For any other type, the transaction
                    ' rate is taken as sale rate A and the purchase rate comes from the item.
                    ' LpRate is always "0.00", whatever Deci is.
                    If mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                        txtPRate.Text = Format(Val(newTranForm(TFindex).txtItemRate.Text), "0." + New String("0", setting.Deci))

                        txtRateA.Text = Format(Val(newTranForm(TFindex).myItemRateA), "0." + New String("0", setting.Deci))
                        txtLpRate.Text = "0.00"

                    Else
                        txtRateA.Text = Format(Val(newTranForm(TFindex).txtItemRate.Text), "0." + New String("0", setting.Deci))
                        txtPRate.Text = Format(Val(newTranForm(TFindex).myItemPrate), "0." + New String("0", setting.Deci))
                        txtLpRate.Text = "0.00"
                    End If

                    If setting.ChangeSaleRateAtTheTimeOfPurchase = "N" Then
                    ElseIf setting.ChangeSaleRateAtTheTimeOfPurchase = "P" Then

                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceA > 0 Then
                            txtRateA.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceA / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateA.Text = Format(Val(newTranForm(TFindex).myItemRateA), "0." + New String("0", setting.Deci))
                        End If

                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceB > 0 Then
                            txtRateB.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceB / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateB.Text = Format(Val(newTranForm(TFindex).myItemRateB), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceC > 0 Then
                            txtRateC.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceC / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateC.Text = Format(Val(newTranForm(TFindex).myItemRateC), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceD > 0 Then
                            txtRateD.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceD / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateD.Text = Format(Val(newTranForm(TFindex).myItemRateD), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceE > 0 Then
                            txtRateE.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceE / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateE.Text = Format(Val(newTranForm(TFindex).myItemRateE), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceF > 0 Then
                            txtRateF.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceF / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateF.Text = Format(Val(newTranForm(TFindex).myItemRateF), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceG > 0 Then
                            txtRateG.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceG / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateG.Text = Format(Val(newTranForm(TFindex).myItemRateG), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceH > 0 Then
                            txtRateH.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceH / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateH.Text = Format(Val(newTranForm(TFindex).myItemRateH), "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceI > 0 Then
                            txtRateI.Text = Format(Val(newTranForm(TFindex).myItemPrate + (newTranForm(TFindex).myItemPrate * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceI / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateI.Text = Format(Val(newTranForm(TFindex).myItemRateI), "0." + New String("0", setting.Deci))
                        End If

                    ElseIf setting.ChangeSaleRateAtTheTimeOfPurchase = "M" Then

                        ' "M" marks each rate down from the MRP found above by its own positive
                        ' percentage: an MRP of 200 with 10 gives 180.00. A zero or negative
                        ' percentage keeps the item's stored rate, formatted directly without Val.
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceA > 0 Then
                            txtRateA.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceA / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateA.Text = Format(newTranForm(TFindex).myItemRateA, "0." + New String("0", setting.Deci))
                        End If

                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceB > 0 Then
                            txtRateB.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceB / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateB.Text = Format(newTranForm(TFindex).myItemRateB, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceC > 0 Then
                            txtRateC.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceC / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateC.Text = Format(newTranForm(TFindex).myItemRateC, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceD > 0 Then
                            txtRateD.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceD / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateD.Text = Format(newTranForm(TFindex).myItemRateD, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceE > 0 Then
                            txtRateE.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceE / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateE.Text = Format(newTranForm(TFindex).myItemRateE, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceF > 0 Then
                            txtRateF.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceF / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateF.Text = Format(newTranForm(TFindex).myItemRateF, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceG > 0 Then
                            txtRateG.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceG / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateG.Text = Format(newTranForm(TFindex).myItemRateG, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceH > 0 Then
                            txtRateH.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceH / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateH.Text = Format(newTranForm(TFindex).myItemRateH, "0." + New String("0", setting.Deci))
                        End If
                        If newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceI > 0 Then
                            txtRateI.Text = Format(Val(myMrp - (myMrp * newTranForm(TFindex).mySaleRateChangeOnPurchaseMrpBaseDifferenceI / 100)), "0." + New String("0", setting.Deci))
                        Else
                            txtRateI.Text = Format(newTranForm(TFindex).myItemRateI, "0." + New String("0", setting.Deci))
                        End If
                    End If
                End If
            End If
        Else
            ' An entry that is not new needs no barcode lookup, so the connection is closed
            ' straight away and none of the fields above is pre-filled.
            tcon.Close()
        End If

    End Sub

End Class

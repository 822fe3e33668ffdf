' Provides the transaction form's pop-up panels: a rate list for the current item, a party rate
' box, a converter from tax-inclusive to tax-exclusive rates, and a net-rate calculator for free
' quantity. rateDGV_Load fills the rate list with an item's rates, either from the probat table
' for an item code and batch or from the in-memory itemDt table. rateDGV_KeyDown then copies the
' chosen rate into txtItemRate. The two calculators also write their result into txtItemRate. When
' an item panel closes it hides panelShadow and itself, re-enables panelItemDetail and returns
' focus to txtItemRate. The party rate box instead moves on to the next header step in a fixed
' order.
Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the rate grid from scratch on each call, so any rows from an earlier item are
    ''' discarded. ic is the item code and bt the batch number, and bt is used only when rates come
    ''' from the batch table.
    ''' </summary>
    Private Sub rateDGV_Load(ic As Double, bt As String)
        ' A positive hike rate adds one extra row to the grid. Both the grid and its panel are
        ' made 30 pixels taller to make room for it.
        If MyPartyHikeRate > 0 Then
            rateDGV.Height = 360
            panelRateABC.Height = 410
        Else
            rateDGV.Height = 330
            panelRateABC.Height = 380
        End If

        rateDGV.Columns.Clear()
        rateDGV.Columns.Add("rateName", "")
        rateDGV.Columns("rateName").Visible = True
        rateDGV.Columns("rateName").Width = 120
        rateDGV.Columns("rateName").DisplayIndex = 0

        rateDGV.Columns.Add("rate", "")
        rateDGV.Columns("rate").Visible = True
        rateDGV.Columns("rate").Width = 130
        rateDGV.Columns("rate").DisplayIndex = 1
        rateDGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        rateDGV.Rows.Clear()
        ' Grid styling is applied after the columns exist and the rows are cleared, so it covers
        ' the freshly built columns.
        FormatDataGridView(DirectCast(rateDGV, DataGridView), StyleGrid.Bold, DirectCast(panelRateABC, Panel).BackColor, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' Alternate rows take the base background colour darkened by 10 on each of the red, green
        ' and blue channels.
        rateDGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        rateDGV.RowTemplate.Height = 27

        ' With RatesFrom set to "B", rates are read per batch from the database. Any other value
        ' takes them from the item row cached in itemDt.
        If Setting.RatesFrom = "B" Then

            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            ' The connection is opened only for this query and closed right after Fill, because
            ' the adapter has already copied the single matching row into rd.
            con.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,mrp,prate from probat where code=? and batchno=?"
            cmd.Parameters.AddWithValue("@ic", ic)
            cmd.Parameters.AddWithValue("@bt", bt)
            Dim r As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
            Dim rd As DataTable = New DataTable()
            r.Fill(rd)
            con.Close()
            ' If no batch row matches, the grid stays empty. Only the first returned row is
            ' displayed.
            If rd.Rows.Count > 0 Then
                If MyPartyHikeRate > 0 Then
                    rateDGV.Rows.Add()
                    rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "Hike %   :"
                    rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = MyPartyHikeRate
                End If

                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "A-Rate   :"
                ' These batch values are placed in the grid as returned, without formatting. Only
                ' the Old Rate row below is formatted to Setting.Deci places.
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("ratea")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "B-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("rateb")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "C-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("ratec")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "D-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("rated")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "E-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("ratee")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "F-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("ratef")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "G-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("rateg")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "H-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("rateh")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "I-Rate   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("ratei")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "M.R.P.   :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("mrp")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "Pur.Rate :"
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = rd.Rows(0)("prate")
                rateDGV.Rows.Add()
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "Old Rate :"
                ' The "0." & zeros pattern gives Setting.Deci decimal places. For example, Deci =
                ' 2 builds "0.00", so 12.5 shows as "12.50".
                rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = Format(MyItemSrate, "0." & New String("0"c, Setting.Deci))
            End If
        Else

            ' Looks up the item's cached row by code. If nothing matches, the loop body never runs
            ' and the grid is left empty.
            Dim a = itemDt.Select("code=" & ic)
            For Each roww In a

                ' Adds 12 rows in one call. Because the grid was cleared above, they are indices 0
                ' to 11, which the fixed-index assignments below rely on.
                rateDGV.Rows.Add(12)
                rateDGV.Rows(0).Cells("rateName").Value = "A-Rate   :"
                rateDGV.Rows(0).Cells("rate").Value = Format(roww("ratea"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(1).Cells("rateName").Value = "B-Rate   :"
                rateDGV.Rows(1).Cells("rate").Value = Format(roww("rateb"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(2).Cells("rateName").Value = "C-Rate   :"
                rateDGV.Rows(2).Cells("rate").Value = Format(roww("ratec"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(3).Cells("rateName").Value = "D-Rate   :"
                rateDGV.Rows(3).Cells("rate").Value = Format(roww("rated"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(4).Cells("rateName").Value = "E-Rate   :"
                rateDGV.Rows(4).Cells("rate").Value = Format(roww("ratee"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(5).Cells("rateName").Value = "F-Rate   :"
                rateDGV.Rows(5).Cells("rate").Value = Format(roww("ratef"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(6).Cells("rateName").Value = "G-Rate   :"
                rateDGV.Rows(6).Cells("rate").Value = Format(roww("rateg"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(7).Cells("rateName").Value = "H-Rate   :"
                rateDGV.Rows(7).Cells("rate").Value = Format(roww("rateh"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(8).Cells("rateName").Value = "I-Rate   :"
                rateDGV.Rows(8).Cells("rate").Value = Format(roww("ratei"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(9).Cells("rateName").Value = "M.R.P.   :"
                rateDGV.Rows(9).Cells("rate").Value = Format(roww("mrp"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(10).Cells("rateName").Value = "Pur.Rate :"
                rateDGV.Rows(10).Cells("rate").Value = Format(roww("prate"), "0." & New String("0"c, Setting.Deci))
                rateDGV.Rows(11).Cells("rateName").Value = "Old Rate :"
                rateDGV.Rows(11).Cells("rate").Value = Format(MyItemSrate, "0." & New String("0"c, Setting.Deci))
                ' The hike percentage is appended as a thirteenth row, after Old Rate, and is left
                ' unformatted.
                If MyPartyHikeRate > 0 Then
                    rateDGV.Rows.Add()
                    rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rateName").Value = "Hike %   :"
                    rateDGV.Rows.Item(rateDGV.Rows.Count - 1).Cells("rate").Value = MyPartyHikeRate
                End If

                ' Only the first matching item row is used, so the fixed row indices are never
                ' written twice.
                Exit For
            Next
        End If
    End Sub
    ''' <summary>
    ''' Escape closes the rate list and leaves txtItemRate unchanged. Enter copies the selected
    ''' row's rate into txtItemRate and then closes the list the same way.
    ''' </summary>
    Private Sub rateDGV_KeyDown(sender As Object, e As KeyEventArgs) Handles rateDGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
            panelShadow.Visible = False
            panelRateABC.Visible = False
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then

            ' The number of decimals depends on the transaction type in mdistype(TFindex). Val
            ' turns a blank or non-numeric cell into 0. If the type is in none of the groups,
            ' txtItemRate keeps its old text, but the panel still closes.
            If mdistype(TFindex) = "S" Then
                txtItemRate.Text = Format(Val(rateDGV.Item("rate", rateDGV.CurrentRow.Index).Value), "0." & New String("0", Setting.DecimalSales))
            ElseIf mdistype(TFindex) = "P" Then
                txtItemRate.Text = Format(Val(rateDGV.Item("rate", rateDGV.CurrentRow.Index).Value), "0." & New String("0", Setting.DecimalPurchase))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                txtItemRate.Text = Format(Val(rateDGV.Item("rate", rateDGV.CurrentRow.Index).Value), "0." & New String("0", Setting.DecimalIssues))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(Val(rateDGV.Item("rate", rateDGV.CurrentRow.Index).Value), "0." & New String("0", Setting.DecimalReceives))
            End If
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
            panelShadow.Visible = False
            panelRateABC.Visible = False
            txtItemRate.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' On Enter the party rate is stored and the panel closes. The form then moves to exactly one
    ''' next step, checked in this order: challan number, store selection, customer details, then
    ''' the item grid. Each earlier step that applies exits so the later ones do not run.
    ''' </summary>
    Private Sub txtRateABC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRateABC.KeyDown
        Dim a As String
        If e.KeyCode = Keys.Enter Then
            ' The text is stored as typed into MyPartyRate, without any check.
            MyPartyRate = txtRateABC.Text
            panelShadow.Visible = False
            panelRateABC.Visible = False
            If Setting.AskChlNo = "Y" Then
                a = "chlno"

                shado(a)
                txtChlno.Focus()
                panelHeader.Enabled = False

                Exit Sub
            End If

            ' A store is asked for only when the configured store is not "01", store asking is set
            ' to "I" and the transaction type is neither V nor X.
            If Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                ' For type L with party code "165", the destination store field and its label are
                ' shown as well. In every other case only the source store is asked for.
                If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                    a = "Store"

                    shado(a)
                    panelStore.Visible = True

                    If txtStoreFrom.Text.Length = 0 Then
                        ' When no source store has been chosen yet, it defaults to the user's
                        ' Godwon value, or to "A" when that value is "Z". The field is filled only
                        ' if it is still blank, so an earlier choice is kept.
                        If myStoreFrom = Nothing Then
                            myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                        End If

                        txtStoreFrom.Text = GetStoreName(myStoreFrom)
                    End If

                    txtStoreFrom.Focus()
                    Label21.Visible = True
                    txtStoreTo.Visible = True
                Else
                    a = "Store"

                    shado(a)
                    panelStore.Visible = True

                    If txtStoreFrom.Text.Length = 0 Then
                        If myStoreFrom = Nothing Then
                            myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                        End If

                        txtStoreFrom.Text = GetStoreName(myStoreFrom)
                    End If

                    txtStoreFrom.Focus()
                    Label21.Visible = False
                    txtStoreTo.Visible = False
                End If

                Exit Sub
            End If

            ' Customer details are asked for only when AskPatient is "Y" and either the type is S,
            ' R, W, O or L or customer details are enabled for receipts. The setting
            ' CustomerMobileFirst decides which of the two fields gets focus first.
            If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                panelHeader.Enabled = True

                If Setting.CustomerMobileFirst = "Y" Then
                    txtGeneral2.Focus()
                Else
                    txtGeneral1.Focus()
                End If
            Else
                ' If item lines already exist, the cursor goes to the configured column of the
                ' last line, so entry continues where it stopped.
                If DGV.Rows.Count > 0 Then
                    DGV.Enabled = True
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    DGV.Focus()

                    ' With excise asking enabled, the grid is disabled while the excise detail
                    ' panel takes input.
                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        a = "ExciseDetail"

                        shado(a)
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    End If
                Else
                    DGV.Enabled = True
                    ' An empty grid gets its first row here. The configured column of that row
                    ' becomes the current cell.
                    DGV.Rows.Add(1)
                    DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)

                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        a = "ExciseDetail"

                        shado(a)
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    Else
                        DGV.Focus()
                        ' Pending transactions for this party and type are looked up only when the
                        ' grid started empty and no excise panel was shown. Appending String.Empty
                        ' passes an empty string instead of Nothing when no challan numbers are
                        ' set.
                        Call Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                    End If
                End If

                ' Party code "2001" sets the status box to "CASH" whichever grid branch ran.
                If MyPartyCode = "2001" Then
                    txtStatus.Text = "CASH"
                End If

                ' The header is locked once entry moves to the item grid or the excise panel.
                panelHeader.Enabled = False
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape returns to the header. When MyPartyOrdno is "C2", the party name, address and
            ' outstanding labels are cleared and focus goes back to the bill date. Otherwise focus
            ' goes back to the status field.
            If MyPartyOrdno = "C2" Then
                txtBillToName.Text = ""
                lblPartyAddress.Text = ""
                lblPartyOutStanding.Text = ""
                panelHeader.Enabled = True
                txtBillDate.Enabled = True
                txtBillDate.Focus()
            Else
                panelHeader.Enabled = True
                txtStatus.Focus()
            End If

            panelShadow.Visible = False
            panelRateABC.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Passes the typed character code to ChangeTextForAll together with the comma-separated list
    ''' of rate names offered in this box.
    ''' </summary>
    Private Sub txtRateABC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRateABC.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        ChangeTextForAll(Me, k, txtRateABC, "A-Rate,B-Rate,C-Rate,D-Rate,E-Rate,F-Rate,G-Rate,H-Rate,I-Rate,M.R.P.,Pur.Rate")
    End Sub
    Private Sub txtRateConvert_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRateConvert.KeyPress
        ' Asc of the Enter and Escape characters gives 13 and 27. These equal the Keys.Enter and
        ' Keys.Escape values, so the comparisons work on KeyPress characters.
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim giv As Double = 0
            ' Strips tax from a tax-inclusive rate R using R - R*t/(t+100), which equals
            ' R*100/(100+t). For example, R = 118 with t = 18 gives 118 - 118*18/118 = 100.
            If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                If txtType.Text = "LOCAL" Then
                    ' For local sales, any extra charge is first subtracted from the entered rate,
                    ' and the box itself shows the reduced value.
                    If Val(txtExtraCharge.Text) > 0 Then txtRateConvert.Text = Val(txtRateConvert.Text) - Val(txtExtraCharge.Text)
                    If Setting.ExciseItemWise = "Y" And txtExciseItemWise.Text = "YES" Then
                        ' The local tax t is the CGST field counted twice. When item-wise excise
                        ' applies, the item's excise rate is added to it. For example, CGST 9 and
                        ' excise 2 give t = 20.
                        giv = Val(txtRateConvert.Text) - (Val(txtRateConvert.Text) * (Val(txtItemDetaiCGST.Text) + Val(txtItemDetaiCGST.Text) + Val(txtExciseItemWiseRate.Text)) / (Val(txtItemDetaiCGST.Text) + Val(txtItemDetaiCGST.Text) + Val(txtExciseItemWiseRate.Text) + 100))
                    Else
                        giv = Val(txtRateConvert.Text) - (Val(txtRateConvert.Text) * (Val(txtItemDetaiCGST.Text) + Val(txtItemDetaiCGST.Text)) / (Val(txtItemDetaiCGST.Text) + Val(txtItemDetaiCGST.Text) + 100))
                    End If
                ElseIf txtType.Text = "CENTRAL" Then
                    ' Central sales, and all sales when GST is off, use the single tax percentage
                    ' from txtItemDetailTax as t.
                    giv = Val(txtRateConvert.Text) - (Val(txtRateConvert.Text) * Val(txtItemDetailTax.Text) / (Val(txtItemDetailTax.Text) + 100))
                End If
            Else
                giv = Val(txtRateConvert.Text) - (Val(txtRateConvert.Text) * Val(txtItemDetailTax.Text) / (Val(txtItemDetailTax.Text) + 100))
            End If
            ' The converted rate replaces the item rate, rounded to Setting.Deci decimals.
            txtItemRate.Text = Format(giv, "0." & New String("0", Setting.Deci))

            panelShadow.Visible = False
            panelRateConvert.Visible = False
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            panelShadow.Visible = False
            panelRateConvert.Visible = False
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Enter in the quantity box only moves on to the free box. The net rate is worked out there,
    ''' and Escape closes the panel without changing the rate.
    ''' </summary>
    Private Sub txtNetRateQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNetRateQty.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtNetRateFree.Focus()
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            panelShadow.Visible = False
            panelNetRate.Visible = False
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
        End If

    End Sub
    Private Sub txtNetRateFree_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNetRateFree.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim giv As Double = 0
            ' Spreads the paid rate over paid plus free units: rate * qty / (qty + free). For
            ' example, rate 100, qty 10 and free 2 give 1000/12 = 83.33 with two decimals. Blank
            ' fields count as 0 through Val.
            giv = Val(txtItemRate.Text) * (Val(txtNetRateQty.Text)) / (Val(txtNetRateQty.Text) + Val(txtNetRateFree.Text))
            txtItemRate.Text = Format(giv, "0." & New String("0", Setting.Deci))
            panelShadow.Visible = False
            panelNetRate.Visible = False
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            panelShadow.Visible = False
            panelNetRate.Visible = False
            panelItemDetail.Enabled = True
            txtItemRate.Focus()
        End If
    End Sub
End Class

' Builds and binds the item-picking grid on the item form. Create_DGV_Column lays out a fixed set
' of hidden named columns, then reveals a chosen few, sizing each to a header label and ordering
' them by a running display index. ItemList_grid reloads the grid in several steps. It syncs the
' rate with an open transaction form, styles the grid and picks the stock column for the current
' store. It then assembles an SQL query string and a DataView filter and sort from the load mode
' and settings. Finally it binds a filtered, sorted view over a copy of itemDtFind that carries
' computed stock columns. The wait panels shown at the start are hidden at the end whether binding
' succeeds or fails.
Partial Class itemform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the grid 32 text columns by name with blank headers, hides them all, then shows only
    ''' the columns the list needs; the on-screen order comes from DisplayIndex, not from the order
    ''' the columns were added.
    ''' </summary>
    Private Sub Create_DGV_Column()

        DGV.Columns.Add("code", "")
        DGV.Columns.Add("name", "")
        DGV.Columns.Add("billname", "")
        DGV.Columns.Add("packing", "")
        DGV.Columns.Add("balance", "")
        DGV.Columns.Add("unit", "")
        DGV.Columns.Add("rate", "")
        DGV.Columns.Add("mrp", "")
        DGV.Columns.Add("rateb", "")
        DGV.Columns.Add("taxl", "")
        DGV.Columns.Add("saltax", "")
        DGV.Columns.Add("salinex", "")
        DGV.Columns.Add("pack", "")
        DGV.Columns.Add("prate", "")
        DGV.Columns.Add("lprate", "")
        DGV.Columns.Add("taxc", "")
        DGV.Columns.Add("purtax", "")
        DGV.Columns.Add("purinex", "")
        DGV.Columns.Add("grpName", "")
        DGV.Columns.Add("catName", "")
        DGV.Columns.Add("barcode", "")
        DGV.Columns.Add("images", "")
        DGV.Columns.Add("secType", "")
        DGV.Columns.Add("secName", "")
        DGV.Columns.Add("sec1", "")
        DGV.Columns.Add("sec2", "")
        DGV.Columns.Add("sec3", "")
        DGV.Columns.Add("sec4", "")
        DGV.Columns.Add("sec5", "")
        DGV.Columns.Add("sec6", "")
        DGV.Columns.Add("sec7", "")
        DGV.Columns.Add("sec8", "")

        ' Everything starts hidden, so only the columns explicitly made visible below appear.
        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next



        ' k is the next display position, incremented before each use so the first visible column
        ' gets 0; extraWidth is the space a check box column takes away from the bill name column.
        Dim extraWidth As Integer = 0
        Dim k As Integer = -1

        ' Any Itmcode other than "N" shows the name column in the slot under lblCode, before the
        ' bill name; with "N" it stays hidden.
        If Setting.Itmcode <> "N" Then

            If meLoadAs = "multiselect" Then

                ' In multiselect mode a check box column is added first, at display index 0, 30
                ' pixels wide.
                Dim dgvCC As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                dgvCC.Name = "check"

                k += 1
                DGV.Columns.Add(dgvCC)

                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = k
                extraWidth = 30
            End If

            k += 1
            DGV.Columns("name").DisplayIndex = k
            DGV.Columns("name").Width = lblCode.Width
            DGV.Columns("name").Visible = True
            DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            k += 1
            DGV.Columns("billname").DisplayIndex = k
            ' Bill name gives up the check box width: lblName 300 wide becomes 270 in multiselect
            ' mode, so the row still lines up with the header labels.
            DGV.Columns("billname").Width = lblName.Width - extraWidth
            DGV.Columns("billname").Visible = True
            DGV.Columns("billname").DefaultCellStyle.Format = Format(0, "0." & New String("0"c, Setting.Deci))
            DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Else


            If meLoadAs = "multiselect" Then

                Dim dgvCC As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                dgvCC.Name = "check"

                k += 1
                DGV.Columns.Add(dgvCC)

                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = k
                extraWidth = 30
            End If

            DGV.Columns("name").Visible = False

            k += 1
            DGV.Columns("billname").DisplayIndex = k
            DGV.Columns("billname").Width = lblName.Width - extraWidth
            DGV.Columns("billname").Visible = True
            DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End If

        k += 1
        DGV.Columns("packing").DisplayIndex = k
        DGV.Columns("packing").Width = lblPacking.Width
        DGV.Columns("packing").Visible = True
        DGV.Columns("packing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        k += 1
        DGV.Columns("balance").DisplayIndex = k
        DGV.Columns("balance").Width = lblBalance.Width
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Builds a numeric format from the stock decimal setting: DeciStock 3 gives "0.000", so a
        ' balance of 5 shows as 5.000.
        DGV.Columns("balance").DefaultCellStyle.Format = Format("0." & New String("0"c, Setting.DeciStock), "")


        k += 1
        DGV.Columns("unit").DisplayIndex = k
        DGV.Columns("unit").Width = lblUnit.Width
        DGV.Columns("unit").Visible = True
        DGV.Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        k += 1
        DGV.Columns("rate").DisplayIndex = k
        DGV.Columns("rate").Width = lblRate.Width
        DGV.Columns("rate").Visible = True
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Rate uses the general decimal setting instead: Deci 2 formats 12.5 as 12.50.
        DGV.Columns("rate").DefaultCellStyle.Format = Format("0." & New String("0"c, Setting.Deci), "")

    End Sub


    ''' <summary>
    ''' Rebuilds the item list by clearing the grid, then binding a DataView over a copy of
    ''' itemDtFind using the filter and sort built here.
    ''' </summary>
    Sub ItemList_grid()

        Shadow("wait")
        Me.Refresh()


        ' In transaction mode the list follows the transaction form at TFindex, copying its
        ' current party rate into myLoadRate when the two differ.
        If meLoadAs = "transaction" Then
            newTranForm(TFindex).Refresh()
            If myLoadRate <> newTranForm(TFindex).MyPartyRate Then myLoadRate = newTranForm(TFindex).MyPartyRate
        End If

        ' Removing all columns lets the new data source generate its own; DGV_AlignColumn then
        ' arranges them.
        DGV.Columns.Clear()
        DGV.Width = Me.Width - 10


        FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)

        ' Alternate rows use the base back colour darkened by 10 on each channel: 240,240,240
        ' becomes 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        If myDressCode Is Nothing Then myDressCode = String.Empty
        With DGV
            .Left = 5
            .RowTemplate.Height = 28
        End With

        ' In VB, comparing a string to Nothing is also true for an empty string, so this turns a
        ' null store into an empty one.
        If myStore = Nothing Then myStore = String.Empty
        ' A store-wise column is used only when a store is chosen and Setting.Store is not "01":
        ' myStore "03" makes storeQ "STQ_03"; otherwise the overall balance column is used.
        If myStore <> String.Empty And Setting.Store <> "01" Then
            storeQ = "STQ_" & myStore
        Else
            storeQ = "balance"
        End If

        ' The query text joins items with their group rows in supportall and computes balance1 as
        ' stock plus b_d less o_d; each condition below is appended with a leading " and ".
        Dim Qr As String = String.Empty
        If itemList_Group = "yes" Then
            Me.lblTitle.Text = "ITEM LIST : " & GroupNameList_ItemForm
            Qr = "select i.*, "
            If myStore <> "" And Setting.Store <> "01" Then
                lblStore.Text = "Store : " & myStoreName
                Qr = Qr & " (i." & storeQ & "+i.b_d-i.o_d) AS balance1 "
            Else
                Qr = Qr & " (i.balance+i.b_d-i.o_d) AS balance1 "
            End If
            Qr = Qr & ",s.sname AS grpname from items as i,supportall as s where I.gcode in (" & GroupCodeList_ItemForm & ") and i.gcode=s.code and s.sgcode='GROUP' "
        Else
            Me.lblTitle.Text = "ITEM LIST"

            Qr = "select i.*, "
            If myStore <> "" And Setting.Store <> "01" Then
                lblStore.Text = "Store : " & myStoreName
                Qr = Qr & " (i." & storeQ & "+i.b_d-i.o_d) AS balance1 "
            Else
                Qr = Qr & " (i.balance+i.b_d-i.o_d) AS balance1 "
            End If
            Qr = Qr & ",s.sname AS grpname from items as i,supportall as s where i.gcode=s.code and s.sgcode='GROUP' "

        End If

        'Stock balance zero then delete from display
        If meBalanceOnly = "yes" Then
            If myStore <> "" And Setting.Store <> "01" Then
                Qr = Qr & " and (i." & storeQ & "+i.b_d-i.o_d)<>0 "
            Else
                Qr = Qr & " and (i.balance+i.b_d-i.o_d)<>0 "
            End If
        End If

        If meLoadAs = "multiselect" Then
            Qr = Qr & " and i.gcode in(" & GroupCodeList & ") "
        End If

        If myCategCodeList IsNot Nothing Then
            If myCategCodeList.Length > 0 Then
                Qr = Qr & " and i.gcode2 in(" & myCategCodeList & ") "
            End If
        End If
        If meLoadAs = "transaction" Or meCallFrom = transactionform.Name & "purOrder" Then
            Qr = Qr & " and i.status='Yes' "
        End If

        If meLoadAs = "StitchingForm" Then
            Qr = Qr & " and i.gcode2='" & myDressCode.Replace("'", "''") & "' "
        End If

        ' Index "C" sorts by name; every other value, "A" included, sorts by bill name.
        If UserSettingModule.uset_ItemIndex = "C" Then
            Qr = Qr & " order by i.name "
        ElseIf UserSettingModule.uset_ItemIndex = "A" Then
            Qr = Qr & " order by i.billname "
        Else
            Qr = Qr & " order by i.billname "
        End If


        ' filt is a DataView row filter in DataColumn expression syntax. Each condition gets a
        ' leading " and " only when filt already holds text, so the filter never starts with
        ' "and".
        filt = IIf(itemList_Group = "yes", "gcode in(" & GroupCodeList_ItemForm & ") ", "")
        If meLoadAs = "multiselect" Then
            If GroupCodeList.Length > 0 Then
                If filt.Length > 0 Then
                    filt = filt & " and gcode in(" & GroupCodeList & ")  "
                Else
                    filt = filt & " gcode in(" & GroupCodeList & ")  "
                End If
            End If
        End If

        If meLoadAs = "StitchingForm" Then
            If filt.Length > 0 Then
                filt = filt & " and gcode2='" & myDressCode.Replace("'", "''") & "' "
            Else
                filt = filt & " gcode2='" & myDressCode.Replace("'", "''") & "' "
            End If
        End If
        If meLoadAs = "transaction" Then
            If filt.Length > 0 Then
                filt = filt & " and status='Yes' "
            Else
                filt = filt & " status='Yes' "
            End If
            ' This clause adds " and " unconditionally, which holds because the transaction branch
            ' has just put the status condition into filt.
            If mdistype(TFindex) = "S" And Setting.AutoImportAutomation = "Y" And AutoImportSaleAutomation = "yes" Then
                filt = filt & " and name<>'111' and name<>'112' and name<>'101' and name<>'102' "
            End If
        End If

        ' Zero-stock rows are filtered out in two cases: when balance-only is asked, or when
        ' negative stock is not allowed and a transaction of type G, B, Q, O or L is being
        ' entered. With storeQ "balance" this adds "balance+b_d-o_d<>0".
        If meBalanceOnly = "yes" Or (Setting.StockNegative = "N" AndAlso meLoadAs = "transaction" AndAlso (disType1(TFindex) = "G" Or disType1(TFindex) = "B" Or disType1(TFindex) = "Q" Or disType1(TFindex) = "O" Or disType1(TFindex) = "L")) Then
            If filt.Length > 0 Then
                filt = filt & " and " & storeQ & "+b_d-o_d" & "<>0 "
            Else
                filt = filt & " " & storeQ & "+b_d-o_d" & "<>0 "
            End If
        End If
        ' Lens pickers see only items with gcode2 equal to '2', and frame pickers only those with
        ' '3'.
        If meLoadAs = "OpticalPowerDetailFormLense" Or meLoadAs = "OpticalDetailFormLenseR" Or meLoadAs = "OpticalDetailFormLenseL" Then
            If filt.Length > 0 Then
                filt = filt & " and gcode2='2' "
            Else
                filt = filt & " gcode2='2' "
            End If
        End If
        If meLoadAs = "OpticalPowerDetailFormFrame" Or meLoadAs = "OpticalDetailFormFrame" Then
            If filt.Length > 0 Then
                filt = filt & " and gcode2='3' "
            Else
                filt = filt & " gcode2='3' "
            End If
        End If

        ' Salt codes filter gcode3 only when the Salt setting is "Y". The category list likewise
        ' filters gcode2 only when AskCategary is "Y", while the HSN list applies whenever it is
        ' non-empty.
        If Setting.Salt = "Y" Then
            If mySaltCodeList IsNot Nothing Then
                If mySaltCodeList.Length > 0 Then
                    If filt.Length > 0 Then : filt = filt & " and gcode3 in(" & mySaltCodeList & ") " : Else : filt = filt & "  gcode3 in(" & mySaltCodeList & ") " : End If
                End If
            End If
        End If

        If Setting.AskCategary = "Y" Then
            If myCategCodeList IsNot Nothing Then
                If myCategCodeList.Length > 0 Then
                    If filt.Length > 0 Then : filt = filt & " and gcode2 in(" & myCategCodeList & ") " : Else : filt = filt & "  gcode2 in(" & myCategCodeList & ") " : End If
                End If
            End If
        End If

        If myHsnCodeList IsNot Nothing Then
            If myHsnCodeList.Length > 0 Then
                If filt.Length > 0 Then : filt = filt & " and hsn in(" & myHsnCodeList & ") " : Else : filt = filt & " hsn in(" & myHsnCodeList & ") " : End If
            End If
        End If

        ' ord is the DataView sort. Index "C" sorts by barcode only when WithItem is "B", Barcode
        ' is "I" and Itmcode is "A", and by name otherwise; any other index sorts by bill name
        ' then name.
        If (Setting.WithItem = "B" And Setting.Barcode = "I" And Setting.Itmcode = "A") Then
            ord = IIf(UserSettingModule.uset_ItemIndex = "C", "barcode", IIf(UserSettingModule.uset_ItemIndex = "A", "billname,name", "billname,name"))
        Else
            ord = IIf(UserSettingModule.uset_ItemIndex = "C", "name", IIf(UserSettingModule.uset_ItemIndex = "A", "billname,name", "billname,name"))
        End If
        Try
            ' Unbinding first stops the grid from tracking the old view while the table is
            ' replaced.
            DGV.DataSource = Nothing

            dtItemClone = New DataTable
            ' Copy duplicates structure and rows, so the expression columns added next go onto the
            ' copy and itemDtFind keeps its own columns.
            dtItemClone = itemDtFind.Copy

            ' The balance shown and the stock a pick is checked against: the store's (or whole)
            ' balance plus b_d less o_d, as the list's query and filter reckon it.
            dtItemClone.Columns.Add("balance1", GetType(System.String), storeQ & "+b_d-o_d")

            ' Uses the same expression as balance1 but typed Double, so it compares numerically
            ' rather than as text.
            dtItemClone.Columns.Add("avStock", GetType(System.Double), storeQ & "+b_d-o_d")

            ' srno and groupName have no expression, so each row starts with DBNull in them.
            dtItemClone.Columns.Add("srno", GetType(System.Double))

            dtItemClone.Columns.Add("groupName", GetType(System.String))

            ' Only current rows pass; a filter or sort naming a column the copy lacks throws here
            ' and is caught below.
            Dim dv As New DataView(dtItemClone, filt, ord, DataViewRowState.CurrentRows)

            DGV.DataSource = dv


            DGV_AlignColumn()


        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the grid may stay unbound while
            ' the wait panels below still get hidden.
            MsgBox(ex.ToString)
        End Try
        panelWait.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

    End Sub

End Class

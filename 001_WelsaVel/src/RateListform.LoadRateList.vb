' Loads item rates from an OLE DB database into the form's grid and shows popup panels with a drop
' shadow behind them. On load, the form clamps both date pickers to the financial year, hides the
' grid and turns off the balance and HSN filters. load_RateList reads shared form fields to build
' one SQL query: the load mode, the GST work mode, the HSN flag, the group and HSN lists, the
' balance flag and the sort setting. It fills myDt, numbers its rows, binds the grid and lays out
' the visible columns to line up with the header labels. A final pass over the grid rows fills GST
' data or ticks every row, then restores the selected row. shado takes a key string and shows the
' matching panel with the shared shadow panel behind it.
Partial Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each known key, shado makes panelShadow the same size as the target panel and offsets it
    ''' 10 px right and down, then shows the target and brings it to the front so only a 10 px strip
    ''' of shadow shows. For example, a panel at Left 100, Top 50 puts the shadow at 110, 60. An
    ''' unknown key changes nothing. The ByRef argument is only read.
    ''' </summary>
    Sub shado(ByRef frm As String)
        If frm = "rate" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelRates.Width
            Me.panelShadow.Height = Me.panelRates.Height
            Me.panelShadow.Left = Me.panelRates.Left + 10
            Me.panelShadow.Top = Me.panelRates.Top + 10
            Me.panelRates.Visible = True
            Me.panelRates.BringToFront()

        ElseIf frm = "menu" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelMenu.Width
            Me.panelShadow.Height = Me.panelMenu.Height
            Me.panelShadow.Left = Me.panelMenu.Left + 10
            Me.panelShadow.Top = Me.panelMenu.Top + 10
            Me.panelMenu.Visible = True
            Me.panelMenu.BringToFront()

        ElseIf frm = "print" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelPrintButton.Width
            Me.panelShadow.Height = Me.panelPrintButton.Height
            Me.panelShadow.Left = Me.panelPrintButton.Left + 10
            Me.panelShadow.Top = Me.panelPrintButton.Top + 10
            Me.panelPrintButton.Visible = True
            Me.panelPrintButton.BringToFront()
        ElseIf frm = "customize" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelCustomizeRate.Width
            Me.panelShadow.Height = Me.panelCustomizeRate.Height
            Me.panelShadow.Left = Me.panelCustomizeRate.Left + 10
            Me.panelShadow.Top = Me.panelCustomizeRate.Top + 10
            Me.panelCustomizeRate.Visible = True
            Me.panelCustomizeRate.BringToFront()

        ElseIf frm = "choice" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelChoice.Width
            Me.panelShadow.Height = Me.panelChoice.Height
            Me.panelShadow.Left = Me.panelChoice.Left + 10
            Me.panelShadow.Top = Me.panelChoice.Top + 10
            Me.panelChoice.Visible = True
            Me.panelChoice.BringToFront()

        ElseIf frm = "select" Then

            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelSelectPeriod.Width
            Me.panelShadow.Height = Me.panelSelectPeriod.Height
            Me.panelShadow.Left = Me.panelSelectPeriod.Left + 10
            Me.panelShadow.Top = Me.panelSelectPeriod.Top + 10
            Me.panelSelectPeriod.Visible = True
            Me.panelSelectPeriod.BringToFront()
        ElseIf frm = "gst" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = Me.panelGST.Width
            Me.panelShadow.Height = Me.panelGST.Height
            Me.panelShadow.Left = Me.panelGST.Left + 10
            Me.panelShadow.Top = Me.panelGST.Top + 10
            Me.panelGST.Visible = True
            Me.panelGST.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Expects the shared fields meLoadAs, meLoadAsWork, hsnFind, meBalanceOnly, the code lists and
    ''' DgvSrno to be set before the call, because the query and the layout depend on all of them.
    ''' </summary>
    Sub load_RateList()
        Me.DGV.Refresh()
        Me.DGV.Left = 5
        ' The grid starts 5 px below the header panel, on the form's left edge.
        Me.DGV.Top = Me.panelHeader.Top + Me.panelHeader.Height + 5
        Dim h As Integer
        ' Height is the gap between the header's bottom and the search panel, less 10 px. It is
        ' then rounded down to a multiple of 28 so only whole rows show. For example, a gap of 300
        ' becomes Int(300/28)*28 = 10*28 = 280.
        h = Int(Me.panelSearch.Top - (Me.panelHeader.Top + Me.panelHeader.Height + 10))
        h = Int(h / 28) * 28
        With Me.DGV
            .Width = Me.Width
            .Height = h
            ' The row height must match the 28 used in the rounding above, or the last row would
            ' be cut off.
            .RowTemplate.Height = 28
        End With
        FormatDataGridView(Me.DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 4)
        ' Alternating rows use the base back colour darkened by 10 on each channel, so
        ' (240,240,240) becomes (230,230,230).
        Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        Dim selq As String = String.Empty
        ' The datewise query joins the rate rows to their items and group names. It keeps only
        ' rate rows whose edisc1 and pcode are null. The "all" query reads the items table
        ' directly, with srno fixed at 0, and adds the GST fields. Both queries return dgvsrno as
        ' 0, and it is renumbered after the fill.
        If meLoadAs = "datewise" Then
            selq = "select 0 as dgvsrno,r.srno,r.DateFrom,r.DateTo,r.ratea,r.rateb,r.ratec,r.rated,r.ratee,r.ratef,r.rateg,r.rateh,r.ratei,r.mrp,r.prate,r.code,r.disc1,r.disc2,i.name,i.billname,i.packing,i.balance,i.unit,i.saltax,i.taxl,i.salinex,i.narco,i.schh,i.schh1,s.sname from rate as r,items as i,supportall as s where r.edisc1 is null and r.pcode IS NULL and i.code=r.code and s.sgcode='GROUP' and s.code=i.gcode"

        ElseIf meLoadAs = "all" Then
            selq = "select 0 as dgvsrno,0 AS srno,i.code,i.name,i.billname,i.packing,i.balance,i.unit,i.saltax,i.taxl,i.salinex,i.mrp,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.narco,i.schh,i.schh1,s.sname,gsttype,igst,cgst,sgst,hsn,hsncode,itemtype from items as i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode"
        End If
        ' In GST work with hsnFind "yes", only items whose hsn is missing from hsnmst are kept.
        ' For a non-server source, hsn is converted with val() before it is compared to nid.
        If meLoadAsWork = "gst" And hsnFind = "yes" Then
            If DataFrom = "server" Then
                selq = selq + " and i.hsn not in(select nid from hsnmst) "
            Else
                selq = selq + " and val(i.hsn) not in(select nid from hsnmst) "
            End If

        End If
        ' The code lists are placed inside IN(...) exactly as they are, so they must already be
        ' comma-separated SQL values. A list that is Nothing or empty adds no filter. Both queries
        ' already have a WHERE clause, so every filter here begins with AND.
        If Me.GroupCodeList IsNot Nothing Then
            If Me.GroupCodeList.Length > 0 Then
                selq += " AND I.gcode in (" & Me.GroupCodeList & ") "
            End If
        End If

        ' When meBalanceOnly is "yes", items with a zero balance are dropped.
        If meBalanceOnly = "yes" Then
            selq = selq + " and i.balance<>0 "
        End If
        ' This list is applied on top of GroupCodeList. If both are set, an item must be in both
        ' lists.
        If Me.myGroupCodeList IsNot Nothing Then
            If Me.myGroupCodeList.Length > 0 Then
                selq = selq + " and i.gcode in(" & Me.myGroupCodeList & ") "
            End If
        End If
        If Me.myHsnCodeList IsNot Nothing Then
            If Me.myHsnCodeList.Length > 0 Then
                selq = selq + " and i.hsn in(" & Me.myHsnCodeList & ") "
            End If
        End If

        ' ORDER BY must come last because every filter is appended before it. Setting "C" sorts by
        ' name and then billname; any other value sorts by billname only.
        If uset_ItemIndex = "C" Then
            selq = selq + " order by i.name,i.billname "
        Else
            selq = selq + " order by i.billname"
        End If

        ' The connection is opened before Try, so a failed Open throws with nothing to close. Once
        ' open, Finally closes it even if Fill throws. Fill builds myDt's columns from the query.
        Dim da As OleDb.OleDbDataAdapter
        Dim connection As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        connection.ConnectionString = connectionString
        connection.Open()
        Try
            da = New OleDb.OleDbDataAdapter(selq, connection)
            myDt = New DataTable
            da.Fill(myDt)
        Finally
            connection.Close()
        End Try
        ' Writes each row's position, 0 to n-1, into dgvsrno.
        Dim j As Integer = 0
        For Each dr As DataRow In myDt.Rows
            dr("dgvsrno") = j
            j = j + 1
        Next
        ' An empty datewise result still gets one blank row, so the grid has its columns and a row
        ' to enter data in. An empty "all" GST load reloads with hsnFind set to "no", which drops
        ' the missing-HSN filter. Any other empty result closes the form and gives control back to
        ' the main form.
        If myDt.Rows.Count = 0 Then
            If meLoadAs = "datewise" Then
                myDt.Rows.Add()
                Me.DGV.DataSource = myDt

                ' Every bound column is hidden first. Then only the chosen columns are shown, in a
                ' fixed display order after the unbound check column.
                For i As Integer = 0 To Me.DGV.ColumnCount - 1
                    Me.DGV.Columns(i).Visible = False
                Next
                ' The check column is added by name and is not bound to myDt. The final loop sets
                ' its values.
                Dim chk As New DataGridViewCheckBoxColumn
                chk.Name = "check"
                Me.DGV.Columns.Add(chk)

                Me.DGV.Columns("check").Visible = True
                Me.DGV.Columns("check").Width = 30
                Me.DGV.Columns("check").DisplayIndex = 0


                ' With Itmcode "A", name gets 230 px and billname takes what is left of the item
                ' header after name and the 30 px check column. For a 500 px header, billname gets
                ' 500-230-30 = 240. Otherwise billname gets 500-30 = 470.
                If Setting.Itmcode = "A" Then
                    Me.DGV.Columns("name").Visible = True
                    Me.DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("name").Width = 230
                    Me.DGV.Columns("name").DisplayIndex = 1
                    Me.DGV.Columns("billname").Visible = True
                    Me.DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("billname").Width = Me.lblItemNameHed.Width - 230 - 30
                    Me.DGV.Columns("billname").DisplayIndex = 2
                Else
                    Me.DGV.Columns("billname").Visible = True
                    Me.DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("billname").Width = Me.lblItemNameHed.Width - 30
                    Me.DGV.Columns("billname").DisplayIndex = 1
                End If
                Me.DGV.Columns("datefrom").Visible = True
                Me.DGV.Columns("datefrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGV.Columns("datefrom").Width = Me.lblHed1.Width
                Me.DGV.Columns("datefrom").DisplayIndex = 3
                Me.DGV.Columns("datefrom").DefaultCellStyle.Format = Format(0, "dd-MM-yyyy")

                Me.DGV.Columns("dateto").Visible = True
                Me.DGV.Columns("dateto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGV.Columns("dateto").Width = Me.lblHed2.Width
                Me.DGV.Columns("dateto").DisplayIndex = 4
                Me.DGV.Columns("dateto").DefaultCellStyle.Format = Format(0, "dd-MM-yyyy")

                Me.DGV.Columns("ratea").Visible = True
                Me.DGV.Columns("ratea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("ratea").Width = Me.lblHed3.Width
                Me.DGV.Columns("ratea").DisplayIndex = 5
                ' The format is "0." plus Setting.Deci zeros, so Deci 2 gives "0.00" and 12.5
                ' shows as 12.50.
                Me.DGV.Columns("ratea").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))


                Me.DGV.Columns("disc1").Visible = True
                Me.DGV.Columns("disc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("disc1").Width = Me.lblHed4.Width
                Me.DGV.Columns("disc1").DisplayIndex = 6
                Me.DGV.Columns("disc1").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                Me.DGV.Columns("disc2").Visible = True
                Me.DGV.Columns("disc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("disc2").Width = Me.lblHed5.Width
                Me.DGV.Columns("disc2").DisplayIndex = 7
                Me.DGV.Columns("disc2").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                Me.DGV.Columns("balance").Visible = True
                Me.DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Balance takes the stock header width less 50, and the 50 px unit column fills
                ' the rest, so the two together match the stock header.
                Me.DGV.Columns("balance").Width = Me.lblStockHed.Width - 50
                Me.DGV.Columns("balance").DisplayIndex = 8
                ' Stock uses its own decimal count, DeciStock, separate from the rate decimals.
                Me.DGV.Columns("balance").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.DeciStock, "0"))

                Me.DGV.Columns("unit").Visible = True
                Me.DGV.Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Me.DGV.Columns("unit").Width = 50
                Me.DGV.Columns("unit").DisplayIndex = 9


                ' This empty-result path shows and focuses the grid itself and never reaches the
                ' shared display code further down.
                Me.DGV.Refresh()
                Me.DGV.Visible = True
                Me.DGV.Focus()
            ElseIf meLoadAs = "all" And meLoadAsWork = "gst" Then
                hsnFind = "no"
                load_RateList()

            Else
                Me.Close()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            End If
        Else
            ' The table is bound before the extra blank row is added, so the grid shows that row
            ' as the last entry row.
            If meLoadAs = "datewise" Then
                Me.DGV.DataSource = myDt
                myDt.Rows.Add()

                For i As Integer = 0 To Me.DGV.ColumnCount - 1
                    Me.DGV.Columns(i).Visible = False
                Next
                Dim chk As New DataGridViewCheckBoxColumn
                chk.Name = "check"
                Me.DGV.Columns.Add(chk)

                Me.DGV.Columns("check").Visible = True
                Me.DGV.Columns("check").Width = 30
                Me.DGV.Columns("check").DisplayIndex = 0


                If Setting.Itmcode = "A" Then
                    Me.DGV.Columns("name").Visible = True
                    Me.DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("name").Width = 230
                    Me.DGV.Columns("name").DisplayIndex = 1
                    Me.DGV.Columns("billname").Visible = True
                    Me.DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("billname").Width = Me.lblItemNameHed.Width - 230 - 30
                    Me.DGV.Columns("billname").DisplayIndex = 2
                Else
                    Me.DGV.Columns("billname").Visible = True
                    Me.DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("billname").Width = Me.lblItemNameHed.Width - 30
                    Me.DGV.Columns("billname").DisplayIndex = 1
                End If
                Me.DGV.Columns("datefrom").Visible = True
                Me.DGV.Columns("datefrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGV.Columns("datefrom").Width = Me.lblHed1.Width
                Me.DGV.Columns("datefrom").DisplayIndex = 3
                Me.DGV.Columns("datefrom").DefaultCellStyle.Format = Format(0, "dd-MM-yyyy")
                Me.DGV.Columns("dateto").Visible = True
                Me.DGV.Columns("dateto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Me.DGV.Columns("dateto").Width = Me.lblHed2.Width
                Me.DGV.Columns("dateto").DisplayIndex = 4
                Me.DGV.Columns("dateto").DefaultCellStyle.Format = Format(0, "dd-MM-yyyy")
                Me.DGV.Columns("ratea").Visible = True
                Me.DGV.Columns("ratea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("ratea").Width = Me.lblHed3.Width
                Me.DGV.Columns("ratea").DisplayIndex = 5
                Me.DGV.Columns("ratea").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))


                Me.DGV.Columns("disc1").Visible = True
                Me.DGV.Columns("disc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("disc1").Width = Me.lblHed4.Width
                Me.DGV.Columns("disc1").DisplayIndex = 6
                Me.DGV.Columns("disc1").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                Me.DGV.Columns("disc2").Visible = True
                Me.DGV.Columns("disc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("disc2").Width = Me.lblHed5.Width
                Me.DGV.Columns("disc2").DisplayIndex = 7
                Me.DGV.Columns("disc2").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                Me.DGV.Columns("balance").Visible = True
                Me.DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.DGV.Columns("balance").Width = Me.lblStockHed.Width - 50
                Me.DGV.Columns("balance").DisplayIndex = 8
                Me.DGV.Columns("balance").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.DeciStock, "0"))

                Me.DGV.Columns("unit").Visible = True
                Me.DGV.Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Me.DGV.Columns("unit").Width = 50
                Me.DGV.Columns("unit").DisplayIndex = 9

            ElseIf meLoadAs = "all" Then
                Me.DGV.DataSource = myDt
                For i As Integer = 0 To Me.DGV.ColumnCount - 1
                    Me.DGV.Columns(i).Visible = False
                Next
                Dim chk As New DataGridViewCheckBoxColumn
                chk.Name = "check"
                Me.DGV.Columns.Add(chk)

                Me.DGV.Columns("check").Visible = True
                Me.DGV.Columns("check").Width = 30
                Me.DGV.Columns("check").DisplayIndex = 0

                If Setting.Itmcode = "A" Then
                    Me.DGV.Columns("name").Visible = True
                    Me.DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("name").Width = 230
                    Me.DGV.Columns("name").DisplayIndex = 1
                    Me.DGV.Columns("billname").Visible = True
                    Me.DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("billname").Width = Me.lblItemNameHed.Width - 230 - 30
                    Me.DGV.Columns("billname").DisplayIndex = 2
                Else
                    Me.DGV.Columns("billname").Visible = True
                    Me.DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("billname").Width = Me.lblItemNameHed.Width - 30
                    Me.DGV.Columns("billname").DisplayIndex = 1
                End If
                Me.DGV.Columns("packing").Visible = True
                Me.DGV.Columns("packing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Me.DGV.Columns("packing").Width = Me.lblHed1.Width
                Me.DGV.Columns("packing").DisplayIndex = 3

                ' The GST layout shows the three tax columns and hsncode. It also adds an unbound
                ' "error" column and a hidden "hsngst" column, which the loop below fills from
                ' hsnDt.
                If meLoadAsWork = "gst" Then

                    Me.DGV.Columns("igst").Visible = True
                    Me.DGV.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("igst").Width = Me.lblHed2.Width
                    Me.DGV.Columns("igst").DisplayIndex = 4
                    Me.DGV.Columns("igst").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))
                    Me.DGV.Columns("cgst").Visible = True
                    Me.DGV.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("cgst").Width = Me.lblHed3.Width
                    Me.DGV.Columns("cgst").DisplayIndex = 5
                    Me.DGV.Columns("cgst").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))
                    Me.DGV.Columns("sgst").Visible = True
                    Me.DGV.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("sgst").Width = Me.lblHed4.Width
                    Me.DGV.Columns("sgst").DisplayIndex = 6
                    Me.DGV.Columns("sgst").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                    Me.DGV.Columns("hsncode").Visible = True
                    Me.DGV.Columns("hsncode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("hsncode").Width = Me.lblHed5.Width
                    Me.DGV.Columns("hsncode").DisplayIndex = 7
                    ' hsncode gets the same numeric format as the rates.
                    Me.DGV.Columns("hsncode").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                    Me.DGV.Columns.Add("error", "")
                    Me.DGV.Columns("error").Visible = True
                    Me.DGV.Columns("error").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("error").Width = Me.lblStockHed.Width
                    Me.DGV.Columns("error").DisplayIndex = 8


                    ' hsngst stays hidden; it only holds the GST value found for the row's HSN
                    ' code.
                    Me.DGV.Columns.Add("hsngst", "")
                    Me.DGV.Columns("hsngst").Visible = False

                Else


                    ' The rate layout shows mrp and the first three rates. Balance is the stock
                    ' header width less 70, and unit gets 70.
                    Me.DGV.Columns("mrp").Visible = True
                    Me.DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("mrp").Width = Me.lblHed2.Width
                    Me.DGV.Columns("mrp").DisplayIndex = 4
                    Me.DGV.Columns("mrp").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))
                    Me.DGV.Columns("ratea").Visible = True
                    Me.DGV.Columns("ratea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("ratea").Width = Me.lblHed3.Width
                    Me.DGV.Columns("ratea").DisplayIndex = 5
                    Me.DGV.Columns("ratea").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))
                    Me.DGV.Columns("rateb").Visible = True
                    Me.DGV.Columns("rateb").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("rateb").Width = Me.lblHed4.Width
                    Me.DGV.Columns("rateb").DisplayIndex = 6
                    Me.DGV.Columns("rateb").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                    Me.DGV.Columns("ratec").Visible = True
                    Me.DGV.Columns("ratec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("ratec").Width = Me.lblHed5.Width
                    Me.DGV.Columns("ratec").DisplayIndex = 7
                    Me.DGV.Columns("ratec").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))

                    Me.DGV.Columns("balance").Visible = True
                    Me.DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Me.DGV.Columns("balance").Width = Me.lblStockHed.Width - 70
                    Me.DGV.Columns("balance").DisplayIndex = 8
                    Me.DGV.Columns("balance").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.DeciStock, "0"))

                    Me.DGV.Columns("unit").Visible = True
                    Me.DGV.Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Me.DGV.Columns("unit").Width = 70
                    Me.DGV.Columns("unit").DisplayIndex = 9


                End If

            End If

            ' This runs for any non-empty result, whichever mode built the columns.
            Me.DGV.Visible = True
            Me.DGV.Refresh()
            Me.DGV.Focus()
            ' The count shows the grid's rows. In datewise mode this includes the blank row added
            ' above.
            Me.lblCount.Text = Me.DGV.Rows.Count
        End If

        ' In GST work, each grid row's hsn is looked up in hsnDt, and gst and code are copied from
        ' the matching rows. If several rows match, the last one wins. Otherwise every row's check
        ' box is ticked.
        Dim i1 As Integer
        For i1 = 0 To Me.DGV.Rows.Count - 1
            If meLoadAsWork = "gst" Then
                ' The filter text is "nid=" followed by the numeric value of hsn. "3004" gives
                ' "nid=3004", and an empty or null hsn gives "nid=0".
                For Each dr As DataRow In hsnDt.Select("nid=" & Val(Me.DGV.Item("hsn", i1).Value & String.Empty))

                    Me.DGV.Item("hsngst", i1).Value = dr("gst")
                    Me.DGV.Item("hsncode", i1).Value = dr("code")
                Next
            Else
                Me.DGV.Item("check", i1).Value = True
            End If
        Next
        ' Brings back an earlier selection and puts the cursor on its billname cell. A value of 0
        ' is not restored, so the grid keeps its default first row. DgvSrno must be less than the
        ' grid's row count.
        If DgvSrno > 0 Then
            Me.DGV.Rows(DgvSrno).Selected = True
            Me.DGV.CurrentCell = Me.DGV.Rows(DgvSrno).Cells("billname")
            Me.DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Registers a new itemform at the next ifIndex slot and resets sn before the layout is set up.
    ''' </summary>
    Private Sub RateListform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ifIndex = ifIndex + 1
        newItemListForm(ifIndex) = New itemform
        sn = 0
        alignlabeltextbox()
        ' MinDate and MaxDate are set before Value, so the clamped date is always inside the
        ' allowed range. A date after the year's end becomes the end date, a date before the start
        ' becomes the start date, and any other date stays today.
        Me.DTPicker1.MinDate = financialyearfrom
        Me.DTPicker1.MaxDate = financialyearto
        Me.DTPicker1.Value = IIf(Today >= financialyearto, financialyearto, IIf(Today <= financialyearfrom, financialyearfrom, Today))
        Me.DTPicker2.MinDate = financialyearfrom
        Me.DTPicker2.MaxDate = financialyearto
        Me.DTPicker2.Value = IIf(Today >= financialyearto, financialyearto, IIf(Today <= financialyearfrom, financialyearfrom, Today))
        ' The grid stays hidden until load_RateList fills it. The balance and HSN filters start
        ' off, so the first load applies neither.
        Me.DGV.Visible = False
        meBalanceOnly = "no"
        hsnFind = "no"
    End Sub

End Class

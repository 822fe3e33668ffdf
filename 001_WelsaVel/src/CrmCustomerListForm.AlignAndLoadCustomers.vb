' Lays out a customer list screen and fills its grid from the customer table. AlignMe sizes the
' form and sets the captions by company type. It stacks the header, grid and footer panels, places
' the detail labels in two columns, and centres the popup panels hidden. Load_Customers builds a
' filtered, ordered query from the filter boxes and list fields, fills myDt and binds a sorted
' DataView to DGV. The grid column widths come from header label widths that AlignMe computes, so
' AlignMe has to run first for the columns to line up. The Enter and Leave handlers swap the
' selection colours and the key hints in the MDI status bar.
Imports System.Data.OleDb
Partial Public Class CrmCustomerListForm
    Inherits Form


    ''' <summary>
    ''' The form is placed at the top-left corner. Its height depends on the caller: mainheight when
    ''' meLoadFrom is "transactionform", mainheight2 otherwise.
    ''' </summary>
    Sub AlignMe()
        If meLoadFrom = "transactionform" Then
            Me.Height = mainheight
        Else
            Me.Height = mainheight2
        End If
        Me.Width = mainwidth

        Me.Left = 0
        Me.Top = 0

        ' SCHOOL and PETROL PUMP are tested before the consignee setting, so consignee captions
        ' appear only when neither matches. These caption tests compare comptype exactly, while
        ' the layout tests below use InStr, so a comptype that merely contains "PETROL PUMP" gets
        ' that layout but keeps the default captions.
        If comptype = "SCHOOL" Then
            lblTitle.Text = "STUDENT LIST"
            lblName.Text = "STUDENT NAME"
        ElseIf comptype = "PETROL PUMP" Then
            lblTitle.Text = "VEHICLE LIST"
            lblName.Text = "VEHICLE NO."
            lblFName.Text = "LEDGER NAME"
        ElseIf Setting.CRMasConsignee = "Y" Then
            lblTitle.Text = "CONSIGNEE LIST"
            lblName.Text = "CONSIGNEE NAME"
            lblFName.Text = "PAN NO."
        End If

        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        panelHeader.Top = lblTitle.Height
        'LABELS
        lblCode.Left = 10
        ' Code and name flow from the left edge. Mobile is anchored 10 px from the right edge, and
        ' city sits directly left of mobile.
        lblName.Left = lblCode.Left + lblCode.Width
        lblMobile.Left = Me.Width - lblMobile.Width - 10
        lblCity.Left = lblMobile.Left - lblCity.Width
        ' For petrol pumps the name column is fixed at 200 and the father-name slot fills the gap
        ' up to city. Otherwise that slot keeps its designer width flush against city, and name
        ' stretches to fill. Example: Width 1000, mobile 100 wide, city 150 wide gives mobile.Left
        ' 890 and city.Left 740.
        If InStr(comptype, "PETROL PUMP") > 0 Then
            lblName.Width = 200
            lblFName.Left = lblName.Left + lblName.Width
            lblFName.Width = lblCity.Left - lblFName.Left
        Else
            lblFName.Left = lblCity.Left - lblFName.Width
            lblName.Width = lblFName.Left - lblName.Left
        End If
        'LABELS
        If InStr(comptype, "PETROL PUMP") > 0 Then
            ' Petrol pump screens get a 30 px footer and no detail tabs. This runs before the
            ' footer is pinned, so the new height is used for footer.Top.
            panelFooter.Height = 30
            TabControl1.Visible = False
        End If
        panelFooter.Left = 0
        panelFooter.Width = Me.Width

        ' Pins the footer to the bottom edge. It depends on the final footer height set above.
        panelFooter.Top = Me.Height - panelFooter.Height

        TabControl1.Left = -1
        TabControl1.Width = Me.Width + 5
        ' The tab control's height follows the footer height, 20 px taller. Its left, top and
        ' width extend a few pixels past the form edges.
        TabControl1.Height = panelFooter.Height + 20
        TabControl1.Top = -2

        panelDGV.Left = 0
        ' The grid panel fills the space between header and footer, overlapping the header by 1 px
        ' and the footer by 2 px.
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        DGV.Left = 10
        DGV.Width = Me.Width - 20
        Dim no As Integer
        ' The grid is sized to a whole number of 28 px rows and centred vertically. Example: panel
        ' height 500 gives CInt(480/28) = 17 rows, DGV height 476 and top 12. CInt rounds, so 512
        ' gives CInt(17.57) = 18 rows, height 504 and top 4.
        no = CInt((panelDGV.Height - 20) / 28)
        DGV.Height = no * 28
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        ' Must match the 28 used in the row-count arithmetic above, or the grid stops being an
        ' exact multiple of the row height.
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor
        DGV.BorderStyle = BorderStyle.None


        ' Detail headings form two columns: the left one at x = 5, the right one starting at half
        ' the form width.
        lblHedAdd1.Left = 5
        lblHedAdd2.Left = 5
        lblHedState.Left = 5
        lblHedCountry.Left = 5
        lblHedPhone.Left = 5
        lblHedEmail.Left = 5
        lblHedStatus.Left = 5

        lblHedMarStat.Left = Me.Width / 2
        lblHedDOB.Left = lblHedMarStat.Left
        lblHedAnnDate.Left = lblHedMarStat.Left
        lblHedDateAdd.Left = lblHedMarStat.Left
        lblHedDesc.Left = lblHedMarStat.Left
        Label18.Left = lblHedMarStat.Left
        Label20.Left = lblHedMarStat.Left

        ' Every left-column value label copies lblAdd1's left and width. Each runs from the end of
        ' its heading to the start of the right column.
        lblAdd1.Left = lblHedAdd1.Left + lblHedAdd1.Width
        lblAdd1.Width = lblHedMarStat.Left - lblAdd1.Left
        lblAdd2.Left = lblAdd1.Left
        lblAdd2.Width = lblAdd1.Width
        lblState.Left = lblAdd1.Left
        lblState.Width = lblAdd1.Width
        lblCountry.Left = lblAdd1.Left
        lblCountry.Width = lblAdd1.Width
        lblPhone.Left = lblAdd1.Left
        lblPhone.Width = lblAdd1.Width
        lblEmail.Left = lblAdd1.Left
        lblEmail.Width = lblAdd1.Width
        lblStatus.Left = lblAdd1.Left
        lblStatus.Width = lblAdd1.Width


        ' Right-column value labels start after lblHedMarStat and run to 5 px from the right edge.
        ' The three query labels share this slot.
        lblMarStat.Left = lblHedMarStat.Left + lblHedMarStat.Width
        lblMarStat.Width = Me.Width - lblMarStat.Left - 5
        lblDOB.Left = lblMarStat.Left
        lblDOB.Width = lblMarStat.Width
        lblAnnDate.Left = lblMarStat.Left
        lblAnnDate.Width = lblMarStat.Width
        lblDateAdd.Left = lblMarStat.Left
        lblDateAdd.Width = lblMarStat.Width
        lblQuery1.Left = lblMarStat.Left
        lblQuery1.Width = lblMarStat.Width
        lblQuery2.Left = lblMarStat.Left
        lblQuery2.Width = lblMarStat.Width
        lblQuery3.Left = lblMarStat.Left
        lblQuery3.Width = lblMarStat.Width


        ' Each popup panel is centred on the form and starts hidden.
        panelDelete.Left = (Me.Width - panelDelete.Width) / 2
        panelDelete.Top = (Me.Height - panelDelete.Height) / 2
        panelDelete.Visible = False

        panelFilters.Left = (Me.Width - panelFilters.Width) / 2
        panelFilters.Top = (Me.Height - panelFilters.Height) / 2
        panelFilters.Visible = False

        panelMenu.Left = (Me.Width - panelMenu.Width) / 2
        panelMenu.Top = (Me.Height - panelMenu.Height) / 2
        panelMenu.Visible = False

        panelLabel.Left = (Me.Width - panelLabel.Width) / 2
        panelLabel.Top = (Me.Height - panelLabel.Height) / 2
        panelLabel.Visible = False

        panelRptPrint.Left = (Me.Width - panelRptPrint.Width) / 2
        panelRptPrint.Top = (Me.Height - panelRptPrint.Height) / 2
        panelRptPrint.Visible = False


        panelShadow.Visible = False


        ' The optical tab is removed when comptype lacks "OPTICAL". Otherwise the power grid's
        ' columns are built.
        If InStr(comptype, "OPTICAL") = 0 Then
            TabControl1.TabPages.Remove(tabOptical)
        Else
            DGV_POWER_Align()
        End If
        ' In consignee mode two right-column headings are relabelled. This runs after the caption
        ' block above, which had already set the list captions for consignees.
        If Setting.CRMasConsignee = "Y" Then
            lblHedDesc.Text = "ECC Number    :"
            Label18.Text = "GSTIN         :"
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the power grid's columns from scratch. Clearing first means a repeat call does not
    ''' add the columns twice. Nine columns are shown, in the order they are configured. Each is as
    ''' wide as its matching lblP* heading, so the grid columns sit under those headings. The six
    ''' name, code and voucher columns are added but hidden, so they can hold values without taking
    ''' screen space.
    ''' </summary>
    Sub DGV_POWER_Align()
        DGV_Power.Columns.Clear()
        DGV_Power.Columns.Add("srno", "")
        DGV_Power.Columns.Add("date", "")
        DGV_Power.Columns.Add("eye", "")
        DGV_Power.Columns.Add("sph", "")
        DGV_Power.Columns.Add("cyl", "")
        DGV_Power.Columns.Add("axis", "")
        DGV_Power.Columns.Add("addd", "")

        DGV_Power.Columns.Add("vision", "")
        DGV_Power.Columns.Add("remark", "")

        DGV_Power.Columns.Add("iname", "")
        DGV_Power.Columns.Add("fname", "")
        DGV_Power.Columns.Add("icode", "")
        DGV_Power.Columns.Add("fcode", "")
        DGV_Power.Columns.Add("ccode", "")
        DGV_Power.Columns.Add("voucher", "")

        DGV_Power.Columns("icode").Visible = False
        DGV_Power.Columns("fcode").Visible = False
        DGV_Power.Columns("ccode").Visible = False
        DGV_Power.Columns("iname").Visible = False
        DGV_Power.Columns("fname").Visible = False
        DGV_Power.Columns("voucher").Visible = False
        Dim no As Integer
        ' The counter gives each visible column the next DisplayIndex. Display order therefore
        ' follows the order of the blocks below, not the Add order.
        no = 0

        DGV_Power.Columns("srno").Visible = True
        DGV_Power.Columns("srno").Width = lblPSrno.Width
        DGV_Power.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV_Power.Columns("srno").DisplayIndex = no
        no = no + 1

        DGV_Power.Columns("date").Visible = True
        DGV_Power.Columns("date").Width = lblPDate.Width
        DGV_Power.Columns("date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        DGV_Power.Columns("date").DisplayIndex = no
        no = no + 1

        DGV_Power.Columns("eye").Visible = True
        DGV_Power.Columns("eye").Width = lblPEye.Width
        DGV_Power.Columns("eye").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV_Power.Columns("eye").DisplayIndex = no
        ' Wrapping is turned on for the value columns. The 56 px row height set later (two 28 px
        ' lines) gives wrapped text room for a second line.
        DGV_Power.Columns("eye").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        no = no + 1

        DGV_Power.Columns("sph").Visible = True
        DGV_Power.Columns("sph").Width = lblPSph.Width
        DGV_Power.Columns("sph").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV_Power.Columns("sph").DisplayIndex = no
        DGV_Power.Columns("sph").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        no = no + 1

        DGV_Power.Columns("cyl").Visible = True
        DGV_Power.Columns("cyl").Width = lblPCyl.Width
        DGV_Power.Columns("cyl").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV_Power.Columns("cyl").DisplayIndex = no
        DGV_Power.Columns("cyl").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        no = no + 1

        DGV_Power.Columns("axis").Visible = True
        DGV_Power.Columns("axis").Width = lblPAxis.Width
        DGV_Power.Columns("axis").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV_Power.Columns("axis").DisplayIndex = no
        DGV_Power.Columns("axis").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        no = no + 1

        DGV_Power.Columns("addd").Visible = True
        DGV_Power.Columns("addd").Width = lblPAdd.Width
        DGV_Power.Columns("addd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV_Power.Columns("addd").DisplayIndex = no
        DGV_Power.Columns("addd").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        no = no + 1

        DGV_Power.Columns("vision").Visible = True
        DGV_Power.Columns("vision").Width = lblPVision.Width
        DGV_Power.Columns("vision").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV_Power.Columns("vision").DisplayIndex = no
        DGV_Power.Columns("vision").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        no = no + 1

        ' Remark is the last visible column, so the counter is not advanced after it.
        DGV_Power.Columns("remark").Visible = True
        DGV_Power.Columns("remark").Width = LblPRemark.Width
        DGV_Power.Columns("remark").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV_Power.Columns("remark").DisplayIndex = no
        DGV_Power.Columns("remark").DefaultCellStyle.WrapMode = DataGridViewTriState.True

        FormatDataGridView(DGV_Power, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Me.BackColor, Color.Blue, 6)
        ' Alternate rows are 15 units darker than the form colour on each RGB channel.
        DGV_Power.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 15, Me.BackColor.G - 15, Me.BackColor.B - 15))
        DGV_Power.RowTemplate.Height = 56

        ' The grid starts under the serial-number heading. The power header strip overhangs the
        ' form by 5 px on each side.
        DGV_Power.Left = lblPSrno.Left
        panelPowerHeader.Left = -5
        panelPowerHeader.Top = -1
        panelPowerHeader.Width = Me.Width + 10
    End Sub

    ''' <summary>
    ''' Builds the query in two dialects. When DataFrom is "server", it uses convert/isnull and + to
    ''' join text; otherwise it uses &amp; to join text. In the server form a NULL field would make
    ''' the whole + expression NULL, so isnull keeps searchKey populated. Rows with an empty cname
    ''' are always excluded.
    ''' </summary>
    Sub Load_Customers()
        Dim cn As OleDbConnection = Nothing
        Try

            cn = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            Dim cm As OleDbCommand
            cm = New OleDbCommand
            cm.Connection = cn
            ' Only the petrol pump query joins ledgername. That adds ledName and ledCity, which
            ' the column setup and the "ledName" sort below depend on.
            If InStr(comptype, "PETROL PUMP") > 0 Then
                If DataFrom = "server" Then
                    cm.CommandText = "select (convert(varchar(12),c.code) + isnull(c.cname,'') + isnull(c.fname,'') + isnull(c.city,'') + isnull(c.mobile,'') + isnull(l.lname,'')) as searchKey, c.*,L.lname as ledName,l.city as ledCity " & _
                    " from customer as c LEFT join ledgername as l on l.id=c.LCODE where c.cname<>'' "
                Else
                    cm.CommandText = "select (c.code & c.cname & c.fname & c.city & c.mobile & l.lname) as searchKey, c.*,L.lname as ledName,l.city as ledCity from customer as c LEFT join ledgername as l on l.id=c.LCODE where c.cname<>'' "
                End If

            Else
                If DataFrom = "server" Then
                    cm.CommandText = "select (convert(varchar(12),c.code) + isnull(c.cname,'') + isnull(c.fname,'') + isnull(c.city,'') + isnull(c.mobile,'')) as searchKey, c.* from customer as c where c.cname<>'' "
                Else
                    cm.CommandText = "select (c.code & c.cname & c.fname & c.city & c.mobile) as searchKey, c.* from customer as c where c.cname<>'' "

                End If

            End If

            ' OleDb binds ? placeholders by position and ignores parameter names. Every
            ' AddWithValue below must therefore run in the same order its ? is appended. A status
            ' of "BOTH" adds no condition.
            If txtStatus.Text <> "BOTH" Then
                cm.CommandText = cm.CommandText & " AND c.status=? "
                cm.Parameters.AddWithValue("@status", txtStatus.Text)
            End If

            ' Birthday bounds are read as 5-character "dd/mm" text and turned into month*100+day,
            ' so the year is ignored. "15/08" becomes 8*100+15 = 815 and is compared with
            ' month(dob)*100+day(dob). A range that crosses the year end, such as 20/12 to 10/01,
            ' matches nothing because both bounds are ANDed. These numbers are written into the
            ' SQL, not passed as parameters.
            If txtBirthDay.Text = "YES" Then
                If txtBirthFrom.Text.Trim.Length = 5 Then
                    cm.CommandText = cm.CommandText & " and (month(c.dob)*100+day(c.dob))>=" & (Val(Mid(txtBirthFrom.Text, 4, 2)) * 100 + Val(Mid(txtBirthFrom.Text, 1, 2))) & " "
                End If
                If txtBirthTo.Text.Trim.Length = 5 Then
                    cm.CommandText = cm.CommandText & " and (month(c.dob)*100+day(c.dob))<=" & (Val(Mid(txtBirthTo.Text, 4, 2)) * 100 + Val(Mid(txtBirthTo.Text, 1, 2))) & " "
                End If
            End If

            ' Any marital filter text other than these two adds no condition.
            If txtMarried.Text = "MARRIED" Then
                cm.CommandText = cm.CommandText & " and c.married='MARRIED' "
            ElseIf txtMarried.Text = "UN-MARRIED" Then
                cm.CommandText = cm.CommandText & " and c.married='UN-MARRIED' "
            End If

            ' Anniversary bounds use the same dd/mm to month*100+day encoding as the birthday
            ' filter.
            If txtAnniv.Text = "YES" Then
                If txtAnnFrom.Text.Trim.Length = 5 Then
                    cm.CommandText = cm.CommandText & " and (month(c.anndate)*100+day(c.anndate))>=" & (Val(Mid(txtAnnFrom.Text, 4, 2)) * 100 + Val(Mid(txtAnnFrom.Text, 1, 2))) & " "
                End If
                If txtAnnTo.Text.Trim.Length = 5 Then
                    cm.CommandText = cm.CommandText & " and (month(c.anndate)*100+day(c.anndate))<=" & (Val(Mid(txtAnnTo.Text, 4, 2)) * 100 + Val(Mid(txtAnnTo.Text, 1, 2))) & " "
                End If
            End If

            ' The description filter applies only when the search text is non-blank. A mode other
            ' than the three handled adds nothing.
            If txtDescText.Text.Trim.Length > 0 Then
                If txtDesc.Text = "IN START" Then
                    ' The match length is written into the text while the value goes as a
                    ' parameter. "ABC" becomes left(c.dsc,3)=?.
                    cm.CommandText = cm.CommandText & " AND left(c.dsc," & Len(txtDescText.Text.Trim) & ")=? "
                    cm.Parameters.AddWithValue("@dsc", txtDescText.Text.Trim)
                ElseIf txtDesc.Text = "EXACT" Then
                    cm.CommandText = cm.CommandText & " AND c.dsc=? "
                    cm.Parameters.AddWithValue("@dsc", txtDescText.Text.Trim)
                ElseIf txtDesc.Text = "ANY WHERE" Then
                    cm.CommandText = cm.CommandText & " AND c.dsc LIKE ? "
                    ' The wildcards are added to the parameter value, not the SQL, so the text
                    ' matches anywhere in dsc.
                    cm.Parameters.AddWithValue("@dsc", "%" & txtDescText.Text.Trim & "%")
                End If
            End If

            ' BETWEEN uses both dates, and each bound is skipped on its own if it is not a valid
            ' date. AFTER, BEFORE and AS ON read only txtEntryFrom. Reusing the name "@edate" is
            ' harmless because binding is positional.
            If txtEntry.Text <> "ALL" Then
                If txtEntry.Text = "BETWEEN" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cm.CommandText = cm.CommandText & " and c.edate>=? "
                        cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                    If IsDate(txtEntryTo.Text) Then
                        cm.CommandText = cm.CommandText & " and c.edate<=? "
                        cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryTo.Text))
                    End If
                ElseIf txtEntry.Text = "AFTER" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cm.CommandText = cm.CommandText & " and c.edate>=? "
                        cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                ElseIf txtEntry.Text = "BEFORE" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cm.CommandText = cm.CommandText & " and c.edate<=? "
                        cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                ElseIf txtEntry.Text = "AS ON" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cm.CommandText = cm.CommandText & " and c.edate=? "
                        cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                End If
            End If

            ' These three lists are spliced straight into IN(...). Each must already be a
            ' comma-separated list of SQL literals valid in the current dialect.
            If Not myDscList Is Nothing AndAlso myDscList.Length > 0 Then
                cm.CommandText = cm.CommandText & " AND c.dsc in(" & myDscList & ") "
            End If

            If Not myQuery2 Is Nothing AndAlso myQuery2.Length > 0 Then
                cm.CommandText = cm.CommandText & " AND c.mf1 in(" & myQuery2 & ") "
            End If

            If Not myQuery3 Is Nothing AndAlso myQuery3.Length > 0 Then
                cm.CommandText = cm.CommandText & " AND c.mf2 in(" & myQuery3 & ") "
            End If

            ' SqlOrder is the DataView sort applied after loading, and it must name columns of
            ' myDt. "ledName" exists only in the petrol pump query, and that is the only branch
            ' that sets it. T, M and C add cname as a tie-breaker in the view. An unrecognised
            ' index adds no ORDER BY and leaves SqlOrder at its previous value.
            If uset_CustomerIndex = "A" Then
                cm.CommandText = cm.CommandText & " order by c.cname"
                SqlOrder = "cname"
            ElseIf uset_CustomerIndex = "N" Then
                cm.CommandText = cm.CommandText & " order by c.cname"
                SqlOrder = "cname"
            ElseIf uset_CustomerIndex = "F" Then
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    cm.CommandText = cm.CommandText & " order by L.Lname"
                    SqlOrder = "ledName"
                Else
                    cm.CommandText = cm.CommandText & " order by c.fname"
                    SqlOrder = "fname"
                End If
            ElseIf uset_CustomerIndex = "T" Then
                cm.CommandText = cm.CommandText & " order by c.city"
                SqlOrder = "city,cname"
            ElseIf uset_CustomerIndex = "M" Then
                cm.CommandText = cm.CommandText & " order by c.mobile"
                SqlOrder = "mobile,cname"
            ElseIf uset_CustomerIndex = "C" Then
                cm.CommandText = cm.CommandText & " order by c.code"
                SqlOrder = "code,cname"
            End If

            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter(cm)
            myDt = New DataTable
            ' The connection is already open, so Fill leaves it open. The explicit Close below
            ' releases it at once, and the Finally block repeats the close for the error path.
            da.Fill(myDt)

            cn.Close()

            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
            ' Alternate rows of the customer grid are 5 units lighter than the form colour on each
            ' channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R + 5, Me.BackColor.G + 5, Me.BackColor.B + 5))

            ' With no rows, the grid is unbound and given a single unbound note column with one
            ' hint row. The DataSource is cleared before Columns.Clear so the bound columns go
            ' too.
            If myDt.Rows.Count = 0 Then
                DGV.DataSource = Nothing
                DGV.Columns.Clear()
                DGV.Columns.Add("note", "note")
                DGV.Columns("note").Width = DGV.Width
                DGV.Columns("note").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGV.Rows.Add()
                DGV.Rows(0).Cells("note").Value = "Press F2 to add customer"
            Else
                Dim myView As DataView
                ' The view has no row filter, only the SqlOrder sort. It therefore holds the same
                ' rows as myDt.
                myView = New DataView(myDt, "", SqlOrder, DataViewRowState.CurrentRows)
                DGV.DataSource = myView

                For d = 0 To DGV.Columns.Count - 1
                    DGV.Columns(d).Visible = False

                Next
                ' The checkbox column is unbound. It is not part of myDt, so its ticks exist only
                ' in the grid.
                Dim checkColumn As DataGridViewColumn
                checkColumn = New DataGridViewCheckBoxColumn
                checkColumn.Name = "check"

                DGV.Columns.Add(checkColumn)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0

                DGV.Columns("code").Visible = True
                DGV.Columns("code").DisplayIndex = 1
                ' The code column is lblCode.Width minus 30, so the 30 px checkbox plus the code
                ' column together span lblCode.
                DGV.Columns("code").Width = lblCode.Width - 30

                DGV.Columns("cname").Visible = True
                DGV.Columns("cname").DisplayIndex = 2
                DGV.Columns("cname").Width = lblName.Width

                ' Petrol pump lists show ledger name and ledger city in the slots that otherwise
                ' hold father name and city.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    DGV.Columns("ledName").Visible = True
                    DGV.Columns("ledName").DisplayIndex = 3
                    DGV.Columns("ledName").Width = lblFName.Width
                    DGV.Columns("ledCity").Visible = True
                    DGV.Columns("ledCity").DisplayIndex = 4
                    DGV.Columns("ledCity").Width = lblCity.Width
                Else
                    DGV.Columns("fname").Visible = True
                    DGV.Columns("fname").DisplayIndex = 3
                    DGV.Columns("fname").Width = lblFName.Width
                    DGV.Columns("city").Visible = True
                    DGV.Columns("city").DisplayIndex = 4
                    DGV.Columns("city").Width = lblCity.Width
                End If

                DGV.Columns("mobile").Visible = True
                DGV.Columns("mobile").DisplayIndex = 5
                DGV.Columns("mobile").Width = lblMobile.Width

            End If
            ' Shows 0 when nothing matched, even though the grid then holds the note row.
            lblCount.Text = myDt.Rows.Count
        Catch ex As Exception
            ' Any failure while building, filling or binding is shown with the full exception
            ' text. Nothing is rethrown.
            MsgBox(ex.ToString)
        Finally
            If Not cn Is Nothing Then cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' `sender` is typed Object, so these property sets rely on late binding. On focus the
    ''' selection becomes blue on white text, and the status bar lists the list's shortcut keys.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles DGV.Enter
        sender.DefaultCellStyle.SelectionBackColor = Color.Blue
        sender.DefaultCellStyle.SelectionForeColor = Color.White
        MainMdi.ssCommand.Text = "F2-New   F3-Edit   F5-Index  F7-Query1  F8-Query2  F9-Query3  F10-Filter  <--|--> Change Tab"
    End Sub
    ''' <summary>
    ''' On leaving, the selection colours are inverted, so the selected row stays visible but shows
    ''' the grid is not focused. The key hints are cleared.
    ''' </summary>
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles DGV.Leave
        sender.DefaultCellStyle.SelectionBackColor = Color.White
        sender.DefaultCellStyle.SelectionForeColor = Color.Blue

        MainMdi.ssCommand.Text = ""
    End Sub
    ''' <summary>
    ''' Besides its own colours and hints, this marks the customer row still selected in DGV with
    ''' red selection text. It reads DGV.CurrentRow to find that row.
    ''' </summary>
    Private Sub DGV_Power_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles DGV_Power.Enter
        sender.DefaultCellStyle.SelectionBackColor = Color.Blue
        sender.DefaultCellStyle.SelectionForeColor = Color.White
        MainMdi.ssCommand.Text = "F2-Create Power   F3-Edit Power"
        DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.SelectionForeColor = Color.Red
    End Sub

End Class

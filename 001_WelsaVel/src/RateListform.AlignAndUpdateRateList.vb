' Lays out the rate list form and lets the user edit an item's rates and write them to the
' database. alignlabeltextbox positions the headings, pop-up panels and print menu, choosing
' captions from the mode flags meLoadAs and meLoadAsWork. updateRateList_panelRates fills the
' rates panel from MyItem; the key handlers then move between its fields. On save, updateRateList
' writes the fields either to the rate table (date-wise mode) or to the items table (one item, or
' every checked grid row). It then calls Modify_rates_InDGV to refresh the grid. myWork,
' myItemCode, SrNo and updateAllItemsRateInList must be set before a save.
Imports System.Data.OleDb
Imports WelsaVel.clsAccountMasterSchedule
Imports WelsaVel.MyDGV

Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form

    Private Sub alignlabeltextbox()


        ' IIf evaluates every branch, but only the value of the chosen one is kept. Only "C" picks
        ' the "name" column; "I", "A" and any other value all pick "billname".
        fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))

        ' Places the form at the top-left corner and sizes it from the shared main-window
        ' dimensions. Every later position is computed from Me.Width and Me.Height, so this must
        ' run first.
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth
        Me.Left = 0
        Me.Top = 0
        If meLoadAsWork = "gst" Then
            lblTitle.Text = "ITEM WISE GST AND HSN/SAC DETAILS"

        End If

        'get color
        myColor = New Colors
        ' The Color* globals are copied into myColor only after this call, so they hold whatever
        ' it sets for Window1.
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV


        Me.BackColor = myColor.colorMybaseBack
        panelMenu.Visible = False
        ' Dividing with / gives a Double, which is rounded when stored in the Integer property.
        ' For example, a width of 1024 and a panel of 301 give 361.5, which is stored as 362.
        panelMenu.Left = (Me.Width - panelMenu.Width) / 2
        panelMenu.Top = (Me.Height - panelMenu.Height) / 2


        ' In date-wise mode the first two value columns become FROM and TO. They are widened to
        ' 150 before the right-to-left layout below, so every heading to their left shifts with
        ' them.
        If meLoadAs = "datewise" Then
            lblItemNameHed.Text = "ITEM DESCRIPTION"
            lblHed1.Text = "FROM"
            lblHed1.Width = 150
            lblHed1.TextAlign = ContentAlignment.MiddleCenter  'center
            lblHed2.Text = "TO"
            lblHed2.Width = 150
            lblHed2.TextAlign = ContentAlignment.MiddleCenter  'center
            lblHed3.Text = "RATE A"
            lblHed4.Text = "DISC-1"
            lblHed5.Text = "DISC-2"

        ElseIf meLoadAs = "all" Then
            lblItemNameHed.Text = "ITEM DESCRIPTION"
            lblHed1.Text = "PACKING"
            ' In GST mode the rate columns show tax percentages and HSN/SAC, and the stock column
            ' is relabelled for mismatches.
            If meLoadAsWork = "gst" Then
                lblHed2.Text = "I-GST%"
                lblHed3.Text = "C-GST%"
                lblHed4.Text = "S-GST%"
                lblHed5.Text = "HSN/SAC"
                lblHed5.TextAlign = ContentAlignment.MiddleLeft
                lblStockHed.TextAlign = ContentAlignment.MiddleLeft
                lblStockHed.Text = "Missmatch"
            Else
                lblHed2.Text = "M.R.P."
                lblHed3.Text = "RATE A"
                lblHed4.Text = "RATE B"
                lblHed5.Text = "RATE C"
            End If
        End If

        ' Headings are placed right to left: each label's Left is the previous label's Left minus
        ' its own width. For example, a form 1000 wide with a 100-wide stock heading puts it at
        ' 895, and an 80-wide lblHed5 at 815.
        lblStockHed.Left = Me.Width - lblStockHed.Width - 5
        lblHed5.Left = lblStockHed.Left - lblHed5.Width
        lblHed4.Left = lblHed5.Left - lblHed4.Width
        lblHed3.Left = lblHed4.Left - lblHed3.Width
        lblHed2.Left = lblHed3.Left - lblHed2.Width
        lblHed1.Left = lblHed2.Left - lblHed1.Width

        lblItemNameHed.Left = 5
        ' The item-description heading takes all the space from x=5 up to the first value heading.
        lblItemNameHed.Width = lblHed1.Left - lblItemNameHed.Left

        panelHeader.Top = lblTitle.Top + lblTitle.Height
        panelHeader.Left = -1
        panelHeader.Width = Me.Width + 2
        panelRates.Top = (Me.Height - panelRates.Height) / 2
        panelRates.Left = (Me.Width - panelRates.Width) / 2
        ' The shadow panel sits 15 pixels right and below the centred position used for
        ' panelRates.
        panelShadow.Top = (Me.Height - panelShadow.Height) / 2 + 15
        panelShadow.Left = (Me.Width - panelShadow.Width) / 2 + 15
        panelRates.Visible = False
        panelShadow.Visible = False

        ' Mid keeps at most the first 7 characters of each configured caption before adding the
        ' colon. For example, "Wholesale" becomes "Wholesa:", and a shorter caption is kept whole.
        Label5.Text = Mid(Setting.CaptionRateA, 1, 7) + ":"
        Label6.Text = Mid(Setting.CaptionRateB, 1, 7) + ":"
        Label7.Text = Mid(Setting.CaptionRateC, 1, 7) + ":"
        Label8.Text = Mid(Setting.CaptionRateD, 1, 7) + ":"
        ' For the BRICKS company type, fixed labels replace the configured captions for rates E to
        ' I.
        If comptype = "BRICKS" Then
            Label9.Text = "Filler :"
            Label10.Text = "Lab.Out:"
            Label11.Text = "Fire   :"
            Label12.Text = "Manufr.:"
            Label13.Text = "Lab.In :"
        Else
            Label9.Text = Mid(Setting.CaptionRateE, 1, 7) + ":"
            Label10.Text = Mid(Setting.CaptionRateF, 1, 7) + ":"
            Label11.Text = Mid(Setting.CaptionRateG, 1, 7) + ":"
            Label12.Text = Mid(Setting.CaptionRateH, 1, 7) + ":"
            Label13.Text = Mid(Setting.CaptionRateI, 1, 7) + ":"
        End If

        panelFooter.Left = -1
        panelFooter.Top = Me.Height - panelFooter.Height + 2
        panelFooter.Width = Me.Width + 2
        panelSearch.Left = -1
        panelSearch.Top = panelFooter.Top - panelSearch.Height + 1
        panelSearch.Width = Me.Width + 2
        lblSearch.Text = ""

        ' The search prompt follows the same index setting that chose fldName above.
        If uset_ItemIndex = "C" Then
            Label29.Text = "        Find Code :<"
        ElseIf uset_ItemIndex = "A" Then
            Label29.Text = "Find Text Anywhere:<"
        Else
            Label29.Text = "        Find Name :<"
        End If

        ' A second set of labels shows captions D to I. Unlike Label9 to Label13, these have no
        ' BRICKS override.
        Label14.Text = Mid(Setting.CaptionRateD, 1, 7) + ":"
        Label15.Text = Mid(Setting.CaptionRateE, 1, 7) + ":"
        Label16.Text = Mid(Setting.CaptionRateF, 1, 7) + ":"
        Label17.Text = Mid(Setting.CaptionRateG, 1, 7) + ":"
        Label18.Text = Mid(Setting.CaptionRateH, 1, 7) + ":"
        Label19.Text = Mid(Setting.CaptionRateI, 1, 7) + ":"

        DGV_Print.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DGV_Print.DefaultCellStyle.SelectionBackColor = ColorSelectedBack
        DGV_Print.DefaultCellStyle.SelectionForeColor = ColorSelectedFore
        DGV_Print.RowTemplate.Height = 30
        SharedFunctions.FormatDataGridView(DGV_Print, SharedFunctions.StyleGrid.Regular, panelMenu.BackColor, "Courier New", Color.White, Color.DarkGreen, Color.White, 6)
        ' Builds a two-column menu: a 50-wide letter column, and a description column that takes
        ' the rest of the grid width.
        DGV_Print.Columns.Add("choice", "choice")
        DGV_Print.Columns("choice").Width = 50
        DGV_Print.Columns.Add("menu", "menu")
        DGV_Print.Columns("menu").Width = DGV_Print.Width - 50
        ' Adds four rows, indexed 0 to 3, which the next lines fill by column name and row index.
        DGV_Print.Rows.Add(4)
        DGV_Print("choice", 0).Value = "A"
        DGV_Print("menu", 0).Value = "COMPANY WISE LIST"
        DGV_Print("choice", 1).Value = "B"
        DGV_Print("menu", 1).Value = "NAME WISE LIST"
        DGV_Print("choice", 2).Value = "C"
        DGV_Print("menu", 2).Value = "TAX WISE LIST"
        DGV_Print("choice", 3).Value = "D"
        DGV_Print("menu", 3).Value = "CUSTOMIZE PRICE LIST"


        DGV_Print.ColumnHeadersVisible = False

        ' Each of the three flags shows or hides its own heading and box on its own.
        If Setting.Narco = "Y" Or Setting.ScheduleH = "Y" Or Setting.ScheduleH1 = "Y" Then
            If Setting.Narco = "Y" Then
                lblNarcoHed.Visible = True
                txtNarco.Visible = True

            Else
                lblNarcoHed.Visible = False
                txtNarco.Visible = False
            End If

            If Setting.ScheduleH = "Y" Then
                lblSchhHed.Visible = True
                txtSchh.Visible = True
            Else
                lblSchhHed.Visible = False
                txtSchh.Visible = False
            End If

            If Setting.ScheduleH1 = "Y" Then
                lblSchH1hed.Visible = True
                txtSchH1.Visible = True
            Else
                lblSchH1hed.Visible = False
                txtSchH1.Visible = False
            End If

        Else
            ' With none of the three flags set, the panel loses 30 pixels of height before it is
            ' centred below, so the centring uses the reduced height.
            panelCustomizeRate.Height = panelCustomizeRate.Height - 30
            lblNarcoHed.Visible = False
            txtNarco.Visible = False
            lblSchhHed.Visible = False
            txtSchh.Visible = False
            lblSchH1hed.Visible = False
            txtSchH1.Visible = False
        End If
        panelCustomizeRate.Left = (Me.Width - panelCustomizeRate.Width) / 2
        panelCustomizeRate.Top = (Me.Height - panelCustomizeRate.Height) / 2
        panelCustomizeRate.Visible = False

        panelGST.Left = (Me.Width - panelGST.Width) / 2
        panelGST.Top = (Me.Height - panelGST.Height) / 2
        panelGST.Visible = False

        panelPrintButton.Left = (Me.Width - panelPrintButton.Width) / 2
        panelPrintButton.Top = (Me.Height - panelPrintButton.Height) / 2
        panelPrintButton.Visible = False

        panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
        panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
        panelSelectPeriod.Visible = False

        ' The period defaults to the whole financial year, shown as day-month-year.
        txtDateFromLedger.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateToLedger.Text = Format(financialyearto, "dd-MM-yyyy")

        panelChoice.Left = (Me.Width - panelChoice.Width) / 2
        panelChoice.Top = (Me.Height - panelChoice.Height) / 2
        panelChoice.Visible = False

    End Sub

    ''' <summary>
    ''' Closes the item list form stored at the current ifIndex and steps the counter back one. It
    ''' then clears checkRateList and calls loadframe.
    ''' </summary>
    Private Sub RateListform_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
        checkRateList = 0
        loadframe()
    End Sub

    Private Sub AllText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCost.KeyDown, txtArate.KeyDown, txtHrate.KeyDown, txtGrate.KeyDown, txtFrate.KeyDown, txtErate.KeyDown, txtDrate.KeyDown, txtPurRate.KeyDown, txtMRP.KeyDown, txtCrate.KeyDown, txtBrate.KeyDown, txtIrate.KeyDown, txtDateFrom.KeyDown, txtDateTo.KeyDown, TxtDisc1.KeyDown, TxtDisc2.KeyDown
        ' KeyCode carries no modifier bits, so the key value fits in a Short.
        Dim KeyCode As Short = e.KeyCode
        ' sender is Object, so TabIndex is resolved late-bound at run time.
        Dim lTabIndex As Integer = sender.tabIndex

        ' Escape closes the rates panel without saving and returns focus to the grid.
        If KeyCode = System.Windows.Forms.Keys.Escape Then
            panelRates.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            Exit Sub
        End If

        If KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter on the control with TabIndex 13 saves only when TxtDisc1 is hidden; otherwise
            ' it tabs on. Enter on TabIndex 15 always saves, and Enter anywhere else moves to the
            ' next field.
            If sender.TabIndex = 13 Then

                If TxtDisc1.Visible = True Then
                    SendKeys.Send("{Tab}")
                    Exit Sub
                Else
                    updateRateList()
                    Exit Sub
                End If

            ElseIf (sender.TabIndex = 15) Then
                updateRateList()
                Exit Sub
            Else
                SendKeys.Send("{Tab}")
                Exit Sub
            End If
        End If

        ' The Up arrow moves to the previous field by sending Shift+Tab.
        If KeyCode = System.Windows.Forms.Keys.Up Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        End If

        ' PageDown saves from any field, whatever its position.
        If KeyCode = System.Windows.Forms.Keys.PageDown Then
            updateRateList()
            Exit Sub
        End If
     End Sub

    Private Sub AllText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCost.KeyPress, txtArate.KeyPress, txtHrate.KeyPress, txtGrate.KeyPress, txtFrate.KeyPress, txtErate.KeyPress, txtDrate.KeyPress, txtPurRate.KeyPress, txtMRP.KeyPress, txtCrate.KeyPress, txtBrate.KeyPress, txtIrate.KeyPress, txtDateFrom.KeyPress, txtDateTo.KeyPress, TxtDisc1.KeyPress, TxtDisc2.KeyPress

        ' Compares the typed character's code with the numeric value of Keys.ShiftKey, and saves
        ' when they match.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.ShiftKey Then
            updateRateList()
            Exit Sub
        End If
    End Sub

    Private Sub AllText_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtCost.Enter, txtArate.Enter, txtHrate.Enter, txtGrate.Enter, txtFrate.Enter, txtErate.Enter, txtDrate.Enter, txtPurRate.Enter, txtMRP.Enter, txtCrate.Enter, txtBrate.Enter, txtIrate.Enter, txtDateFrom.Enter, txtDateTo.Enter, TxtDisc1.Enter, TxtDisc2.Enter
        ' Highlights the field that has focus; the Leave handlers restore the normal colours.
        Sender.BackColor = Color.DarkGreen
        Sender.ForeColor = Color.White

    End Sub

    Private Sub AllText_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtCost.Leave, txtArate.Leave, txtHrate.Leave, txtGrate.Leave, txtFrate.Leave, txtErate.Leave, txtDrate.Leave, txtPurRate.Leave, txtMRP.Leave, txtCrate.Leave, txtBrate.Leave, txtIrate.Leave, TxtDisc1.Leave, TxtDisc2.Leave

        Sender.BackColor = Color.BurlyWood
        Sender.ForeColor = Color.Navy
        ' Date boxes are not in this handler's list, so only numeric fields are passed to
        ' formatofnumbers. DateText_Leave restores colours for the dates.
        formatofnumbers(Sender)
    End Sub
    Private Sub DateText_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        Sender.BackColor = Color.BurlyWood
        Sender.ForeColor = Color.Navy

    End Sub

    ''' <summary>
    ''' Must run before a save, because updateRateList reads every field this method fills. Dates
    ''' default to the financial year, and rates come from MyItem.
    ''' </summary>
    Sub updateRateList_panelRates()
        DTPicker1.Value = financialyearfrom
        DTPicker2.Value = financialyearto
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        panelRates.Visible = True
        panelShadow.Visible = True
        lblHeaderRates.Text = " Rates for : " & MyItem.Billname
        ' Val turns the stored rate into a number, and the format string pads it to Setting.Deci
        ' decimal places. For example, with Deci = 2 the pattern is "0.00", so 12.5 is shown as
        ' "12.50".
        txtArate.Text = Format(Val(MyItem.Rates.Ratea), "0." & New String("0", Setting.Deci))
        txtBrate.Text = Format(Val(MyItem.Rates.Rateb), "0." & New String("0", Setting.Deci))
        txtCrate.Text = Format(Val(MyItem.Rates.Ratec), "0." & New String("0", Setting.Deci))
        txtDrate.Text = Format(Val(MyItem.Rates.Rated), "0." & New String("0", Setting.Deci))
        txtErate.Text = Format(Val(MyItem.Rates.Ratee), "0." & New String("0", Setting.Deci))
        txtFrate.Text = Format(Val(MyItem.Rates.Ratef), "0." & New String("0", Setting.Deci))
        txtGrate.Text = Format(Val(MyItem.Rates.Rateg), "0." & New String("0", Setting.Deci))
        txtHrate.Text = Format(Val(MyItem.Rates.Rateh), "0." & New String("0", Setting.Deci))
        txtIrate.Text = Format(Val(MyItem.Rates.Ratei), "0." & New String("0", Setting.Deci))
        ' Discounts are not loaded from MyItem and start at zero each time the panel opens.
        TxtDisc1.Text = Format(0, "0." & New String("0", Setting.Deci))
        TxtDisc2.Text = Format(0, "0." & New String("0", Setting.Deci))
        txtDateFrom.Focus()
        ' Date-wise mode shows the date fields and hides MRP, purchase rate and cost. "All" mode
        ' does the reverse. This matches the columns each branch of updateRateList writes.
        If meLoadAs = "datewise" Then
            Label26.Visible = False
            Label27.Visible = False
            Label28.Visible = False
            txtMRP.Visible = False
            txtPurRate.Visible = False
            txtCost.Visible = False
            Label3.Visible = True
            Label4.Visible = True
            DTPicker1.Visible = True
            DTPicker2.Visible = True
            txtDateFrom.Visible = True
            txtDateTo.Visible = True

        Else
            Label3.Visible = False
            Label4.Visible = False
            DTPicker1.Visible = False
            DTPicker2.Visible = False
            txtDateFrom.Visible = False
            txtDateTo.Visible = False
            Label26.Visible = True
            Label27.Visible = True
            Label28.Visible = True
            txtMRP.Visible = True
            txtPurRate.Visible = True
            txtCost.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the panel, opens a connection, and runs one statement chosen by meLoadAs and myWork,
    ''' or one per checked row. It then refreshes the grid. If a statement throws, Finally still
    ''' closes the connection, but the exception skips the grid refresh and the flag reset.
    ''' </summary>
    Sub updateRateList()


        panelRates.Visible = False
        panelShadow.Visible = False
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before Try, so if opening fails there is nothing for Finally to
        ' close.
        cn.Open()
        Try

        If meLoadAs = "datewise" Then

            ' Insert mode adds a new rate row keyed by myItemCode and SrNo, with syncs set to "N".
            If myWork = "insert" Then
                Using cmd7 As New OleDbCommand()
                cmd7.Connection = cn
                cmd7.CommandText = "insert into rate(code,datefrom,dateto,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,disc1,disc2,srno,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                ' OleDb binds ? placeholders by position and ignores parameter names, so the order
                ' of these calls must match the column list exactly.
                cmd7.Parameters.AddWithValue("@code", myItemCode)
                ' Convert.ToDateTime parses with the current culture and throws on unreadable
                ' text. Val reads only the leading number with "." as the decimal point, so
                ' "12.5x" gives 12.5 and "abc" gives 0.
                cmd7.Parameters.AddWithValue("@datefrom", Convert.ToDateTime(txtDateFrom.Text))
                cmd7.Parameters.AddWithValue("@dateto", Convert.ToDateTime(txtDateTo.Text))
                cmd7.Parameters.AddWithValue("@ratea", Val(txtArate.Text))
                cmd7.Parameters.AddWithValue("@rateb", Val(txtBrate.Text))
                cmd7.Parameters.AddWithValue("@ratec", Val(txtCrate.Text))
                cmd7.Parameters.AddWithValue("@rated", Val(txtDrate.Text))
                cmd7.Parameters.AddWithValue("@ratee", Val(txtErate.Text))
                cmd7.Parameters.AddWithValue("@ratef", Val(txtFrate.Text))
                cmd7.Parameters.AddWithValue("@rateg", Val(txtGrate.Text))
                cmd7.Parameters.AddWithValue("@rateh", Val(txtHrate.Text))
                cmd7.Parameters.AddWithValue("@ratei", Val(txtIrate.Text))
                cmd7.Parameters.AddWithValue("@disc1", Val(TxtDisc1.Text))
                cmd7.Parameters.AddWithValue("@disc2", Val(TxtDisc2.Text))
                cmd7.Parameters.AddWithValue("@srno", SrNo)
                cmd7.Parameters.AddWithValue("@syncs", "N")
                cmd7.ExecuteNonQuery()
                End Using
            Else
                Using cmd8 As New OleDbCommand()
                cmd8.Connection = cn
                ' syncs is set as a literal here, so it takes no placeholder. The parameters start
                ' at datefrom.
                cmd8.CommandText = "UPDATE rate SET syncs='N',datefrom=?,dateto=?,ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,disc1=?,disc2=? WHERE code=? And srno=?"
                cmd8.Parameters.AddWithValue("@datefrom", Convert.ToDateTime(txtDateFrom.Text))
                cmd8.Parameters.AddWithValue("@dateto", Convert.ToDateTime(txtDateTo.Text))
                cmd8.Parameters.AddWithValue("@ratea", Val(txtArate.Text))
                cmd8.Parameters.AddWithValue("@rateb", Val(txtBrate.Text))
                cmd8.Parameters.AddWithValue("@ratec", Val(txtCrate.Text))
                cmd8.Parameters.AddWithValue("@rated", Val(txtDrate.Text))
                cmd8.Parameters.AddWithValue("@ratee", Val(txtErate.Text))
                cmd8.Parameters.AddWithValue("@ratef", Val(txtFrate.Text))
                cmd8.Parameters.AddWithValue("@rateg", Val(txtGrate.Text))
                cmd8.Parameters.AddWithValue("@rateh", Val(txtHrate.Text))
                cmd8.Parameters.AddWithValue("@ratei", Val(txtIrate.Text))
                cmd8.Parameters.AddWithValue("@disc1", Val(TxtDisc1.Text))
                cmd8.Parameters.AddWithValue("@disc2", Val(TxtDisc2.Text))
                ' code and srno are added last because their placeholders sit in the WHERE clause,
                ' after all the SET values.
                cmd8.Parameters.AddWithValue("@code", myItemCode)
                cmd8.Parameters.AddWithValue("@srno", SrNo)
                cmd8.ExecuteNonQuery()
                End Using
            End If

        ElseIf meLoadAs = "all" Then

            ' When the flag is "yes", every grid row whose check cell is True gets the same rates,
            ' MRP, purchase rate and cost, with one UPDATE per row.
            If updateAllItemsRateInList = "yes" Then
                For Each row As DataGridViewRow In DGV.Rows
                    If row.Cells("check").Value = True Then

                        Using cmd9 As New OleDbCommand()
                        cmd9.Connection = cn
                        cmd9.CommandText = "Update items Set syncs='N',ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,mrp=?,prate=?,lprate=? WHERE code= ?"
                        cmd9.Parameters.AddWithValue("@ratea", Val(txtArate.Text))
                        cmd9.Parameters.AddWithValue("@rateb", Val(txtBrate.Text))
                        cmd9.Parameters.AddWithValue("@ratec", Val(txtCrate.Text))
                        cmd9.Parameters.AddWithValue("@rated", Val(txtDrate.Text))
                        cmd9.Parameters.AddWithValue("@ratee", Val(txtErate.Text))
                        cmd9.Parameters.AddWithValue("@ratef", Val(txtFrate.Text))
                        cmd9.Parameters.AddWithValue("@rateg", Val(txtGrate.Text))
                        cmd9.Parameters.AddWithValue("@rateh", Val(txtHrate.Text))
                        cmd9.Parameters.AddWithValue("@ratei", Val(txtIrate.Text))
                        cmd9.Parameters.AddWithValue("@mrp", Val(txtMRP.Text))
                        cmd9.Parameters.AddWithValue("@prate", Val(txtPurRate.Text))
                        cmd9.Parameters.AddWithValue("@lprate", Val(txtCost.Text))
                        ' The code comes from the row's cell, converted by Val to a Double. The
                        ' single-item branch uses myItemCode instead.
                        cmd9.Parameters.AddWithValue("@code", Val(row.Cells("code").Value))
                        cmd9.ExecuteNonQuery()
                        End Using
                    End If

                Next
            Else

                ' Otherwise only the item in myItemCode is updated.
                Using cmd9 As New OleDbCommand()
                cmd9.Connection = cn
                cmd9.CommandText = "Update items Set syncs='N',ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,mrp=?,prate=?,lprate=? WHERE code=  ?"
                cmd9.Parameters.AddWithValue("@ratea", Val(txtArate.Text))
                cmd9.Parameters.AddWithValue("@rateb", Val(txtBrate.Text))
                cmd9.Parameters.AddWithValue("@ratec", Val(txtCrate.Text))
                cmd9.Parameters.AddWithValue("@rated", Val(txtDrate.Text))
                cmd9.Parameters.AddWithValue("@ratee", Val(txtErate.Text))
                cmd9.Parameters.AddWithValue("@ratef", Val(txtFrate.Text))
                cmd9.Parameters.AddWithValue("@rateg", Val(txtGrate.Text))
                cmd9.Parameters.AddWithValue("@rateh", Val(txtHrate.Text))
                cmd9.Parameters.AddWithValue("@ratei", Val(txtIrate.Text))
                cmd9.Parameters.AddWithValue("@mrp", Val(txtMRP.Text))
                cmd9.Parameters.AddWithValue("@prate", Val(txtPurRate.Text))
                cmd9.Parameters.AddWithValue("@lprate", Val(txtCost.Text))
                cmd9.Parameters.AddWithValue("@code", myItemCode)
                cmd9.ExecuteNonQuery()
                End Using

            End If
        End If
        Finally
            ' Runs whether or not a statement threw, so the connection is always closed and
            ' released.
            cn.Close()
            cn.Dispose()
        End Try

        ' Refreshes the grid only after the writes succeed. The flag is then reset, so the next
        ' save updates a single item unless it is set to "yes" again.
        Modify_rates_InDGV()
        updateAllItemsRateInList = "no"
    End Sub


End Class

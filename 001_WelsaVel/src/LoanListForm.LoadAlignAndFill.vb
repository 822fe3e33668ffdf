' Shows a loan list for a chosen date period, with screens for penalties, foreclosures or plain
' loans. Load copies the palette into the colorMybase fields and calls alignform, which sizes and
' places the header labels, the column divider panels, the footer, the search panel and the hidden
' popup panels from the main window size. Align_DGV_column makes grid columns as wide as those
' header labels. It works on the columns hidden by Create_DGV_Columns, so those two must run in
' that order. Fill reads the two date boxes, loads the list and chart behind a wait popup, and
' closes the form when nothing is found. Escape in a date box and an empty Fill both decrement
' mTFind and hand focus back to the caller, which is either the zoom list or the main form.
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape closes this screen. If TableZoomInList has rows, control goes back to a reopened
    ''' ZoomInListForm in MODIFY mode, bound to the transaction form that Get_TfIndex selects.
    ''' Otherwise the main frame is reloaded and the main form is re-enabled with focus on its first
    ''' button. Enter tries to move on to txtDateTo.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            If TableZoomInList.Rows.Count > 0 Then
                modTranForm(mTFind).Close()
                ' The counter drops only after modTranForm(mTFind) is closed, because the Close
                ' call still needs the old index. Get_TfIndex then works from the lowered value.
                mTFind = mTFind - 1
                Get_TfIndex()
                ZoomInListForm.meLoadAs = "MODIFY"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                ZoomInListForm.Show()
            Else
                TFindex = 0
                loadframe()
                mTFind = mTFind - 1
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                Me.Close()
            End If
        End If

        If e.KeyCode = Keys.Enter Then

            ' The flag is cleared before focus moves. If it is still False after the Focus call,
            ' the cursor is put back in txtDateFrom, so it only advances when the flag has become
            ' True during the focus change.
            dateValidated = False
            txtDateTo.Focus()

            If dateValidated = False Then
                txtDateFrom.Focus()
            Else
                ' Puts the caret at the start of txtDateTo, which now holds focus.
                SendKeys.Send("{Home}")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Undoes the blue-on-white highlight from the Enter handler. Sender is used late-bound as
    ''' Object.
    ''' </summary>
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Marks the box being edited with white text on blue.
    ''' </summary>
    Private Sub txtDateTo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Escape follows the same close-and-return steps as txtDateFrom_KeyDown.
    ''' </summary>
    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            If TableZoomInList.Rows.Count > 0 Then
                modTranForm(mTFind).Close()
                mTFind = mTFind - 1
                Get_TfIndex()
                ZoomInListForm.meLoadAs = "MODIFY"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                ZoomInListForm.Show()
            Else
                TFindex = 0
                loadframe()

                mTFind = mTFind - 1
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()

                Me.Close()
            End If
        End If

        If e.KeyCode = Keys.Enter Then

            ' Same check as in txtDateFrom: the move to btnAccept only sticks if dateValidated is
            ' True once the Focus call returns.
            dateValidated = False

            btnAccept.Focus()

            If dateValidated = False Then
                txtDateTo.Focus()
            End If

        End If

        ' Up arrow steps back to the first date box and puts the caret at its start.
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Load order matters. The palette is copied into the colorMybase fields first, because
    ''' alignform and the grid formatting read those fields.
    ''' </summary>
    Private Sub LoanListForm_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        modDgvIndex = 0

        'palette
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        ' The grid stays hidden until Fill makes it visible.
        DGV.Visible = False
        unloadframe()
        alignform()
        'Set PanelHeader Label ForeColor
        For Each mycontrol As Control In panelHeader.Controls
            If TypeOf mycontrol Is System.Windows.Forms.Label Then
                mycontrol.ForeColor = colorMybaseLabelFore
            End If
        Next
        For Each mycontrol As Control In panelFooterRight.Controls
            If TypeOf mycontrol Is System.Windows.Forms.Label Then
                mycontrol.ForeColor = colorMybaseLabelFore
            End If
        Next
        For Each mycontrol As Control In tabParty.Controls
            If TypeOf mycontrol Is System.Windows.Forms.Label Then
                mycontrol.ForeColor = colorMybaseLabelFore
            End If
        Next

        'get user setting
        GetUserSetting(usid)
        ' The graph style is fixed to 2D and the combo is hidden, so the user can't change it.
        cmbGraphStyle.Text = "2D"
        cmbGraphStyle.Visible = False

        ' Matches the grid column name "vcn" that Align_DGV_column shows as the number column.
        mySearchVariable = "vcn"
    End Sub


    ''' <summary>
    ''' Works out the geometry from mainwidth and mainheight or mainheight2. The form is one pixel
    ''' shorter than mainheight when opened from PendingChallanBillForm or a zoom list, and
    ''' mainheight2 is used otherwise.
    ''' </summary>
    Public Sub alignform()
        Me.BackColor = colorMybaseBack
        'ALIGN FORM POSITION & SIZE 
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth

        If meLoadFrom = "PendingChallanBillForm" Or TableZoomInList.Rows.Count > 0 Then
            Me.Height = CInt(mainheight - 1)
        Else
            Me.Height = CInt(mainheight2 - 1)
        End If
        panelControlReport.Visible = False
        panelShadow.Visible = False

        'PANEL HEADER BEGIN

        '----> header width is form width / AUTO ALIGN COLUMNS 
        lblHeading.BackColor = Color.Blue
        lblHeading.ForeColor = Color.White
        lblHeading.Left = 0
        lblHeading.Top = 0
        lblHeading.Width = Me.Width

        panelHeader.Width = Me.Width + 35
        panelHeader.Left = -1
        panelHeader.Top = lblHeading.Top + lblHeading.Height

        'STATUS
        lblStatus.Width = 150
        lblStatus.Text = "PERIOD"

        'NUMBER
        lblNumber.Left = 5
        ' Val returns 0 for a non-numeric setting, which would give a zero-width number column.
        lblNumber.Width = Val(Setting.WidthNumberModifyTran)

        'DATE
        lblDate.Left = lblNumber.Left + lblNumber.Width + 2
        'PARTY
        lblPartyName.Left = lblDate.Left + lblDate.Width + 2

        'PRN
        lblPrn.Width = 0
        lblPrn.Visible = False
        'AMOUNT
        lblAmount.Left = Me.Width - lblAmount.Width - 2

        panelPrn.Visible = False

        'NOW CALCULATE PARTYNAME WIDTH
        'PARTY NAME = FORM WIDTH MINUS OTHER LABELs WIDTH

        '---> status Left is amount left minus status width
        lblStatus.Left = lblAmount.Left - lblStatus.Width

        lblMR.Visible = False
        panelMR.Visible = False
        lblMR.Width = 0
        lblMR.Left = lblStatus.Left - lblMR.Width
        '---> City Left is MR Left minus City width
        lblCity.Left = lblMR.Left - lblCity.Width

        DGV.Left = 5
        DGV.Width = Me.Width

        '----> Left of all header labels same as date label left 
        panelDate.Left = lblDate.Left
        ' The name divider starts 5 pixels left of the party label. The other dividers line up
        ' exactly with their labels.
        panelName.Left = lblPartyName.Left - 5
        panelCity.Left = lblCity.Left
        panelStatus.Left = lblStatus.Left
        panelAmount.Left = lblAmount.Left
        panelMR.Left = lblMR.Left

        panelPrn.Left = lblPrn.Left

        ' Worked example at Width 1200 with number 100, date 90, status 150, amount 120, city 110
        ' and prn and MR 0: party = 1200-10-100-90-150-120-0-110-0 = 620. Below 1130 the city
        ' column is hidden and its width is not subtracted, so the party column takes that space.
        If Me.Width >= 1130 Then
            panelCity.Visible = True
            lblCity.Visible = True
            lblPartyName.Width = Me.Width - 10 - lblNumber.Width - lblDate.Width - lblStatus.Width - lblAmount.Width - lblPrn.Width - lblCity.Width - lblMR.Width
        Else
            panelCity.Visible = False
            lblCity.Visible = False
            lblPartyName.Width = Me.Width - 10 - lblNumber.Width - lblDate.Width - lblStatus.Width - lblPrn.Width - lblAmount.Width - lblMR.Width
        End If
        'PANEL HEADER END

        'PANEL FOOTER BEGIN

        'PANEL FOOTER RIGHT
        panelFooterRight.Height = 0
        panelFooterRight.Left = Me.Width - panelFooterRight.Width
        panelFooterRight.Top = Me.Height - panelFooterRight.Height + 1

        'Select TabIndex
        If UserSettingModule.uset_ModifyTransPartyOrGraph = "P" Then
            TabControl1.SelectedIndex = 0
        Else
            TabControl1.SelectedIndex = 1
        End If

        'PANEL FOOTER LEFT
        panelFooterLeft.Height = 0
        panelFooterLeft.Width = Me.Width - panelFooterRight.Width
        panelFooterLeft.Left = 0
        panelFooterLeft.Top = panelFooterRight.Top

        'PANEL TAB GRAPH 
        TabControl1.Left = -5
        ' The tab control starts 5 pixels off the left edge and is 13 pixels wider than the left
        ' footer, which hides its border.
        TabControl1.Width = panelFooterLeft.Width + 13
        TabControl1.Height = panelFooterLeft.Height + 10
        tabParty.BackColor = colorMybaseBack
        tabGraph.BackColor = colorMybaseBack

        Chart1.BackColor = colorMybaseBack
        Chart1.BackSecondaryColor = colorMybaseBack
        Chart1.ChartAreas(0).BackColor = colorMybaseBack

        cmbGraphStyle.Left = 5
        cmbGraphStyle.Top = Me.Height - cmbGraphStyle.Height - 5
        'PANEL FOOTER END


        panelSearch.Left = 0

        ' The search panel sits just above the footer top. Each column divider panel below is
        ' stretched from the header top down to one pixel past the search panel top, so the lines
        ' run the full height of the grid area.
        panelSearch.Top = panelFooterRight.Top - panelSearch.Height + 1
        panelSearch.Width = Me.Width
        panelSearch.Enabled = False

        '--> width of labels is dependant upon tpanelname , so it set it
        panelAmount.Top = panelHeader.Top
        panelDate.Top = panelHeader.Top
        panelName.Top = panelHeader.Top
        panelStatus.Top = panelHeader.Top
        panelCity.Top = panelHeader.Top
        panelMR.Top = panelHeader.Top
        panelPrn.Top = panelHeader.Top

        panelAmount.Height = panelSearch.Top + 1 - panelAmount.Top
        panelDate.Height = panelSearch.Top + 1 - panelDate.Top
        panelName.Height = panelSearch.Top + 1 - panelName.Top
        panelStatus.Height = panelSearch.Top + 1 - panelStatus.Top
        ' This uses panelStatus.Top, but every divider top was just set to panelHeader.Top, so the
        ' height is the same.
        panelCity.Height = panelSearch.Top + 1 - panelStatus.Top
        panelMR.Height = panelSearch.Top + 1 - panelMR.Top
        panelPrn.Height = panelSearch.Top + 1 - panelPrn.Top

        ' The period, filter and menu panels are centered on mainwidth × mainheight2. The wait,
        ' message and multi-print panels are centered on the form's own size. CInt rounds a .5
        ' result to the nearest even number.
        panelSelectperiod.Left = CInt((mainwidth - panelSelectperiod.Width) / 2)
        panelSelectperiod.Top = CInt((mainheight2 - panelSelectperiod.Height) / 2)

        ' Any text shorter than a full dd-MM-yyyy value (10 characters) is replaced by the last
        ' accounting transaction date, and both From and To get that same date.
        If txtDateFrom.Text.Trim.Length < 10 Then

            txtDateFrom.Text = Format((myLastTransactionDateAccounts), "dd-MM-yyyy")

            txtDateTo.Text = txtDateFrom.Text
        End If

        'lblSearch
        lblSearch.Text = ""

        panelSelectperiod.Visible = False
        panelShadow.Visible = False

        'FILTER PANEL BEGIN
        panelFilter.Left = CInt((mainwidth - panelFilter.Width) / 2)
        panelFilter.Top = CInt((mainheight2 - panelFilter.Height) / 2)

        ' The filter period starts equal to the main period when it has no full date yet.
        If txtFiltDateFrom.Text.Trim.Length < 10 Then
            txtFiltDateFrom.Text = txtDateFrom.Text
            txtFiltDateTo.Text = txtFiltDateFrom.Text
        End If

        panelFilter.Visible = False
        'FILTER PANEL END

        'MENU BEGIN
        panelMenu.Left = CInt((mainwidth - panelMenu.Width) / 2)
        panelMenu.Top = CInt((mainheight2 - panelMenu.Height) / 2)
        panelMenu.Visible = False
        'MENU END


        'PANEL WAIT BEGIN
        panelWait.Left = CInt((Me.Width - panelWait.Width) / 2)
        panelWait.Top = CInt((Me.Height - panelWait.Height) / 2)
        panelWait.Visible = False
        'PANEL WAIT END

        'PANEL WAIT MSG
        panelLabel.Left = CInt((Me.Width - panelLabel.Width) / 2)
        panelLabel.Top = CInt((Me.Height - panelLabel.Height) / 2)
        panelLabel.Visible = False
        'PANEL WAIT MSG

        '____multi print
        panelMultiPrint.Left = CInt((Me.Width - panelMultiPrint.Width) / 2)
        panelMultiPrint.Top = CInt((Me.Height - panelMultiPrint.Height) / 2)
        panelMultiPrint.Visible = False
        '____multi print

        Me.Refresh()

        FormatDataGridView(DGV_TOTAL, StyleGrid.Bold, Me.BackColor, "Arial", colorMybaseTextFore, Me.BackColor, colorMybaseTextFore, 0)
        ' Alternate rows are 10 darker on each channel. For example, a back color of (240,230,220)
        ' gives (230,220,210).
        DGV_TOTAL.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_TOTAL.Columns("colTotHed").Width = 100

        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.Font = New Font("Verdana", 12, FontStyle.Regular)
        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.ForeColor = Color.Blue
        ' The value column takes the grid width minus 120. That leaves 20 pixels beyond the
        ' 100-pixel heading column.
        DGV_TOTAL.Columns("colTotValue").Width = DGV_TOTAL.Width - 120
        DGV_TOTAL.RowTemplate.Height = 28

        FormatDataGridView(DGV_OTHER, StyleGrid.Bold, Me.BackColor, "Arial", colorMybaseTextFore, Me.BackColor, colorMybaseTextFore, 0)
        DGV_OTHER.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV_OTHER.Columns("colHed").DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV_OTHER.Columns("colHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_OTHER.Columns("colHed").DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_OTHER.Columns("colHed").Width = 100

        DGV_OTHER.Columns("colValue").DefaultCellStyle.Font = New Font("Verdana", 12, FontStyle.Regular)
        DGV_OTHER.Columns("colValue").DefaultCellStyle.ForeColor = Color.Blue
        DGV_OTHER.Columns("colValue").Width = DGV_OTHER.Width - 120
        DGV_OTHER.RowTemplate.Height = 23

    End Sub

    ''' <summary>
    ''' Adds the checkbox column, then hides every column, including the new one, so only the
    ''' columns chosen in Align_DGV_column are shown. It must run before Align_DGV_column, which
    ''' looks up "check" by name.
    ''' </summary>
    Public Sub Create_DGV_Columns()

        Dim mycol As New DataGridViewCheckBoxColumn
        mycol.Name = "check"
        DGV.Columns.Add(mycol)

        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

    End Sub

    ''' <summary>
    ''' DisplayIndex rises by one for each column that is shown, starting at 1. Every width comes
    ''' from a header label laid out by alignform, so alignform has to run first for the grid to
    ''' line up under the header.
    ''' </summary>
    Public Sub Align_DGV_column()

        Dim myDisIndex As Integer = 0

        'Align column check
        myDisIndex = myDisIndex + 1

        DGV.Columns("check").DisplayIndex = myDisIndex
        DGV.Columns("check").Width = 30
        DGV.Columns("check").Visible = True

        'Align column sr no
        Dim myX As Integer = 0

        myDisIndex = myDisIndex + 1

        DGV.Columns("vcn").DisplayIndex = myDisIndex
        ' The number column gives up 30 pixels to the checkbox column, so together they fill
        ' lblNumber's width. myX is always 0.
        DGV.Columns("vcn").Width = lblNumber.Width - 30 - myX
        DGV.Columns("vcn").Visible = True
        DGV.Columns("vcn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'Align column date
        myDisIndex = myDisIndex + 1
        DGV.Columns("edate").DisplayIndex = myDisIndex

        DGV.Columns("edate").Width = lblDate.Width
        DGV.Columns("edate").Visible = True
        DGV.Columns("edate").DefaultCellStyle.Format = "dd-MMM"
        DGV.Columns("edate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'Align column lname
        myDisIndex = myDisIndex + 1
        DGV.Columns("lname").DisplayIndex = myDisIndex
        DGV.Columns("lname").Width = lblPartyName.Width
        DGV.Columns("lname").Visible = True

        'Align column city
        If Me.Width >= 1130 Then
            myDisIndex = myDisIndex + 1
            DGV.Columns("city").DisplayIndex = myDisIndex
            DGV.Columns("city").Width = lblCity.Width
            DGV.Columns("city").Visible = True
            DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        'Align column status
        If meLoadAs = "penalty" Then
            lblHeading.Text = "LIST OF PENALTIES"
            lblStatus.Text = "OVER DAYS"
            myDisIndex = myDisIndex + 1
            DGV.Columns("emidate").DisplayIndex = myDisIndex
            DGV.Columns("emidate").Width = 120
            DGV.Columns("emidate").Visible = True
            DGV.Columns("emidate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            myDisIndex = myDisIndex + 1
            DGV.Columns("overdays").DisplayIndex = myDisIndex
            DGV.Columns("overdays").Width = lblStatus.Width - 120
            DGV.Columns("overdays").Visible = True
            DGV.Columns("overdays").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            lblAmount.Text = "PENALTY AMOUNT"
            myDisIndex = myDisIndex + 1
            DGV.Columns("pnltamount").DisplayIndex = myDisIndex
            DGV.Columns("pnltamount").Width = lblAmount.Width
            DGV.Columns("pnltamount").Visible = True
            DGV.Columns("pnltamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The amount format is "N" plus the decimal-place setting. For example, Deci 2 gives
            ' "N2", which shows 1234.5 as 1,234.50.
            DGV.Columns("pnltamount").DefaultCellStyle.Format = "N" & Setting.Deci


        ElseIf meLoadAs = "foreclosure" Then
            lblHeading.Text = "LIST OF FORECLOSURE"
            lblStatus.Text = "PAID   DUE"

            myDisIndex = myDisIndex + 1
            DGV.Columns("emipaid").DisplayIndex = myDisIndex
            DGV.Columns("emipaid").Width = 100
            DGV.Columns("emipaid").Visible = True
            DGV.Columns("emipaid").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            myDisIndex = myDisIndex + 1
            DGV.Columns("emidue").DisplayIndex = myDisIndex
            DGV.Columns("emidue").Width = lblStatus.Width - 100
            DGV.Columns("emidue").Visible = True
            DGV.Columns("emidue").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            lblAmount.Text = "PAID AMOUNT"
            myDisIndex = myDisIndex + 1
            DGV.Columns("amountdue").DisplayIndex = myDisIndex
            DGV.Columns("amountdue").Width = lblAmount.Width
            DGV.Columns("amountdue").Visible = True
            DGV.Columns("amountdue").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("amountdue").DefaultCellStyle.Format = "N" & Setting.Deci

        Else

            myDisIndex = myDisIndex + 1
            DGV.Columns("loanPeriod").DisplayIndex = myDisIndex
            DGV.Columns("loanPeriod").Width = 50
            DGV.Columns("loanPeriod").Visible = True
            DGV.Columns("loanPeriod").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            myDisIndex = myDisIndex + 1
            DGV.Columns("loanPeriodType").DisplayIndex = myDisIndex
            DGV.Columns("loanPeriodType").Width = lblStatus.Width - 50
            DGV.Columns("loanPeriodType").Visible = True
            DGV.Columns("loanPeriodType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            'loanAmount
            myDisIndex = myDisIndex + 1
            DGV.Columns("loanamount").DisplayIndex = myDisIndex
            DGV.Columns("loanamount").Width = lblAmount.Width
            DGV.Columns("loanamount").Visible = True
            DGV.Columns("loanamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("loanamount").DefaultCellStyle.Format = "N" & Setting.Deci
        End If

    End Sub

    ''' <summary>
    ''' Keeps the series, then parses both boxes with DateCulture. Text that can't be parsed makes
    ''' Convert.ToDateTime throw before the form is disabled.
    ''' </summary>
    Public Sub Fill(series As String)
        mySeries = series
        DGV.Visible = True

        modDateFrom = Convert.ToDateTime(txtDateFrom.Text, DateCulture)
        modDateTo = Convert.ToDateTime(txtDateTo.Text, DateCulture)
        panelSelectperiod.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        mainform.Refresh()
        ' The form stays disabled while the list and chart load. WaitShadow is closed before Show
        ' so that it starts fresh. Both popups are closed before the form is enabled again.
        Me.Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = lblHeading.Text
        pleasewaitform.Refresh()
        load_transactionList()
        DesignChart()
        pleasewaitform.Close()
        WaitShadow.Close()

        Me.Enabled = True

        ' The search panel, which alignform left disabled, becomes usable only when rows came
        ' back.
        If DGV.Rows.Count > 0 Then
            DGV.Focus()
            panelSearch.Enabled = True
        Else
            MsgBox("Record not found")

            ' When opened from a pending challan/bill screen, that screen at pcbIndex is
            ' re-enabled. Focus goes to its bill grid or, when meChallan is True, to its challan
            ' grid.
            If meLoadFrom = "PendingChallanBillForm" Then
                mTFind = mTFind - 1
                Me.Close()

                newPendingChallanBillForm(pcbIndex).Enabled = True

                If meChallan = False Then
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                Else
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()

                End If

            ElseIf TableZoomInList.Rows.Count > 0 Then
                modTranForm(mTFind).Close()
                mTFind = mTFind - 1
                Get_TfIndex()
                ZoomInListForm.meLoadAs = "MODIFY"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                ZoomInListForm.Show()


            Else
                ' Here the form closes before loadframe runs, which is the reverse of the Escape
                ' handlers. The main form is then re-enabled and its first button gets focus.
                TFindex = 0
                mTFind = mTFind - 1
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        End If
    End Sub

End Class

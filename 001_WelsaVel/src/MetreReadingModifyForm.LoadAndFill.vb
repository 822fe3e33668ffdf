' Shows the metre reading modify list: Load applies the Window1 colour scheme, lays out every
' panel through alignform and opens the period-selection panel. The two date boxes take the range,
' and Fill later parses it, fills DGV through load_transactionList behind a wait shadow, and lays
' its columns under the header labels. On Escape, or when no record is found, the form unwinds to
' whoever opened it: the pending challan/bill form, the zoom-in list or the main form. The
' unwinding keeps the shared counters mTFind and TFindex in step.
Imports System.Windows.Forms.DataVisualization.Charting
Imports WelsaVelShared
Imports WavesControlsLib
Imports WelsaVel.ReportLibraryModule
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    '//---from which form this form is opend


    Private Sub txtDateFrom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        ' Escape leaves the form. When TableZoomInList has rows, the form at modTranForm(mTFind)
        ' is closed and mTFind drops by one. Get_TfIndex then runs before TFindex is read, and
        ' ZoomInListForm is reopened in MODIFY mode pointing back at newTranForm(TFindex) and its
        ' grid.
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
                ' Without a zoom-in list the main form gets control back: TFindex is reset, mTFind
                ' is decremented, and mainform is re-enabled and focused on Button0 before this
                ' form closes.
                TFindex = 0
                Call loadframe()

                mTFind = mTFind - 1
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                Me.Close()
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            ' dateValidated is cleared and read again right after the Focus call. If nothing run
            ' during the focus change sets it True, focus is pulled back here; otherwise {Home}
            ' puts the caret at the start of txtDateTo.
            dateValidated = False
            txtDateTo.Focus()

            If dateValidated = False Then
                txtDateFrom.Focus()
            Else
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub

    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' sender is Object, so these property sets are late-bound; they restore the unfocused
        ' colours that txtDateTo_Enter replaces.
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub MetreReadingModifyForm_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' The status-bar key hint depends on meChallan: challan lists offer F6 All/Pending, bill
        ' lists offer F6 OutStanding and F7 E-Way Bill.
        If meChallan Then
            MainMdi.ssCommand.Text = "F3=Modify Party,  F4=Ledger,  F6=All/Pend.Challan, F10=Filters, Ctrl+R=Report, Ctrl+P=Print, Ctrl+D=Detail,  Ctrl+C=Export"
        Else
            MainMdi.ssCommand.Text = "F3=Modify Party,  F4=Ledger,  F6=OutStanding,  F7=E-Way Bill,  F10=Filters, Ctrl+R=Report, Ctrl+P=Print, Ctrl+D=Detail,  Ctrl+C=Export"
        End If
    End Sub

    Private Sub MetreReadingModifyForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The colours read from the Window1 colour menu are copied into form fields before
        ' alignform, because alignform and the grid formatting read these fields.
        modDgvIndex = 0
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        ' The grid stays hidden until Fill has loaded rows into it.
        DGV.Visible = False
        unloadframe()

        '-------------------------------------------
        Call alignform()

        ' Only the direct Label children of these three containers are recoloured; labels nested
        ' inside inner panels keep their own colour.
        For Each CH As Control In Me.panelHeader.Controls
            If TypeOf (CH) Is Label Then
                CH.ForeColor = colorMybaseLabelFore
            End If
        Next
        For Each CH As Control In Me.panelFooterRight.Controls
            If TypeOf (CH) Is Label Then
                CH.ForeColor = colorMybaseLabelFore
            End If
        Next
        For Each CH As Control In Me.tabParty.Controls
            If TypeOf (CH) Is Label Then
                CH.ForeColor = colorMybaseLabelFore
            End If
        Next
        GetUserSetting(usid)

        ' Loading ends with the period-selection panel showing, so the user picks dates before any
        ' data is read.
        Call shado("selectperiod")

        panelSelectperiod.Visible = True
        cmbGraphStyle.Text = "2D"
        cmbGraphStyle.Visible = False
        mySearchVariable = "vcn"
    End Sub


    ''' <summary>
    ''' Sizes the form to the main window and places the headings, the per-column panels, the
    ''' footer, the search bar and the centred pop-up panels. It also sets default dates and styles
    ''' the two total grids.
    ''' </summary>
    Sub alignform()
        Me.BackColor = colorMybaseBack
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        ' The form is given the taller mainheight when opened from PendingChallanBillForm or from
        ' a zoom-in list, and mainheight2 otherwise.
        If meLoadFrom = "PendingChallanBillForm" Or TableZoomInList.Rows.Count > 0 Then
            Me.Height = mainheight - 1
        Else
            Me.Height = mainheight2 - 1
        End If
        panelControlReport.Visible = False
        panelShadow.Visible = False
        lblHeading.BackColor = Color.Blue
        lblHeading.ForeColor = Color.White
        lblHeading.Left = 0
        lblHeading.Top = 0
        lblHeading.Width = Me.Width
        lblHeading.Text = "METRE READING"

        panelHeader.Width = Me.Width + 35
        panelHeader.Left = -1
        panelHeader.Top = lblHeading.Top + lblHeading.Height

        ' Number, date and party-name labels are chained from the left edge, each two pixels after
        ' the previous one. Print, amount, status, MR and city labels are chained leftward from
        ' the right edge.
        lblNumber.Left = 5
        lblDate.Left = lblNumber.Left + lblNumber.Width + 2
        lblPartyName.Left = lblDate.Left + lblDate.Width + 2

        lblPrn.Left = Me.Width - lblPrn.Width - 2
        lblAmount.Left = lblPrn.Left - lblAmount.Width
        lblStatus.Left = lblAmount.Left - lblStatus.Width
        lblMR.Left = lblStatus.Left - lblMR.Width
        lblCity.Left = lblMR.Left - lblCity.Width



        DGV.Left = 5
        DGV.Width = Me.Width

        ' Each column panel takes its label's left edge so the panel sits behind its grid column;
        ' the name panel starts 5 pixels further left.
        panelDate.Left = lblDate.Left
        panelName.Left = lblPartyName.Left - 5
        panelCity.Left = lblCity.Left
        panelStatus.Left = lblStatus.Left
        panelAmount.Left = lblAmount.Left
        panelMR.Left = lblMR.Left
        panelPrn.Left = lblPrn.Left

        panelCity.Visible = True
        lblCity.Visible = True

        ' The party-name label takes whatever width remains. Example: a width of 1000 with the
        ' other labels totalling 690 (80+90+100+100+100+120+100) gives 1000-10-690 = 300.
        lblPartyName.Width = Me.Width - 10 - lblNumber.Width - lblDate.Width - lblStatus.Width - lblAmount.Width - lblPrn.Width - lblCity.Width - lblMR.Width

        ' Both footers are set to zero height, so panelFooterRight.Top becomes Me.Height+1 and
        ' TabControl1 ends up only 10 pixels tall.
        panelFooterLeft.Height = 0
        panelFooterRight.Height = 0
        panelFooterRight.Left = Me.Width - panelFooterRight.Width
        panelFooterRight.Top = Me.Height - panelFooterRight.Height + 1

        ' The user setting picks the opening tab: "P" selects the party tab, and any other value
        ' selects the graph tab.
        If uset_ModifyTransPartyOrGraph = "P" Then
            TabControl1.SelectedIndex = 0
        Else
            TabControl1.SelectedIndex = 1
        End If

        panelFooterLeft.Width = Me.Width - panelFooterRight.Width
        panelFooterLeft.Left = 0
        panelFooterLeft.Top = panelFooterRight.Top

        TabControl1.Left = -5
        TabControl1.Width = panelFooterLeft.Width + 13
        TabControl1.Height = panelFooterLeft.Height + 10
        tabParty.BackColor = colorMybaseBack
        tabGraph.BackColor = colorMybaseBack
        Chart1.BackColor = colorMybaseBack
        Chart1.BackSecondaryColor = colorMybaseBack
        Chart1.ChartAreas.Item(0).BackColor = colorMybaseBack
        cmbGraphStyle.Left = 5
        cmbGraphStyle.Top = Me.Height - cmbGraphStyle.Height - 5

        panelSearch.Left = 0
        ' The search bar sits directly above the footer, overlapping it by one pixel, and stays
        ' disabled until Fill finds rows.
        panelSearch.Top = panelFooterRight.Top - panelSearch.Height + 1
        panelSearch.Width = Me.Width
        panelSearch.Enabled = False

        panelAmount.Top = panelHeader.Top
        panelDate.Top = panelHeader.Top
        panelName.Top = panelHeader.Top
        panelStatus.Top = panelHeader.Top
        panelCity.Top = panelHeader.Top
        panelMR.Top = panelHeader.Top
        panelPrn.Top = panelHeader.Top

        ' Each column panel reaches from the header top to one pixel below the search bar's top.
        panelAmount.Height = panelSearch.Top + 1 - panelAmount.Top
        panelDate.Height = panelSearch.Top + 1 - panelDate.Top
        panelName.Height = panelSearch.Top + 1 - panelName.Top
        panelStatus.Height = panelSearch.Top + 1 - panelStatus.Top
        panelCity.Height = panelSearch.Top + 1 - panelStatus.Top
        panelMR.Height = panelSearch.Top + 1 - panelMR.Top
        panelPrn.Height = panelSearch.Top + 1 - panelPrn.Top


        ' These pop-ups are centred on the main-window size, while the wait, label and multi-print
        ' panels below are centred on this form's own size.
        panelSelectperiod.Left = (mainwidth - panelSelectperiod.Width) / 2
        panelSelectperiod.Top = (mainheight2 - panelSelectperiod.Height) / 2


        ' A date box holding fewer than 10 characters (the length of dd-MM-yyyy) is filled with
        ' the last inventory-bill transaction date, so the default period is that single day.
        If txtDateFrom.Text.Trim.Length < 10 Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = txtDateFrom.Text

        End If

        lblSearch.Text = ""

        panelFilter.Left = (mainwidth - panelFilter.Width) / 2
        panelFilter.Top = (mainheight2 - panelFilter.Height) / 2
        ' The filter period defaults to the same dates as the main period when it is not already
        ' filled.
        If txtFiltDateFrom.Text.Trim.Length < 10 Then
            txtFiltDateFrom.Text = txtDateFrom.Text
            txtFiltDateTo.Text = txtFiltDateFrom.Text
        End If
        panelFilter.Visible = False

        panelMenu.Left = (mainwidth - panelMenu.Width) / 2
        panelMenu.Top = (mainheight2 - panelMenu.Height) / 2
        panelMenu.Visible = False

        panelWait.Left = (Me.Width - panelWait.Width) / 2
        panelWait.Top = (Me.Height - panelWait.Height) / 2
        panelWait.Visible = False

        panelLabel.Left = (Me.Width - panelLabel.Width) / 2
        panelLabel.Top = (Me.Height - panelLabel.Height) / 2
        panelLabel.Visible = False

        panelMultiPrint.Left = (Me.Width - panelMultiPrint.Width) / 2
        panelMultiPrint.Top = (Me.Height - panelMultiPrint.Height) / 2
        panelMultiPrint.Visible = False

        Me.Refresh()

        FormatDataGridView(DGV_TOTAL, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Arial", Me.colorMybaseTextFore, Me.BackColor, Me.colorMybaseTextFore, 0)
        ' Alternating rows are ten units darker on each colour channel; a back colour of
        ' (250,240,230) gives (240,230,220). RGB builds an OLE colour value, which FromOle turns
        ' back into a Color.
        DGV_TOTAL.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.colorMybaseBack.R - 10, Me.colorMybaseBack.G - 10, Me.colorMybaseBack.B - 10))

        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.SelectionForeColor = Color.Black

        DGV_TOTAL.Columns("colTotHed").Width = 100

        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Regular)
        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.ForeColor = Color.Blue

        ' The value column takes the grid width minus 120: the 100-pixel heading column plus 20
        ' spare pixels.
        DGV_TOTAL.Columns("colTotValue").Width = DGV_TOTAL.Width - 120
        DGV_TOTAL.RowTemplate.Height = 28

        FormatDataGridView(DGV_OTHER, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Arial", Me.colorMybaseTextFore, Me.BackColor, Me.colorMybaseTextFore, 0)
        DGV_OTHER.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.colorMybaseBack.R - 10, Me.colorMybaseBack.G - 10, Me.colorMybaseBack.B - 10))

        DGV_OTHER.Columns("colHed").DefaultCellStyle.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
        DGV_OTHER.Columns("colHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_OTHER.Columns("colHed").DefaultCellStyle.SelectionForeColor = Color.Black

        DGV_OTHER.Columns("colHed").Width = 100

        DGV_OTHER.Columns("colValue").DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Regular)
        DGV_OTHER.Columns("colValue").DefaultCellStyle.ForeColor = Color.Blue

        DGV_OTHER.Columns("colValue").Width = DGV_OTHER.Width - 120
        DGV_OTHER.RowTemplate.Height = 23

    End Sub


    ''' <summary>
    ''' Adds the checkbox column "check" and then hides every column DGV holds at that moment;
    ''' Align_DGV_column shows again only the columns it names.
    ''' </summary>
    Sub Create_DGV_Columns()

        Dim ch As New DataGridViewCheckBoxColumn
        ch.Name = "check"
        DGV.Columns.Add(ch)

        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

    End Sub

    ''' <summary>
    ''' Align_DGV_column looks each column up by name, so "eno", "edt", "billname", "sal", "test",
    ''' "def", "rate" and "amount" must already exist in DGV. Display indexes run from 1 upward in
    ''' this order.
    ''' </summary>
    Sub Align_DGV_column()

        Dim myindex As Integer = 0

        myindex += 1

        DGV.Columns("check").DisplayIndex = myindex
        DGV.Columns("check").Width = 30
        DGV.Columns("check").Visible = True

        Dim myWidth As Integer
        myWidth = 0

        myindex += 1
        DGV.Columns("eno").DisplayIndex = myindex
        ' The number column is 30 pixels narrower than lblNumber because the 30-pixel check column
        ' shares that label's width; myWidth is always 0 here.
        DGV.Columns("eno").Width = lblNumber.Width - 30 - myWidth
        DGV.Columns("eno").Visible = True
        DGV.Columns("eno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        myindex += 1
        DGV.Columns("edt").DisplayIndex = myindex
        DGV.Columns("edt").Width = lblDate.Width
        DGV.Columns("edt").Visible = True
        DGV.Columns("edt").DefaultCellStyle.Format = "dd-MMM"
        DGV.Columns("edt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        myindex += 1
        DGV.Columns("billname").DisplayIndex = myindex
        DGV.Columns("billname").Width = lblPartyName.Width
        DGV.Columns("billname").Visible = True


        myindex += 1
        ' Column-to-label pairing: sal sits under lblCity, test under lblMR, def under lblStatus,
        ' rate under lblAmount and amount under lblPrn.
        DGV.Columns("sal").DisplayIndex = myindex
        DGV.Columns("sal").Width = lblCity.Width
        DGV.Columns("sal").Visible = True
        DGV.Columns("sal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myindex += 1
        DGV.Columns("test").DisplayIndex = myindex
        DGV.Columns("test").Width = lblMR.Width
        DGV.Columns("test").Visible = True
        DGV.Columns("test").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myindex += 1
        DGV.Columns("def").DisplayIndex = myindex
        DGV.Columns("def").Width = lblStatus.Width
        DGV.Columns("def").Visible = True
        DGV.Columns("def").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        myindex += 1
        DGV.Columns("rate").DisplayIndex = myindex
        DGV.Columns("rate").Width = lblAmount.Width
        DGV.Columns("rate").Visible = True
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' With Setting.Deci = 2 the format is "N2", so 1234.5 is shown as 1,234.50 under an en-US
        ' culture.
        DGV.Columns("rate").DefaultCellStyle.Format = "N" & Setting.Deci

        myindex += 1
        DGV.Columns("amount").DisplayIndex = myindex
        DGV.Columns("amount").Width = lblPrn.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("amount").DefaultCellStyle.Format = "N" & Setting.Deci

    End Sub
    Sub Fill(series As String)

        ' Convert.ToDateTime parses with DateCulture and throws FormatException if either date box
        ' holds text it cannot parse.
        mySeries = series
        DGV.Visible = True
        modDateFrom = Convert.ToDateTime(txtDateFrom.Text, DateCulture)
        modDateTo = Convert.ToDateTime(txtDateTo.Text, DateCulture)

        panelSelectperiod.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        mainform.Refresh()
        ' The form is disabled while the list loads. WaitShadow is closed before Show, so a shadow
        ' left open earlier is not reused, and it is aligned to pleasewaitform.
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = lblHeading.Text
        pleasewaitform.Refresh()

        ' load_transactionList fills DGV. The row count afterwards decides whether the user stays
        ' here or is sent back to the caller.
        load_transactionList()
        pleasewaitform.Close()

        WaitShadow.Close()

        Me.Enabled = True


        If DGV.Rows.Count > 0 Then
            DGV.Focus()
            ' Search is enabled only when there is something to search.
            panelSearch.Enabled = True
        Else

            MsgBox("Record not found")
            ' With no rows, the form unwinds to its opener. A PendingChallanBillForm caller is
            ' re-enabled, and focus goes to its challan grid when meChallan is set, otherwise to
            ' its bill grid.
            If meLoadFrom = "PendingChallanBillForm" Then
                mTFind = mTFind - 1
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                If meChallan = False Then
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                Else
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                End If
            Else
                ' The other return paths repeat the Escape handling, except that on the main-form
                ' path this form closes before loadframe runs.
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
                    mTFind = mTFind - 1
                    Me.Close()
                    Call loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            End If

        End If

    End Sub

    Private Sub txtDateTo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Enter
        ' Entering the box highlights it as white on blue; txtDateTo_Leave puts back blue on
        ' linen.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown

        ' Escape unwinds exactly as in txtDateFrom_KeyDown.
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
                Call loadframe()
                mTFind = mTFind - 1
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()

                Me.Close()
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            ' Enter moves on to btnAccept. If dateValidated is still False once that focus change
            ' is done, the cursor stays in txtDateTo.
            dateValidated = False
            btnAccept.Focus()
            If dateValidated = False Then
                txtDateTo.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            ' Up arrow returns to the from-date box with the caret at its start.
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If

    End Sub

    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

End Class

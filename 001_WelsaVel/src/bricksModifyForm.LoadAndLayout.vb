' Builds a full-screen form that lists transactions in a grid, with a header of column labels, a
' vertical panel under each label and a staggered row of total labels, all placed from mainwidth
' and mainheight2. Load calls alignform, which lays the right-hand labels out from the form's
' right edge, lines the panels and totals up under them, and shows the period panel filled with
' the later of two last-transaction dates. Create_DGV_Columns builds a checkbox column plus one
' column per myDt column, and Align_DGV_column then shows and sizes a fixed set of them by name,
' so it must run after the columns exist. Fill reads the period boxes, shows a wait form while
' load_transactionList runs, then either focuses the grid or closes the form when nothing was
' loaded.
Partial Public Class bricksModifyForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelFilling As System.Windows.Forms.Panel
    Public WithEvents panelDate As System.Windows.Forms.Panel
    Public WithEvents panelName As System.Windows.Forms.Panel
    Public WithEvents panelOutput As System.Windows.Forms.Panel
    Public WithEvents panelPcs As System.Windows.Forms.Panel
    Public WithEvents panelBkFill As System.Windows.Forms.Panel
    Public WithEvents panelBkOut As System.Windows.Forms.Panel
    Public WithEvents panelKhanjar As System.Windows.Forms.Panel
    Public WithEvents lblTotKhanjar As System.Windows.Forms.Label
    Public WithEvents lblTotBkOut As System.Windows.Forms.Label
    Public WithEvents lblTotBkFill As System.Windows.Forms.Label
    Public WithEvents lblTotPcs As System.Windows.Forms.Label
    Public WithEvents lblTotOut As System.Windows.Forms.Label
    Public WithEvents lblTotFill As System.Windows.Forms.Label
    Public WithEvents panelFillPcs1 As System.Windows.Forms.Panel
    Public WithEvents panelFillPcs2 As System.Windows.Forms.Panel
    Public WithEvents lblTotF2 As System.Windows.Forms.Label
    Public WithEvents lblTotF1 As System.Windows.Forms.Label

    ''' <summary>
    ''' Every position below comes from mainwidth and mainheight2 as they stand when the form loads.
    ''' </summary>
    Private Sub bricksModifyForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        alignform()
    End Sub
    Public Sub alignform()

        ' The copies below read ColorFormBack and the related values as they stand after the
        ' Window1 colours are loaded, so the load call comes first.
        myColor = New Colors
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.BackColor = myColor.colorMybaseBack

        Me.Left = 0
        Me.Top = 0
        ' The form is pinned to the top-left corner and is one pixel shorter than mainheight2.
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth

        panelControlReport.Visible = False
        panelShadow.Visible = False

        ' The header starts one pixel left of the form and runs 35 pixels past its width, so
        ' neither edge shows.
        panelHeader.Width = Me.Width + 35
        panelHeader.Left = -1
        panelHeader.Top = lblTitle.Top + lblTitle.Height

        ' The left group runs left to right with 2-pixel gaps.
        lblNumber.Left = 5
        lblDate.Left = lblNumber.Left + lblNumber.Width + 2
        lblItemName.Left = lblDate.Left + lblDate.Width + +2

        ' The right group runs right to left from 2 pixels inside the form's right edge, each
        ' label touching the previous one. With a width of 1000 and lblKhanjar 80 wide, lblKhanjar
        ' sits at 918, and a 70-wide lblBkOut then sits at 848.
        lblKhanjar.Left = Me.Width - lblKhanjar.Width - 2
        lblBkOut.Left = lblKhanjar.Left - lblBkOut.Width
        lblBkFill.Left = lblBkOut.Left - lblBkFill.Width
        lblPcs.Left = lblBkFill.Left - lblPcs.Width
        lblOutPut.Left = lblPcs.Left - lblOutPut.Width

        lblFillPcs2.Left = lblOutPut.Left - lblFillPcs2.Width
        lblFillPcs1.Left = lblFillPcs2.Left - lblFillPcs1.Width

        lblFilling.Left = lblFillPcs1.Left - lblFilling.Width
        ' The item-name label takes whatever width is left between its own left edge and the
        ' filling label.
        lblItemName.Width = lblFilling.Left - lblItemName.Left

        ' Only labels directly inside the header get the label colour. Other control types keep
        ' their own.
        For Each c As Control In panelHeader.Controls
            If TypeOf c Is Label Then
                c.ForeColor = myColor.colorMybaseLabelFore
            End If
        Next

        DGV.Left = 5
        DGV.Width = Me.Width

        cmbGraphStyle.Left = 5
        cmbGraphStyle.Top = Me.Height - cmbGraphStyle.Height - 5

        panelSearch.Left = 0
        ' The search panel sits at the bottom, overlapping by one pixel, and stays disabled until
        ' Fill finds rows.
        panelSearch.Top = Me.Height - panelSearch.Height + 1
        panelSearch.Width = Me.Width
        panelSearch.Enabled = False

        panelDate.Top = lblTitle.Height
        panelName.Top = lblTitle.Height
        panelFilling.Top = lblTitle.Height
        panelFillPcs1.Top = lblTitle.Height
        panelFillPcs2.Top = lblTitle.Height
        panelOutput.Top = lblTitle.Height
        panelPcs.Top = lblTitle.Height
        panelBkFill.Top = lblTitle.Height
        panelBkOut.Top = lblTitle.Height
        panelKhanjar.Top = lblTitle.Height

        ' Each panel takes its header label's Left, so it forms a band under that column.
        panelDate.Left = lblDate.Left - 0
        panelName.Left = lblItemName.Left - 0
        panelFilling.Left = lblFilling.Left - 0
        panelFillPcs1.Left = lblFillPcs1.Left
        panelFillPcs2.Left = lblFillPcs2.Left

        panelOutput.Left = lblOutPut.Left - 0
        panelPcs.Left = lblPcs.Left - 0
        panelBkFill.Left = lblBkFill.Left - 0
        panelBkOut.Left = lblBkOut.Left - 0
        panelKhanjar.Left = lblKhanjar.Left - 0

        ' Each height runs from the panel's top to one pixel past the search panel's top. Some
        ' lines use panelOutput.Top or panelPcs.Top instead of their own top, which gives the same
        ' value because every panel top was set to lblTitle.Height above.
        panelDate.Height = panelSearch.Top + 1 - panelDate.Top
        panelName.Height = panelSearch.Top + 1 - panelName.Top
        panelOutput.Height = panelSearch.Top + 1 - panelOutput.Top
        panelFilling.Height = panelSearch.Top + 1 - panelOutput.Top
        panelFillPcs1.Height = panelSearch.Top + 1 - panelOutput.Top
        panelFillPcs2.Height = panelSearch.Top + 1 - panelOutput.Top
        panelPcs.Height = panelSearch.Top + 1 - panelPcs.Top
        panelBkFill.Height = panelSearch.Top + 1 - panelPcs.Top
        panelBkOut.Height = panelSearch.Top + 1 - panelPcs.Top
        panelKhanjar.Height = panelSearch.Top + 1 - panelPcs.Top

        ' The "/" operator gives a Double, which is rounded to even when stored in Left. For
        ' example, (1000 - 301) / 2 = 349.5 becomes 350.
        panelSelectperiod.Left = (mainwidth - panelSelectperiod.Width) / 2
        panelSelectperiod.Top = (mainheight2 - panelSelectperiod.Height) / 2
        ' Both boxes get the later of the two dates, so the range starts as that single day. On a
        ' tie the Bills date is used.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        lblSearch.Text = ""
        shado("selectperiod")

        ' The wait panel is centred on the form and starts hidden.
        panelWait.Left = (Me.Width - panelWait.Width) / 2
        panelWait.Top = (Me.Height - panelWait.Height) / 2
        panelWait.Visible = False

        ' Each total label copies its header label's width and left. Tops alternate between 0 and
        ' lblTotFill.Height + 5, so neighbouring totals are staggered over two rows: Fill, F2, Pcs
        ' and BkOut sit on the top row, and F1, Out, BkFill and Khanjar sit on the lower one.
        lblTotFill.Width = lblFilling.Width
        lblTotFill.Left = lblFilling.Left
        lblTotFill.Top = 0

        lblTotF1.Width = lblFillPcs1.Width
        lblTotF1.Left = lblFillPcs1.Left
        lblTotF1.Top = lblTotFill.Height + 5
        lblTotF2.Width = lblFillPcs2.Width
        lblTotF2.Left = lblFillPcs2.Left
        lblTotF2.Top = 0

        lblTotOut.Width = lblOutPut.Width
        lblTotOut.Left = lblOutPut.Left
        lblTotOut.Top = lblTotFill.Height + 5

        lblTotPcs.Width = lblPcs.Width
        lblTotPcs.Left = lblPcs.Left
        lblTotPcs.Top = lblTotFill.Top

        lblTotBkFill.Width = lblBkFill.Width
        lblTotBkFill.Left = lblBkFill.Left
        lblTotBkFill.Top = lblTotOut.Top

        lblTotBkOut.Width = lblBkOut.Width
        lblTotBkOut.Left = lblBkOut.Left
        lblTotBkOut.Top = lblTotFill.Top

        lblTotKhanjar.Width = lblKhanjar.Width
        lblTotKhanjar.Left = lblKhanjar.Left
        lblTotKhanjar.Top = lblTotOut.Top
        Me.Refresh()

    End Sub
    Public Sub Create_DGV_Columns()

        ' Clearing first keeps repeated calls from stacking duplicate columns.
        DGV.Columns.Clear()

        Dim c As New DataGridViewCheckBoxColumn
        c.Name = "check"
        DGV.Columns.Add(c)
        ' Each added column is named after the myDt column, with an empty header text.
        ' Align_DGV_column finds columns through these names.
        For i = 0 To myDt.Columns.Count - 1
            DGV.Columns.Add(myDt.Columns(i).ColumnName, "")
            DGV.Columns(i).Visible = False
        Next

    End Sub
    Public Sub Align_DGV_column()

        ' Each block adds one to i before use, so the columns display in the order written here,
        ' with check at DisplayIndex 1.
        Dim i As Integer
        i = 0
        i = i + 1
        DGV.Columns("check").DisplayIndex = i
        DGV.Columns("check").Width = 30
        DGV.Columns("check").Visible = True

        i = i + 1
        DGV.Columns("entryno").DisplayIndex = i
        ' Each width is copied from its header label so the cells line up under the header. Entry
        ' numbers are 20 pixels narrower than lblNumber.
        DGV.Columns("entryno").Width = lblNumber.Width - 20
        DGV.Columns("entryno").Visible = True
        DGV.Columns("entryno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("entrydate").DisplayIndex = i
        DGV.Columns("entrydate").Width = lblDate.Width
        DGV.Columns("entrydate").Visible = True
        DGV.Columns("entrydate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        i = i + 1
        ' A name that myDt lacks makes the string indexer return Nothing, and the property set
        ' then throws.
        DGV.Columns("billname").DisplayIndex = i
        DGV.Columns("billname").Width = lblItemName.Width
        DGV.Columns("billname").Visible = True
        DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1
        DGV.Columns("bricks_bharai_x1").DisplayIndex = i
        DGV.Columns("bricks_bharai_x1").Width = lblFilling.Width
        DGV.Columns("bricks_bharai_x1").Visible = True
        DGV.Columns("bricks_bharai_x1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("pcs_bharai_x").DisplayIndex = i
        DGV.Columns("pcs_bharai_x").Width = lblFillPcs1.Width
        DGV.Columns("pcs_bharai_x").Visible = True
        DGV.Columns("pcs_bharai_x").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("pcs_bharai_y").DisplayIndex = i
        DGV.Columns("pcs_bharai_y").Width = lblFillPcs2.Width
        DGV.Columns("pcs_bharai_y").Visible = True
        DGV.Columns("pcs_bharai_y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("bricks_nikasi_x1").DisplayIndex = i
        DGV.Columns("bricks_nikasi_x1").Width = lblOutPut.Width
        DGV.Columns("bricks_nikasi_x1").Visible = True
        DGV.Columns("bricks_nikasi_x1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("pcs_nikasi").DisplayIndex = i
        DGV.Columns("pcs_nikasi").Width = lblPcs.Width
        DGV.Columns("pcs_nikasi").Visible = True
        DGV.Columns("pcs_nikasi").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("bricks_bharai_bk").DisplayIndex = i
        DGV.Columns("bricks_bharai_bk").Width = lblBkFill.Width
        DGV.Columns("bricks_bharai_bk").Visible = True
        DGV.Columns("bricks_bharai_bk").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("bricks_nikasi_bk").DisplayIndex = i
        DGV.Columns("bricks_nikasi_bk").Width = lblBkOut.Width
        DGV.Columns("bricks_nikasi_bk").Visible = True
        DGV.Columns("bricks_nikasi_bk").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("khanjar").DisplayIndex = i
        DGV.Columns("khanjar").Width = lblKhanjar.Width
        DGV.Columns("khanjar").Visible = True
        DGV.Columns("khanjar").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub
    Public Sub Fill(ByVal series As String)

        mySeries = series

        DGV.Visible = True

        ' Both dates are parsed with the current culture. Text that is not a date throws here,
        ' before the period panel is hidden or the form is disabled.
        modDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        modDateTo = Convert.ToDateTime(txtDateTo.Text)

        panelSelectperiod.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        ' The form stays disabled during the load so it takes no input, and it is enabled again
        ' once loading returns.
        Me.Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' The wait form's messages are set and repainted before the load, because the synchronous
        ' call below holds the UI thread until it finishes.
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = Me.lblTitle.Text
        pleasewaitform.Refresh()

        load_transactionList()

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

        ' With rows, the grid gets focus and search is enabled. With none, the user is told,
        ' loadframe runs, the main form is re-enabled with focus on Button0, and this form closes.
        If DGV.Rows.Count > 0 Then
            DGV.Focus()
            panelSearch.Enabled = True
        Else
            MsgBox("Record not found")
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If

    End Sub

End Class

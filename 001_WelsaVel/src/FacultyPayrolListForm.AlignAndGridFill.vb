' Lays out a full-screen list of entries from the facsalary table for a chosen period, fills the
' grid and totals the amount and quantity columns. alignform places the header labels, and the
' grid columns, total labels and column panels take their positions and widths from those labels,
' so it has to run before Align_DGV_column. Fill reads the period from txtDateFrom and txtDateTo
' into modDateFrom and modDateTo and shows a wait dialog while load_transactionList queries into
' myDt. load_transactionList rebuilds the columns on each call through Create_DGV_Columns and then
' Align_DGV_column. If Fill ends with no rows, the form closes and focus goes back to mainform.
Imports WavesControlsLib.CtlMaster
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports TaxProEWB
Imports CaldaTro.Strings
Imports WelsaVel.AI
Imports CyvaVio.SchoolService
Imports CyvaVio.Payroll

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header labels are placed from the right edge leftward, and the date label stretches to fill
    ''' the gap. For example, with a form width of 1000, lblAmount 150, lblUnits 100, lblEntries 100
    ''' and lblNumber 80, the lefts are 845, 745 and 645, and the date label gets left 87 and width
    ''' 558.
    ''' </summary>
    Sub alignform()

        BackColor = colorMybaseBack

        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        ' The height comes from mainheight when the form is opened from PendingChallanBillForm and
        ' from mainheight2 otherwise, less 1 in both cases.
        If meLoadFrom = "PendingChallanBillForm" Then
            Me.Height = mainheight - 1
        Else
            Me.Height = mainheight2 - 1
        End If

        panelControlReport.Visible = False
        panelShadow.Visible = False

        lblHeading.Left = 0
        lblHeading.Top = 0
        lblHeading.Width = Me.Width
        lblHeading.Text = modifyTranHeading(mTFind)

        panelHeader.Width = Me.Width + 35

        panelHeader.Left = -1
        panelHeader.Top = lblHeading.Top + lblHeading.Height

        lblNumber.Left = 5
        lblDate.Left = lblNumber.Left + lblNumber.Width + 2
        lblAmount.Left = Me.Width - lblAmount.Width - 5
        lblUnits.Left = lblAmount.Left - lblUnits.Width
        lblEntries.Left = lblUnits.Left - lblEntries.Width
        lblDate.Width = lblEntries.Left - lblDate.Left

        For Each ctrl As Control In panelHeader.Controls
            If TypeOf (ctrl) Is Label Then
                ctrl.ForeColor = colorMybaseLabelFore
            End If
        Next
        ' Each total label copies the left and width of its header label, so the totals sit under
        ' the amount and units columns.
        lblTotAmount.Left = lblAmount.Left : lblTotAmount.Width = lblAmount.Width
        lblTotUnits.Left = lblUnits.Left : lblTotUnits.Width = lblUnits.Width

        DGV.Left = 10
        DGV.Width = Me.Width

        panelDate.Left = lblDate.Left
        panelEntries.Left = lblEntries.Left - 5
        panelUnits.Left = lblUnits.Left
        panelAmount.Left = lblAmount.Left
        panelPrn.Visible = False

        ' With a height of 0 the right footer's top becomes Me.Height + 1. The left footer, the
        ' tab control and panelSearch are then positioned from that top, which keeps the search
        ' panel at the bottom edge of the form.
        panelFooterRight.Height = 0
        panelFooterRight.Left = Me.Width - panelFooterRight.Width
        panelFooterRight.Top = Me.Height - panelFooterRight.Height + 1

        lblTaxable.Text = ""
        lblTax.Text = ""
        lblTaxPaid.Text = ""
        lblExmpted.Text = ""

        lblCash.Text = ""
        lblCredit.Text = ""
        lblOthers.Text = ""
        lblDiscount.Text = ""
        lblTransport.Text = ""
        lblCases.Text = ""
        lblGrno.Text = ""
        lblGrDt.Text = ""

        lblDueDays.Text = ""
        lblDueDate.Text = ""

        TabControl1.SelectedIndex = 1
        For Each ctrl As Control In panelFooterRight.Controls
            If TypeOf (ctrl) Is Label Then
                ctrl.ForeColor = colorMybaseLabelFore
            End If
        Next

        panelFooterLeft.Height = 0
        panelFooterLeft.Width = Me.Width - panelFooterRight.Width
        panelFooterLeft.Left = 0
        panelFooterLeft.Top = panelFooterRight.Top

        TabControl1.Left = 0 - 5
        TabControl1.Width = panelFooterLeft.Width + 13
        ' The footer height is 0, so the tab control ends up only 10 pixels tall.
        TabControl1.Height = panelFooterLeft.Height + 10

        tabParty.BackColor = colorMybaseBack
        tabGraph.BackColor = colorMybaseBack
        Chart1.BackColor = colorMybaseBack
        Chart1.BackSecondaryColor = colorMybaseBack
        Chart1.ChartAreas(0).BackColor = colorMybaseBack

        For Each ctrl As Control In tabParty.Controls
            If TypeOf (ctrl) Is Label Then
                ctrl.ForeColor = colorMybaseLabelFore
            End If
        Next

        cmbGraphStyle.Left = 5
        cmbGraphStyle.Top = Me.Height - cmbGraphStyle.Height - 5


        panelSearch.Left = -1
        ' The search panel overlaps the footer top by one pixel and extends one pixel past each
        ' side.
        panelSearch.Top = panelFooterRight.Top - panelSearch.Height + 1
        panelSearch.Width = Me.Width + 2
        panelSearch.Enabled = False

        pbPrint.Visible = False
        pbReport.Visible = False
        pbDetail.Visible = False

        'DGV heights
        panelAmount.Top = panelHeader.Top
        panelDate.Top = panelHeader.Top
        panelEntries.Top = panelHeader.Top
        panelUnits.Top = panelHeader.Top
        panelPrn.Top = panelHeader.Top

        ' Each column panel runs from the header top down to one pixel below the top of the search
        ' panel, so it spans the grid area.
        panelAmount.Height = panelSearch.Top + 1 - panelAmount.Top
        panelDate.Height = panelSearch.Top + 1 - panelDate.Top
        panelEntries.Height = panelSearch.Top + 1 - panelEntries.Top
        panelUnits.Height = panelSearch.Top + 1 - panelUnits.Top
        panelPrn.Height = panelSearch.Top + 1 - panelPrn.Top

        ' These dialogs are centred on mainwidth and mainheight2, not on the form's own size.
        ' Dividing with "/" gives a Double, which is rounded when it is assigned to the integer
        ' position.
        panelSelectperiod.Left = (mainwidth - panelSelectperiod.Width) / 2
        panelSelectperiod.Top = (mainheight2 - panelSelectperiod.Height) / 2
        ' The "dd-MM-yyyy" format is 10 characters long. Only a shorter or blank From date is
        ' replaced, so a period that was already entered survives a re-alignment.
        If txtDateFrom.Text.Trim.Length < 10 Then
            txtDateFrom.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        End If


        lblSearch.Text = ""

        panelFilter.Left = (mainwidth - panelFilter.Width) / 2
        panelFilter.Top = (mainheight2 - panelFilter.Height) / 2

        ' The filter dates, unlike the period dates, are reset on every call.
        txtFiltDateFrom.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        txtFiltDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")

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

        panelDelete.Left = (Me.Width - panelDelete.Width) / 2
        panelDelete.Top = (Me.Height - panelDelete.Height) / 2
        panelDelete.Visible = False


        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Adds a checkbox column and ten text columns with empty headers, all of them hidden.
    ''' Align_DGV_column reveals only the ones it names by key, so voucher and the ceby, cedt, cmby
    ''' and cmdt columns keep their values but stay hidden.
    ''' </summary>
    Sub Create_DGV_Columns()
        DGV.Columns.Clear()

        'Checkbox column 
        Dim demochkBox As DataGridViewColumn = New DataGridViewCheckBoxColumn()
        demochkBox.Name = "check"
        DGV.Columns.Add(demochkBox)


        DGV.Columns.Add("voucher", "")
        DGV.Columns.Add("entryno", "")
        DGV.Columns.Add("date", "")
        DGV.Columns.Add("nos", "")
        DGV.Columns.Add("qty", "")
        DGV.Columns.Add("amount", "") ' net amount 
        DGV.Columns.Add("ceby", "")
        DGV.Columns.Add("cedt", "")
        DGV.Columns.Add("cmby", "")
        DGV.Columns.Add("cmdt", "")

        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

    End Sub

    ''' <summary>
    ''' The display indices start at 1 because i is incremented before each use, and the widths come
    ''' from the header labels set in alignform. The check column is 30 wide and entryno is
    ''' lblNumber.Width minus 30, so together they match the number label.
    ''' </summary>
    Sub Align_DGV_column()
        Dim i As Integer
        i = 0

        i = i + 1
        DGV.Columns("check").DisplayIndex = i
        DGV.Columns("check").Width = 30
        DGV.Columns("check").Visible = True

        i = i + 1
        DGV.Columns("entryno").DisplayIndex = i
        DGV.Columns("entryno").Width = lblNumber.Width - 30
        DGV.Columns("entryno").Visible = True
        DGV.Columns("entryno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        i = i + 1
        DGV.Columns("date").DisplayIndex = i
        DGV.Columns("date").Width = lblDate.Width
        DGV.Columns("date").Visible = True
        ' The "D" long-date pattern applies only when the cell holds a DateTime value.
        DGV.Columns("date").DefaultCellStyle.Format = "D"
        DGV.Columns("date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        i = i + 1
        DGV.Columns("nos").DisplayIndex = i
        DGV.Columns("nos").Width = lblEntries.Width
        DGV.Columns("nos").Visible = True
        DGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("nos").DefaultCellStyle.Format = "N0"

        i = i + 1
        DGV.Columns("qty").DisplayIndex = i
        DGV.Columns("qty").Width = lblUnits.Width
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").DefaultCellStyle.Format = "N2"

        i = i + 1
        DGV.Columns("amount").DisplayIndex = i
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The decimal places come from Setting.Deci; for example, 2 gives "N2".
        DGV.Columns("amount").DefaultCellStyle.Format = "N" & Setting.Deci


    End Sub

    ''' <summary>
    ''' Convert.ToDateTime parses the period text using the current culture. Unparsable text throws
    ''' here, before the form is disabled and before the wait dialog appears.
    ''' </summary>
    Sub Fill(ByVal series As String)
        mySeries = series
        DGV.Visible = True

        txtRepDateFrom.Text = txtDateFrom.Text
        txtRepDateTo.Text = txtDateTo.Text
        modDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        modDateTo = Convert.ToDateTime(txtDateTo.Text)
        panelSelectperiod.Visible = False
        panelShadow.Visible = False

        Me.Refresh()

        ' The form stays disabled during the load and the chart build so that no input reaches the
        ' grid while it is being rebuilt.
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

        ' With no rows the form reports this, decrements fslIndex, closes itself, calls loadframe
        ' and puts focus on the first button of mainform.
        If DGV.Rows.Count > 0 Then
            DGV.Focus()
            panelSearch.Enabled = True
        Else
            MsgBox("Record not found")
            fslIndex = fslIndex - 1
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If


    End Sub

    Sub load_transactionList()
        Try

            ' Comparing a String to Nothing with "=" is also true for "", so both null and empty
            ' filters end up as "".
            If filtNoFromTo = Nothing Then
                filtNoFromTo = ""
            End If
            If myPartyCodeList = Nothing Then
                myPartyCodeList = ""
            End If
            If myCityCodeList = Nothing Then
                myCityCodeList = ""
            End If
            If myAreaCodeList = Nothing Then
                myAreaCodeList = ""
            End If
            If myRoutCodeList = Nothing Then
                myRoutCodeList = ""
            End If
            If myMrCodeList = Nothing Then
                myMrCodeList = ""
            End If
            lblSearch.Text = ""

            Dim rowHeight As Integer
            ' Int truncates, so the grid height is a whole number of 28-pixel rows. For example, a
            ' 600-pixel gap gives 21 rows of height 588, and the Top offset of (600 - 588) / 2 = 6
            ' centres the grid in the gap.
            rowHeight = Int((panelSearch.Top - (panelHeader.Top + panelHeader.Height)) / 28)
            rowHeight = rowHeight * 28

            With DGV
                .Left = 0
                .Top = panelHeader.Top + panelHeader.Height + (panelSearch.Top - (panelHeader.Top + panelHeader.Height) - rowHeight) / 2
                .Height = rowHeight
                .RowTemplate.Height = 28
                .Columns.Clear()
            End With
            FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
            ' The alternating rows use the base back colour darkened by 10 in each channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            Me.Refresh()

            Dim SQLstring As String

            Dim myConnection As OleDbConnection
            Dim myDataAdapter As OleDbDataAdapter
            Dim myCommand As OleDbCommand

            myConnection = New OleDbConnection
            myConnection.ConnectionString = connectionString
            myConnection.Open()
            ' The inner Try/Finally closes the connection even if the fill fails. The exception
            ' then reaches the outer Catch and is shown in a message box.
            Try

            ' OleDb binds each "?" in the order the parameters are added, so the first one added
            ' is the From date and the second is the To date, whatever their names. Rows are
            ' ordered by sno and then by the date parts.
            SQLstring = "select * from facsalary where edate>=? and edate<=? order by sno,year(edate),month(edate),day(edate)"

            myCommand = New OleDbCommand
            myCommand.Connection = myConnection
            myCommand.CommandText = SQLstring

            myCommand.Parameters.AddWithValue("@dfrom", modDateFrom)
            myCommand.Parameters.AddWithValue("@dto", modDateTo)

            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDt = New DataTable
            myDataAdapter.Fill(myDt)
            Finally
                myConnection.Close()
            End Try

            Dim myDrow As DataRow

            lblSearch.Text = ""

            ' The columns are created only after the query, because Columns.Clear was called above
            ' during grid formatting.
            Create_DGV_Columns()
            Align_DGV_column()

            lblTotAmount.Text = "0.00"
            lblTotUnits.Text = "0.00"

            For Each myDrow In myDt.Rows
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("voucher").Value = myDrow("voucher")
                DGV.Rows(DGV.Rows.Count - 1).Cells("entryno").Value = myDrow("sno") & String.Empty
                DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = myDrow("edate")
                DGV.Rows(DGV.Rows.Count - 1).Cells("nos").Value = myDrow("nos")
                DGV.Rows(DGV.Rows.Count - 1).Cells("qty").Value = myDrow("qty")
                DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = myDrow("amount")
                DGV.Rows(DGV.Rows.Count - 1).Cells("ceby").Value = myDrow("ceby")
                DGV.Rows(DGV.Rows.Count - 1).Cells("cedt").Value = myDrow("cedt")
                DGV.Rows(DGV.Rows.Count - 1).Cells("cmby").Value = myDrow("cmby")
                DGV.Rows(DGV.Rows.Count - 1).Cells("cmdt").Value = myDrow("cmdt")
                ' The running totals are kept in the label text and read back with Val on each
                ' row. The "0.00" format has no thousands separator, so Val can re-read it; for
                ' example, "0.00" plus 1250.5 gives "1250.50". A comma would stop Val's parse.
                lblTotAmount.Text = Format((Val(lblTotAmount.Text) + Val(myDrow("amount"))), "0.00")
                lblTotUnits.Text = Format((Val(lblTotUnits.Text) + Val(myDrow("qty"))), "0.00")
            Next
            ' The grid was rebuilt from myDt, so row index myDt.Rows.Count - 1 is the last loaded
            ' row. It is selected and made current before GetBillDetail runs.
            If myDt.Rows.Count > 0 Then
                DGV.Rows(myDt.Rows.Count - 1).Selected = True
                DGV.CurrentCell = DGV.Rows(myDt.Rows.Count - 1).Cells("entryno")
                DGV.Focus()
                DGV.Refresh()
                GetBillDetail()
            End If
            ' The wait dialog is closed here and closed again by Fill after DesignChart.
            pleasewaitform.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class

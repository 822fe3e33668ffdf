' Lays out the transaction-modification form and its grids. alignform sizes the form and heading,
' then places the column header labels from the right edge leftward, lines up a tall panel under
' each label, and positions the footer, search and hidden pop-up panels. It also styles the three
' summary grids. Create_DGV_Columns adds a check-box column to DGV and hides every column.
' Align_DGV_column then shows only the wanted columns, in order, sized from the header label
' widths that alignform set, so alignform must run before Align_DGV_column.
Imports System.Windows.Forms
Imports System.IO.Ports
Imports System.DirectoryServices.ActiveDirectory
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Management
Imports WavesContorlLib.WavesCommonClass
Imports System.Data.SqlClient

Imports System.Windows.Forms.DataVisualization.Charting
Imports WavesWhatsApp
Imports System.IO.Compression

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Public Sub alignform()
        BackColor = colorMybaseBack
        Left = 0
        Top = 0
        Width = mainwidth

        ' A taller client area is used when opened from the pending challan form or when the zoom
        ' list has rows; otherwise the second main height is used.
        If (meLoadFrom = "PendingChallanBillForm") Or (CompanyModule.TableZoomInList.Rows.Count > 0) Then
            Height = mainheight - 1
        Else
            Height = mainheight2 - 1
        End If

        panelControlReport.Visible = False
        panelShadow.Visible = False

        If (modMDIStype(mTFind) = "S" And meChallan = False) Then
            lblHeading.BackColor = Color.Blue
            lblHeading.ForeColor = Color.White
        ElseIf (modMDIStype(mTFind) = "S" And meChallan = True) Then
            lblHeading.BackColor = Color.DarkKhaki
            lblHeading.ForeColor = Color.White

        ElseIf (modMDIStype(mTFind) = "P" And meChallan = False) Then
            lblHeading.BackColor = Color.DarkCyan
            lblHeading.ForeColor = Color.White
        ElseIf (modMDIStype(mTFind) = "P" And meChallan = True) Then
            lblHeading.BackColor = Color.DarkGoldenrod
            lblHeading.ForeColor = Color.White

        Else
            lblHeading.BackColor = Color.Blue
            lblHeading.ForeColor = Color.White
        End If
        lblHeading.Left = 0
        lblHeading.Top = 0
        lblHeading.Width = Width
        lblHeading.Text = modifyTranHeading(mTFind)

        lblComp.Top = 0
        ' The company label takes the right half of the heading, e.g. Width 1366 gives width 683
        ' and left 683. Doubling "&" keeps the ampersand from being read as a mnemonic prefix.
        lblComp.Width = Width / 2
        lblComp.Left = Width - lblComp.Width
        lblComp.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        lblComp.BackColor = lblHeading.BackColor

        panelHeader.Width = Width + 35
        panelHeader.Left = -1
        panelHeader.Top = lblHeading.Top + lblHeading.Height

        lblNumber.Left = 5
        ' The Static holds the label's first width across calls, so calling alignform again
        ' recomputes from the original width instead of adding 100 each time.
        Static numberBaseWidth As Integer = 0
        If numberBaseWidth = 0 Then numberBaseWidth = lblNumber.Width

        ' The number label is widened by 100 exactly when Align_DGV_column shows the 100-wide
        ' entryno column. For example, EntryNoinBill "R" with type "B" widens it, while type "S"
        ' takes its width from a setting.
        If (Setting.EntryNoinBill = "P" And modMDIStype(mTFind) = "P") Or (Setting.EntryNoinBill = "R" And (modMDIStype(mTFind) = "P" Or modMDIStype(mTFind) = "B" Or
                                                                               modMDIStype(mTFind) = "Q" Or modMDIStype(mTFind) = "C")) Then
            lblNumber.Width = numberBaseWidth + 100
        ElseIf modMDIStype(mTFind) = "S" Then
            lblNumber.Width = Val(Setting.WidthNumberModifyTran)
        End If

        lblDate.Left = lblNumber.Left + lblNumber.Width + 2
        lblPartyName.Left = lblDate.Left + lblDate.Width + 2

        ' Labels are chained from the right edge leftward: print no., amount, status, then the
        ' second-salesman column and city. When the print number is off, its width becomes 0, so
        ' the party-name width below leaves no room for it.
        If Setting.MaintainPrintNo = "Y" Or Setting.MaintainPrintNo = "C" Then
            lblPrn.Left = Width - lblPrn.Width - 2
            lblPrn.Visible = True
            lblAmount.Left = lblPrn.Left - lblAmount.Width - 2
            panelPrn.Visible = True
        Else
            lblPrn.Width = 0
            lblPrn.Visible = False
            lblAmount.Left = Width - lblAmount.Width - 2
            panelPrn.Visible = False
        End If

        lblStatus.Left = lblAmount.Left - lblStatus.Width
        If (modMDIStype(mTFind) = "S" And Setting.AskSalesman = "Y") Then
            lblMR.Visible = True
            panelMR.Visible = True
        Else
            lblMR.Visible = False
            panelMR.Visible = False
            ' A zero width lets lblCity sit directly left of status and drops this column from the
            ' party-name width sum.
            lblMR.Width = 0
        End If

        lblMR.Left = lblStatus.Left - lblMR.Width
        lblCity.Left = lblMR.Left - lblCity.Width

        DGV.Left = 5
        DGV.Width = Width

        panelDate.Left = lblDate.Left
        panelName.Left = lblPartyName.Left - 5
        panelCity.Left = lblCity.Left
        panelStatus.Left = lblStatus.Left
        panelAmount.Left = lblAmount.Left
        panelMR.Left = lblMR.Left
        panelPrn.Left = lblPrn.Left

        ' The city column appears only on forms at least 1130 wide, and the party name takes
        ' whatever is left. For example, Width 1366 with number 200, date 100, status 100, amount
        ' 150, city 150 and the others 0 gives 1366-10-200-100-100-150-150 = 656.
        If Width >= 1130 Then
            panelCity.Visible = True
            lblCity.Visible = True

            lblPartyName.Width = Width - 10 - lblNumber.Width - lblDate.Width - lblStatus.Width - lblAmount.Width - lblPrn.Width - lblCity.Width - lblMR.Width
        Else
            panelCity.Visible = False
            lblCity.Visible = False

            lblPartyName.Width = Width - 10 - lblNumber.Width - lblDate.Width - lblStatus.Width - lblPrn.Width - lblAmount.Width - lblMR.Width
        End If

        PanelCommands.Left = 0
        PanelCommands.Width = Width
        ' The command panel is pinned to the bottom, and the footer panels are stacked above it.
        ' Each +1 overlaps the neighbour by one pixel.
        PanelCommands.Top = Height - PanelCommands.Height + 1

        panelFooterRight.Left = Width - panelFooterRight.Width
        panelFooterRight.Top = PanelCommands.Top - panelFooterRight.Height + 1
        If uset_ModifyTransPartyOrGraph = "P" Then
            DGV_PARTY.Visible = True
        Else
            DGV_PARTY.Visible = False
        End If
        panelFooterLeft.Width = Width - panelFooterRight.Width
        panelFooterLeft.Left = 0
        panelFooterLeft.Top = panelFooterRight.Top

        Chart1.BackColor = colorMybaseBack
        Chart1.BackSecondaryColor = colorMybaseBack
        Chart1.ChartAreas(0).BackColor = colorMybaseBack

        cmbGraphStyle.Left = 5
        cmbGraphStyle.Top = Height - cmbGraphStyle.Height - 5

        panelSearch.Left = 0
        panelSearch.Top = panelFooterRight.Top - panelSearch.Height + 1
        panelSearch.Width = Width
        ' The search panel is only positioned here and starts disabled.
        panelSearch.Enabled = False

        panelAmount.Top = panelHeader.Top
        panelDate.Top = panelHeader.Top
        panelName.Top = panelHeader.Top
        panelStatus.Top = panelHeader.Top
        panelCity.Top = panelHeader.Top
        panelMR.Top = panelHeader.Top
        panelPrn.Top = panelHeader.Top

        ' Each column panel runs from the header top to one pixel past the search panel's top,
        ' forming a vertical band behind its DGV column.
        panelAmount.Height = (panelSearch.Top + 1) - panelAmount.Top
        panelDate.Height = (panelSearch.Top + 1) - panelDate.Top
        panelName.Height = (panelSearch.Top + 1) - panelName.Top
        panelStatus.Height = (panelSearch.Top + 1) - panelStatus.Top
        panelCity.Height = (panelSearch.Top + 1) - panelStatus.Top
        panelMR.Height = (panelSearch.Top + 1) - panelMR.Top
        panelPrn.Height = (panelSearch.Top + 1) - panelPrn.Top

        ' The pop-up panels below are centred on the main width and second main height, not on
        ' this form's current size.
        panelSelectperiod.Left = (mainwidth - panelSelectperiod.Width) / 2
        panelSelectperiod.Top = (mainheight2 - panelSelectperiod.Height) / 2

        ' A date shorter than the 10 characters of "dd-MM-yyyy" is treated as unset and filled
        ' from the last challan or bill date. A complete date already typed survives a
        ' re-alignment.
        If txtDateFrom.Text.Trim.Length < 10 Then
            If meChallan = True Then
                txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            Else
                txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            End If
            txtDateTo.Text = txtDateFrom.Text
        End If

        lblSearch.Text = ""

        panelFilter.Left = (mainwidth - panelFilter.Width) / 2
        panelFilter.Top = (mainheight2 - panelFilter.Height) / 2

        ' The filter dates default to the period "from" date, with the same length test.
        If txtFiltDateFrom.Text.Trim.Length < 10 Then
            txtFiltDateFrom.Text = txtDateFrom.Text
            txtFiltDateTo.Text = txtFiltDateFrom.Text
        End If

        panelFilter.Visible = False

        panelMenu.Left = (mainwidth - panelMenu.Width) / 2
        panelMenu.Top = (mainheight2 - panelMenu.Height) / 2
        panelMenu.Visible = False

        panelWait.Left = (Width - panelWait.Width) / 2
        panelWait.Top = (Height - panelWait.Height) / 2
        panelWait.Visible = False

        panelLabel.Left = (Width - panelLabel.Width) / 2
        panelLabel.Top = (Height - panelLabel.Height) / 2
        panelLabel.Visible = False

        panelMultiPrint.Left = (Width - panelMultiPrint.Width) / 2
        panelMultiPrint.Top = (Height - panelMultiPrint.Height) / 2
        panelMultiPrint.Visible = False

        Me.Refresh()
        ' Each summary grid gets an alternating row colour 10 darker per channel than the base
        ' colour, e.g. (240,240,240) gives (230,230,230). RGB packs red lowest, which matches the
        ' OLE colour order FromOle expects.
        FormatDataGridView(DGV_TOTAL, StyleGrid.Bold, BackColor, "Calibri", colorMybaseTextFore, BackColor, Color.Black, 0)
        DGV_TOTAL.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB((colorMybaseBack.R - 10), colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_TOTAL.Columns("colTotHed").Width = 100

        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.ForeColor = Color.Black
        ' The value column takes the grid width minus 120, i.e. the 100-wide heading column plus
        ' 20 more pixels.
        DGV_TOTAL.Columns("colTotValue").Width = DGV_TOTAL.Width - 120
        DGV_TOTAL.RowTemplate.Height = 28

        'DGV_OTHER

        FormatDataGridView(DGV_OTHER, StyleGrid.Bold, BackColor, "Calibri", colorMybaseTextFore, BackColor, Color.Black, 0)
        DGV_OTHER.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB((colorMybaseBack.R - 10), colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV_OTHER.Columns("colHed").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_OTHER.Columns("colHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_OTHER.Columns("colHed").DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_OTHER.Columns("colHed").Width = 100

        DGV_OTHER.Columns("colValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_OTHER.Columns("colValue").DefaultCellStyle.ForeColor = Color.Black
        DGV_OTHER.Columns("colValue").Width = DGV_TOTAL.Width - 120
        DGV_OTHER.RowTemplate.Height = 23
        '----------------END----------------

        '  DGV_PARTY
        FormatDataGridView(DGV_PARTY, StyleGrid.Bold, BackColor, "Calibri", colorMybaseTextFore, BackColor, Color.Black, 0)
        DGV_PARTY.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB((colorMybaseBack.R - 10), colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV_PARTY.Columns("PHead").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_PARTY.Columns("PHead").DefaultCellStyle.ForeColor = Color.Black
        DGV_PARTY.Columns("PHead").DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_PARTY.Columns("PHead").Width = 100

        DGV_PARTY.Columns("PValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_PARTY.Columns("PValue").DefaultCellStyle.ForeColor = Color.Black
        DGV_PARTY.Columns("PValue").Width = DGV_PARTY.Width - 120
        DGV_PARTY.RowTemplate.Height = 23
        '----------------END----------------
        If Setting.EInvoiceRequired = "N" Then LblEwayBillCmd.Text = "E-Way Bill"   ' Set this if you want "Generate E Way Bill" action in Modify Tran if Normal Bill of E Invoice is not Generated
        ' InStr returns a position above 0 only when the company type contains the text, so this
        ' button shows only for that type.
        If InStr(compType, "WINE STORE") > 0 Then
            btnUploadEVSANO.Visible = True
        Else
            btnUploadEVSANO.Visible = False
        End If
        If Setting.UploadSalesToWovvTech = "Y" Then
            btnUploadWovvTech.Visible = True
        Else
            ' Hiding this button also shrinks the menu panel to 361 to close the gap it leaves.
            btnUploadWovvTech.Visible = False : panelMenu.Height = 361
        End If


    End Sub

    ''' <summary>
    ''' Adds the selection check-box column named "check", then hides every column in DGV, including
    ''' the new one. Align_DGV_column shows the needed ones afterwards.
    ''' </summary>
    Public Sub Create_DGV_Columns()

        Dim chk As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        chk.Name = "check"
        DGV.Columns.Add(chk)

        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next
    End Sub

    Public Sub Align_DGV_column()
        ' ii is the running DisplayIndex. It advances only for columns made visible, so visible
        ' columns stay consecutive whichever optional ones are skipped. For example, a bill on a
        ' wide form with no entry no., second salesman or print no. gets check 1, vcn 2, date 3,
        ' lname 4, Lcity 5, status2 6, NAmount 7.
        Dim ii As Integer = 0

        ii = ii + 1
        DGV.Columns("check").DisplayIndex = ii
        DGV.Columns("check").Width = 30
        DGV.Columns("check").Visible = True

        Dim entrynowidth As Integer = 0
        ' This is the same condition alignform used to widen lblNumber by 100, so the entry-no.
        ' column fills exactly that extra width.
        If (Setting.EntryNoinBill = "P" And modMDIStype(mTFind) = "P") Or (Setting.EntryNoinBill = "R" And (modMDIStype(mTFind) = "P" Or modMDIStype(mTFind) = "B" Or
                                                                               modMDIStype(mTFind) = "Q" Or modMDIStype(mTFind) = "C")) Then
            entrynowidth = 100
            ii = ii + 1
            DGV.Columns("entryno").DisplayIndex = ii
            DGV.Columns("entryno").Width = entrynowidth
            DGV.Columns("entryno").Visible = True
            DGV.Columns("entryno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If

        If meChallan = False Then   ' on Bill show Bill No. and Bill Date 
            ii = ii + 1
            DGV.Columns("vcn").DisplayIndex = ii
            ' The number column subtracts the 30-wide check column and any entry-no. width, so the
            ' three together span the number header label. For example, a label of 230 with an
            ' entry no. gives 230-30-100 = 100.
            DGV.Columns("vcn").Width = lblNumber.Width - 30 - entrynowidth
            DGV.Columns("vcn").Visible = True
            DGV.Columns("vcn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter



            ii = ii + 1
            DGV.Columns("date").DisplayIndex = ii
            DGV.Columns("date").Width = lblDate.Width
            DGV.Columns("date").Visible = True
            ' "dd-MMM" shows the day and abbreviated month only.
            DGV.Columns("date").DefaultCellStyle.Format = "dd-MMM"
            DGV.Columns("date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Else
            ' Challan mode shows the challan number and date columns instead of the bill ones,
            ' with the same widths.
            ii = ii + 1
            DGV.Columns("challan").DisplayIndex = ii
            DGV.Columns("challan").Width = lblNumber.Width - 30 - entrynowidth
            DGV.Columns("challan").Visible = True
            DGV.Columns("challan").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ii = ii + 1
            DGV.Columns("chdate").DisplayIndex = ii
            DGV.Columns("chdate").Width = lblDate.Width
            DGV.Columns("chdate").Visible = True
            DGV.Columns("chdate").DefaultCellStyle.Format = "dd-MMM"
            DGV.Columns("chdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If

        ii = ii + 1
        DGV.Columns("lname").DisplayIndex = ii
        ' The party name width copies lblPartyName, which alignform sized from the remaining form
        ' width.
        DGV.Columns("lname").Width = lblPartyName.Width
        DGV.Columns("lname").Visible = True

        ' This uses the same 1130 threshold as alignform, so the city column appears exactly when
        ' lblCity is visible.
        If Width >= 1130 Then
            ii = ii + 1
            DGV.Columns("Lcity").DisplayIndex = ii
            DGV.Columns("Lcity").Width = lblCity.Width
            DGV.Columns("Lcity").Visible = True

            DGV.Columns("Lcity").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        ' This relies on the visibility alignform set from the document type and salesman setting.
        If lblMR.Visible = True Then
            ii = ii + 1
            DGV.Columns("mrname").DisplayIndex = ii
            DGV.Columns("mrname").Width = lblMR.Width
            DGV.Columns("mrname").Visible = True

            DGV.Columns("mrname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        ii = ii + 1
        DGV.Columns("status2").DisplayIndex = ii
        DGV.Columns("status2").Width = lblStatus.Width
        DGV.Columns("status2").Visible = True

        DGV.Columns("status2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ii = ii + 1
        DGV.Columns("NAmount").DisplayIndex = ii
        DGV.Columns("NAmount").Width = lblAmount.Width
        DGV.Columns("NAmount").Visible = True
        DGV.Columns("NAmount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The format is "N" plus the decimals setting, e.g. "2" gives "N2": grouped digits with
        ' two decimals.
        DGV.Columns("NAmount").DefaultCellStyle.Format = "N" & Setting.Deci

        ' This matches alignform's print-number condition, so the column appears only when lblPrn
        ' was given a position and width.
        If Setting.MaintainPrintNo = "Y" Or Setting.MaintainPrintNo = "C" Then
            ii = ii + 1
            DGV.Columns("prtno").DisplayIndex = ii
            DGV.Columns("prtno").Width = lblPrn.Width
            DGV.Columns("prtno").Visible = True
            DGV.Columns("prtno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If
    End Sub
End Class

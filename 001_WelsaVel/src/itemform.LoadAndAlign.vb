' Sizes, positions and colours the item-list window according to the mode it was opened in and the
' settings in force, then fills the list or hands that to a background worker. The Load handler
' runs alignMe first, so all layout is in place before either ItemList_grid runs or the worker
' starts. alignMe reads the shared meLoadAs value to place the window under the calling form's
' entry box or centre it. It then chains header columns left to right, stacks the footer panels
' bottom up, and fits the grid into the gap between header and search panel. On close, edit and
' delete modes call loadframe before the shadow form is closed.
Partial Friend Class itemform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to the up-arrow image when the footer detail panels start hidden.
    ''' </summary>
    Public WithEvents PbMinMax As System.Windows.Forms.PictureBox

    Private Sub itemform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        PreVentFlicker()
        ' Layout must come before ItemList_grid, because the grid's position and height are
        ' computed here.
        alignMe()
        ' Items not read yet (the start-up loader still busy) are read by BKG, which then fills the list.
        If itemDtFind Is Nothing Then
            ' Exit Sub skips both ItemList_grid and the SeleChange flag on this path.
            Shadow("wait")
            BKG.RunWorkerAsync()
            Exit Sub
        End If
        ItemList_grid()
        ' Set only after the list is filled directly; the background path leaves SeleChange as it
        ' was.
        SeleChange = True
    End Sub

    Private Sub itemform_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only edit and delete modes call loadframe; every mode closes the shadow form.
        If meLoadAs = "itemedit" Or meLoadAs = "itemdelt" Then
            Call loadframe()
        End If
        ShadowForm.Close()
    End Sub

    Sub alignMe()
        ' Only "C" selects "name"; "I", "A" and any other value all give "billname".
        fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
        ' Modes opened from an entry control take the full width and start just below that
        ' control, filling the remaining height down to mainheight.
        If meLoadAs = "transaction" Then
            Me.Width = mainwidth
            ' The transaction form instance is the one picked by TFindex.
            Me.Top = newTranForm(TFindex).panelHeaderItem.Top + newTranForm(TFindex).panelHeaderItem.Height
            Me.Left = 0
            Me.Height = mainheight - Me.Top - 0.01
        ElseIf meLoadAs = "OpticalDetailFormLenseR" Then
            Me.Width = mainwidth
            Me.Top = OpticalDetailForm.panelEntryItem.Top + OpticalDetailForm.txtItemNameR.Top + OpticalDetailForm.txtItemNameR.Height
            Me.Left = 0
            Me.Height = mainheight - Me.Top - 0.01
        ElseIf meLoadAs = "OpticalDetailFormLenseL" Then
            Me.Width = mainwidth
            Me.Top = OpticalDetailForm.panelEntryItem.Top + OpticalDetailForm.txtItemNameL.Top + OpticalDetailForm.txtItemNameL.Height
            Me.Left = 0
            Me.Height = mainheight - Me.Top - 0.01
        ElseIf meLoadAs = "OpticalDetailFormFrame" Then
            Me.Width = mainwidth
            Me.Top = OpticalDetailForm.panelEntryItem.Top + OpticalDetailForm.txtF_name.Top + OpticalDetailForm.txtF_name.Height
            Me.Left = 0
            Me.Height = mainheight - Me.Top - 0.01
        ElseIf meLoadAs = "StitchingForm" Then
            ' Fixed placement, 400 high when mainheight is above 768, otherwise 350.
            Me.Width = mainwidth - 200
            Me.Top = 250
            Me.Left = 50
            If mainheight > 768 Then
                Me.Height = 400
            Else
                Me.Height = 350
            End If
        Else
            ' Centred, 80 narrower and 50 shorter than the area; e.g. mainwidth 1366 and
            ' mainheight2 700 give width 1286, height 650, top 25, left 40.
            Me.Width = mainwidth - 80
            Me.Height = mainheight2 - 50
            Me.Top = (mainheight2 - Me.Height) / 2
            Me.Left = (mainwidth - Me.Width) / 2
        End If
        Dim i As Integer
        Image1.SizeMode = PictureBoxSizeMode.StretchImage
        keypre = 0
        ' The count of open MDI child forms picks the palette: 0 gives Window1, 1 gives Window2,
        ' and 6 or more all give Window7.
        i = Application.OpenForms.Cast(Of Form)().Count(Function(openForm) openForm.IsMdiChild)
        If i = 0 Then
            Load_Color_From_ColorMenu(ColorMenu.Window1)
        ElseIf i = 1 Then
            Load_Color_From_ColorMenu(ColorMenu.Window2)
        ElseIf i = 2 Then
            Load_Color_From_ColorMenu(ColorMenu.Window3)
        ElseIf i = 3 Then
            Load_Color_From_ColorMenu(ColorMenu.Window4)
        ElseIf i = 4 Then
            Load_Color_From_ColorMenu(ColorMenu.Window5)
        ElseIf i = 5 Then
            Load_Color_From_ColorMenu(ColorMenu.Window6)
        ElseIf i = 6 Then
            Load_Color_From_ColorMenu(ColorMenu.Window7)
        Else
            Load_Color_From_ColorMenu(ColorMenu.Window7)
        End If

        ' Snapshots the palette just loaded into the form's own colour fields.
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.BackColor = colorMybaseBack

        lblTitle.Top = 0
        lblTitle.Left = 0
        lblTitle.Width = Me.Width
        lblTitle.Text = "ITEMS LIST"

        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Top + lblTitle.Height
        panelHeader.Width = Me.Width
        ' With codes shown, code 160 and name 300; without, code 0 and name 460, so the two always
        ' total 460 before adjustment.
        If Setting.Itmcode <> "N" Then
            If Setting.WithItem = "B" Then
                lblCode.Text = "BARCODE"
            End If
            lblCode.Width = 160
            lblName.Width = 300
        Else
            lblCode.Width = 0
            lblName.Width = 460
        End If
        ' "B" labels this column BARCODE only when the code column is off, since otherwise the
        ' code column already carries that caption; "N" gives zero width so the width sums below
        ' ignore it.
        If Setting.WithItem = "P" Then
            lblPacking.Text = "PACKING"
        ElseIf Setting.WithItem = "C" Then
            lblPacking.Text = "COMPANY"
        ElseIf Setting.WithItem = "B" And Setting.Itmcode = "N" Then
            lblPacking.Text = "BARCODE"
        ElseIf Setting.WithItem = "M" Then
            lblPacking.Text = "M.R.P."
            lblPacking.TextAlign = ContentAlignment.MiddleRight
        ElseIf Setting.WithItem = "N" Then
            lblPacking.Visible = False
            lblPacking.Width = 0
        Else
            lblPacking.Text = "PACKING"
        End If

        If Setting.BillRate = "M" Then
            lblRate.Text = "M.R.P."
        ElseIf Setting.BillRate = "P" Then
            lblRate.Text = "PUR.RATE"
        ElseIf Setting.BillRate = "S" Then
            lblRate.Text = "COST"
        Else
            lblRate.Text = "RATE"
        End If

        ' Hindi names take 150 from the name column and override the caption set above; company
        ' names take 50.
        If Setting.ItemInHindi = "Y" Then
            lblPacking.Text = "HINDI NAME"
            lblPacking.Width = lblPacking.Width + 150
            lblName.Width = lblName.Width - 150
        ElseIf Setting.WithItem = "C" Then
            lblPacking.Width = lblPacking.Width + 50
            lblName.Width = lblName.Width - 50
        End If

        Dim WidthBalance As Double
        ' Leftover width after all columns and a 10 margin. E.g. width 1286 with columns totalling
        ' 820 leaves 456, so code becomes 230 and name 300+456-80 = 676; at 100 or less the name
        ' column takes it all, shrinking when negative.
        WidthBalance = Me.Width - lblCode.Width - lblName.Width - lblPacking.Width - lblBalance.Width - lblUnit.Width - lblRate.Width - 10
        If WidthBalance > 100 Then
            If Setting.Itmcode <> "N" Then
                lblCode.Width = lblCode.Width + 70
                lblName.Width = lblName.Width + WidthBalance - 70 - 10
            Else
                lblCode.Width = 0
                lblName.Width = lblName.Width + WidthBalance - 10
            End If
        Else
            lblName.Width = lblName.Width + WidthBalance
        End If
        lblCode.Left = 5
        ' Without stock tracking, the balance and unit widths move into the name column so the row
        ' keeps its total width.
        If Setting.MaintainStockItems = "N" Then
            lblName.Width = lblName.Width + lblBalance.Width + lblUnit.Width
            lblBalance.Width = 0
            lblBalance.Visible = False
            lblUnit.Width = 0
            lblUnit.Visible = False
        End If
        ' Each column starts where the previous one ends, so zero-width columns collapse without
        ' gaps.
        lblName.Left = lblCode.Left + lblCode.Width
        lblPacking.Left = lblName.Left + lblName.Width
        lblBalance.Left = lblPacking.Left + lblPacking.Width
        lblUnit.Left = lblBalance.Left + lblBalance.Width
        lblRate.Left = lblUnit.Left + lblUnit.Width

        ' The stock box overlays the balance column and starts hidden.
        txtStock.Width = lblBalance.Width
        txtStock.Left = lblBalance.Left

        txtStock.Visible = False

        panelFooter.Left = 0
        panelFooter.Top = Me.Height - panelFooter.Height
        panelFooter.Width = Me.Width
        ' The command strip starts at 980, loses 85 for each hidden command label, and is then
        ' centred in the footer.
        panelCommands.Width = 980
        If Setting.AskCategary = "N" Then
            LblCategCmd.Visible = False
            panelCommands.Width = panelCommands.Width - 85
        End If
        If Setting.Salt = "N" Then
            LblSaltCmd.Visible = False
            panelCommands.Width = panelCommands.Width - 85
        End If
        panelCommands.Left = (panelFooter.Width - panelCommands.Width) / 2

        ' These modes get zero-height detail panels; panels 1 and 3 copy panel 2's height.
        If meLoadAs = "OpticalDetailFormLenseR" Or meLoadAs = "OpticalDetailFormLenseL" Or meLoadAs = "OpticalDetailFormFrame" Or meLoadAs = "StitchingForm" Then
            panelDetail2.Height = 0
        End If
        panelDetail1.Height = panelDetail2.Height
        panelDetail3.Height = panelDetail2.Height
        panelDetail1.Left = 0
        ' The +1 and -1 offsets overlap neighbouring borders by one pixel; panel 3's width adds 2
        ' to make up for its two overlaps.
        panelDetail1.Top = panelFooter.Top - panelDetail1.Height + 1

        panelDetail2.Left = panelDetail1.Left + panelDetail1.Width - 1
        panelDetail2.Top = panelFooter.Top - panelDetail2.Height + 1

        panelDetail3.Left = panelDetail2.Left + panelDetail2.Width - 1
        panelDetail3.Top = panelFooter.Top - panelDetail3.Height + 1
        panelDetail3.Width = Me.Width - panelDetail1.Width - panelDetail2.Width + 2

        ' "I" starts with the detail panels hidden and the search panel directly above the footer;
        ' otherwise the search panel sits above the detail panels.
        If uset_ItemListFooterShow = "I" Then
            panelDetail1.Visible = False
            panelDetail2.Visible = False
            panelDetail3.Visible = False
            panelSearch.Top = panelFooter.Top - panelSearch.Height + 1
            PbMinMax.Image = My.Resources.uparrow1
        Else
            panelSearch.Top = panelDetail1.Top - panelSearch.Height + 1
        End If
        panelSearch.Left = 0
        panelSearch.Width = Me.Width

        panelBorder.Left = 0
        panelBorder.Top = 0
        panelBorder.Height = Me.Height
        panelBorder.Width = Me.Width

        lblSearch.Text = ""
        ' A fixed monospaced font for the search text; its colour is replaced with blue at the end
        ' of this method.
        lblSearch.Font = New Font("Courier New", 14, FontStyle.Bold)
        lblSearch.ForeColor = colorMybaseTextFore

        DGV.BackgroundColor = Me.BackColor
        If Setting.Barcode <> "N" Then
            lblBarcode.Visible = True
            Label9.Visible = True
        Else
            lblBarcode.Visible = False
            Label9.Visible = False
        End If
        If Setting.AskCategary = "N" Then
            Label10.Visible = False
            lblCategary.Visible = False
        Else
            Label10.Visible = True
            lblCategary.Visible = True
        End If
        If Setting.Salt = "Y" Then
            Label26.Visible = True
            lblSaltName.Visible = True
        Else
            Label26.Visible = False
            lblSaltName.Visible = False
        End If
        If Setting.Narco = "Y" Then
            lblNarcoHed.Visible = True
            lblNarco.Visible = True
        Else
            lblNarcoHed.Visible = False
            lblNarco.Visible = False
        End If
        If Setting.ScheduleH = "Y" Then
            lblSchhHed.Visible = True
            lblSchh.Visible = True
        Else
            lblSchhHed.Visible = False
            lblSchh.Visible = False
        End If
        If Setting.ScheduleH1 = "Y" Then
            lblSchH1Hed.Visible = True
            lblSchh1.Visible = True
        Else
            lblSchH1Hed.Visible = False
            lblSchh1.Visible = False
        End If
        ' The caption follows the same uset_ItemIndex value used for fldName.
        If uset_ItemIndex = "C" Then
            Label4.Text = "        Find Code :<"
        ElseIf uset_ItemIndex = "A" Then
            Label4.Text = "Find Text Anywhere:<"
        Else
            Label4.Text = "        Find Name :<"
        End If

        txtDateFrom.BackColor = Color.LightYellow
        txtDateTo.BackColor = Color.LightYellow
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        ' The period runs from the financial-year start to the later of the last bill date and
        ' last challan date; equal dates take the bill date.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        ' Popup panels are centred on the form and start hidden; panelChoice alone keeps a fixed
        ' top of 200.
        panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
        panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
        panelSelectPeriod.BackColor = Color.LightYellow
        panelSelectPeriod.Visible = False

        panelChoice.Left = (Me.Width - panelChoice.Width) / 2
        panelChoice.Top = 200
        panelChoice.Visible = False
        If Setting.ShoeDistributorsWorking = "Y" Then
            btnBatchDetail.Text = "SIZE DETAIL"
        Else
            btnBatchDetail.Text = UCase(Setting.BatchHeading) & " DETAIL"
        End If

        panelShadow.Visible = False

        panelWait.Left = (Me.Width - panelWait.Width) / 2
        panelWait.Top = (Me.Height - panelWait.Height) / 2
        panelWait.Visible = False

        panelChangeSearch.Left = (Me.Width - panelChangeSearch.Width) / 2
        panelChangeSearch.Top = (Me.Height - panelChangeSearch.Height) / 2
        panelChangeSearch.Visible = False

        Dim DGVInt As Integer
        Dim DGVHeight As Integer
        ' Grid height is a whole number of 28-pixel rows, centred in the gap. E.g. header bottom
        ' 80 and search top 600: (520-10)/28 = 18.2 gives 18 rows, 504 high, top 80+(520-504)/2 =
        ' 88.
        DGVInt = Int((panelSearch.Top - (panelHeader.Top + panelHeader.Height) - 10) / 28)
        DGVHeight = DGVInt * 28
        With DGV
            .Top = panelHeader.Top + panelHeader.Height + ((panelSearch.Top - panelHeader.Top - panelHeader.Height - DGVHeight) / 2)
            .Height = DGVHeight
        End With

        panelSalt.Left = (Me.Width - panelSalt.Width) / 2
        panelSalt.Top = (Me.Height - panelSalt.Height) / 2
        panelSalt.Visible = False

        panelFilter.Left = (Me.Width - panelFilter.Width) / 2
        panelFilter.Top = (Me.Height - panelFilter.Height) / 2
        panelFilter.Visible = False
        ' The code-type controls stay visible only when Itmcode is "A".
        If Setting.Itmcode <> "A" Then
            Me.Label19.Visible = False
            Me.txtCodeType.Visible = False
            Me.txtCode.Visible = False
        End If
        lblSearch.ForeColor = Color.Blue
    End Sub


End Class

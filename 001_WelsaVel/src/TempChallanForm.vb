''' <summary>
''' Lays out a full-screen item-entry form inside an MDI parent and builds a grid whose columns copy
''' a template table plus a fixed set of extra columns, all created hidden. Settings and the current
''' transaction type then choose which of them are shown, how wide they are and in what order. Load
''' runs the steps in a fixed order: header labels are sized and placed first, the grid columns are
''' built next, and visible columns then take their widths from those labels. Separator panels are
''' then placed at the label edges and the entry boxes are hidden. update_itemdetail reads
''' myItemCode, MyItemName and myItemRate, which the caller sets beforehand, looks the item up in
''' itemDt and fills the entry boxes.
''' </summary>
Public Class TempChallanForm
    ''' <summary>
    ''' Rebuilt in DGV_Load as a copy of dtDisDGV's structure plus extra columns. No rows are added
    ''' here.
    ''' </summary>
    Public dtDis As DataTable
    ''' <summary>
    ''' Compared with itemform.Name when Escape is pressed in the grid, to decide whether the form
    ''' closes and hands focus back to the item list.
    ''' </summary>
    Public meLoadFrom As String
    ''' <summary>
    ''' Used as a number in update_itemdetail's row filter, so a code of 125 becomes the filter
    ''' "code=125".
    ''' </summary>
    Public myItemCode As Double
    ''' <summary>
    ''' update_itemdetail compares this with the shown name to decide whether the tax, MRP, claim
    ''' and remark boxes are reset.
    ''' </summary>
    Public MyItemName As String
    ''' <summary>
    ''' Written into the rate box by update_itemdetail, formatted to Setting.Deci decimal places.
    ''' </summary>
    Public myItemRate As Double

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent in the constructor, before Load, makes the form open as a child of
        ' MainMdi.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' The order matters. DGV_Load relies on the white BackColor and panel heights set by
    ''' getHeading_Caption. Load_stpSettings and Line_Desing read label widths and positions, and
    ''' the grid columns must exist before Load_stpSettings looks them up by name.
    ''' </summary>
    Private Sub TempChallanForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        getHeading_Caption()
        DGV_Load()
        Load_stpSettings()
        Line_Desing()
        Call disabletext()
    End Sub
    Public Sub DGV_Load()
        Try
            DGV.Columns.Clear()
            DGV.Width = Me.Width
            DGV.Left = 0

            ' Fits a whole number of 28-pixel rows into the panel. For a 500-pixel panel, 500/28 =
            ' 17.86, truncated to 17 rows, gives a height of 476. The Top below is then
            ' (500-476)/2 = 12, which centres the grid with no partial row showing.
            Dim ROWS As Integer = Int(panelItemDetail.Height / 28)
            ROWS = ROWS * 28
            With DGV
                .Left = 1
                .Width = Me.Width
                .Height = ROWS
                .Top = ((panelItemDetail.Height - DGV.Height) / 2)
                .RowTemplate.Height = 28
            End With
            Call SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Courier New", Color.Black, Color.Black, Color.White, 4)
            ' Alternating rows are 10 darker on each channel than the form background. With the
            ' white set in getHeading_Caption, that is RGB 245,245,245.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
            ' Adds one hidden grid column per template column, using the column name as both name
            ' and header. Load_stpSettings later shows columns such as batch, qty, free, rate,
            ' amount, sph, cyl, axis and addd by name, so dtDisDGV must contain them. A missing
            ' name returns Nothing there, and the failure ends in that method's Catch.
            For Each dtcol As DataColumn In dtDisDGV.Columns
                DGV.Columns.Add(dtcol.ColumnName, dtcol.ColumnName)
                DGV.Columns(dtcol.ColumnName).Visible = False
            Next
            ' Extra hidden grid columns are kept alongside the template columns. sno and mrgin are
            ' added to the grid but not to dtDis.
            DGV.Columns.Add("sno", "sno") : DGV.Columns("sno").Visible = False
            DGV.Columns.Add("sname", "sname") : DGV.Columns("sname").Visible = False
            DGV.Columns.Add("name", "name") : DGV.Columns("name").Visible = False
            DGV.Columns.Add("billname", "billname") : DGV.Columns("billname").Visible = False
            DGV.Columns.Add("packing", "packing") : DGV.Columns("packing").Visible = False
            DGV.Columns.Add("schh", "schh") : DGV.Columns("schh").Visible = False
            DGV.Columns.Add("narco", "narco") : DGV.Columns("narco").Visible = False
            DGV.Columns.Add("schh1", "schh1") : DGV.Columns("schh1").Visible = False
            DGV.Columns.Add("decimal", "decimal") : DGV.Columns("decimal").Visible = False
            DGV.Columns.Add("mrgin", "mrgin") : DGV.Columns("mrgin").Visible = False
            dtDis = New DataTable
            dtDis.Columns.Clear()
            ' Clone copies only the schema, so dtDis starts empty. The columns added below are
            ' String, except sfrateqty, which is Double.
            dtDis = dtDisDGV.Clone
            dtDis.Columns.Add("sname") : dtDis.Columns.Add("name") : dtDis.Columns.Add("billname")
            dtDis.Columns.Add("packing") : dtDis.Columns.Add("schh") : dtDis.Columns.Add("narco")
            dtDis.Columns.Add("schh1") : dtDis.Columns.Add("decimal")
            dtDis.Columns.Add("sfrateqty", System.Type.GetType("System.Double"))
            dtDis.Columns.Add("unit") : dtDis.Columns.Add("unit2")
            dtDis.Columns.Add("rackno")
            dtDis.Columns.Add("secondName")
            dtDis.Columns.Add("sec1") : dtDis.Columns.Add("sec2") : dtDis.Columns.Add("sec3")
            dtDis.Columns.Add("sec4") : dtDis.Columns.Add("sec5") : dtDis.Columns.Add("sec6")
            dtDis.Columns.Add("sec7") : dtDis.Columns.Add("sec8")
            dtDis.Columns.Add("gcode")
            DGV.Columns.Add("sfrateqty", "sfrateqty") : DGV.Columns("sfrateqty").Visible = False
            DGV.Columns.Add("unit", "unit") : DGV.Columns("unit").Visible = False
            DGV.Columns.Add("unit2", "unit2") : DGV.Columns("unit2").Visible = False
            DGV.Columns.Add("rackno", "rackno") : DGV.Columns("rackno").Visible = False
            DGV.Columns.Add("secondName", "secondName") : DGV.Columns("secondName").Visible = False
            DGV.Columns.Add("sec1", "sec1") : DGV.Columns("sec1").Visible = False
            DGV.Columns.Add("sec2", "sec2") : DGV.Columns("sec2").Visible = False
            DGV.Columns.Add("sec3", "sec3") : DGV.Columns("sec3").Visible = False
            DGV.Columns.Add("sec4", "sec4") : DGV.Columns("sec4").Visible = False
            DGV.Columns.Add("sec5", "sec5") : DGV.Columns("sec5").Visible = False
            DGV.Columns.Add("sec6", "sec6") : DGV.Columns("sec6").Visible = False
            DGV.Columns.Add("sec7", "sec7") : DGV.Columns("sec7").Visible = False
            DGV.Columns.Add("sec8", "sec8") : DGV.Columns("sec8").Visible = False
            DGV.Columns.Add("gcode", "gcode") : DGV.Columns("gcode").Visible = False

            ' Using the form colour as the selection background keeps a selected cell from
            ' changing its background.
            DGV.DefaultCellStyle.SelectionBackColor = BackColor
        Catch ex As Exception
            ' Any failure while building columns shows ErrorInfoForm with fixed texts and line
            ' "0". The exception detail is not passed on, and columns added before the failure
            ' stay in the grid.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Creating Columns"
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Sizes the form and both panels. It sizes each header label from settings and places the
    ''' labels right to left, then sizes and places the entry boxes to match.
    ''' </summary>
    Public Sub getHeading_Caption()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight

        ' DGV_Load derives the alternating row colour from this white.
        Me.BackColor = Color.White
        panelItemDetail.BackColor = Color.White
        panelHeaderItem.Width = Me.Width
        panelHeaderItem.Left = 0
        panelHeaderItem.Top = 0
        panelItemDetail.Width = Me.Width
        panelItemDetail.Left = 0
        panelItemDetail.Top = panelHeaderItem.Height
        panelItemDetail.Height = Me.Height - panelHeaderItem.Height

        lblItemName.Text = "PRODUCT NAME"
        Dim lblHeadItemSph As New Label, lblHeadItemCyl As New Label, lblHeadItemAxis As New Label
        ' Val of a non-numeric or empty setting gives 0, which collapses that column.
        lblItemCode.Width = Val(Setting.WidthCodeInTransaction)
        lblItemBatch.Width = Val(Setting.WidthBatchInTransaction)
        lblItemQty1.Width = Val(Setting.WidthQty1InTransaction)
        lblItemQty.Width = Val(Setting.WidthQtyInTransaction)
        lblItemFreeQty.Width = Val(Setting.WidthQtyFInTransaction)
        lblItemRate.Width = Val(Setting.WidthRateInTransaction)
        lblItemAmount.Width = Val(Setting.WidthAmountInTransaction)
        ' The code column exists only when Itmcode is A or S. When ItmCodeInTransaction is N, the
        ' label is blanked and zero-width, but the code box keeps the configured width, so the box
        ' sits without a heading.
        If Trim(Setting.Itmcode) = "A" Or Trim(Setting.Itmcode) = "S" Then
            If Setting.ItmCodeInTransaction = "N" Then
                lblItemCode.Text = ""
                txtItemCode.Width = lblItemCode.Width
                lblItemCode.Width = 0
            Else
                lblItemCode.Text = "CODE" : txtItemCode.Width = lblItemCode.Width
            End If
        Else
            lblItemCode.Text = "" : lblItemCode.Width = 0 : txtItemCode.Width = 0
        End If
        ' And binds tighter than Or. The heading therefore shows when the item and batch settings
        ' are not N and the type is not V, X or v. It also shows when the item setting is not N,
        ' Askbatch and BatchInOrder are both Y, and the type is V, X or v.
        If (Trim(Setting.Withitemintransaction) <> "N" And Setting.Askbatch <> "N" And (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v")) _
            Or (Trim(Setting.Withitemintransaction) <> "N" And Trim(Setting.Askbatch) = "Y" And Setting.BatchInOrder = "Y") And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v") Then
            ' For an optical company, the batch label carries the Sph heading, and three runtime
            ' labels for Cyl, Axis and Add are added to the header panel. Each is a quarter of the
            ' batch width and copies the batch label's top, height, font and colour.
            If InStr(comptype, "OPTICAL") > 0 Then
                lblItemBatch.Text = UCase(Setting.HeadSph)
                lblHeadItemCyl.Name = "lblHeadItemCyl" : panelHeaderItem.Controls.Add(lblHeadItemCyl)
                lblHeadItemCyl.Text = UCase(Setting.HeadCyl) : lblHeadItemCyl.Width = Val(Setting.WidthBatchInTransaction) / 4 : lblHeadItemCyl.Visible = True : lblHeadItemCyl.Top = lblItemBatch.Top : lblHeadItemCyl.Height = lblItemBatch.Height : lblHeadItemCyl.Font = lblItemBatch.Font : lblHeadItemCyl.BackColor = System.Drawing.Color.Transparent : lblHeadItemCyl.ForeColor = lblItemBatch.ForeColor : lblHeadItemCyl.BringToFront()
                lblHeadItemAxis.Name = "lblHeadItemAxis" : panelHeaderItem.Controls.Add(lblHeadItemAxis)
                lblHeadItemAxis.Text = UCase(Setting.HeadAxis) : lblHeadItemAxis.Width = Val(Setting.WidthBatchInTransaction) / 4 : lblHeadItemAxis.Visible = True : lblHeadItemAxis.Top = lblItemBatch.Top : lblHeadItemAxis.Height = lblItemBatch.Height : lblHeadItemAxis.Font = lblItemBatch.Font : lblHeadItemAxis.BackColor = System.Drawing.Color.Transparent : lblHeadItemAxis.ForeColor = lblItemBatch.ForeColor : lblHeadItemAxis.BringToFront()
                lblHeadItemSph.Name = "lblHeadItemCyl" : panelHeaderItem.Controls.Add(lblHeadItemSph)
                lblHeadItemSph.Text = UCase(Setting.HeadAddd) : lblHeadItemSph.Width = Val(Setting.WidthBatchInTransaction) / 4 : lblHeadItemSph.Visible = True : lblHeadItemSph.Top = lblItemBatch.Top : lblHeadItemSph.Height = lblItemBatch.Height : lblHeadItemSph.Font = lblItemBatch.Font : lblHeadItemSph.BackColor = System.Drawing.Color.Transparent : lblHeadItemSph.ForeColor = lblItemBatch.ForeColor : lblHeadItemSph.BringToFront()
            Else
                lblItemBatch.Text = UCase(Setting.BatchHeading)
            End If

        Else
            ' The empty text here is also what makes Line_Desing hide the batch separator.
            lblItemBatch.Width = 0
            lblItemBatch.Text = ""
        End If

        ' With a single unit, qty takes over qty1's width. For example, 110 and 50 become a qty of
        ' 160 and a qty1 of 0.
        If Setting.MultiUnitBill = "Y" Then
            lblItemQty1.Text = UCase(Trim(Setting.Head2unit))
            lblItemQty1.Width = lblItemQty1.Width
            lblItemQty.Text = UCase(Trim(Setting.Head1unit))
            lblItemQty.Width = lblItemQty.Width
        Else
            lblItemQty.Text = UCase(Trim(Setting.Head1unit))
            lblItemQty.Width += lblItemQty1.Width
            lblItemQty1.Text = ""
            lblItemQty1.Width = 0
        End If
        ' The free column appears when FreeQty is A or equals the current transaction type letter.
        If Setting.FreeQty = "A" Or Setting.FreeQty = mdistype(TFindex) Then
            lblItemFreeQty.Text = "+ FREE"
            lblItemFreeQty.Width = lblItemFreeQty.Width
        Else
            lblItemFreeQty.Text = "" : lblItemFreeQty.Width = 0
            If lblItemBatch.Width > 0 Then lblItemBatch.Width += lblItemFreeQty.Width
        End If

        lblItemRate.Text = "RATE"
        ' In a single-line If, the colon-joined statements all belong to their branch. Without a
        ' serial column, the code label starts at 5.
        If Setting.SerialColumn = "Y" Then lblItemSno.Left = 0 : lblItemCode.Left = lblItemSno.Left + lblItemSno.Width Else lblItemSno.Width = 0 : lblItemCode.Left = 5
        lblItemName.Left = lblItemCode.Left + lblItemCode.Width
        ' Columns are chained from the right edge. With a form width of 1000, amount 100, rate 80,
        ' free 0, qty 110, qty1 0 and batch 120, the lefts are 895, 815, 815, 705, 705 and 585.
        ' The name label then spans from its left up to 585.
        lblItemAmount.Left = Me.Width - lblItemAmount.Width - 5
        lblItemRate.Left = lblItemAmount.Left - lblItemRate.Width
        lblItemFreeQty.Left = lblItemRate.Left - lblItemFreeQty.Width
        lblItemQty.Left = lblItemFreeQty.Left - lblItemQty.Width
        lblItemQty1.Left = lblItemQty.Left - lblItemQty1.Width
        lblItemBatch.Left = lblItemQty1.Left - lblItemBatch.Width

        If InStr(comptype, "OPTICAL") > 0 Then
            ' The three quarter-width labels fill the right three quarters of the batch label's
            ' span. BringToFront keeps them above it, so the batch label's Sph text shows in the
            ' left quarter.
            lblHeadItemSph.Left = lblItemQty1.Left - lblHeadItemSph.Width
            lblHeadItemAxis.Left = lblHeadItemSph.Left - lblHeadItemAxis.Width
            lblHeadItemCyl.Left = lblHeadItemAxis.Left - lblHeadItemCyl.Width
        End If
        lblItemName.Width = lblItemBatch.Left - lblItemName.Left

        If Setting.Withitemintransaction = "M" Then
            lblItemBatch.TextAlign = ContentAlignment.MiddleRight
        End If

        ' When the code label is collapsed but the code box kept its width, the name box shrinks
        ' by that width so the two boxes together fit under the name heading.
        If lblItemCode.Width = 0 Then
            txtItemName.Width = lblItemName.Width - txtItemCode.Width
        Else
            txtItemName.Width = lblItemName.Width
        End If
        txtItemAmount.Width = lblItemAmount.Width
        txtItemRate.Width = lblItemRate.Width
        txtItemQtyFree.Width = lblItemFreeQty.Width
        txtItemQty.Width = lblItemQty.Width
        txtItemQty1.Width = lblItemQty1.Width
        txtItemBatch.Width = lblItemBatch.Width
        ' The boxes mirror the labels, but the two discount boxes sit between amount and rate.
        ' Rate, free, qty, qty1 and batch boxes therefore shift left of their labels by the
        ' discount widths. Line_Desing realigns some of them when lines are on.
        If Setting.SerialColumn = "Y" Then txtItemCode.Left = lblItemSno.Left + lblItemSno.Width Else txtItemCode.Left = 5
        txtItemName.Left = txtItemCode.Left + txtItemCode.Width
        txtItemAmount.Left = lblItemAmount.Left
        txtItemDis2.Left = txtItemAmount.Left - txtItemDis2.Width
        txtItemDis1.Left = txtItemDis2.Left - txtItemDis1.Width
        txtItemRate.Left = txtItemDis1.Left - txtItemRate.Width
        txtItemQtyFree.Left = txtItemRate.Left - txtItemQtyFree.Width
        txtItemQty.Left = txtItemQtyFree.Left - txtItemQty.Width
        txtItemQty1.Left = txtItemQty.Left - txtItemQty1.Width
        txtItemBatch.Left = txtItemQty1.Left - txtItemBatch.Width
    End Sub
    ''' <summary>
    ''' Shows the needed grid columns in a set order: serial, code, name, sign, batch or optical,
    ''' qty1, qty, fSign, free, rate, amount. Widths are copied from the header labels. The counter
    ''' starts at -1 and is raised before each column, so the first column shown gets DisplayIndex
    ''' 0.
    ''' </summary>
    Public Sub Load_stpSettings()
        Dim cc As Integer = -1

        Try
            If Setting.SerialColumn = "Y" Then
                cc += 1
                DGV.Columns("sno").Visible = True
                DGV.Columns("sno").DisplayIndex = cc
                DGV.Columns("sno").Width = lblItemSno.Width
                DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGV.Columns("sno").DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Regular)
            End If

            If Setting.Itmcode = "A" Or Setting.Itmcode = "S" Then
                If Setting.ItmCodeInTransaction = "Y" Then
                    cc += 1
                    DGV.Columns("name").Visible = True
                    DGV.Columns("name").DisplayIndex = cc
                    DGV.Columns("name").Width = lblItemCode.Width
                End If

                cc += 1
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DisplayIndex = cc
                ' The name column is 20 narrower to leave room for the 20-wide Sign column, so the
                ' pair matches the name label.
                DGV.Columns("billname").Width = lblItemName.Width - 20

                cc += 1
                ' Sign, fSign and (for multi-unit) qty1 are created here, not in DGV_Load, so they
                ' exist only after this method has run.
                DGV.Columns.Add("Sign", "Sign") : DGV.Columns("Sign").Width = 20 : DGV.Columns("Sign").Visible = True : DGV.Columns("Sign").DisplayIndex = cc
                DGV.Columns("Sign").DefaultCellStyle.ForeColor = System.Drawing.Color.Purple : DGV.Columns("Sign").DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            Else
                cc += 1
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DisplayIndex = cc
                DGV.Columns("billname").Width = lblItemName.Width - 20

                cc += 1
                DGV.Columns.Add("Sign", "Sign") : DGV.Columns("Sign").Width = 20 : DGV.Columns("Sign").Visible = True : DGV.Columns("Sign").DisplayIndex = cc
                DGV.Columns("Sign").DefaultCellStyle.ForeColor = System.Drawing.Color.Purple : DGV.Columns("Sign").DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            End If

            ' When Withitemintransaction is P, four optical columns replace batch, each a quarter
            ' of the configured batch width. The header's optical labels depend on comptype
            ' instead.
            If Setting.Withitemintransaction = "P" Then
                cc += 1
                DGV.Columns("sph").Visible = True
                DGV.Columns("sph").DisplayIndex = cc
                DGV.Columns("sph").Width = Val(Setting.WidthBatchInTransaction) / 4
                cc += 1
                DGV.Columns("cyl").Visible = True
                DGV.Columns("cyl").DisplayIndex = cc
                DGV.Columns("cyl").Width = Val(Setting.WidthBatchInTransaction) / 4
                cc += 1
                DGV.Columns("axis").Visible = True
                DGV.Columns("axis").DisplayIndex = cc
                DGV.Columns("axis").Width = Val(Setting.WidthBatchInTransaction) / 4
                cc += 1
                DGV.Columns("addd").Visible = True
                DGV.Columns("addd").DisplayIndex = cc
                DGV.Columns("addd").Width = Val(Setting.WidthBatchInTransaction) / 4
            Else
                cc += 1
                DGV.Columns("batch").Visible = True
                DGV.Columns("batch").DisplayIndex = cc
                DGV.Columns("batch").Width = lblItemBatch.Width
                ' Only the exact heading text "M.R.P" right-aligns batch values.
                If Setting.BatchHeading = "M.R.P" Then
                    DGV.Columns("batch").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            End If

            If Setting.MultiUnitBill = "Y" Then
                cc += 1
                DGV.Columns.Add("qty1", "qty1")
                DGV.Columns("qty1").Width = lblItemQty1.Width
                DGV.Columns("qty1").Visible = True
                DGV.Columns("qty1").DisplayIndex = cc
                DGV.Columns("qty1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                cc += 1
                DGV.Columns("qty").Width = lblItemQty.Width
                DGV.Columns("qty").Visible = True
                DGV.Columns("qty").DisplayIndex = cc
                DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                cc += 1
                ' A 20-wide "+" column sits before free. Free is 20 narrower than its label, so
                ' together they match it.
                DGV.Columns.Add("fSign", "+")
                DGV.Columns("fSign").Width = 20
                DGV.Columns("fSign").Visible = True
                DGV.Columns("fSign").DisplayIndex = cc
            Else
                cc += 1
                DGV.Columns("qty").Width = lblItemQty.Width
                DGV.Columns("qty").Visible = True
                DGV.Columns("qty").DisplayIndex = cc
                DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                cc += 1
                DGV.Columns.Add("fSign", "+")
                DGV.Columns("fSign").Width = 20
                DGV.Columns("fSign").Visible = True
                DGV.Columns("fSign").DisplayIndex = cc
            End If

            If Setting.FreeQty = "A" Or Setting.FreeQty = mdistype(TFindex) Then
                cc += 1
                DGV.Columns("free").Width = lblItemFreeQty.Width - 20
                DGV.Columns("free").Visible = True
                DGV.Columns("free").DisplayIndex = cc
                DGV.Columns("free").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Else
                ' The hidden fSign still used a DisplayIndex slot. Hidden columns take no space,
                ' so the visible order is unaffected.
                DGV.Columns("fSign").Visible = False
            End If

            cc += 1
            DGV.Columns("rate").Width = lblItemRate.Width
            DGV.Columns("rate").Visible = True
            DGV.Columns("rate").DisplayIndex = cc
            ' Format(0, "0.000") returns "0.000", which then works as a custom numeric format
            ' giving three decimals. Transaction types not listed below keep the column's existing
            ' format.
            If mdistype(TFindex) = "S" Then
                DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalSales))
            ElseIf mdistype(TFindex) = "P" Then
                DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalPurchase))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalIssues))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.DecimalReceives))
            End If
            DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            cc += 1
            DGV.Columns("amount").Width = lblItemAmount.Width
            DGV.Columns("amount").Visible = True
            DGV.Columns("amount").DisplayIndex = cc
            DGV.Columns("amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Amount decimals come from Setting.Deci, whatever the transaction type.
            DGV.Columns("amount").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))

        Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Changes As per Setups"
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Positions uses the header label edges set in getHeading_Caption, so it must run after that
    ''' method.
    ''' </summary>
    Public Sub Line_Desing()
        If Setting.LineInTransaction = "Y" Then
            ' Each separator spans the header and detail panels, less one pixel.
            panelLineCode.Height = panelItemDetail.Height + panelHeaderItem.Height - 1
            panelLineBatch.Height = panelLineCode.Height : panelLineQty1.Height = panelLineCode.Height : panelLineQty.Height = panelLineCode.Height
            panelLineRate.Height = panelLineCode.Height : panelLineDis.Height = panelLineCode.Height : panelLineAmount.Height = panelLineCode.Height
            panelLineSerial.Height = panelLineCode.Height
            panelLineMargin.Height = panelLineCode.Height

            panelLineCode.Top = panelHeaderItem.Top : panelLineBatch.Top = panelLineCode.Top : panelLineQty1.Top = panelLineCode.Top
            panelLineQty.Top = panelLineCode.Top : panelLineRate.Top = panelLineCode.Top : panelLineDis.Top = panelLineCode.Top : panelLineAmount.Top = panelLineCode.Top
            panelLineSerial.Top = panelLineCode.Top
            panelLineMargin.Top = panelLineCode.Top


            panelLineSerial.Left = lblItemCode.Left
            panelLineCode.Left = lblItemCode.Left + lblItemCode.Width : panelLineBatch.Left = lblItemBatch.Left : panelLineQty1.Left = lblItemQty1.Left : panelLineQty.Left = lblItemQty.Left
            ' The discount separator is hidden whenever lines are on.
            panelLineRate.Left = lblItemRate.Left : panelLineDis.Visible = False : panelLineAmount.Left = lblItemAmount.Left
            panelLineMargin.Visible = False
            If Setting.SerialColumn = "N" Then panelLineSerial.Visible = False
            ' The margin separator shows only for types P and D when MarginColumnInReceive is Y.
            If Setting.MarginColumnInReceive = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then panelLineMargin.Visible = True Else panelLineMargin.Visible = False
            ' Columns blanked in getHeading_Caption lose their separators.
            If lblItemCode.Text = String.Empty Then panelLineCode.Visible = False
            If lblItemBatch.Text = String.Empty Then panelLineBatch.Visible = False
            If lblItemQty1.Text = String.Empty Then panelLineQty1.Visible = False
            ' This undoes the discount-width shift from getHeading_Caption, putting these boxes
            ' back at their label lefts.
            txtItemBatch.Left = panelLineBatch.Left : txtItemQty1.Left = lblItemQty1.Left : txtItemQty.Left = lblItemQty.Left : txtItemRate.Left = lblItemRate.Left
        Else
            panelLineCode.Visible = False
            panelLineBatch.Visible = False
            panelLineQty1.Visible = False
            panelLineQty.Visible = False
            panelLineRate.Visible = False
            panelLineDis.Visible = False
            panelLineAmount.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Hides every entry box and resets it to its default. Giving the boxes the form background
    ''' makes them blend in.
    ''' </summary>
    Public Sub disabletext()
        cmbReturn.Visible = False

        txtItemCode.Visible = False
        txtItemName.Visible = False
        txtItemBatch.Visible = False
        txtItemQty1.Visible = False
        txtItemQty.Visible = False
        txtItemQtyFree.Visible = False
        txtItemRate.Visible = False
        txtItemDis1.Visible = False
        txtItemDis2.Visible = False
        txtItemAmount.Visible = False

        If Setting.MultiUnitBill = "Y" Then txtItemQty1.Text = "0"
        ' A positive BarcodeQty pre-fills the quantity. Otherwise it starts at 0.00.
        If Setting.BarcodeQty > 0 Then
            txtItemQty.Text = Setting.BarcodeQty
        Else
            txtItemQty.Text = "0.00"
        End If

        txtItemQtyFree.Text = "0.00"
        txtItemRate.Text = "0.00"
        txtItemDis1.Text = "0.00"
        txtItemDis2.Text = "0.00"
        txtItemAmount.Text = "0.00"
        txtItemName.Text = ""
        txtItemCode.Text = ""

        txtItemCode.BackColor = Me.BackColor : txtItemName.BackColor = Me.BackColor : txtItemBatch.BackColor = Me.BackColor : txtItemQty1.BackColor = Me.BackColor : txtItemQty.BackColor = Me.BackColor : txtItemQtyFree.BackColor = Me.BackColor
        txtItemRate.BackColor = Me.BackColor : txtItemDis1.BackColor = Me.BackColor : txtItemDis2.BackColor = Me.BackColor : txtItemAmount.BackColor = Me.BackColor

    End Sub
    ''' <summary>
    ''' Resets the entry boxes using the decimal settings, then shows the boxes the settings enable.
    ''' For example, a DeciStock of 3 gives "0.000" in both quantity boxes.
    ''' </summary>
    Public Sub VISIBLETEXT()
        If Setting.MultiUnitBill = "Y" Then txtItemQty1.Text = "0"
        txtItemQty.Text = "0." & New String("0", Setting.DeciStock)
        txtItemQtyFree.Text = "0." & New String("0", Setting.DeciStock)
        If mdistype(TFindex) = "S" Then
            ' This is the same type-to-decimals mapping the rate grid column uses. Here the zero
            ' is formatted directly into text.
            txtItemRate.Text = Format(0, "0." & New String("0", Setting.DecimalSales))
        ElseIf mdistype(TFindex) = "P" Then
            txtItemRate.Text = Format(0, "0." & New String("0", Setting.DecimalPurchase))
        ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
            txtItemRate.Text = Format(0, "0." & New String("0", Setting.DecimalIssues))
        ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
            txtItemRate.Text = Format(0, "0." & New String("0", Setting.DecimalReceives))
        End If
        txtItemDis1.Text = "0.00"
        txtItemDis2.Text = "0.00"
        txtItemAmount.Text = "0.00"
        txtItemName.Text = ""
        txtItemBatch.Text = ""
        If Trim(Setting.Askbatch) = "Y" Then
            ' When Askbatch is Y and negative stock is off, batch entry for types S and L becomes
            ' read-only. It stays visible.
            If Setting.StockNegative = "N" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                txtItemBatch.ReadOnly = True
            End If
            txtItemBatch.Visible = True
        Else
            txtItemBatch.Visible = False
        End If
        txtItemQty.Visible = True : If Setting.MultiUnitBill = "Y" Then txtItemQty1.Visible = True
        ' This check uses the literal letters A or S, not the transaction-type comparison used for
        ' the header and grid.
        If Trim(Setting.FreeQty) = "A" Or Trim(Setting.FreeQty) = "S" Then txtItemQtyFree.Visible = True Else txtItemQtyFree.Visible = False
        txtItemRate.Visible = True
        ' An ItemDisc of "1" shows one discount box and "2" shows both. Any other value shows
        ' none.
        If Trim(Setting.ItemDisc) = "1" Then
            txtItemDis1.Visible = True : txtItemDis2.Visible = False
        ElseIf Trim(Setting.ItemDisc) = "2" Then
            txtItemDis1.Visible = True : txtItemDis2.Visible = True
        Else
            txtItemDis1.Visible = False : txtItemDis2.Visible = False
        End If
        txtItemAmount.Visible = True
        txtItemName.Visible = True
    End Sub
    ''' <summary>
    ''' Filters itemDt to the row whose code equals myItemCode and takes the first match. If nothing
    ''' matches, dc.Item(0) throws, and with no handler here the exception reaches the caller.
    ''' </summary>
    Public Sub update_itemdetail(Optional ByVal VISI As Boolean = False)
        Dim dv As New DataView
        Dim dc As New DataView(itemDt, "code=" & myItemCode, "code", DataViewRowState.CurrentRows)
        Dim itemno As Integer = 0
        Dim dr As DataRowView = dc.Item(itemno)
        ' With the default VISI of False, the boxes are reset first. Rate then reads 0, so the
        ' detail boxes below are always refreshed.
        If VISI = False Then Call VISIBLETEXT()

        ' Detail boxes are refreshed only when the rate is zero or the shown name differs from
        ' MyItemName. Calling again for the same item with VISI True keeps the claim and remark
        ' entries.
        If Val(txtItemRate.Text) = 0 Or txtItemName.Text.Trim <> Trim(MyItemName) Then
            txtItemDetailTax.Text = Format(dr.Item("saltax"), "0.00")
            ' "Taxable" maps to T and "Taxpaid" to P. Anything else maps to E.
            txtItemDetailTaxType.Text = IIf(dr.Item("taxl") = "Taxable", "T", IIf(dr.Item("taxl") = "Taxpaid", "P", "E"))
            ' Only the two inclusive texts give IS or IM. Every other value, including "Exclusive
            ' S/R", gives ES.
            txtItemDetailTaxInEx.Text = IIf(dr.Item("salinex") = "Inclusive S/R", "IS", IIf(dr.Item("salinex") = "Inclusive MRP", "IM", IIf(dr.Item("salinex") = "Exclusive S/R", "ES", "ES")))
            ' Appending String.Empty turns a DBNull into "", so Val yields 0 instead of failing.
            txtItemDetailLBT.Text = Format(Val(dr.Item("lbt") & String.Empty), "0.00")
            txtItemDetailMrp.Text = Format(Val(dr.Item("mrp") & String.Empty), "0." & New String("0", Setting.Deci))
            txtItemDetailClaimP.Text = "0.00"
            txtItemDetailClaimAmt.Text = "0.00"
            txtItemDetailClaimQty.Text = "0"
            txtItemDetailRemark1.Text = ""
            txtItemDetailRemark2.Text = ""
            txtItemDetailRemark3.Text = ""
            txtItemDetailRemark4.Text = ""
            txtItemDetailRemark5.Text = ""
            txtItemDetailRemark6.Text = ""
            txtItemDetailRemark7.Text = ""
            txtItemDetailRemark8.Text = ""
        End If

        txtItemCode.Text = Trim(dr.Item("name").ToString)
        txtItemName.Text = Trim(dr.Item("billname").ToString)
        ' The rate uses Setting.Deci, not the per-type decimals that VISIBLETEXT applied.
        txtItemRate.Text = Format(myItemRate, "0." & New String("0", Setting.Deci))

        If Setting.MultiUnitBill = "Y" Then
            ' Multi-unit entry starts on qty when WaitOnUnit is "1" and on qty1 otherwise.
            If Setting.WaitOnUnit = "1" Then txtItemQty.Focus() Else txtItemQty1.Focus()
        Else
            txtItemQty.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Escape acts only when the form was opened from the item form. It closes this form, then
    ''' re-enables the list form at ifIndex and focuses its grid. Other keys, and Escape from other
    ''' origins, do nothing here.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = itemform.Name Then
                Me.Close() : newItemListForm(ifIndex).Enabled = True : newItemListForm(ifIndex).DGV.Focus()
            End If
        End If
    End Sub
End Class

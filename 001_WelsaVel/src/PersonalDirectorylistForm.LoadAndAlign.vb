' Sets up the member list form when it loads. Load makes sure the saved search-index letter
' uset_CustomerIndex has a value, defaulting it to "A". It then maps the letter to a column name
' in myIndexOn and sets the search prompt and the bold header label to match. Load then calls
' AlignMe, which sizes the form from shared dimensions, picks a title from meLoadFrom and
' myGroupMember, and copies the ColorMenuModule colors into form-level fields. AlignMe lays out
' the header, grid, footer and detail labels in that order, because each later position is
' measured from an earlier one. It ends by calling DGV_POWER_Align to rebuild the DGV_Power
' columns.
Imports WelsaVel.ColorMenuModule

Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label4 shows the search prompt, and Load rewrites its text from the index letter.
    ''' </summary>
    Public WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Load fixes the search mode before any layout happens, so that AlignMe always runs with a
    ''' known index letter.
    ''' </summary>
    Private Sub PersonalDirectoryListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'get user setting
        If uset_CustomerIndex Is Nothing Then
            ' Nothing and an empty string are handled the same way. "A" is passed to
            ' UpdateUserSetting and also stored locally, so the tests below see it straight away.
            UpdateUserSetting(usid, "mf1", 2, 1, "A")
            uset_CustomerIndex = "A"
        ElseIf uset_CustomerIndex = String.Empty Then
            UpdateUserSetting(usid, "mf1", 2, 1, "A")
            uset_CustomerIndex = "A"
        End If

        ' "N" and "A" both map to "cname", and any unrecognized letter falls through to "code".
        ' For example, "T" gives "city".
        myIndexOn = IIf(uset_CustomerIndex = "C", "code",
                    IIf(uset_CustomerIndex = "N", "cname",
                    IIf(uset_CustomerIndex = "F", "fname",
                    IIf(uset_CustomerIndex = "T", "city",
                    IIf(uset_CustomerIndex = "M", "mobile",
                    IIf(uset_CustomerIndex = "A", "cname",
                    "code"))))))

        ' "A" (find anywhere) bolds every header label, while each other letter bolds only its own
        ' column. A letter that matches no branch leaves Label4 and the fonts as they were. Each
        ' prompt is 20 characters long, so the "<" ends in the same position.
        If uset_CustomerIndex = "A" Then
            Label4.Text = "Find Text Anywhere:<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
        ElseIf uset_CustomerIndex = "N" Then
            Label4.Text = "        Find Name :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_CustomerIndex = "F" Then
            Label4.Text = "      Find Father :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_CustomerIndex = "T" Then
            Label4.Text = "        Find City :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_CustomerIndex = "M" Then
            Label4.Text = "      Find Mobile :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
        ElseIf uset_CustomerIndex = "C" Then
            Label4.Text = "        Find Code :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
        End If

        ' The search text starts empty every time the form loads.
        lblSearch.Text = ""

        AlignMe()
    End Sub

    ''' <summary>
    ''' AlignMe positions every control from Me.Width and Me.Height, so it must set the form size
    ''' first.
    ''' </summary>
    Sub AlignMe()

        ' Only a caller named "transactionform" gets mainheight, and every other caller gets
        ' mainheight2. The form is always pinned to the top-left corner.
        If meLoadFrom = "transactionform" Then
            Me.Height = mainheight
        Else
            Me.Height = mainheight2
        End If
        Me.Width = mainwidth
        Me.Left = 0
        Me.Top = 0

        ' The title is only set for these two callers. Any other caller, or any other
        ' myGroupMember value, keeps the existing title.
        If meLoadFrom = mainform.Name Then
            lblTitle.Text = "MEMBERS"
        ElseIf meLoadFrom = PersonalDirectoryGroupListForm.Name Then
            If myGroupMember = "mapped" Then
                lblTitle.Text = "MAPPED MEMBERS"
            ElseIf myGroupMember = "unmapped" Then
                lblTitle.Text = "UN-MAPPED MEMBERS"
            ElseIf myGroupMember = "all" Then
                lblTitle.Text = ("ALL MEMBERS")
            End If
        End If

        'COLOR
        Select Case ColorMenuModule.ColorMenu.Window1
            Case ColorMenuModule.ColorMenu.Window1
                ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
            Case ColorMenuModule.ColorMenu.Simple
                ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Simple)
        End Select

        ' The module's colors are copied into form-level fields after Load_Color_From_ColorMenu
        ' has run, so the fields hold the loaded scheme.
        colorMybaseBack = ColorMenuModule.ColorFormBack
        colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        colorMybaseTextFore = ColorMenuModule.ColorTextFore
        colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        Me.BackColor = colorMybaseBack

        'panel header
        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        ' The header starts right below the title label.
        panelHeader.Top = lblTitle.Height

        ' Code and name sit at the left, and mobile, city and father name are chained leftward
        ' from 10 pixels inside the right edge. Name then fills the gap between them. For example,
        ' with a width of 1000, mobile 150, city 150, fname 200 and code 100: mobile starts at
        ' 840, city at 690 and fname at 490, and name spans from 110 with a width of 380.
        lblCode.Left = 10
        lblName.Left = lblCode.Left + lblCode.Width

        lblMobile.Left = Me.Width - lblMobile.Width - 10
        lblCity.Left = lblMobile.Left - lblCity.Width
        lblFName.Left = lblCity.Left - lblFName.Width

        lblName.Width = lblFName.Left - lblName.Left

        'PANEL FOOTER
        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        ' The footer is bottom-aligned, and the grid panel below depends on its Top value.
        panelFooter.Top = Me.Height - panelFooter.Height

        TabControl1.Left = -7
        TabControl1.Width = Me.Width + 10
        TabControl1.Height = panelFooter.Height + 20
        TabControl1.Top = -2

        'tabGroups
        'tabDetail
        tabGroups.BackColor = Me.BackColor
        tabDetail.BackColor = Me.BackColor

        'PANEL ____________________________________________________________________________________________________________________________________
        panelDGV.Left = 0
        ' The grid panel overlaps the header by one pixel and runs two pixels past the footer's
        ' top.
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2
        'DGV
        DGV.Left = 10
        DGV.Width = Me.Width - 20
        ' The Double quotient is rounded when it is assigned to Integer, and the grid is sized to
        ' whole 28-pixel rows. For example, a panel height of 600 gives 580/28 = 20.7, which
        ' rounds to 21 rows. That makes the grid 588 pixels high with a Top of 6.
        Dim i As Integer = (panelDGV.Height - 20) / 28
        DGV.Height = (i * 28)
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor
        DGV.BorderStyle = BorderStyle.None
        '_______________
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

        '____________________________
        lblAdd1.Left = lblHedAdd1.Left + lblHedAdd1.Width
        ' Each value in the first column stretches from its heading's right edge to the second
        ' column. All first-column values share this Left and Width.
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

        lblMarStat.Left = lblHedMarStat.Left + lblHedMarStat.Width
        ' Second-column values run to 5 pixels short of the right edge.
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

        ' The four pop-up panels are centered on the form and start hidden, together with
        ' panelShadow.
        panelDelete.Left = (Me.Width - panelDelete.Width) / 2
        panelDelete.Top = (Me.Height - panelDelete.Height) / 2
        panelDelete.Visible = False

        panelFilters.Left = (Me.Width - panelFilters.Width) / 2
        panelFilters.Top = (Me.Height - panelFilters.Height) / 2
        panelFilters.Visible = False

        panelMenu.Left = (Me.Width - panelMenu.Width) / 2
        panelMenu.Top = (Me.Height - panelMenu.Height) / 2
        panelMenu.Visible = False

        panelRptPrint.Left = (Me.Width - panelRptPrint.Width) / 2
        panelRptPrint.Top = (Me.Height - panelRptPrint.Height) / 2
        panelRptPrint.Visible = False

        panelShadow.Visible = False

        ' DGV_Power is rebuilt on every AlignMe call, so its columns always match the current form
        ' width.
        DGV_POWER_Align()
    End Sub

    ''' <summary>
    ''' DGV_POWER_Align clears the columns and re-adds four of them. "code" and "voucher" stay
    ''' hidden, so only srno and gname show, in that display order.
    ''' </summary>
    Sub DGV_POWER_Align()

        DGV_Power.Left = 0
        DGV_Power.Width = Me.Width

        DGV_Power.Columns.Clear()
        DGV_Power.Columns.Add("srno", "")
        DGV_Power.Columns.Add("code", "")
        DGV_Power.Columns.Add("gname", "")
        DGV_Power.Columns.Add("voucher", "")


        DGV_Power.Columns("code").Visible = False
        DGV_Power.Columns("voucher").Visible = False

        Dim displayIndex As Integer = 0

        DGV_Power.Columns("srno").Visible = True
        DGV_Power.Columns("srno").Width = 80
        DGV_Power.Columns("srno").DisplayIndex = displayIndex
        DGV_Power.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        displayIndex += 1

        DGV_Power.Columns("gname").Visible = True
        ' gname takes the full grid width minus 100, which is 80 for srno plus 20 to spare.
        DGV_Power.Columns("gname").Width = DGV_Power.Width - 100
        DGV_Power.Columns("gname").DisplayIndex = displayIndex

        FormatDataGridView(DGV_Power, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Red, Me.BackColor, Color.Blue, 6)

        ' Alternating rows are 5 units lighter in each channel than the form background. For
        ' example, a background of (240,240,240) gives (245,245,245).
        DGV_Power.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R + 5, Me.BackColor.G + 5, Me.BackColor.B + 5))

        ' RowTemplate height applies to rows added after this point.
        DGV_Power.RowTemplate.Height = 26

    End Sub

End Class

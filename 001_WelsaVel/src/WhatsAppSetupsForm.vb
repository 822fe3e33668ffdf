''' <summary>
''' Shows the WhatsApp setups in a grid and puts the smsid of each setup's assigned template in its
''' answer column. It also opens a template picker for the selected setup. On load the form fills
''' the main area, wires the title bar's close button and fills the grid. Escape closes the form,
''' and F2 or Enter opens the picker with the current row's sno. Closing runs loadframe and hands
''' focus back to mainform.
''' </summary>
Public Class WhatsAppSetupsForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub WhatsAppSetupsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2

        ' BtnClose_Click has no Handles clause, so it is wired here and also called directly on
        ' Escape.
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click

        Load_WhatsApp_Setups()
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            BtnClose_Click(TitleBar1.BtnClose, New EventArgs)
        ElseIf e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Enter Then
            BtnTemplates_Click(BtnTemplates, New EventArgs)
            ' Marking Enter handled stops the grid from moving to the next row.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The table bound to DGV; each load replaces it with a fresh GetWhatsAppSetups result.
    ''' </summary>
    Dim MySetups As New DataTable
    Public Sub Load_WhatsApp_Setups()

        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Calibri", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternate rows are 10 units darker per channel, e.g. back colour 240,240,240 gives
        ' 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.ColumnHeadersVisible = True


        Try
            MySetups = GetWhatsAppSetups()

            For Each wa As DataRow In modBillFormatVariables.dtWABASetups.Rows
                ' Only the first template whose id equals the setup's templateid is used, because
                ' of the Exit For below. Its smsid goes into the answer of every row whose sno
                ' equals setupid.
                For Each row As DataRow In modBillFormatVariables.dtWABATemplate.Select("id=" & wa("templateid"))
                    For Each row2 As DataRow In MySetups.Select("sno=" & wa("setupid"))
                        row2("answer") = row("smsid")
                    Next
                    Exit For
                Next
            Next
            DGV.DataSource = MySetups
            ' These columns stay in the table but are hidden from the user.
            DGV.Columns("default").Visible = False
            DGV.Columns("type").Visible = False
            DGV.Columns("sno").Width = 100
            DGV.Columns("sno").HeaderText = "Sno"
            DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns("question").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV.Columns("question").HeaderText = "Template for"

            DGV.Columns("answer").Width = 300
            DGV.Columns("answer").HeaderText = "Template"
            DGV.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Calibri", 18, FontStyle.Bold)

        Catch ex As Exception

        End Try


    End Sub

    Private Sub BtnTemplates_Click(sender As Object, e As EventArgs) Handles BtnTemplates.Click
        Me.Enabled = False
        ' The selected sno is passed through MySetupId before Show, so the picker knows which
        ' setup it is serving.
        WhatsAppTemplateListForm.MySetupId = DGV("sno", DGV.CurrentRow.Index).Value
        WhatsAppTemplateListForm.Show()
        WhatsAppTemplateListForm.DGV.Focus()
    End Sub
End Class

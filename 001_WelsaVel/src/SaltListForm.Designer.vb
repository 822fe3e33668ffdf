<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaltListForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelHeader = New System.Windows.Forms.Panel
        Me.lblSchH1Top = New System.Windows.Forms.Label
        Me.lblSchHTop = New System.Windows.Forms.Label
        Me.lblNarcoTop = New System.Windows.Forms.Label
        Me.lblSalt = New System.Windows.Forms.Label
        Me.panelDGV = New System.Windows.Forms.Panel
        Me.txtSchH1Main = New System.Windows.Forms.TextBox
        Me.txtNarcoMain = New System.Windows.Forms.TextBox
        Me.txtSchHMain = New System.Windows.Forms.TextBox
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.panelSearch = New System.Windows.Forms.Panel
        Me.lblSearch = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.panelCommand = New System.Windows.Forms.Panel
        Me.lblFooter = New System.Windows.Forms.Label
        Me.panelCreateCateg = New System.Windows.Forms.Panel
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSchh1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSchh = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtNarco = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtInteraction = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSideEffect = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPrecaution = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDosage = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDrugName = New System.Windows.Forms.TextBox
        Me.lblTitleNew = New System.Windows.Forms.Label
        Me.panelShadow = New System.Windows.Forms.Panel
        Me.panelFooterLeft = New System.Windows.Forms.Panel
        Me.lblMisc7 = New System.Windows.Forms.Label
        Me.lblMisc6 = New System.Windows.Forms.Label
        Me.lblMisc5 = New System.Windows.Forms.Label
        Me.lblMisc8 = New System.Windows.Forms.Label
        Me.lblMisc4 = New System.Windows.Forms.Label
        Me.lblMisc3 = New System.Windows.Forms.Label
        Me.lblMisc2 = New System.Windows.Forms.Label
        Me.lblMisc1 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.panelNarco = New System.Windows.Forms.Panel
        Me.panelSchH = New System.Windows.Forms.Panel
        Me.panelSchH1 = New System.Windows.Forms.Panel
        Me.panelSave = New System.Windows.Forms.Panel
        Me.btnQuit = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.btnSaveNo = New System.Windows.Forms.Button
        Me.btnSaveYes = New System.Windows.Forms.Button
        Me.LblClose = New System.Windows.Forms.Label
        Me.panelHeader.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelCommand.SuspendLayout()
        Me.panelCreateCateg.SuspendLayout()
        Me.panelFooterLeft.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblSchH1Top)
        Me.panelHeader.Controls.Add(Me.lblSchHTop)
        Me.panelHeader.Controls.Add(Me.lblNarcoTop)
        Me.panelHeader.Controls.Add(Me.lblSalt)
        Me.panelHeader.Location = New System.Drawing.Point(12, 34)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(680, 47)
        Me.panelHeader.TabIndex = 0
        '
        'lblSchH1Top
        '
        Me.lblSchH1Top.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchH1Top.ForeColor = System.Drawing.Color.Blue
        Me.lblSchH1Top.Location = New System.Drawing.Point(525, 7)
        Me.lblSchH1Top.Name = "lblSchH1Top"
        Me.lblSchH1Top.Size = New System.Drawing.Size(99, 27)
        Me.lblSchH1Top.TabIndex = 58
        Me.lblSchH1Top.Text = "Sch.H1"
        Me.lblSchH1Top.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSchH1Top.Visible = False
        '
        'lblSchHTop
        '
        Me.lblSchHTop.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchHTop.ForeColor = System.Drawing.Color.Blue
        Me.lblSchHTop.Location = New System.Drawing.Point(420, 7)
        Me.lblSchHTop.Name = "lblSchHTop"
        Me.lblSchHTop.Size = New System.Drawing.Size(99, 27)
        Me.lblSchHTop.TabIndex = 57
        Me.lblSchHTop.Text = "Sch.H"
        Me.lblSchHTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSchHTop.Visible = False
        '
        'lblNarcoTop
        '
        Me.lblNarcoTop.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNarcoTop.ForeColor = System.Drawing.Color.Blue
        Me.lblNarcoTop.Location = New System.Drawing.Point(315, 7)
        Me.lblNarcoTop.Name = "lblNarcoTop"
        Me.lblNarcoTop.Size = New System.Drawing.Size(99, 27)
        Me.lblNarcoTop.TabIndex = 56
        Me.lblNarcoTop.Text = "Narco."
        Me.lblNarcoTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNarcoTop.Visible = False
        '
        'lblSalt
        '
        Me.lblSalt.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalt.ForeColor = System.Drawing.Color.Blue
        Me.lblSalt.Location = New System.Drawing.Point(3, 7)
        Me.lblSalt.Name = "lblSalt"
        Me.lblSalt.Size = New System.Drawing.Size(323, 31)
        Me.lblSalt.TabIndex = 4
        Me.lblSalt.Text = "SALT NAME"
        '
        'panelDGV
        '
        Me.panelDGV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtSchH1Main)
        Me.panelDGV.Controls.Add(Me.txtNarcoMain)
        Me.panelDGV.Controls.Add(Me.txtSchHMain)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(21, 106)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(430, 47)
        Me.panelDGV.TabIndex = 1
        '
        'txtSchH1Main
        '
        Me.txtSchH1Main.BackColor = System.Drawing.SystemColors.Control
        Me.txtSchH1Main.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchH1Main.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchH1Main.ForeColor = System.Drawing.Color.Blue
        Me.txtSchH1Main.Location = New System.Drawing.Point(329, 13)
        Me.txtSchH1Main.Name = "txtSchH1Main"
        Me.txtSchH1Main.ReadOnly = True
        Me.txtSchH1Main.Size = New System.Drawing.Size(99, 28)
        Me.txtSchH1Main.TabIndex = 2
        Me.txtSchH1Main.Visible = False
        '
        'txtNarcoMain
        '
        Me.txtNarcoMain.BackColor = System.Drawing.SystemColors.Control
        Me.txtNarcoMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNarcoMain.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNarcoMain.ForeColor = System.Drawing.Color.Blue
        Me.txtNarcoMain.Location = New System.Drawing.Point(117, 14)
        Me.txtNarcoMain.Name = "txtNarcoMain"
        Me.txtNarcoMain.ReadOnly = True
        Me.txtNarcoMain.Size = New System.Drawing.Size(99, 28)
        Me.txtNarcoMain.TabIndex = 0
        Me.txtNarcoMain.Visible = False
        '
        'txtSchHMain
        '
        Me.txtSchHMain.BackColor = System.Drawing.SystemColors.Control
        Me.txtSchHMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchHMain.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchHMain.ForeColor = System.Drawing.Color.Blue
        Me.txtSchHMain.Location = New System.Drawing.Point(223, 13)
        Me.txtSchHMain.Name = "txtSchHMain"
        Me.txtSchHMain.ReadOnly = True
        Me.txtSchHMain.Size = New System.Drawing.Size(99, 28)
        Me.txtSchHMain.TabIndex = 1
        Me.txtSchHMain.Visible = False
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(24, 14)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(73, 28)
        Me.DGV.TabIndex = 3
        '
        'panelSearch
        '
        Me.panelSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Controls.Add(Me.Label2)
        Me.panelSearch.Location = New System.Drawing.Point(13, 303)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(506, 35)
        Me.panelSearch.TabIndex = 2
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(172, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(241, 25)
        Me.lblSearch.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(426, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 25)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "]"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(4, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(171, 25)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Serch Name ["
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(885, 31)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "SALT LIST"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCommand
        '
        Me.panelCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCommand.Controls.Add(Me.lblFooter)
        Me.panelCommand.Location = New System.Drawing.Point(12, 510)
        Me.panelCommand.Name = "panelCommand"
        Me.panelCommand.Size = New System.Drawing.Size(460, 28)
        Me.panelCommand.TabIndex = 44
        '
        'lblFooter
        '
        Me.lblFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.ForeColor = System.Drawing.Color.Gray
        Me.lblFooter.Location = New System.Drawing.Point(0, 0)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(458, 26)
        Me.lblFooter.TabIndex = 0
        Me.lblFooter.Text = "F2-New  F3-Modify"
        Me.lblFooter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelCreateCateg
        '
        Me.panelCreateCateg.BackColor = System.Drawing.Color.LightCyan
        Me.panelCreateCateg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCreateCateg.Controls.Add(Me.txtNotes)
        Me.panelCreateCateg.Controls.Add(Me.Label11)
        Me.panelCreateCateg.Controls.Add(Me.txtSchh1)
        Me.panelCreateCateg.Controls.Add(Me.Label10)
        Me.panelCreateCateg.Controls.Add(Me.txtSchh)
        Me.panelCreateCateg.Controls.Add(Me.Label9)
        Me.panelCreateCateg.Controls.Add(Me.txtNarco)
        Me.panelCreateCateg.Controls.Add(Me.Label8)
        Me.panelCreateCateg.Controls.Add(Me.Label7)
        Me.panelCreateCateg.Controls.Add(Me.txtInteraction)
        Me.panelCreateCateg.Controls.Add(Me.Label6)
        Me.panelCreateCateg.Controls.Add(Me.txtSideEffect)
        Me.panelCreateCateg.Controls.Add(Me.Label5)
        Me.panelCreateCateg.Controls.Add(Me.txtPrecaution)
        Me.panelCreateCateg.Controls.Add(Me.Label3)
        Me.panelCreateCateg.Controls.Add(Me.txtDosage)
        Me.panelCreateCateg.Controls.Add(Me.Label1)
        Me.panelCreateCateg.Controls.Add(Me.txtDrugName)
        Me.panelCreateCateg.Controls.Add(Me.lblTitleNew)
        Me.panelCreateCateg.Location = New System.Drawing.Point(550, 32)
        Me.panelCreateCateg.Name = "panelCreateCateg"
        Me.panelCreateCateg.Size = New System.Drawing.Size(697, 383)
        Me.panelCreateCateg.TabIndex = 51
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.Color.LightCyan
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNotes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.ForeColor = System.Drawing.Color.Blue
        Me.txtNotes.Location = New System.Drawing.Point(264, 331)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(414, 24)
        Me.txtNotes.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Location = New System.Drawing.Point(7, 330)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(257, 25)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Other Notes       :"
        '
        'txtSchh1
        '
        Me.txtSchh1.BackColor = System.Drawing.Color.LightCyan
        Me.txtSchh1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchh1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchh1.ForeColor = System.Drawing.Color.Blue
        Me.txtSchh1.Location = New System.Drawing.Point(264, 295)
        Me.txtSchh1.Name = "txtSchh1"
        Me.txtSchh1.ReadOnly = True
        Me.txtSchh1.Size = New System.Drawing.Size(414, 24)
        Me.txtSchh1.TabIndex = 7
        Me.txtSchh1.Text = "No"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Location = New System.Drawing.Point(7, 294)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(257, 25)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Under Schedule H1 :"
        '
        'txtSchh
        '
        Me.txtSchh.BackColor = System.Drawing.Color.LightCyan
        Me.txtSchh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchh.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchh.ForeColor = System.Drawing.Color.Blue
        Me.txtSchh.Location = New System.Drawing.Point(264, 259)
        Me.txtSchh.Name = "txtSchh"
        Me.txtSchh.ReadOnly = True
        Me.txtSchh.Size = New System.Drawing.Size(414, 24)
        Me.txtSchh.TabIndex = 6
        Me.txtSchh.Text = "No"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(7, 258)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(257, 25)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Under Schedule H  :"
        '
        'txtNarco
        '
        Me.txtNarco.BackColor = System.Drawing.Color.LightCyan
        Me.txtNarco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNarco.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNarco.ForeColor = System.Drawing.Color.Blue
        Me.txtNarco.Location = New System.Drawing.Point(264, 223)
        Me.txtNarco.Name = "txtNarco"
        Me.txtNarco.ReadOnly = True
        Me.txtNarco.Size = New System.Drawing.Size(414, 24)
        Me.txtNarco.TabIndex = 5
        Me.txtNarco.Text = "No"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(7, 222)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(257, 25)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Under Narcotics   :"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(7, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(257, 25)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Drug Interaction  :"
        '
        'txtInteraction
        '
        Me.txtInteraction.BackColor = System.Drawing.Color.LightCyan
        Me.txtInteraction.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInteraction.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInteraction.ForeColor = System.Drawing.Color.Blue
        Me.txtInteraction.Location = New System.Drawing.Point(264, 187)
        Me.txtInteraction.Name = "txtInteraction"
        Me.txtInteraction.Size = New System.Drawing.Size(414, 24)
        Me.txtInteraction.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(7, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(257, 25)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Side Effect       :"
        '
        'txtSideEffect
        '
        Me.txtSideEffect.BackColor = System.Drawing.Color.LightCyan
        Me.txtSideEffect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSideEffect.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSideEffect.ForeColor = System.Drawing.Color.Blue
        Me.txtSideEffect.Location = New System.Drawing.Point(264, 151)
        Me.txtSideEffect.Name = "txtSideEffect"
        Me.txtSideEffect.Size = New System.Drawing.Size(414, 24)
        Me.txtSideEffect.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(7, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(257, 25)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Precautions       :"
        '
        'txtPrecaution
        '
        Me.txtPrecaution.BackColor = System.Drawing.Color.LightCyan
        Me.txtPrecaution.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrecaution.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecaution.ForeColor = System.Drawing.Color.Blue
        Me.txtPrecaution.Location = New System.Drawing.Point(264, 115)
        Me.txtPrecaution.Name = "txtPrecaution"
        Me.txtPrecaution.Size = New System.Drawing.Size(414, 24)
        Me.txtPrecaution.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(7, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(257, 25)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Dosage            :"
        '
        'txtDosage
        '
        Me.txtDosage.BackColor = System.Drawing.Color.LightCyan
        Me.txtDosage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDosage.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDosage.ForeColor = System.Drawing.Color.Blue
        Me.txtDosage.Location = New System.Drawing.Point(264, 79)
        Me.txtDosage.Name = "txtDosage"
        Me.txtDosage.Size = New System.Drawing.Size(414, 24)
        Me.txtDosage.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(7, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(257, 25)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Drug Description  :"
        '
        'txtDrugName
        '
        Me.txtDrugName.BackColor = System.Drawing.Color.LightCyan
        Me.txtDrugName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDrugName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrugName.ForeColor = System.Drawing.Color.Blue
        Me.txtDrugName.Location = New System.Drawing.Point(264, 43)
        Me.txtDrugName.Name = "txtDrugName"
        Me.txtDrugName.Size = New System.Drawing.Size(414, 24)
        Me.txtDrugName.TabIndex = 0
        '
        'lblTitleNew
        '
        Me.lblTitleNew.BackColor = System.Drawing.Color.Navy
        Me.lblTitleNew.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitleNew.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleNew.ForeColor = System.Drawing.Color.White
        Me.lblTitleNew.Location = New System.Drawing.Point(0, 0)
        Me.lblTitleNew.Name = "lblTitleNew"
        Me.lblTitleNew.Size = New System.Drawing.Size(695, 27)
        Me.lblTitleNew.TabIndex = 0
        Me.lblTitleNew.Text = "CREATE SALT"
        Me.lblTitleNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(572, 47)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(697, 383)
        Me.panelShadow.TabIndex = 52
        '
        'panelFooterLeft
        '
        Me.panelFooterLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelFooterLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooterLeft.Controls.Add(Me.lblMisc7)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc6)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc5)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc8)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc4)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc3)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc2)
        Me.panelFooterLeft.Controls.Add(Me.lblMisc1)
        Me.panelFooterLeft.Controls.Add(Me.Label16)
        Me.panelFooterLeft.Controls.Add(Me.Label17)
        Me.panelFooterLeft.Controls.Add(Me.Label18)
        Me.panelFooterLeft.Controls.Add(Me.Label19)
        Me.panelFooterLeft.Controls.Add(Me.Label12)
        Me.panelFooterLeft.Controls.Add(Me.Label13)
        Me.panelFooterLeft.Controls.Add(Me.Label14)
        Me.panelFooterLeft.Controls.Add(Me.Label15)
        Me.panelFooterLeft.Location = New System.Drawing.Point(13, 344)
        Me.panelFooterLeft.Name = "panelFooterLeft"
        Me.panelFooterLeft.Size = New System.Drawing.Size(860, 143)
        Me.panelFooterLeft.TabIndex = 53
        '
        'lblMisc7
        '
        Me.lblMisc7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc7.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc7.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc7.Location = New System.Drawing.Point(764, 79)
        Me.lblMisc7.Name = "lblMisc7"
        Me.lblMisc7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc7.Size = New System.Drawing.Size(85, 25)
        Me.lblMisc7.TabIndex = 38
        '
        'lblMisc6
        '
        Me.lblMisc6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc6.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc6.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc6.Location = New System.Drawing.Point(764, 43)
        Me.lblMisc6.Name = "lblMisc6"
        Me.lblMisc6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc6.Size = New System.Drawing.Size(85, 25)
        Me.lblMisc6.TabIndex = 37
        '
        'lblMisc5
        '
        Me.lblMisc5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc5.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc5.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc5.Location = New System.Drawing.Point(764, 7)
        Me.lblMisc5.Name = "lblMisc5"
        Me.lblMisc5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc5.Size = New System.Drawing.Size(85, 25)
        Me.lblMisc5.TabIndex = 36
        '
        'lblMisc8
        '
        Me.lblMisc8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc8.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc8.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc8.Location = New System.Drawing.Point(172, 105)
        Me.lblMisc8.Name = "lblMisc8"
        Me.lblMisc8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc8.Size = New System.Drawing.Size(471, 25)
        Me.lblMisc8.TabIndex = 35
        '
        'lblMisc4
        '
        Me.lblMisc4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc4.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc4.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc4.Location = New System.Drawing.Point(172, 80)
        Me.lblMisc4.Name = "lblMisc4"
        Me.lblMisc4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc4.Size = New System.Drawing.Size(471, 25)
        Me.lblMisc4.TabIndex = 34
        '
        'lblMisc3
        '
        Me.lblMisc3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc3.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc3.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc3.Location = New System.Drawing.Point(172, 55)
        Me.lblMisc3.Name = "lblMisc3"
        Me.lblMisc3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc3.Size = New System.Drawing.Size(471, 25)
        Me.lblMisc3.TabIndex = 33
        '
        'lblMisc2
        '
        Me.lblMisc2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc2.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc2.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc2.Location = New System.Drawing.Point(172, 30)
        Me.lblMisc2.Name = "lblMisc2"
        Me.lblMisc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc2.Size = New System.Drawing.Size(471, 25)
        Me.lblMisc2.TabIndex = 32
        '
        'lblMisc1
        '
        Me.lblMisc1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMisc1.BackColor = System.Drawing.Color.Transparent
        Me.lblMisc1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisc1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisc1.ForeColor = System.Drawing.Color.Blue
        Me.lblMisc1.Location = New System.Drawing.Point(172, 5)
        Me.lblMisc1.Name = "lblMisc1"
        Me.lblMisc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisc1.Size = New System.Drawing.Size(471, 25)
        Me.lblMisc1.TabIndex = 31
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(9, 107)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(169, 25)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Other Notes:"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Location = New System.Drawing.Point(652, 79)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(115, 25)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Sch.H1 :"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Location = New System.Drawing.Point(652, 43)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(115, 25)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "Sch.H  :"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(652, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(115, 25)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "Narco. :"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(9, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(169, 25)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Drug Inter.:"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Location = New System.Drawing.Point(9, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(169, 25)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Side Effect:"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(9, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(169, 25)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Precautions:"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Location = New System.Drawing.Point(9, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(169, 25)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Dosage     :"
        '
        'panelNarco
        '
        Me.panelNarco.BackColor = System.Drawing.SystemColors.Window
        Me.panelNarco.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNarco.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelNarco.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelNarco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelNarco.Location = New System.Drawing.Point(419, 96)
        Me.panelNarco.Name = "panelNarco"
        Me.panelNarco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelNarco.Size = New System.Drawing.Size(1, 373)
        Me.panelNarco.TabIndex = 57
        Me.panelNarco.Text = "Frame5"
        Me.panelNarco.Visible = False
        '
        'panelSchH
        '
        Me.panelSchH.BackColor = System.Drawing.SystemColors.Window
        Me.panelSchH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSchH.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSchH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSchH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSchH.Location = New System.Drawing.Point(441, 96)
        Me.panelSchH.Name = "panelSchH"
        Me.panelSchH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSchH.Size = New System.Drawing.Size(1, 373)
        Me.panelSchH.TabIndex = 58
        Me.panelSchH.Text = "Frame5"
        Me.panelSchH.Visible = False
        '
        'panelSchH1
        '
        Me.panelSchH1.BackColor = System.Drawing.SystemColors.Window
        Me.panelSchH1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSchH1.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSchH1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSchH1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSchH1.Location = New System.Drawing.Point(463, 96)
        Me.panelSchH1.Name = "panelSchH1"
        Me.panelSchH1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSchH1.Size = New System.Drawing.Size(1, 373)
        Me.panelSchH1.TabIndex = 59
        Me.panelSchH1.Text = "Frame5"
        Me.panelSchH1.Visible = False
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnQuit)
        Me.panelSave.Controls.Add(Me.Label32)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(190, 169)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(361, 119)
        Me.panelSave.TabIndex = 78
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(239, 54)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(89, 38)
        Me.btnQuit.TabIndex = 12
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(359, 31)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "SAVE"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.Color.White
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveNo.Location = New System.Drawing.Point(135, 54)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveNo.TabIndex = 8
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.Color.White
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveYes.Location = New System.Drawing.Point(30, 54)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveYes.TabIndex = 7
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.Blue
        Me.LblClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Yellow
        Me.LblClose.Location = New System.Drawing.Point(840, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(45, 31)
        Me.LblClose.TabIndex = 85
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SaltListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(885, 556)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelCreateCateg)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelSchH1)
        Me.Controls.Add(Me.panelSchH)
        Me.Controls.Add(Me.panelNarco)
        Me.Controls.Add(Me.panelCommand)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelFooterLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SaltListForm"
        Me.panelHeader.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelCommand.ResumeLayout(False)
        Me.panelCreateCateg.ResumeLayout(False)
        Me.panelCreateCateg.PerformLayout()
        Me.panelFooterLeft.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents panelDGV As System.Windows.Forms.Panel
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblSalt As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelCommand As System.Windows.Forms.Panel
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents panelCreateCateg As System.Windows.Forms.Panel
    Friend WithEvents txtDrugName As System.Windows.Forms.TextBox
    Friend WithEvents lblTitleNew As System.Windows.Forms.Label
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtInteraction As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSideEffect As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPrecaution As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDosage As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNarco As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSchh1 As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSchh As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents panelFooterLeft As System.Windows.Forms.Panel
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents lblMisc8 As System.Windows.Forms.Label
    Public WithEvents lblMisc4 As System.Windows.Forms.Label
    Public WithEvents lblMisc3 As System.Windows.Forms.Label
    Public WithEvents lblMisc2 As System.Windows.Forms.Label
    Public WithEvents lblMisc1 As System.Windows.Forms.Label
    Public WithEvents lblMisc7 As System.Windows.Forms.Label
    Public WithEvents lblMisc6 As System.Windows.Forms.Label
    Public WithEvents lblMisc5 As System.Windows.Forms.Label
    Friend WithEvents lblNarcoTop As System.Windows.Forms.Label
    Public WithEvents panelNarco As System.Windows.Forms.Panel
    Friend WithEvents lblSchH1Top As System.Windows.Forms.Label
    Friend WithEvents lblSchHTop As System.Windows.Forms.Label
    Public WithEvents panelSchH As System.Windows.Forms.Panel
    Public WithEvents panelSchH1 As System.Windows.Forms.Panel
    Friend WithEvents txtSchHMain As System.Windows.Forms.TextBox
    Friend WithEvents txtNarcoMain As System.Windows.Forms.TextBox
    Friend WithEvents txtSchH1Main As System.Windows.Forms.TextBox
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnSaveNo As System.Windows.Forms.Button
    Friend WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents LblClose As System.Windows.Forms.Label
End Class

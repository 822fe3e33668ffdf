<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FORMATform
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents panelEdit As System.Windows.Forms.Panel
    Public WithEvents lblCommand As System.Windows.Forms.Label
    Public WithEvents lblHelp As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.panelEdit = New System.Windows.Forms.Panel
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.lblLineCol = New System.Windows.Forms.Label
        Me.lblCommand = New System.Windows.Forms.Label
        Me.lblHelp = New System.Windows.Forms.Label
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblCommHed = New System.Windows.Forms.Label
        Me.panelEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelEdit
        '
        Me.panelEdit.BackColor = System.Drawing.SystemColors.Window
        Me.panelEdit.Controls.Add(Me.RichTextBox1)
        Me.panelEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEdit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelEdit.Location = New System.Drawing.Point(0, 73)
        Me.panelEdit.Name = "panelEdit"
        Me.panelEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEdit.Size = New System.Drawing.Size(855, 320)
        Me.panelEdit.TabIndex = 0
        Me.panelEdit.Text = "Frame2"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.[None]
        Me.RichTextBox1.Size = New System.Drawing.Size(828, 191)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.WordWrap = False
        '
        'lblLineCol
        '
        Me.lblLineCol.BackColor = System.Drawing.Color.Navy
        Me.lblLineCol.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineCol.ForeColor = System.Drawing.SystemColors.Info
        Me.lblLineCol.Location = New System.Drawing.Point(561, 420)
        Me.lblLineCol.Name = "lblLineCol"
        Me.lblLineCol.Size = New System.Drawing.Size(202, 20)
        Me.lblLineCol.TabIndex = 1
        Me.lblLineCol.Text = "Label4"
        '
        'lblCommand
        '
        Me.lblCommand.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCommand.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommand.ForeColor = System.Drawing.Color.Blue
        Me.lblCommand.Location = New System.Drawing.Point(127, 29)
        Me.lblCommand.Name = "lblCommand"
        Me.lblCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCommand.Size = New System.Drawing.Size(745, 25)
        Me.lblCommand.TabIndex = 3
        '
        'lblHelp
        '
        Me.lblHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHelp.Location = New System.Drawing.Point(2, 399)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp.Size = New System.Drawing.Size(1049, 41)
        Me.lblHelp.TabIndex = 2
        Me.lblHelp.Text = "F1-> Field List     Ctrl+C-> Copy   Ctrl+V-> Paste          Shift+<-- --> TO MAKE BL" & _
            "OCK      COMMAND ->"
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(867, 29)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Label3"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCommHed
        '
        Me.lblCommHed.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCommHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCommHed.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommHed.ForeColor = System.Drawing.Color.Blue
        Me.lblCommHed.Location = New System.Drawing.Point(0, 29)
        Me.lblCommHed.Name = "lblCommHed"
        Me.lblCommHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCommHed.Size = New System.Drawing.Size(127, 25)
        Me.lblCommHed.TabIndex = 5
        Me.lblCommHed.Text = "COMMAND :"
        Me.lblCommHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FORMATform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(867, 449)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCommHed)
        Me.Controls.Add(Me.lblLineCol)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelEdit)
        Me.Controls.Add(Me.lblCommand)
        Me.Controls.Add(Me.lblHelp)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FORMATform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Format Design"
        Me.panelEdit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DirectorySearcher1 As System.DirectoryServices.DirectorySearcher
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblLineCol As System.Windows.Forms.Label
    Public WithEvents lblCommHed As System.Windows.Forms.Label
#End Region
End Class

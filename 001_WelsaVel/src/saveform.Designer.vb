<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class saveform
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
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
        End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cancelb As System.Windows.Forms.Button
    Public WithEvents saveb As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(saveform))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cancelb = New System.Windows.Forms.Button()
        Me.saveb = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'saveform
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Form1"
        Me.ClientSize = New System.Drawing.Size(193, 78)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.ControlBox = False
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.MinimizeBox = False
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "saveform"
        '
        'cancelb
        '
        Me.cancelb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cancelb.Text = "Command2"
        Me.cancelb.Size = New System.Drawing.Size(65, 41)
        Me.cancelb.Location = New System.Drawing.Point(104, 16)
        Me.cancelb.TabIndex = 1
        Me.cancelb.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancelb.BackColor = System.Drawing.SystemColors.Control
        Me.cancelb.CausesValidation = True
        Me.cancelb.Enabled = True
        Me.cancelb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelb.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelb.TabStop = True
        Me.cancelb.Name = "cancelb"
        '
        'saveb
        '
        Me.saveb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.saveb.Text = "Command1"
        Me.saveb.Size = New System.Drawing.Size(65, 41)
        Me.saveb.Location = New System.Drawing.Point(24, 16)
        Me.saveb.TabIndex = 0
        Me.saveb.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.saveb.BackColor = System.Drawing.SystemColors.Control
        Me.saveb.CausesValidation = True
        Me.saveb.Enabled = True
        Me.saveb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.saveb.Cursor = System.Windows.Forms.Cursors.Default
        Me.saveb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.saveb.TabStop = True
        Me.saveb.Name = "saveb"
        Me.Controls.Add(cancelb)
        Me.Controls.Add(saveb)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class

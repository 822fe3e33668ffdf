<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class changeuserform
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MDIParent = MainMdi
        mainform.Show()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDay = New System.Windows.Forms.Label()
        Me.lblTimer = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ChangeUserControl1 = New WelsaVel.ChangeUserControl()
        Me.ChangeUserPasswordControl1 = New WelsaVel.ChangeUserPasswordControl()
        Me.SuspendLayout()
        '
        'lblDay
        '
        Me.lblDay.Font = New System.Drawing.Font("Calibri", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay.ForeColor = System.Drawing.Color.White
        Me.lblDay.Location = New System.Drawing.Point(7, 431)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(730, 59)
        Me.lblDay.TabIndex = 9
        Me.lblDay.Text = "Label6"
        Me.lblDay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimer
        '
        Me.lblTimer.AutoSize = True
        Me.lblTimer.Font = New System.Drawing.Font("Calibri", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer.ForeColor = System.Drawing.Color.White
        Me.lblTimer.Location = New System.Drawing.Point(7, 363)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.Size = New System.Drawing.Size(255, 97)
        Me.lblTimer.TabIndex = 8
        Me.lblTimer.Text = "Label7"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'ChangeUserControl1
        '
        Me.ChangeUserControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ChangeUserControl1.Location = New System.Drawing.Point(298, 63)
        Me.ChangeUserControl1.MinimumSize = New System.Drawing.Size(350, 409)
        Me.ChangeUserControl1.Name = "ChangeUserControl1"
        Me.ChangeUserControl1.Size = New System.Drawing.Size(350, 409)
        Me.ChangeUserControl1.TabIndex = 10
        '
        'ChangeUserPasswordControl1
        '
        Me.ChangeUserPasswordControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ChangeUserPasswordControl1.Location = New System.Drawing.Point(665, 53)
        Me.ChangeUserPasswordControl1.MinimumSize = New System.Drawing.Size(350, 550)
        Me.ChangeUserPasswordControl1.Name = "ChangeUserPasswordControl1"
        Me.ChangeUserPasswordControl1.Size = New System.Drawing.Size(350, 550)
        Me.ChangeUserPasswordControl1.TabIndex = 11
        Me.ChangeUserPasswordControl1.Visible = False
        '
        'changeuserform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(989, 495)
        Me.ControlBox = False
        Me.Controls.Add(Me.ChangeUserPasswordControl1)
        Me.Controls.Add(Me.ChangeUserControl1)
        Me.Controls.Add(Me.lblDay)
        Me.Controls.Add(Me.lblTimer)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "changeuserform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Welcome New User"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents lblTimer As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ChangeUserControl1 As ChangeUserControl
    Friend WithEvents ChangeUserPasswordControl1 As ChangeUserPasswordControl
#End Region 
End Class

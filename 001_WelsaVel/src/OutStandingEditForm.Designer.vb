<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutStandingEditForm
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.txtAns = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMethod = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(554, 29)
        Me.lblTitle.TabIndex = 29
        Me.lblTitle.Text = "EDIT OUTSTANDING"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Red
        Me.lblNote.Location = New System.Drawing.Point(3, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(546, 112)
        Me.lblNote.TabIndex = 30
        Me.lblNote.Text = "Be Carefull " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This will Delete your All OutStanding Adjustment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a" &
    "nd Create New Adjustment as per Your Selection."
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtAns)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Controls.Add(Me.txtMethod)
        Me.panelMain.Controls.Add(Me.Label12)
        Me.panelMain.Controls.Add(Me.lblNote)
        Me.panelMain.Location = New System.Drawing.Point(0, 29)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(554, 273)
        Me.panelMain.TabIndex = 31
        '
        'txtAns
        '
        Me.txtAns.AcceptsReturn = True
        Me.txtAns.BackColor = System.Drawing.Color.Moccasin
        Me.txtAns.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAns.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAns.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAns.ForeColor = System.Drawing.Color.Blue
        Me.txtAns.Location = New System.Drawing.Point(67, 224)
        Me.txtAns.MaxLength = 0
        Me.txtAns.Name = "txtAns"
        Me.txtAns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAns.Size = New System.Drawing.Size(418, 27)
        Me.txtAns.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(60, 185)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(433, 22)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "To Confirm Type { UPDATE OUTSTANDING }"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMethod
        '
        Me.txtMethod.AcceptsReturn = True
        Me.txtMethod.BackColor = System.Drawing.Color.Moccasin
        Me.txtMethod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMethod.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMethod.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMethod.ForeColor = System.Drawing.Color.Blue
        Me.txtMethod.Location = New System.Drawing.Point(273, 124)
        Me.txtMethod.MaxLength = 0
        Me.txtMethod.Name = "txtMethod"
        Me.txtMethod.ReadOnly = True
        Me.txtMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMethod.Size = New System.Drawing.Size(137, 27)
        Me.txtMethod.TabIndex = 31
        Me.txtMethod.Text = "FiFo Method"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(88, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(179, 22)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Adjustment On :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OutStandingEditForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Moccasin
        Me.ClientSize = New System.Drawing.Size(554, 302)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OutStandingEditForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents lblNote As Label
    Friend WithEvents panelMain As Panel
    Public WithEvents txtMethod As TextBox
    Public WithEvents Label12 As Label
    Public WithEvents txtAns As TextBox
    Public WithEvents Label1 As Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TitleBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.BtnCLose = New LorbeVik.WavesButton()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTitle.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.Location = New System.Drawing.Point(10, 2)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(469, 29)
        Me.LblTitle.TabIndex = 1
        Me.LblTitle.Text = "TITLE"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnCLose
        '
        Me.BtnCLose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnCLose.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnCLose.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnCLose.BorderRadius = 10
        Me.BtnCLose.BorderSize = 0
        Me.BtnCLose.FlatAppearance.BorderSize = 0
        Me.BtnCLose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCLose.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCLose.ForeColor = System.Drawing.Color.White
        Me.BtnCLose.Location = New System.Drawing.Point(595, 1)
        Me.BtnCLose.Name = "BtnCLose"
        Me.BtnCLose.Size = New System.Drawing.Size(40, 38)
        Me.BtnCLose.TabIndex = 2
        Me.BtnCLose.Text = "X"
        Me.BtnCLose.UseVisualStyleBackColor = False
        '
        'TitleBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BtnCLose)
        Me.Controls.Add(Me.LblTitle)
        Me.Name = "TitleBar"
        Me.Size = New System.Drawing.Size(637, 40)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblTitle As Label
    Friend WithEvents BtnCLose As WavesButton
End Class

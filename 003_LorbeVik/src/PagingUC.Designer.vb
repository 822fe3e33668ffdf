<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PagingUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.GalsaNo1 = New WavesControlsLib.WavesControls.GalsaNo()
        Me.SuspendLayout()
        '
        'GalsaNo1
        '
        Me.GalsaNo1.BackColor = System.Drawing.Color.DarkGray
        Me.GalsaNo1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo1.BorderRadius = 15
        Me.GalsaNo1.BorderSize = 0
        Me.GalsaNo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GalsaNo1.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo1.Location = New System.Drawing.Point(0, 0)
        Me.GalsaNo1.Margin = New System.Windows.Forms.Padding(0)
        Me.GalsaNo1.MinimumSize = New System.Drawing.Size(10, 10)
        Me.GalsaNo1.Name = "GalsaNo1"
        Me.GalsaNo1.Size = New System.Drawing.Size(50, 42)
        Me.GalsaNo1.TabIndex = 0
        Me.GalsaNo1.Text = "99"
        Me.GalsaNo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PagingUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GalsaNo1)
        Me.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Name = "PagingUC"
        Me.Size = New System.Drawing.Size(60, 50)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GalsaNo1 As WavesControlsLib.WavesControls.GalsaNo
End Class

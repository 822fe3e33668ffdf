<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtExpression = New System.Windows.Forms.TextBox()
        Me.LblResult = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TxtExpression
        '
        Me.TxtExpression.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TxtExpression.Location = New System.Drawing.Point(12, 12)
        Me.TxtExpression.Name = "TxtExpression"
        Me.TxtExpression.Size = New System.Drawing.Size(296, 32)
        Me.TxtExpression.TabIndex = 0
        Me.TxtExpression.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblResult
        '
        Me.LblResult.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LblResult.Location = New System.Drawing.Point(12, 52)
        Me.LblResult.Name = "LblResult"
        Me.LblResult.Size = New System.Drawing.Size(296, 32)
        Me.LblResult.TabIndex = 1
        Me.LblResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CalcForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 96)
        Me.Controls.Add(Me.TxtExpression)
        Me.Controls.Add(Me.LblResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "CalcForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calculator"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtExpression As System.Windows.Forms.TextBox
    Friend WithEvents LblResult As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VehicleManagementForm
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
        Me.flowSummary = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelList = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 36)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "VEHICLE DETAILS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flowSummary
        '
        Me.flowSummary.AutoScroll = True
        Me.flowSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.flowSummary.Name = "flowSummary"
        Me.flowSummary.Size = New System.Drawing.Size(1000, 175)
        Me.flowSummary.TabIndex = 1
        Me.flowSummary.WrapContents = False
        '
        'panelList
        '
        Me.panelList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelList.Name = "panelList"
        Me.panelList.Size = New System.Drawing.Size(1000, 500)
        Me.panelList.TabIndex = 2
        '
        'VehicleManagementForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 711)
        Me.Controls.Add(Me.panelList)
        Me.Controls.Add(Me.flowSummary)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "VehicleManagementForm"
        Me.Text = "VehicleManagementForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents flowSummary As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents panelList As System.Windows.Forms.Panel
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovingListControl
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblBaltype = New GalsaNo()
        Me.LblBalance = New GalsaNo()
        Me.LblSno = New GalsaNo()
        Me.LblDesc = New GalsaNo()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblBaltype, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblBalance, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblSno, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDesc, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(988, 51)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LblBaltype
        '
        Me.LblBaltype.BackColor = System.Drawing.Color.Transparent
        Me.LblBaltype.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblBaltype.BorderRadius = 0
        Me.LblBaltype.BorderSize = 0
        Me.LblBaltype.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblBaltype.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBaltype.Location = New System.Drawing.Point(891, 0)
        Me.LblBaltype.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblBaltype.Name = "LblBaltype"
        Me.LblBaltype.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.LblBaltype.Size = New System.Drawing.Size(94, 51)
        Me.LblBaltype.TabIndex = 3
        Me.LblBaltype.Text = "Dr"
        Me.LblBaltype.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBalance
        '
        Me.LblBalance.BackColor = System.Drawing.Color.Gainsboro
        Me.LblBalance.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblBalance.BorderRadius = 40
        Me.LblBalance.BorderSize = 0
        Me.LblBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblBalance.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBalance.Location = New System.Drawing.Point(691, 0)
        Me.LblBalance.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblBalance.Name = "LblBalance"
        Me.LblBalance.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.LblBalance.Size = New System.Drawing.Size(194, 51)
        Me.LblBalance.TabIndex = 2
        Me.LblBalance.Text = "GalsaNo3"
        Me.LblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblSno
        '
        Me.LblSno.BackColor = System.Drawing.Color.Transparent
        Me.LblSno.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblSno.BorderRadius = 0
        Me.LblSno.BorderSize = 0
        Me.LblSno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblSno.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSno.Location = New System.Drawing.Point(3, 0)
        Me.LblSno.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblSno.Name = "LblSno"
        Me.LblSno.Size = New System.Drawing.Size(44, 51)
        Me.LblSno.TabIndex = 1
        Me.LblSno.Text = "1"
        Me.LblSno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDesc
        '
        Me.LblDesc.BackColor = System.Drawing.Color.Transparent
        Me.LblDesc.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblDesc.BorderRadius = 0
        Me.LblDesc.BorderSize = 0
        Me.LblDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDesc.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDesc.Location = New System.Drawing.Point(53, 0)
        Me.LblDesc.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblDesc.Name = "LblDesc"
        Me.LblDesc.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.LblDesc.Size = New System.Drawing.Size(632, 51)
        Me.LblDesc.TabIndex = 0
        Me.LblDesc.Text = "GalsaNo1"
        Me.LblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Location = New System.Drawing.Point(21, 53)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(949, 13)
        Me.Panel1.TabIndex = 1
        '
        'MovingListControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "MovingListControl"
        Me.Size = New System.Drawing.Size(988, 60)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblBaltype As GalsaNo
    Friend WithEvents LblBalance As GalsaNo
    Friend WithEvents LblSno As GalsaNo
    Friend WithEvents LblDesc As GalsaNo
    Friend WithEvents Panel1 As Panel
End Class

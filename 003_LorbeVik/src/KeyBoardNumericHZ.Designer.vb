<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyBoardNumericHZ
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
        Me.PictNumEnter = New System.Windows.Forms.PictureBox()
        Me.PictNumClear = New System.Windows.Forms.PictureBox()
        Me.PictNumBack = New System.Windows.Forms.PictureBox()
        Me.PictNum1 = New System.Windows.Forms.PictureBox()
        Me.PictNumDec = New System.Windows.Forms.PictureBox()
        Me.PictNum6 = New System.Windows.Forms.PictureBox()
        Me.PictNum0 = New System.Windows.Forms.PictureBox()
        Me.PictNum2 = New System.Windows.Forms.PictureBox()
        Me.PictNum9 = New System.Windows.Forms.PictureBox()
        Me.PictNum3 = New System.Windows.Forms.PictureBox()
        Me.PictNum8 = New System.Windows.Forms.PictureBox()
        Me.PictNum4 = New System.Windows.Forms.PictureBox()
        Me.PictNum5 = New System.Windows.Forms.PictureBox()
        Me.PictNum7 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictNumEnter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 14
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictNumEnter, 13, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNumClear, 11, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNumBack, 12, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNumDec, 10, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum6, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum0, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum9, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum8, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictNum7, 6, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1076, 98)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PictNumEnter
        '
        Me.PictNumEnter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNumEnter.Image = My.Resources.Resources.buttonEnter
        Me.PictNumEnter.Location = New System.Drawing.Point(823, 0)
        Me.PictNumEnter.Margin = New System.Windows.Forms.Padding(0)
        Me.PictNumEnter.Name = "PictNumEnter"
        Me.PictNumEnter.Size = New System.Drawing.Size(73, 82)
        Me.PictNumEnter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumEnter.TabIndex = 2
        Me.PictNumEnter.TabStop = False
        '
        'PictNumClear
        '
        Me.PictNumClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNumClear.Image = My.Resources.Resources.buttonC
        Me.PictNumClear.Location = New System.Drawing.Point(836, 0)
        Me.PictNumClear.Margin = New System.Windows.Forms.Padding(0)
        Me.PictNumClear.Name = "PictNumClear"
        Me.PictNumClear.Size = New System.Drawing.Size(76, 98)
        Me.PictNumClear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumClear.TabIndex = 3
        Me.PictNumClear.TabStop = False
        '
        'PictNumBack
        '
        Me.PictNumBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNumBack.Image = My.Resources.Resources.buttonBack
        Me.PictNumBack.Location = New System.Drawing.Point(760, 0)
        Me.PictNumBack.Margin = New System.Windows.Forms.Padding(0)
        Me.PictNumBack.Name = "PictNumBack"
        Me.PictNumBack.Size = New System.Drawing.Size(63, 82)
        Me.PictNumBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumBack.TabIndex = 2
        Me.PictNumBack.TabStop = False
        '
        'PictNum1
        '
        Me.PictNum1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum1.Image = My.Resources.Resources.button1
        Me.PictNum1.Location = New System.Drawing.Point(4, 4)
        Me.PictNum1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum1.Name = "PictNum1"
        Me.PictNum1.Size = New System.Drawing.Size(68, 90)
        Me.PictNum1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum1.TabIndex = 0
        Me.PictNum1.TabStop = False
        '
        'PictNumDec
        '
        Me.PictNumDec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNumDec.Image = My.Resources.Resources.buttondot
        Me.PictNumDec.Location = New System.Drawing.Point(764, 4)
        Me.PictNumDec.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNumDec.Name = "PictNumDec"
        Me.PictNumDec.Size = New System.Drawing.Size(68, 90)
        Me.PictNumDec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumDec.TabIndex = 3
        Me.PictNumDec.TabStop = False
        '
        'PictNum6
        '
        Me.PictNum6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum6.Image = My.Resources.Resources.button6
        Me.PictNum6.Location = New System.Drawing.Point(384, 4)
        Me.PictNum6.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum6.Name = "PictNum6"
        Me.PictNum6.Size = New System.Drawing.Size(68, 90)
        Me.PictNum6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum6.TabIndex = 3
        Me.PictNum6.TabStop = False
        '
        'PictNum0
        '
        Me.PictNum0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum0.Image = My.Resources.Resources.button0
        Me.PictNum0.Location = New System.Drawing.Point(688, 4)
        Me.PictNum0.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum0.Name = "PictNum0"
        Me.PictNum0.Size = New System.Drawing.Size(68, 90)
        Me.PictNum0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum0.TabIndex = 3
        Me.PictNum0.TabStop = False
        '
        'PictNum2
        '
        Me.PictNum2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum2.Image = My.Resources.Resources.button2
        Me.PictNum2.Location = New System.Drawing.Point(80, 4)
        Me.PictNum2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum2.Name = "PictNum2"
        Me.PictNum2.Size = New System.Drawing.Size(68, 90)
        Me.PictNum2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum2.TabIndex = 1
        Me.PictNum2.TabStop = False
        '
        'PictNum9
        '
        Me.PictNum9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum9.Image = My.Resources.Resources.button9
        Me.PictNum9.Location = New System.Drawing.Point(612, 4)
        Me.PictNum9.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum9.Name = "PictNum9"
        Me.PictNum9.Size = New System.Drawing.Size(68, 90)
        Me.PictNum9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum9.TabIndex = 2
        Me.PictNum9.TabStop = False
        '
        'PictNum3
        '
        Me.PictNum3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum3.Image = My.Resources.Resources.button3
        Me.PictNum3.Location = New System.Drawing.Point(156, 4)
        Me.PictNum3.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum3.Name = "PictNum3"
        Me.PictNum3.Size = New System.Drawing.Size(68, 90)
        Me.PictNum3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum3.TabIndex = 2
        Me.PictNum3.TabStop = False
        '
        'PictNum8
        '
        Me.PictNum8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum8.Image = My.Resources.Resources.button8
        Me.PictNum8.Location = New System.Drawing.Point(536, 4)
        Me.PictNum8.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum8.Name = "PictNum8"
        Me.PictNum8.Size = New System.Drawing.Size(68, 90)
        Me.PictNum8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum8.TabIndex = 1
        Me.PictNum8.TabStop = False
        '
        'PictNum4
        '
        Me.PictNum4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum4.Image = My.Resources.Resources.button4
        Me.PictNum4.Location = New System.Drawing.Point(232, 4)
        Me.PictNum4.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum4.Name = "PictNum4"
        Me.PictNum4.Size = New System.Drawing.Size(68, 90)
        Me.PictNum4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum4.TabIndex = 3
        Me.PictNum4.TabStop = False
        '
        'PictNum5
        '
        Me.PictNum5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum5.Image = My.Resources.Resources.button5
        Me.PictNum5.Location = New System.Drawing.Point(308, 4)
        Me.PictNum5.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum5.Name = "PictNum5"
        Me.PictNum5.Size = New System.Drawing.Size(68, 90)
        Me.PictNum5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum5.TabIndex = 3
        Me.PictNum5.TabStop = False
        '
        'PictNum7
        '
        Me.PictNum7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictNum7.Image = My.Resources.Resources.button7
        Me.PictNum7.Location = New System.Drawing.Point(460, 4)
        Me.PictNum7.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum7.Name = "PictNum7"
        Me.PictNum7.Size = New System.Drawing.Size(68, 90)
        Me.PictNum7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum7.TabIndex = 0
        Me.PictNum7.TabStop = False
        '
        'KeyBoardNumericHZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "KeyBoardNumericHZ"
        Me.Size = New System.Drawing.Size(1076, 98)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictNumEnter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictNumEnter As System.Windows.Forms.PictureBox
    Friend WithEvents PictNumClear As System.Windows.Forms.PictureBox
    Friend WithEvents PictNumBack As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNumDec As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum0 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictNum7 As System.Windows.Forms.PictureBox

End Class

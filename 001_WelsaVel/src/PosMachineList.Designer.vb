<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PosMachineList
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
        Me.TableMain = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnAddNew = New WavesButton()
        Me.TitleBar1 = New TitleBar()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.TableMain.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableMain
        '
        Me.TableMain.ColumnCount = 1
        Me.TableMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableMain.Controls.Add(Me.BtnAddNew, 0, 2)
        Me.TableMain.Controls.Add(Me.TitleBar1, 0, 0)
        Me.TableMain.Controls.Add(Me.DGV, 0, 1)
        Me.TableMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableMain.Location = New System.Drawing.Point(0, 0)
        Me.TableMain.Margin = New System.Windows.Forms.Padding(0)
        Me.TableMain.Name = "TableMain"
        Me.TableMain.RowCount = 3
        Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableMain.Size = New System.Drawing.Size(800, 450)
        Me.TableMain.TabIndex = 0
        '
        'BtnAddNew
        '
        Me.BtnAddNew.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnAddNew.BackColor = System.Drawing.Color.DodgerBlue
        Me.BtnAddNew.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnAddNew.BorderRadius = 20
        Me.BtnAddNew.BorderSize = 0
        Me.BtnAddNew.FlatAppearance.BorderSize = 0
        Me.BtnAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAddNew.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAddNew.ForeColor = System.Drawing.Color.White
        Me.BtnAddNew.Image = My.Resources.Resources.addPlus20
        Me.BtnAddNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAddNew.Location = New System.Drawing.Point(247, 336)
        Me.BtnAddNew.Name = "BtnAddNew"
        Me.BtnAddNew.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.BtnAddNew.Size = New System.Drawing.Size(207, 43)
        Me.BtnAddNew.TabIndex = 9
        Me.BtnAddNew.Text = "New Machine (F2)"
        Me.BtnAddNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnAddNew.UseVisualStyleBackColor = False
        '
        'TitleBar1
        '
        Me.TitleBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TitleBar1.CloseBtnColor = System.Drawing.Color.MediumSlateBlue
        Me.TitleBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBar1.ForeColor = System.Drawing.Color.White
        Me.TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.TitleBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleBar1.Name = "TitleBar1"
        Me.TitleBar1.Size = New System.Drawing.Size(800, 40)
        Me.TitleBar1.TabIndex = 0
        Me.TitleBar1.TitleText = "Title Text"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Location = New System.Drawing.Point(5, 45)
        Me.DGV.Margin = New System.Windows.Forms.Padding(5)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(658, 292)
        Me.DGV.TabIndex = 1
        '
        'PosMachineList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PosMachineList"
        Me.TableMain.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableMain As TableLayoutPanel
    Friend WithEvents TitleBar1 As TitleBar
    Friend WithEvents DGV As DataGridView
    Friend WithEvents BtnAddNew As WavesButton
End Class

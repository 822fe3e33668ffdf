<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WhatsAppTemplateNewForm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnClose = New WelsaVel.WavesButton()
        Me.TxtTemplate = New WavesControlsLib.WavesControls.WavesTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmbHeader = New MaterialSkin.Controls.MaterialComboBox()
        Me.TxtName = New WavesControlsLib.WavesControls.WavesTextBox()
        Me.TxtUsedFor = New WavesControlsLib.WavesControls.WavesTextBox()
        Me.BtnSave = New WelsaVel.WavesButton()
        Me.TitleBar1 = New WelsaVel.TitleBar()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.BtnClose, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtTemplate, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbHeader, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUsedFor, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnSave, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TitleBar1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(598, 697)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnClose.BackColor = System.Drawing.Color.Maroon
        Me.BtnClose.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnClose.BorderRadius = 20
        Me.BtnClose.BorderSize = 0
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClose.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.ForeColor = System.Drawing.Color.White
        Me.BtnClose.Location = New System.Drawing.Point(354, 633)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(188, 57)
        Me.BtnClose.TabIndex = 10
        Me.BtnClose.Text = "Close (Esc)"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'TxtTemplate
        '
        Me.TxtTemplate.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTemplate.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtTemplate.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtTemplate.BorderRadius = 10
        Me.TxtTemplate.BorderSize = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TxtTemplate, 2)
        Me.TxtTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtTemplate.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTemplate.ForeColor = System.Drawing.Color.DimGray
        Me.TxtTemplate.IsFocused = False
        Me.TxtTemplate.Location = New System.Drawing.Point(4, 224)
        Me.TxtTemplate.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtTemplate.MultiLine = True
        Me.TxtTemplate.Name = "TxtTemplate"
        Me.TxtTemplate.Padding = New System.Windows.Forms.Padding(10, 7, 10, 7)
        Me.TxtTemplate.PasswordChar = False
        Me.TxtTemplate.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtTemplate.PlaceHolderText = ""
        Me.TxtTemplate.Size = New System.Drawing.Size(590, 399)
        Me.TxtTemplate.TabIndex = 8
        Me.TxtTemplate.Texts = ""
        Me.TxtTemplate.UnderLinedStyle = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(108, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(188, 42)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Header :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(108, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 42)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Template Name :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(108, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 42)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Used For :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 190)
        Me.Label3.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(236, 30)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Template"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbHeader
        '
        Me.CmbHeader.AutoResize = False
        Me.CmbHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmbHeader.Depth = 0
        Me.CmbHeader.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CmbHeader.DropDownHeight = 174
        Me.CmbHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbHeader.DropDownWidth = 121
        Me.CmbHeader.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmbHeader.FormattingEnabled = True
        Me.CmbHeader.IntegralHeight = False
        Me.CmbHeader.ItemHeight = 43
        Me.CmbHeader.Items.AddRange(New Object() {"No Header", "DOCUMENT"})
        Me.CmbHeader.Location = New System.Drawing.Point(302, 143)
        Me.CmbHeader.MaxDropDownItems = 4
        Me.CmbHeader.MouseState = MaterialSkin.MouseState.OUT
        Me.CmbHeader.Name = "CmbHeader"
        Me.CmbHeader.Size = New System.Drawing.Size(169, 49)
        Me.CmbHeader.TabIndex = 2
        '
        'TxtName
        '
        Me.TxtName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtName.BackColor = System.Drawing.SystemColors.Window
        Me.TxtName.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtName.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtName.BorderRadius = 10
        Me.TxtName.BorderSize = 2
        Me.TxtName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtName.ForeColor = System.Drawing.Color.DimGray
        Me.TxtName.IsFocused = False
        Me.TxtName.Location = New System.Drawing.Point(303, 46)
        Me.TxtName.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtName.MultiLine = False
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Padding = New System.Windows.Forms.Padding(10, 7, 10, 7)
        Me.TxtName.PasswordChar = False
        Me.TxtName.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtName.PlaceHolderText = ""
        Me.TxtName.Size = New System.Drawing.Size(197, 38)
        Me.TxtName.TabIndex = 6
        Me.TxtName.Texts = ""
        Me.TxtName.UnderLinedStyle = False
        '
        'TxtUsedFor
        '
        Me.TxtUsedFor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtUsedFor.BackColor = System.Drawing.SystemColors.Window
        Me.TxtUsedFor.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.TxtUsedFor.BorderFocusColor = System.Drawing.Color.HotPink
        Me.TxtUsedFor.BorderRadius = 10
        Me.TxtUsedFor.BorderSize = 2
        Me.TxtUsedFor.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUsedFor.ForeColor = System.Drawing.Color.DimGray
        Me.TxtUsedFor.IsFocused = False
        Me.TxtUsedFor.Location = New System.Drawing.Point(303, 96)
        Me.TxtUsedFor.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtUsedFor.MultiLine = False
        Me.TxtUsedFor.Name = "TxtUsedFor"
        Me.TxtUsedFor.Padding = New System.Windows.Forms.Padding(10, 7, 10, 7)
        Me.TxtUsedFor.PasswordChar = False
        Me.TxtUsedFor.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtUsedFor.PlaceHolderText = ""
        Me.TxtUsedFor.Size = New System.Drawing.Size(197, 38)
        Me.TxtUsedFor.TabIndex = 7
        Me.TxtUsedFor.Texts = ""
        Me.TxtUsedFor.UnderLinedStyle = False
        '
        'BtnSave
        '
        Me.BtnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnSave.BackColor = System.Drawing.Color.Green
        Me.BtnSave.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnSave.BorderRadius = 20
        Me.BtnSave.BorderSize = 0
        Me.BtnSave.FlatAppearance.BorderSize = 0
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSave.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.ForeColor = System.Drawing.Color.White
        Me.BtnSave.Location = New System.Drawing.Point(44, 634)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(211, 55)
        Me.BtnSave.TabIndex = 9
        Me.BtnSave.Text = "Save (Ctrl+S)"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'TitleBar1
        '
        Me.TitleBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TitleBar1.CloseBtnColor = System.Drawing.Color.MediumSlateBlue
        Me.TableLayoutPanel1.SetColumnSpan(Me.TitleBar1, 2)
        Me.TitleBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBar1.ForeColor = System.Drawing.Color.White
        Me.TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.TitleBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleBar1.Name = "TitleBar1"
        Me.TitleBar1.Size = New System.Drawing.Size(598, 40)
        Me.TitleBar1.TabIndex = 11
        Me.TitleBar1.TitleText = "Template"
        '
        'WhatsAppTemplateNewForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(598, 697)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WhatsAppTemplateNewForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents CmbHeader As MaterialSkin.Controls.MaterialComboBox
    Friend WithEvents TxtTemplate As WavesControlsLib.WavesControls.WavesTextBox
    Friend WithEvents TxtName As WavesControlsLib.WavesControls.WavesTextBox
    Friend WithEvents TxtUsedFor As WavesControlsLib.WavesControls.WavesTextBox
    Friend WithEvents BtnClose As WavesButton
    Friend WithEvents BtnSave As WavesButton
    Friend WithEvents TitleBar1 As TitleBar
End Class

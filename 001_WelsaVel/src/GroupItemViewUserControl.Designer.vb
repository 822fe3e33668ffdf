<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GroupItemViewUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.WavesPanel1 = New WavesPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LitreCan = New System.Windows.Forms.Label()
        Me.LitreM = New System.Windows.Forms.Label()
        Me.LitreN = New System.Windows.Forms.Label()
        Me.LitreP = New System.Windows.Forms.Label()
        Me.LitreQ = New System.Windows.Forms.Label()
        Me.LitreTotal = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BoxCan = New System.Windows.Forms.Label()
        Me.BoxM = New System.Windows.Forms.Label()
        Me.BoxN = New System.Windows.Forms.Label()
        Me.BoxP = New System.Windows.Forms.Label()
        Me.BoxQ = New System.Windows.Forms.Label()
        Me.BoxTotal = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.WavesButton1 = New WavesButton()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.DimGray
        Me.WavesPanel1.BorderRadius = 25
        Me.WavesPanel1.BorderSize = 1
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(5, 5)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Padding = New System.Windows.Forms.Padding(7, 10, 7, 10)
        Me.WavesPanel1.Size = New System.Drawing.Size(475, 124)
        Me.WavesPanel1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.7146!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.7146!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.7146!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.7146!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.57079!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.57079!))
        Me.TableLayoutPanel1.Controls.Add(Me.LitreCan, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LitreM, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LitreN, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LitreP, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LitreQ, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LitreTotal, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BoxCan, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BoxM, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BoxN, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BoxP, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BoxQ, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BoxTotal, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesButton1, 6, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(461, 104)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LitreCan
        '
        Me.LitreCan.BackColor = System.Drawing.Color.Transparent
        Me.LitreCan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LitreCan.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LitreCan.Location = New System.Drawing.Point(397, 78)
        Me.LitreCan.Margin = New System.Windows.Forms.Padding(0)
        Me.LitreCan.Name = "LitreCan"
        Me.LitreCan.Size = New System.Drawing.Size(64, 26)
        Me.LitreCan.TabIndex = 21
        Me.LitreCan.Text = "0"
        Me.LitreCan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LitreM
        '
        Me.LitreM.BackColor = System.Drawing.Color.Transparent
        Me.LitreM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LitreM.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LitreM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LitreM.Location = New System.Drawing.Point(338, 78)
        Me.LitreM.Margin = New System.Windows.Forms.Padding(0)
        Me.LitreM.Name = "LitreM"
        Me.LitreM.Size = New System.Drawing.Size(59, 26)
        Me.LitreM.TabIndex = 20
        Me.LitreM.Text = "0"
        Me.LitreM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LitreN
        '
        Me.LitreN.BackColor = System.Drawing.Color.Transparent
        Me.LitreN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LitreN.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LitreN.Location = New System.Drawing.Point(266, 78)
        Me.LitreN.Margin = New System.Windows.Forms.Padding(0)
        Me.LitreN.Name = "LitreN"
        Me.LitreN.Size = New System.Drawing.Size(72, 26)
        Me.LitreN.TabIndex = 19
        Me.LitreN.Text = "0"
        Me.LitreN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LitreP
        '
        Me.LitreP.BackColor = System.Drawing.Color.Transparent
        Me.LitreP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LitreP.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LitreP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LitreP.Location = New System.Drawing.Point(194, 78)
        Me.LitreP.Margin = New System.Windows.Forms.Padding(0)
        Me.LitreP.Name = "LitreP"
        Me.LitreP.Size = New System.Drawing.Size(72, 26)
        Me.LitreP.TabIndex = 18
        Me.LitreP.Text = "0"
        Me.LitreP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LitreQ
        '
        Me.LitreQ.BackColor = System.Drawing.Color.Transparent
        Me.LitreQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LitreQ.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LitreQ.Location = New System.Drawing.Point(122, 78)
        Me.LitreQ.Margin = New System.Windows.Forms.Padding(0)
        Me.LitreQ.Name = "LitreQ"
        Me.LitreQ.Size = New System.Drawing.Size(72, 26)
        Me.LitreQ.TabIndex = 17
        Me.LitreQ.Text = "0"
        Me.LitreQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LitreTotal
        '
        Me.LitreTotal.BackColor = System.Drawing.Color.Transparent
        Me.LitreTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LitreTotal.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LitreTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LitreTotal.Location = New System.Drawing.Point(50, 78)
        Me.LitreTotal.Margin = New System.Windows.Forms.Padding(0)
        Me.LitreTotal.Name = "LitreTotal"
        Me.LitreTotal.Size = New System.Drawing.Size(72, 26)
        Me.LitreTotal.TabIndex = 16
        Me.LitreTotal.Text = "0"
        Me.LitreTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(0, 78)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 26)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Litre"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BoxCan
        '
        Me.BoxCan.BackColor = System.Drawing.Color.Transparent
        Me.BoxCan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxCan.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxCan.Location = New System.Drawing.Point(397, 52)
        Me.BoxCan.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxCan.Name = "BoxCan"
        Me.BoxCan.Size = New System.Drawing.Size(64, 26)
        Me.BoxCan.TabIndex = 14
        Me.BoxCan.Text = "0"
        Me.BoxCan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxM
        '
        Me.BoxM.BackColor = System.Drawing.Color.Transparent
        Me.BoxM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxM.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoxM.Location = New System.Drawing.Point(338, 52)
        Me.BoxM.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxM.Name = "BoxM"
        Me.BoxM.Size = New System.Drawing.Size(59, 26)
        Me.BoxM.TabIndex = 13
        Me.BoxM.Text = "0"
        Me.BoxM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxN
        '
        Me.BoxN.BackColor = System.Drawing.Color.Transparent
        Me.BoxN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxN.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxN.Location = New System.Drawing.Point(266, 52)
        Me.BoxN.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxN.Name = "BoxN"
        Me.BoxN.Size = New System.Drawing.Size(72, 26)
        Me.BoxN.TabIndex = 12
        Me.BoxN.Text = "0"
        Me.BoxN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxP
        '
        Me.BoxP.BackColor = System.Drawing.Color.Transparent
        Me.BoxP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxP.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoxP.Location = New System.Drawing.Point(194, 52)
        Me.BoxP.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxP.Name = "BoxP"
        Me.BoxP.Size = New System.Drawing.Size(72, 26)
        Me.BoxP.TabIndex = 11
        Me.BoxP.Text = "0"
        Me.BoxP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxQ
        '
        Me.BoxQ.BackColor = System.Drawing.Color.Transparent
        Me.BoxQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxQ.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxQ.Location = New System.Drawing.Point(122, 52)
        Me.BoxQ.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxQ.Name = "BoxQ"
        Me.BoxQ.Size = New System.Drawing.Size(72, 26)
        Me.BoxQ.TabIndex = 10
        Me.BoxQ.Text = "0"
        Me.BoxQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BoxTotal
        '
        Me.BoxTotal.BackColor = System.Drawing.Color.Transparent
        Me.BoxTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoxTotal.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BoxTotal.Location = New System.Drawing.Point(50, 52)
        Me.BoxTotal.Margin = New System.Windows.Forms.Padding(0)
        Me.BoxTotal.Name = "BoxTotal"
        Me.BoxTotal.Size = New System.Drawing.Size(72, 26)
        Me.BoxTotal.TabIndex = 9
        Me.BoxTotal.Text = "0"
        Me.BoxTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 52)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 26)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Box"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(397, 26)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 26)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Can"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(338, 26)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 26)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "M"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(266, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 26)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "N"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(194, 26)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 26)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "P"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(122, 26)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 26)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Q"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 26)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 26)
        Me.Label3.TabIndex = 2
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblName, 6)
        Me.LblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.Location = New System.Drawing.Point(3, 0)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(391, 26)
        Me.LblName.TabIndex = 0
        Me.LblName.Text = "CL"
        Me.LblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(50, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Total"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WavesButton1
        '
        Me.WavesButton1.BackColor = System.Drawing.Color.White
        Me.WavesButton1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesButton1.BorderRadius = 15
        Me.WavesButton1.BorderSize = 0
        Me.WavesButton1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesButton1.FlatAppearance.BorderSize = 0
        Me.WavesButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.WavesButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.WavesButton1.ForeColor = System.Drawing.Color.Black
        Me.WavesButton1.Location = New System.Drawing.Point(397, 0)
        Me.WavesButton1.Margin = New System.Windows.Forms.Padding(0)
        Me.WavesButton1.Name = "WavesButton1"
        Me.WavesButton1.Size = New System.Drawing.Size(64, 26)
        Me.WavesButton1.TabIndex = 22
        Me.WavesButton1.Text = ">>>"
        Me.WavesButton1.UseVisualStyleBackColor = False
        '
        'GroupItemViewUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.WavesPanel1)
        Me.Name = "GroupItemViewUserControl"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(485, 134)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblName As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LitreCan As Label
    Friend WithEvents LitreM As Label
    Friend WithEvents LitreN As Label
    Friend WithEvents LitreP As Label
    Friend WithEvents LitreQ As Label
    Friend WithEvents LitreTotal As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents BoxCan As Label
    Friend WithEvents BoxM As Label
    Friend WithEvents BoxN As Label
    Friend WithEvents BoxP As Label
    Friend WithEvents BoxQ As Label
    Friend WithEvents BoxTotal As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents WavesButton1 As WavesButton
End Class

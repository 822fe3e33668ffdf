' Builds a borderless, fixed-size WinForms screen that opens as a child of the main MDI window
' and, when constructed, also shows the main form. The screen stacks a navy title bar, a
' column-header strip, a panel holding the grid, and a footer search line. Over these sit two
' panels: a format-name and start-line panel with a drop shadow, and an import panel with
' file-path, file-type and check-on fields plus Browse, Import and Quit buttons. The public fields
' carry format details that other code can set.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The public fields have no initializers, so the strings start as Nothing and myFormatLineNo
    ''' starts as 0 until they are assigned.
    ''' </summary>
    Public meLoadAs As String
    Public myFormatFor As String
    Public myWork As String
    Public myFormatName As String
    Public myFormatCode As String
    Public myFormatLineNo As Double
    Private fldName As String
    Private myColor As New ColorMenuModule.Colors
    Public meAs As String

    Private arr As New Dictionary(Of String, String)
    ''' <summary>
    ''' Dim at class level makes this field private; it starts as Nothing.
    ''' </summary>
    Dim TextFileTable As DataTable = Nothing

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Reading My.Forms.MainMdi creates its default instance if none exists, and every instance
        ' of this form opens as its child.
        MdiParent = My.Forms.MainMdi
        ' Constructing this form also shows the default mainform instance.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is never assigned here, so it stays Nothing and only the base form's
            ' disposal runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even if releasing components throws.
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
        Me.panelCreate = New System.Windows.Forms.Panel
        Me.txtLineNo = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.panelShadow = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblSearch = New System.Windows.Forms.Label
        Me.panelFooter = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblDetail = New System.Windows.Forms.Label
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.lblName = New System.Windows.Forms.Label
        Me.panelHeader = New System.Windows.Forms.Panel
        Me.lblSno = New System.Windows.Forms.Label
        Me.panelDGV = New System.Windows.Forms.Panel
        Me.panelImport = New System.Windows.Forms.Panel
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.txtCheck = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnBrows = New System.Windows.Forms.Button
        Me.lblFormatName = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFileType = New System.Windows.Forms.TextBox
        Me.panelCreate.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        Me.panelImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelCreate
        '
        Me.panelCreate.BackColor = System.Drawing.Color.Honeydew
        Me.panelCreate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCreate.Controls.Add(Me.txtLineNo)
        Me.panelCreate.Controls.Add(Me.txtName)
        Me.panelCreate.Controls.Add(Me.Label2)
        Me.panelCreate.Controls.Add(Me.Label1)
        Me.panelCreate.Location = New System.Drawing.Point(26, 276)
        Me.panelCreate.Name = "panelCreate"
        Me.panelCreate.Size = New System.Drawing.Size(406, 100)
        Me.panelCreate.TabIndex = 11
        '
        'txtLineNo
        '
        Me.txtLineNo.BackColor = System.Drawing.Color.Honeydew
        Me.txtLineNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLineNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLineNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLineNo.Location = New System.Drawing.Point(227, 55)
        Me.txtLineNo.Name = "txtLineNo"
        Me.txtLineNo.Size = New System.Drawing.Size(166, 24)
        Me.txtLineNo.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.Honeydew
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(227, 15)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(166, 24)
        Me.txtName.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(206, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "DATA FROM LINE:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(206, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "FORMAT NAME   :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.DimGray
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(40, 289)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(406, 100)
        Me.panelShadow.TabIndex = 10
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1020, 32)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "FORMAT LIST"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(158, 13)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(481, 19)
        Me.lblSearch.TabIndex = 31
        Me.lblSearch.Text = "Label30"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Location = New System.Drawing.Point(4, 434)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(922, 47)
        Me.panelFooter.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(640, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(17, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(142, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDetail
        '
        Me.lblDetail.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetail.Location = New System.Drawing.Point(410, 13)
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.Size = New System.Drawing.Size(509, 24)
        Me.lblDetail.TabIndex = 2
        Me.lblDetail.Text = "DESCRIPTION"
        Me.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(45, 18)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(110, 57)
        Me.DGV.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(132, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(216, 24)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "FORMAT NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblDetail)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblSno)
        Me.panelHeader.Location = New System.Drawing.Point(0, 95)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(926, 53)
        Me.panelHeader.TabIndex = 7
        '
        'lblSno
        '
        Me.lblSno.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSno.Location = New System.Drawing.Point(9, 10)
        Me.lblSno.Name = "lblSno"
        Me.lblSno.Size = New System.Drawing.Size(84, 24)
        Me.lblSno.TabIndex = 0
        Me.lblSno.Text = "S.NO."
        Me.lblSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(0, 154)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(926, 106)
        Me.panelDGV.TabIndex = 8
        '
        'panelImport
        '
        Me.panelImport.BackColor = System.Drawing.Color.LightCyan
        Me.panelImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImport.Controls.Add(Me.txtPath)
        Me.panelImport.Controls.Add(Me.txtFileType)
        Me.panelImport.Controls.Add(Me.Label9)
        Me.panelImport.Controls.Add(Me.txtCheck)
        Me.panelImport.Controls.Add(Me.Label3)
        Me.panelImport.Controls.Add(Me.btnQuit)
        Me.panelImport.Controls.Add(Me.btnImport)
        Me.panelImport.Controls.Add(Me.btnBrows)
        Me.panelImport.Controls.Add(Me.lblFormatName)
        Me.panelImport.Controls.Add(Me.Label8)
        Me.panelImport.Controls.Add(Me.Label7)
        Me.panelImport.Controls.Add(Me.Label5)
        Me.panelImport.Location = New System.Drawing.Point(123, 173)
        Me.panelImport.Name = "panelImport"
        Me.panelImport.Size = New System.Drawing.Size(803, 243)
        Me.panelImport.TabIndex = 12
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.Color.LightCyan
        Me.txtPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPath.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.ForeColor = System.Drawing.Color.Blue
        Me.txtPath.Location = New System.Drawing.Point(188, 86)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(556, 24)
        Me.txtPath.TabIndex = 1
        '
        'txtCheck
        '
        Me.txtCheck.BackColor = System.Drawing.Color.LightCyan
        Me.txtCheck.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheck.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheck.ForeColor = System.Drawing.Color.Blue
        Me.txtCheck.Location = New System.Drawing.Point(188, 159)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.ReadOnly = True
        Me.txtCheck.Size = New System.Drawing.Size(376, 24)
        Me.txtCheck.TabIndex = 3
        Me.txtCheck.Text = "ITEM NAME"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 24)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "CHECK ON   :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(426, 193)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(106, 35)
        Me.btnQuit.TabIndex = 5
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.Color.White
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.Color.Blue
        Me.btnImport.Location = New System.Drawing.Point(277, 193)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(106, 35)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnBrows
        '
        Me.btnBrows.BackColor = System.Drawing.Color.White
        Me.btnBrows.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrows.ForeColor = System.Drawing.Color.Blue
        Me.btnBrows.Location = New System.Drawing.Point(750, 86)
        Me.btnBrows.Name = "btnBrows"
        Me.btnBrows.Size = New System.Drawing.Size(36, 24)
        Me.btnBrows.TabIndex = 0
        Me.btnBrows.Text = "......."
        Me.btnBrows.UseVisualStyleBackColor = False
        '
        'lblFormatName
        '
        Me.lblFormatName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormatName.ForeColor = System.Drawing.Color.Blue
        Me.lblFormatName.Location = New System.Drawing.Point(188, 50)
        Me.lblFormatName.Name = "lblFormatName"
        Me.lblFormatName.Size = New System.Drawing.Size(259, 24)
        Me.lblFormatName.TabIndex = 0
        Me.lblFormatName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(22, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 24)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "FORMAT NAME:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(801, 29)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "IMPORT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(22, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(166, 24)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "FILE PATH  :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(22, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 24)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "FILE TYPE  :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFileType
        '
        Me.txtFileType.BackColor = System.Drawing.Color.LightCyan
        Me.txtFileType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFileType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileType.ForeColor = System.Drawing.Color.Blue
        Me.txtFileType.Location = New System.Drawing.Point(188, 121)
        Me.txtFileType.Name = "txtFileType"
        Me.txtFileType.ReadOnly = True
        Me.txtFileType.Size = New System.Drawing.Size(376, 24)
        Me.txtFileType.TabIndex = 2
        Me.txtFileType.Text = "EXCEL"
        '
        'ImportFormatListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1020, 539)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelImport)
        Me.Controls.Add(Me.panelCreate)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelDGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ImportFormatListForm"
        Me.panelCreate.ResumeLayout(False)
        Me.panelCreate.PerformLayout()
        Me.panelFooter.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        Me.panelImport.ResumeLayout(False)
        Me.panelImport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelCreate As System.Windows.Forms.Panel
    Friend WithEvents txtLineNo As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' panelShadow is the same 406x100 size as panelCreate, offset by 14 and 13 pixels (40-26,
    ''' 289-276), and is added to Controls after it, so it draws behind and shows as a drop shadow.
    ''' Move both together.
    ''' </summary>
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' In the footer, lblSearch sits between Label4 ("Find Name :&lt;") and Label6 ("&gt;"), so its
    ''' text reads as the bracketed search term.
    ''' </summary>
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblDetail As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents lblSno As System.Windows.Forms.Label
    Friend WithEvents panelDGV As System.Windows.Forms.Panel
    ''' <summary>
    ''' panelImport is added to Controls first, so it draws above panelDGV and panelCreate where
    ''' they overlap.
    ''' </summary>
    Friend WithEvents panelImport As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFormatName As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' btnBrows has TabIndex 0 and txtPath has 1, so tabbing within the import panel reaches Browse
    ''' before the path box.
    ''' </summary>
    Friend WithEvents btnBrows As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtCheck and txtFileType are ReadOnly, so the user cannot change "ITEM NAME" or "EXCEL".
    ''' </summary>
    Friend WithEvents txtCheck As System.Windows.Forms.TextBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents txtFileType As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class

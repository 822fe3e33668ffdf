<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorInfoForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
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
        Me.panelMain = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblContact = New System.Windows.Forms.Label
        Me.lblDetail = New System.Windows.Forms.Label
        Me.lblOnPage = New System.Windows.Forms.Label
        Me.lblLineNo = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblMsg3Head = New System.Windows.Forms.Label
        Me.lblMsg2Head = New System.Windows.Forms.Label
        Me.lblMsg1Head = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.White
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.Label7)
        Me.panelMain.Controls.Add(Me.Label6)
        Me.panelMain.Controls.Add(Me.lblContact)
        Me.panelMain.Controls.Add(Me.lblDetail)
        Me.panelMain.Controls.Add(Me.lblOnPage)
        Me.panelMain.Controls.Add(Me.lblLineNo)
        Me.panelMain.Controls.Add(Me.Label5)
        Me.panelMain.Controls.Add(Me.lblMsg3Head)
        Me.panelMain.Controls.Add(Me.lblMsg2Head)
        Me.panelMain.Controls.Add(Me.lblMsg1Head)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMain.Location = New System.Drawing.Point(0, 29)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(657, 182)
        Me.panelMain.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Brown
        Me.Label7.Location = New System.Drawing.Point(0, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(655, 27)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "PLEASE NOTEDOWN THIS MESSAGE AND INFORM SOFTWARE PROVIDER"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(0, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(655, 18)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "PRESS ANY KEY TO CONTINUE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblContact
        '
        Me.lblContact.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.ForeColor = System.Drawing.Color.Blue
        Me.lblContact.Location = New System.Drawing.Point(178, 107)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(432, 27)
        Me.lblContact.TabIndex = 7
        Me.lblContact.Text = "5550100100"
        '
        'lblDetail
        '
        Me.lblDetail.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetail.ForeColor = System.Drawing.Color.Blue
        Me.lblDetail.Location = New System.Drawing.Point(178, 74)
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.Size = New System.Drawing.Size(432, 27)
        Me.lblDetail.TabIndex = 6
        '
        'lblOnPage
        '
        Me.lblOnPage.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnPage.ForeColor = System.Drawing.Color.Blue
        Me.lblOnPage.Location = New System.Drawing.Point(178, 41)
        Me.lblOnPage.Name = "lblOnPage"
        Me.lblOnPage.Size = New System.Drawing.Size(432, 27)
        Me.lblOnPage.TabIndex = 5
        '
        'lblLineNo
        '
        Me.lblLineNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineNo.ForeColor = System.Drawing.Color.Blue
        Me.lblLineNo.Location = New System.Drawing.Point(178, 8)
        Me.lblLineNo.Name = "lblLineNo"
        Me.lblLineNo.Size = New System.Drawing.Size(432, 27)
        Me.lblLineNo.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(11, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(166, 27)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Contact To.:"
        '
        'lblMsg3Head
        '
        Me.lblMsg3Head.Location = New System.Drawing.Point(11, 74)
        Me.lblMsg3Head.Name = "lblMsg3Head"
        Me.lblMsg3Head.Size = New System.Drawing.Size(166, 27)
        Me.lblMsg3Head.TabIndex = 2
        Me.lblMsg3Head.Text = "Detail     :"
        '
        'lblMsg2Head
        '
        Me.lblMsg2Head.Location = New System.Drawing.Point(11, 41)
        Me.lblMsg2Head.Name = "lblMsg2Head"
        Me.lblMsg2Head.Size = New System.Drawing.Size(166, 27)
        Me.lblMsg2Head.TabIndex = 1
        Me.lblMsg2Head.Text = "On Page    :"
        '
        'lblMsg1Head
        '
        Me.lblMsg1Head.Location = New System.Drawing.Point(11, 8)
        Me.lblMsg1Head.Name = "lblMsg1Head"
        Me.lblMsg1Head.Size = New System.Drawing.Size(166, 27)
        Me.lblMsg1Head.TabIndex = 0
        Me.lblMsg1Head.Text = "At Line No.:"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(657, 29)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "ERROR FOUND"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 211)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "ErrorInfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ErrorInfoForm"
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents lblDetail As System.Windows.Forms.Label
    Friend WithEvents lblOnPage As System.Windows.Forms.Label
    Friend WithEvents lblLineNo As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMsg3Head As System.Windows.Forms.Label
    Friend WithEvents lblMsg2Head As System.Windows.Forms.Label
    Friend WithEvents lblMsg1Head As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
#End Region
End Class

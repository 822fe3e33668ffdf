<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class waves_sms_setups
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Tab_Container_SMS = New System.Windows.Forms.TabControl()
        Me.Tab_default_setups = New System.Windows.Forms.TabPage()
        Me.DGV_SMS = New System.Windows.Forms.DataGridView()
        Me.Tab_Templates = New System.Windows.Forms.TabPage()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.DGV_Setup = New System.Windows.Forms.DataGridView()
        Me.panelTemplate = New System.Windows.Forms.Panel()
        Me.btnExitTemplate = New System.Windows.Forms.Button()
        Me.btnSaveTemplate = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Text_template_name = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSmsHead = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelSaveSetting = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSaveSettingNo = New System.Windows.Forms.Button()
        Me.btnSaveSettingYes = New System.Windows.Forms.Button()
        Me.btnExitSeting = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.txtSmsItem = New System.Windows.Forms.TextBox()
        Me.txtSmsFoot = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCommand = New System.Windows.Forms.Label()
        Me.Tab_Container_SMS.SuspendLayout()
        Me.Tab_default_setups.SuspendLayout()
        CType(Me.DGV_SMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Templates.SuspendLayout()
        CType(Me.DGV_Setup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTemplate.SuspendLayout()
        Me.panelSaveSetting.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab_Container_SMS
        '
        Me.Tab_Container_SMS.Controls.Add(Me.Tab_default_setups)
        Me.Tab_Container_SMS.Controls.Add(Me.Tab_Templates)
        Me.Tab_Container_SMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tab_Container_SMS.Location = New System.Drawing.Point(13, 30)
        Me.Tab_Container_SMS.Name = "Tab_Container_SMS"
        Me.Tab_Container_SMS.SelectedIndex = 0
        Me.Tab_Container_SMS.Size = New System.Drawing.Size(603, 294)
        Me.Tab_Container_SMS.TabIndex = 0
        '
        'Tab_default_setups
        '
        Me.Tab_default_setups.BackColor = System.Drawing.Color.White
        Me.Tab_default_setups.Controls.Add(Me.DGV_SMS)
        Me.Tab_default_setups.Location = New System.Drawing.Point(4, 29)
        Me.Tab_default_setups.Name = "Tab_default_setups"
        Me.Tab_default_setups.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_default_setups.Size = New System.Drawing.Size(595, 261)
        Me.Tab_default_setups.TabIndex = 3
        Me.Tab_default_setups.Text = "Message Templates"
        '
        'DGV_SMS
        '
        Me.DGV_SMS.BackgroundColor = System.Drawing.Color.White
        Me.DGV_SMS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_SMS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SMS.Location = New System.Drawing.Point(3, 3)
        Me.DGV_SMS.Name = "DGV_SMS"
        Me.DGV_SMS.Size = New System.Drawing.Size(1336, 592)
        Me.DGV_SMS.TabIndex = 5
        '
        'Tab_Templates
        '
        Me.Tab_Templates.BackColor = System.Drawing.Color.White
        Me.Tab_Templates.Controls.Add(Me.ComboBox1)
        Me.Tab_Templates.Controls.Add(Me.DGV_Setup)
        Me.Tab_Templates.Location = New System.Drawing.Point(4, 29)
        Me.Tab_Templates.Name = "Tab_Templates"
        Me.Tab_Templates.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Templates.Size = New System.Drawing.Size(595, 261)
        Me.Tab_Templates.TabIndex = 2
        Me.Tab_Templates.Text = "Default Setups"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(459, 68)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 28)
        Me.ComboBox1.TabIndex = 1
        '
        'DGV_Setup
        '
        Me.DGV_Setup.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Setup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Setup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Setup.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Setup.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.DGV_Setup.Name = "DGV_Setup"
        Me.DGV_Setup.Size = New System.Drawing.Size(1336, 592)
        Me.DGV_Setup.TabIndex = 0
        '
        'panelTemplate
        '
        Me.panelTemplate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTemplate.Controls.Add(Me.lblCommand)
        Me.panelTemplate.Controls.Add(Me.btnExitTemplate)
        Me.panelTemplate.Controls.Add(Me.btnSaveTemplate)
        Me.panelTemplate.Controls.Add(Me.Label4)
        Me.panelTemplate.Controls.Add(Me.Text_template_name)
        Me.panelTemplate.Controls.Add(Me.Label1)
        Me.panelTemplate.Controls.Add(Me.txtSmsFoot)
        Me.panelTemplate.Controls.Add(Me.txtSmsItem)
        Me.panelTemplate.Controls.Add(Me.txtSmsHead)
        Me.panelTemplate.Controls.Add(Me.Label7)
        Me.panelTemplate.Controls.Add(Me.Label6)
        Me.panelTemplate.Controls.Add(Me.Label2)
        Me.panelTemplate.Location = New System.Drawing.Point(76, 53)
        Me.panelTemplate.Name = "panelTemplate"
        Me.panelTemplate.Size = New System.Drawing.Size(510, 373)
        Me.panelTemplate.TabIndex = 9
        '
        'btnExitTemplate
        '
        Me.btnExitTemplate.BackColor = System.Drawing.Color.White
        Me.btnExitTemplate.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitTemplate.ForeColor = System.Drawing.Color.Blue
        Me.btnExitTemplate.Location = New System.Drawing.Point(270, 311)
        Me.btnExitTemplate.Name = "btnExitTemplate"
        Me.btnExitTemplate.Size = New System.Drawing.Size(105, 43)
        Me.btnExitTemplate.TabIndex = 5
        Me.btnExitTemplate.Text = "&Exit"
        Me.btnExitTemplate.UseVisualStyleBackColor = False
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.BackColor = System.Drawing.Color.White
        Me.btnSaveTemplate.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveTemplate.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveTemplate.Location = New System.Drawing.Point(133, 311)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(105, 43)
        Me.btnSaveTemplate.TabIndex = 4
        Me.btnSaveTemplate.Text = "&Save"
        Me.btnSaveTemplate.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Blue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(508, 29)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "TEMPLATE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Text_template_name
        '
        Me.Text_template_name.ForeColor = System.Drawing.Color.Blue
        Me.Text_template_name.Location = New System.Drawing.Point(206, 65)
        Me.Text_template_name.Name = "Text_template_name"
        Me.Text_template_name.Size = New System.Drawing.Size(278, 20)
        Me.Text_template_name.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name        :"
        '
        'txtSmsHead
        '
        Me.txtSmsHead.ForeColor = System.Drawing.Color.Blue
        Me.txtSmsHead.Location = New System.Drawing.Point(206, 99)
        Me.txtSmsHead.Multiline = True
        Me.txtSmsHead.Name = "txtSmsHead"
        Me.txtSmsHead.Size = New System.Drawing.Size(278, 64)
        Me.txtSmsHead.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Msg. Header :"
        '
        'panelSaveSetting
        '
        Me.panelSaveSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSaveSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSaveSetting.Controls.Add(Me.Label5)
        Me.panelSaveSetting.Controls.Add(Me.btnSaveSettingNo)
        Me.panelSaveSetting.Controls.Add(Me.btnSaveSettingYes)
        Me.panelSaveSetting.Controls.Add(Me.btnExitSeting)
        Me.panelSaveSetting.Location = New System.Drawing.Point(350, 146)
        Me.panelSaveSetting.Name = "panelSaveSetting"
        Me.panelSaveSetting.Size = New System.Drawing.Size(313, 100)
        Me.panelSaveSetting.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Blue
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(311, 29)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "SAVE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveSettingNo
        '
        Me.btnSaveSettingNo.BackColor = System.Drawing.Color.White
        Me.btnSaveSettingNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSettingNo.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveSettingNo.Location = New System.Drawing.Point(113, 47)
        Me.btnSaveSettingNo.Name = "btnSaveSettingNo"
        Me.btnSaveSettingNo.Size = New System.Drawing.Size(85, 36)
        Me.btnSaveSettingNo.TabIndex = 2
        Me.btnSaveSettingNo.Text = "&No"
        Me.btnSaveSettingNo.UseVisualStyleBackColor = False
        '
        'btnSaveSettingYes
        '
        Me.btnSaveSettingYes.BackColor = System.Drawing.Color.White
        Me.btnSaveSettingYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSettingYes.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveSettingYes.Location = New System.Drawing.Point(17, 47)
        Me.btnSaveSettingYes.Name = "btnSaveSettingYes"
        Me.btnSaveSettingYes.Size = New System.Drawing.Size(85, 36)
        Me.btnSaveSettingYes.TabIndex = 2
        Me.btnSaveSettingYes.Text = "&Yes"
        Me.btnSaveSettingYes.UseVisualStyleBackColor = False
        '
        'btnExitSeting
        '
        Me.btnExitSeting.BackColor = System.Drawing.Color.White
        Me.btnExitSeting.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitSeting.ForeColor = System.Drawing.Color.Blue
        Me.btnExitSeting.Location = New System.Drawing.Point(209, 47)
        Me.btnExitSeting.Name = "btnExitSeting"
        Me.btnExitSeting.Size = New System.Drawing.Size(85, 36)
        Me.btnExitSeting.TabIndex = 3
        Me.btnExitSeting.Text = "E&xit"
        Me.btnExitSeting.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(812, 29)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "SMS SETUP"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(592, 32)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(200, 100)
        Me.panelShadow.TabIndex = 10
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelTemplate)
        Me.panelMain.Controls.Add(Me.panelSaveSetting)
        Me.panelMain.Controls.Add(Me.Label3)
        Me.panelMain.Controls.Add(Me.panelShadow)
        Me.panelMain.Controls.Add(Me.Tab_Container_SMS)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(814, 464)
        Me.panelMain.TabIndex = 11
        '
        'txtSmsItem
        '
        Me.txtSmsItem.ForeColor = System.Drawing.Color.Blue
        Me.txtSmsItem.Location = New System.Drawing.Point(206, 169)
        Me.txtSmsItem.Multiline = True
        Me.txtSmsItem.Name = "txtSmsItem"
        Me.txtSmsItem.Size = New System.Drawing.Size(278, 58)
        Me.txtSmsItem.TabIndex = 2
        '
        'txtSmsFoot
        '
        Me.txtSmsFoot.ForeColor = System.Drawing.Color.Blue
        Me.txtSmsFoot.Location = New System.Drawing.Point(206, 233)
        Me.txtSmsFoot.Multiline = True
        Me.txtSmsFoot.Name = "txtSmsFoot"
        Me.txtSmsFoot.Size = New System.Drawing.Size(278, 58)
        Me.txtSmsFoot.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(117, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 23)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Item :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(91, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(114, 23)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Footer :"
        '
        'lblCommand
        '
        Me.lblCommand.AutoSize = True
        Me.lblCommand.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommand.ForeColor = System.Drawing.Color.Red
        Me.lblCommand.Location = New System.Drawing.Point(1, 29)
        Me.lblCommand.Name = "lblCommand"
        Me.lblCommand.Size = New System.Drawing.Size(0, 23)
        Me.lblCommand.TabIndex = 6
        '
        'waves_sms_setups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(814, 464)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "waves_sms_setups"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tab_Container_SMS.ResumeLayout(False)
        Me.Tab_default_setups.ResumeLayout(False)
        CType(Me.DGV_SMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Templates.ResumeLayout(False)
        CType(Me.DGV_Setup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTemplate.ResumeLayout(False)
        Me.panelTemplate.PerformLayout()
        Me.panelSaveSetting.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Tab_Container_SMS As TabControl
    Friend WithEvents Tab_Templates As TabPage
    Friend WithEvents Tab_default_setups As TabPage
    Friend WithEvents DGV_SMS As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSmsHead As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Text_template_name As TextBox
    Friend WithEvents DGV_Setup As DataGridView
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents btnSaveSettingYes As Button
    Friend WithEvents btnExitSeting As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Label3 As Label
    Friend WithEvents panelTemplate As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents btnSaveTemplate As Button
    Friend WithEvents btnExitTemplate As Button
    Friend WithEvents panelShadow As Panel
    Friend WithEvents panelSaveSetting As Panel
    Friend WithEvents panelMain As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents btnSaveSettingNo As Button
    Friend WithEvents txtSmsFoot As TextBox
    Friend WithEvents txtSmsItem As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblCommand As Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ISPForm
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtPlan = New System.Windows.Forms.TextBox()
        Me.lblPlan = New System.Windows.Forms.Label()
        Me.txtBillCycle = New System.Windows.Forms.TextBox()
        Me.lblBillCycle = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtWanIp = New System.Windows.Forms.TextBox()
        Me.lblWanIp = New System.Windows.Forms.Label()
        Me.txtMacAdd = New System.Windows.Forms.TextBox()
        Me.lblMacAdd = New System.Windows.Forms.Label()
        Me.txtLanIpStart = New System.Windows.Forms.TextBox()
        Me.lblLanIpStart = New System.Windows.Forms.Label()
        Me.txtLanIpEnd = New System.Windows.Forms.TextBox()
        Me.lblLanIpEnd = New System.Windows.Forms.Label()
        Me.txtAPname = New System.Windows.Forms.TextBox()
        Me.lblAPname = New System.Windows.Forms.Label()
        Me.txtAPssid = New System.Windows.Forms.TextBox()
        Me.lblAPssid = New System.Windows.Forms.Label()
        Me.txtAPmac = New System.Windows.Forms.TextBox()
        Me.lblAPmac = New System.Windows.Forms.Label()
        Me.txtAPip = New System.Windows.Forms.TextBox()
        Me.lblAPip = New System.Windows.Forms.Label()
        Me.txtCableBrand = New System.Windows.Forms.TextBox()
        Me.lblCableBrand = New System.Windows.Forms.Label()
        Me.txtCableLength = New System.Windows.Forms.TextBox()
        Me.lblCableLength = New System.Windows.Forms.Label()
        Me.txtExCableBrand = New System.Windows.Forms.TextBox()
        Me.lblExCableBrand = New System.Windows.Forms.Label()
        Me.txtExCableLength = New System.Windows.Forms.TextBox()
        Me.lblExCableLength = New System.Windows.Forms.Label()
        Me.txtPatchCord = New System.Windows.Forms.TextBox()
        Me.lblPatchCord = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Dim fnt As New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        ' One label and one box a row, the boxes in tab order from the plan down to the comments.
        Dim row As Integer = 0
        Dim place = Sub(lbl As System.Windows.Forms.Label, txt As System.Windows.Forms.TextBox, name As String, text As String)
                        lbl.Font = fnt
                        lbl.Location = New System.Drawing.Point(10, 50 + row * 32)
                        lbl.Size = New System.Drawing.Size(200, 24)
                        lbl.Text = text
                        txt.Font = fnt
                        txt.BackColor = System.Drawing.Color.WhiteSmoke
                        txt.ForeColor = System.Drawing.Color.Blue
                        txt.Location = New System.Drawing.Point(215, 48 + row * 32)
                        txt.Size = New System.Drawing.Size(370, 26)
                        txt.Name = name
                        txt.TabIndex = row
                        Me.Controls.Add(lbl)
                        Me.Controls.Add(txt)
                        row += 1
                    End Sub
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = fnt
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(600, 35)
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Controls.Add(Me.lblTitle)
        place(Me.lblPlan, Me.txtPlan, "txtPlan", "Plan")
        place(Me.lblBillCycle, Me.txtBillCycle, "txtBillCycle", "Bill Cycle (Months)")
        place(Me.lblStartDate, Me.txtStartDate, "txtStartDate", "Start Date")
        place(Me.lblWanIp, Me.txtWanIp, "txtWanIp", "WAN IP")
        place(Me.lblMacAdd, Me.txtMacAdd, "txtMacAdd", "MAC Address")
        place(Me.lblLanIpStart, Me.txtLanIpStart, "txtLanIpStart", "LAN IP Start")
        place(Me.lblLanIpEnd, Me.txtLanIpEnd, "txtLanIpEnd", "LAN IP End")
        place(Me.lblAPname, Me.txtAPname, "txtAPname", "AP Name")
        place(Me.lblAPssid, Me.txtAPssid, "txtAPssid", "AP SSID")
        place(Me.lblAPmac, Me.txtAPmac, "txtAPmac", "AP MAC")
        place(Me.lblAPip, Me.txtAPip, "txtAPip", "AP IP")
        place(Me.lblCableBrand, Me.txtCableBrand, "txtCableBrand", "Cable Brand")
        place(Me.lblCableLength, Me.txtCableLength, "txtCableLength", "Cable Length")
        place(Me.lblExCableBrand, Me.txtExCableBrand, "txtExCableBrand", "Extra Cable Brand")
        place(Me.lblExCableLength, Me.txtExCableLength, "txtExCableLength", "Extra Cable Length")
        place(Me.lblPatchCord, Me.txtPatchCord, "txtPatchCord", "Patch Cord")
        place(Me.lblComments, Me.txtComments, "txtComments", "Comments")
        Me.txtPlan.ReadOnly = True
        '
        'ISPForm
        '
        Me.ClientSize = New System.Drawing.Size(600, 50 + row * 32 + 10)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = False
        Me.Name = "ISPForm"
        Me.Text = "ISP Customer Detail"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtPlan As System.Windows.Forms.TextBox
    Friend WithEvents lblPlan As System.Windows.Forms.Label
    Friend WithEvents txtBillCycle As System.Windows.Forms.TextBox
    Friend WithEvents lblBillCycle As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents txtWanIp As System.Windows.Forms.TextBox
    Friend WithEvents lblWanIp As System.Windows.Forms.Label
    Friend WithEvents txtMacAdd As System.Windows.Forms.TextBox
    Friend WithEvents lblMacAdd As System.Windows.Forms.Label
    Friend WithEvents txtLanIpStart As System.Windows.Forms.TextBox
    Friend WithEvents lblLanIpStart As System.Windows.Forms.Label
    Friend WithEvents txtLanIpEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblLanIpEnd As System.Windows.Forms.Label
    Friend WithEvents txtAPname As System.Windows.Forms.TextBox
    Friend WithEvents lblAPname As System.Windows.Forms.Label
    Friend WithEvents txtAPssid As System.Windows.Forms.TextBox
    Friend WithEvents lblAPssid As System.Windows.Forms.Label
    Friend WithEvents txtAPmac As System.Windows.Forms.TextBox
    Friend WithEvents lblAPmac As System.Windows.Forms.Label
    Friend WithEvents txtAPip As System.Windows.Forms.TextBox
    Friend WithEvents lblAPip As System.Windows.Forms.Label
    Friend WithEvents txtCableBrand As System.Windows.Forms.TextBox
    Friend WithEvents lblCableBrand As System.Windows.Forms.Label
    Friend WithEvents txtCableLength As System.Windows.Forms.TextBox
    Friend WithEvents lblCableLength As System.Windows.Forms.Label
    Friend WithEvents txtExCableBrand As System.Windows.Forms.TextBox
    Friend WithEvents lblExCableBrand As System.Windows.Forms.Label
    Friend WithEvents txtExCableLength As System.Windows.Forms.TextBox
    Friend WithEvents lblExCableLength As System.Windows.Forms.Label
    Friend WithEvents txtPatchCord As System.Windows.Forms.TextBox
    Friend WithEvents lblPatchCord As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents lblComments As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PowerConversionChartForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblHedSph = New System.Windows.Forms.Label()
        Me.lblHedCyl = New System.Windows.Forms.Label()
        Me.lblHedAxis = New System.Windows.Forms.Label()
        Me.lblHedAdd = New System.Windows.Forms.Label()
        Me.lblGiven = New System.Windows.Forms.Label()
        Me.txtSph = New System.Windows.Forms.TextBox()
        Me.txtCyl = New System.Windows.Forms.TextBox()
        Me.txtAxis = New System.Windows.Forms.TextBox()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.lblTransposed = New System.Windows.Forms.Label()
        Me.lblTSph = New System.Windows.Forms.Label()
        Me.lblTCyl = New System.Windows.Forms.Label()
        Me.lblTAxis = New System.Windows.Forms.Label()
        Me.lblNear = New System.Windows.Forms.Label()
        Me.lblNSph = New System.Windows.Forms.Label()
        Me.lblNCyl = New System.Windows.Forms.Label()
        Me.lblNAxis = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Dim fnt As New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Dim cols() As Integer = {10, 150, 250, 350, 450}
        Dim place = Sub(c As System.Windows.Forms.Control, col As Integer, row As Integer, text As String)
                        c.Font = fnt
                        c.Location = New System.Drawing.Point(cols(col), 50 + row * 40)
                        c.Size = New System.Drawing.Size(IIf(col = 0, 135, 90), 28)
                        c.Text = text
                        Me.Controls.Add(c)
                    End Sub
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = fnt
        Me.lblTitle.Height = 35
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Text = "POWER CONVERSION"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Controls.Add(Me.lblTitle)
        place(Me.lblHedSph, 1, 0, "Sph.")
        place(Me.lblHedCyl, 2, 0, "Cyl.")
        place(Me.lblHedAxis, 3, 0, "Axis")
        place(Me.lblHedAdd, 4, 0, "Add.")
        place(Me.lblGiven, 0, 1, "Given")
        place(Me.txtSph, 1, 1, "")
        place(Me.txtCyl, 2, 1, "")
        place(Me.txtAxis, 3, 1, "")
        place(Me.txtAdd, 4, 1, "")
        place(Me.lblTransposed, 0, 2, "Transposed")
        place(Me.lblTSph, 1, 2, "")
        place(Me.lblTCyl, 2, 2, "")
        place(Me.lblTAxis, 3, 2, "")
        place(Me.lblNear, 0, 3, "Near")
        place(Me.lblNSph, 1, 3, "")
        place(Me.lblNCyl, 2, 3, "")
        place(Me.lblNAxis, 3, 3, "")
        Me.txtSph.TabIndex = 0
        Me.txtCyl.TabIndex = 1
        Me.txtAxis.TabIndex = 2
        Me.txtAdd.TabIndex = 3
        Me.ClientSize = New System.Drawing.Size(560, 220)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "PowerConversionChartForm"
        Me.Text = "Power Conversion"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblHedSph As System.Windows.Forms.Label
    Friend WithEvents lblHedCyl As System.Windows.Forms.Label
    Friend WithEvents lblHedAxis As System.Windows.Forms.Label
    Friend WithEvents lblHedAdd As System.Windows.Forms.Label
    Friend WithEvents lblGiven As System.Windows.Forms.Label
    Friend WithEvents txtSph As System.Windows.Forms.TextBox
    Friend WithEvents txtCyl As System.Windows.Forms.TextBox
    Friend WithEvents txtAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd As System.Windows.Forms.TextBox
    Friend WithEvents lblTransposed As System.Windows.Forms.Label
    Friend WithEvents lblTSph As System.Windows.Forms.Label
    Friend WithEvents lblTCyl As System.Windows.Forms.Label
    Friend WithEvents lblTAxis As System.Windows.Forms.Label
    Friend WithEvents lblNear As System.Windows.Forms.Label
    Friend WithEvents lblNSph As System.Windows.Forms.Label
    Friend WithEvents lblNCyl As System.Windows.Forms.Label
    Friend WithEvents lblNAxis As System.Windows.Forms.Label
End Class

''' <summary>
''' The optician's power conversion: a distance prescription (sph, cyl, axis) and its addition
''' give the transposed form (sph + cyl, -cyl, axis 90 degrees round) and the near power
''' (sph + add). Esc closes it and gives the main window back.
''' </summary>
Public Class PowerConversionChartForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Shared Function PowerText(ByVal v As Double) As String
        Return Format(v, IIf(v < 0, "0.00", "+0.00"))
    End Function

    ''' <summary>
    ''' The transposed axis: 90 degrees round, kept within 1..180 (180 for 0 and 180 alike).
    ''' </summary>
    Public Shared Function TransposedAxis(ByVal axis As Integer) As Integer
        Dim a As Integer = (axis + 90) Mod 180
        Return IIf(a = 0, 180, a)
    End Function

    Private Sub Convert_Power(sender As Object, e As EventArgs) Handles txtSph.TextChanged, txtCyl.TextChanged, txtAxis.TextChanged, txtAdd.TextChanged
        Dim sph As Double = Val(txtSph.Text), cyl As Double = Val(txtCyl.Text)
        Dim axis As Integer = CInt(Val(txtAxis.Text)), addd As Double = Val(txtAdd.Text)
        If cyl <> 0 Then
            lblTSph.Text = PowerText(sph + cyl)
            lblTCyl.Text = PowerText(-cyl)
            lblTAxis.Text = TransposedAxis(axis)
        Else
            lblTSph.Text = PowerText(sph) : lblTCyl.Text = "" : lblTAxis.Text = ""
        End If
        If addd <> 0 Then
            lblNSph.Text = PowerText(sph + addd)
            lblNCyl.Text = IIf(cyl <> 0, PowerText(cyl), "")
            lblNAxis.Text = IIf(cyl <> 0, axis.ToString, "")
        Else
            lblNSph.Text = "" : lblNCyl.Text = "" : lblNAxis.Text = ""
        End If
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtSph.Enter, txtCyl.Enter, txtAxis.Enter, txtAdd.Enter
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtSph.Leave, txtCyl.Leave, txtAxis.Leave, txtAdd.Leave
        sender.BackColor = Color.White
    End Sub

    Private Sub PowerConversionChartForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves on through sph, cyl, axis and add, then back to sph.
            Me.SelectNextControl(Me.ActiveControl, True, True, False, True)
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Escape Then
            ShadowForm1.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            Me.Close()
        End If
    End Sub
End Class

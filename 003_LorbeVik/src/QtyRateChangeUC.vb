''' <summary>
''' Lets the user edit a quantity and a rate, keeping the numbers and their text boxes in step both
''' ways. Setting Qty or Rate writes the box, and typing in a box re-reads the number with Val.
''' Enter moves focus from quantity to rate to BtnChange, skipping the rate when it is hidden.
''' Escape clicks the title bar's close button, which hides the control. Sno and Code are only
''' stored.
''' </summary>
Public Class QtyRateChangeUC
    Dim _sno As Double = 0, _code As Double = 0, _qty As Double = 0, _rate As Double = 0

    Public Property Sno() As Double
        Get
            Return _sno
        End Get
        Set(ByVal value As Double)
            _sno = value
        End Set
    End Property

    Public Property Code() As Double
        Get
            Return _code
        End Get
        Set(ByVal value As Double)
            _code = value
        End Set
    End Property


    Public Property Qty() As Double
        Get
            Return _qty
        End Get
        Set(ByVal value As Double)
            _qty = value
            ' Writing the box raises TextChanged, which stores Val of the text back into _qty.
            TxtQty.Text = value
            Invalidate()
        End Set
    End Property

    Public Property Rate() As Double
        Get
            Return _rate
        End Get
        Set(ByVal value As Double)
            _rate = value
            TxtRate.Text = value
            Invalidate()
        End Set
    End Property
    Private Sub TxtQty_TextChanged(sender As Object, e As EventArgs) Handles TxtQty.TextChanged
        ' Val reads only a leading number and gives 0 otherwise. For example, "12abc" becomes 12
        ' and "" becomes 0.
        _qty = Val(TxtQty.Text)

    End Sub

    Private Sub TxtRate_TextChanged(sender As Object, e As EventArgs) Handles TxtRate.TextChanged
        _rate = Val(TxtRate.Text)

    End Sub
    Private Sub TxtQty_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtQty.KeyDown
        If e.KeyCode = Keys.Escape Then
            TitleBar1.BtnCLose.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            ' The rate box may be hidden at load, in which case focus goes straight to BtnChange.
            If TxtRate.Visible Then
                TxtRate.Focus()
            Else
                BtnChange.Focus()
            End If
        End If
    End Sub
    Private Sub TxtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtRate.KeyDown
        If e.KeyCode = Keys.Escape Then
            TitleBar1.BtnCLose.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            BtnChange.Focus()
        End If
    End Sub
    Private Sub QtyRateChangeUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With this setting at "N", TxtRate and GalsaNo2 are hidden, so the rate can then be
        ' changed only through the Rate property.
        If PowerModule.pwd_UserCanDecreaseSalesRate = "N" Then
            TxtRate.Visible = False
            GalsaNo2.Visible = False
        End If
        ' Closing only hides the control, so Qty and Rate stay readable afterwards.
        AddHandler TitleBar1.BtnCLose.Click, AddressOf BtnClose_Click
    End Sub
    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        Me.Visible = False
    End Sub
End Class

' Builds an e-way bill entry overlay centred on the form, with a shadow panel behind it. It wires
' key handlers so Enter and Up move between fields and Escape closes the overlay. The value of
' meAsEway, "deway" or anything else, sets the title and the OK button caption.
Imports System.Data.SqlClient

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

#Region "E-Way Bill Controls Created "

    Public Sub Design_EwayTextBoxes()
        ' A new control and panel are made on every call, so calling this again after Escape has
        ' disposed ePanel gives a fresh overlay.
        EWayControl = New EWayBillUserControl()
        ePanel = New Panel()
        ePanel.Parent = Me
        ePanel.Width = EWayControl.Width
        ePanel.Height = EWayControl.Height

        ' VB "/" returns a Double, which rounds when assigned. For example, a form 1000 wide and a
        ' panel 600 wide gives Left = 200.
        ePanel.Left = (Me.Width - ePanel.Width) / 2
        ePanel.Top = (Me.Height - ePanel.Height) / 2

        ePanel.BorderStyle = BorderStyle.None
        ePanel.Controls.Add(EWayControl)

        If meAsEway = "deway" Then
            EWayControl.LblTitle.Text = "DIRECT E-WAY BILL GENERATION"
        Else
            EWayControl.LblTitle.Text = "CONTROLS"
        End If

        EWayControl.TxtMode.Texts = "Road"
        ' Each typed key's code, together with the list "Road,Air,Rail", goes to ChangeTextForAll.
        AddHandler EWayControl.TxtMode.TextBox1.KeyPress, AddressOf txtMode_KeyPress
        ' "/" in a custom format string is the culture's date separator, so Replace forces slashes
        ' where that separator is "-".
        EWayControl.TxtTranDocDate.Texts = Replace(Format(Today, "dd/MM/yyyy"), "-", "/")
        AddHandler EWayControl.TxtMode.TextBox1.KeyDown, AddressOf txteWays_KeyDown
        AddHandler EWayControl.TxtDistance.TextBox1.KeyDown, AddressOf txteWays_KeyDown
        AddHandler EWayControl.TxtVehicle.TextBox1.KeyDown, AddressOf txteWays_KeyDown
        AddHandler EWayControl.TxtTranId.TextBox1.KeyDown, AddressOf txteWays_KeyDown
        AddHandler EWayControl.TxtTranDocNo.TextBox1.KeyDown, AddressOf txteWays_KeyDown
        AddHandler EWayControl.TxtTranDocDate.TextBox1.KeyDown, AddressOf txteWays_KeyDown

        If meAsEway = "deway" Then
            EWayControl.BtnOk.Text = "Upload Bills"
        Else
            EWayControl.BtnOk.Text = "Generate JSON"
        End If
        AddHandler EWayControl.BtnOk.Click, AddressOf btnEwayOk_Click
        AddHandler EWayControl.BtnOk.KeyPress, AddressOf btnEway_KeyPress
        AddHandler EWayControl.BtnCancel.Click, AddressOf btnEwayCancel_Click
        AddHandler EWayControl.BtnCancel.KeyPress, AddressOf btnEway_KeyPress

        Me.panelShadow.Visible = True
        Me.panelShadow.Width = ePanel.Width
        Me.panelShadow.Height = ePanel.Height
        ' The shadow is the same size as the panel, offset 15 pixels right and down. BringToFront
        ' below keeps the panel drawn over it.
        Me.panelShadow.Left = ePanel.Left + 15
        Me.panelShadow.Top = ePanel.Top + 15

        ePanel.BringToFront()

        ePanel.Visible = True
        EWayControl.TxtMode.Focus()
    End Sub
    Public Sub Design_EwayTextBoxesOLD()


    End Sub
    Private Sub txteWAYS_Enter(sender As Object, e As EventArgs)

    End Sub
    Private Sub txteWays_Leave(sender As Object, e As EventArgs)

    End Sub
    Private Sub txtMode_KeyPress(sender As Object, e As KeyPressEventArgs)
        setupmodule.ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Road,Air,Rail")
    End Sub
    Private Sub txteWays_KeyDown(sender As Object, e As KeyEventArgs)
        ' Up sends Shift+Tab to move back a field, and Enter sends Tab to move forward. Other keys
        ' are left unhandled.
        Select Case e.KeyCode
            Case Keys.Up
                SendKeys.Send("+{Tab}")
                Return
            Case Keys.Enter
                SendKeys.Send("{Tab}")
                Return
            Case Keys.Escape
                ' Escape disposes the overlay, hides the shadow, rebuilds via design_EwayPanel and
                ' returns focus to eDGV.
                ePanel.Visible = False
                ePanel.Dispose()
                Me.panelShadow.Visible = False
                design_EwayPanel()
                eDGV.Focus()
        End Select
    End Sub
#End Region

End Class

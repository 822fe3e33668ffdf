' Lays out the main form and manages its status-bar hints: on entry it shows shortcut hints in
' MainMdi's status text when MainPageLoad is True and focuses the first button, and on leaving it
' clears that text. AlignMe sizes the form from mainheight and mainwidth, docks frameDeveloper at
' the bottom with panelMain filling the space above it, and resets shared counters.
Partial Class mainform
    Inherits System.Windows.Forms.Form

    Private Sub mainform_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter
        If MainPageLoad = True Then MainMdi.ssCommand.Text = "Ctrl+F5=Desktop       Ctrl+L=Ledgers       Ctrl+I=Items       Ctrl+K=BankBook       Ctrl+Q=Quit       T=MIS"
        Buttons.Button0.Focus()
    End Sub

    Private Sub mainform_Leave(sender As Object, e As System.EventArgs) Handles Me.Leave
        MainMdi.ssCommand.Text = ""
    End Sub

    Private Sub mainform_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub AlignMe()
        Try
            anychangeindata = "No"
            ' Stores seconds since midnight, so 10:02:03 gives 3 + 2*60 + 10*3600 = 36123.
            sec = Second(TimeOfDay) + Minute(TimeOfDay) * 60 + Hour(TimeOfDay) * 3600
            'prop i.e. Form Name.Left = 0
            Left = 0
            'prop i.e. Form Name.Top = 0
            Top = 0
            'prop i.e. Form Name.Height = mainheight
            Height = CInt(mainheight)
            'prop i.e. Form Name.Width = mainwidth
            Width = CInt(mainwidth)
            mainc = "Waves"
            tm = 0
            frameDeveloper.Width = 500
            frameDeveloper.Top = mainheight - frameDeveloper.Height
            frameDeveloper.Left = 0
            panelMain.Left = 0
            panelMain.Top = 0
            ' Stops one pixel above frameDeveloper so the panel never overlaps it.
            panelMain.Height = frameDeveloper.Top - 1
            panelMain.Width = mainwidth
            panelMain.BackColor = Color.White
            X = 0
            term = 0
            shortClick = 0
            butnum = 20
            ' These heights come from frameDeveloper's new Top, so they must be set after the
            ' frame is placed.
            mainheight2 = frameDeveloper.Top
            mainheight3 = frameDeveloper.Top - 50
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class

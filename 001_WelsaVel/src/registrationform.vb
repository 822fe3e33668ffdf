''' <summary>
''' Information screen that shows the customer's licence details and the company's contact details,
''' and starts a 30-tick countdown on load. If foundexe is False, the licence line is cleared and a
''' demonstration-finished message is shown; otherwise an unregistered message is shown. When the
''' countdown reaches zero, the whole application ends with End. Escape or the title-bar close
''' button closes the form and aligns ShadowForm to companyform.
''' </summary>
Friend Class registrationform
    Inherits System.Windows.Forms.Form
    Dim secc
    ''' <summary>
    ''' Ticks left before the program ends; Load sets it to 30.
    ''' </summary>
    Dim sc As Short
    
    Private Sub registrationform_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ' Escape on the form closes and reshows ShadowForm before aligning it, while the other
            ' close paths only realign it.
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(companyform)
        End If
    End Sub
    
    Private Sub registrationform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Height = 410
        Me.Width = 815
        ' Centres horizontally within mainwidth, for example (1215 - 815) / 2 = 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainform.frameDeveloper.Top - Me.Height) / 2
        TitleBar1.TitleText = "INFORMATION"
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click
        Label2.Text = CuInfo.Name
        Label3.Text = CuInfo.Add1
        Label4.Text = CuInfo.Add2
        Label5.Text = CuInfo.Add3 + CuInfo.City
        Label12.Text = "Licensed No. : " & CuInfo.licNo & "  Date :" & Format(CuInfo.licDate, "dd-MMM-yyyy")
        Label7.Text = CoInfo.Name
        Label8.Text = CoInfo.Add1
        Label9.Text = CoInfo.Add2 + ", " + CoInfo.City
        Label10.Text = "Phone: " + CoInfo.phone.Office1
        Label11.Text = "Email: " + CoInfo.email
        
        If foundexe = False Then
            Label12.Text = ""
            Label2.Text = "For Registration Call +91 9000000000"
            lblRed.Text = "Demostration Finished"
        Else
            lblRed.Text = "Unregistered Company"
        End If
        sc = 30
        secc = Second(TimeOfDay)
    End Sub
    
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        sc -= 1
        ' Starting from 30, the thirtieth tick ends the process outright.
        If sc = 0 Then
            End
        End If
    End Sub
    
    Private Sub btnSupport_Click(sender As Object, e As EventArgs) Handles btnSupport.Click
        ' Disabled while TeamViewerQS runs and enabled again once it returns.
        btnSupport.Enabled = False
        TeamViewerQS()
        btnSupport.Enabled = True
    End Sub
    
    Private Sub btnSupport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSupport.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.ShadoAlign(companyform)
        End If
    End Sub
    
    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
        ShadowForm.ShadoAlign(companyform)
    End Sub
End Class

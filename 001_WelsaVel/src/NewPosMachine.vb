''' <summary>
''' A data-entry form that makes Enter step through its seven text boxes like Tab and Escape cancel,
''' and that switches between a full and a reduced layout with a checkbox. Checking it hides five
''' inputs and their labels, collapses their table rows, retitles one label and shrinks the form.
''' Unchecking undoes each of these changes.
''' </summary>
Public Class NewPosMachine

    ''' <summary>
    ''' Enter sends a Tab keystroke, so focus moves to the next control in tab order. Escape runs
    ''' whatever the cancel button's click handler does.
    ''' </summary>
    Private Sub TxtClientID_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSerial.KeyDown, TxtIMEI.KeyDown, TxtToken.KeyDown, TxtMerchantPOS.KeyDown, TxtMerchantID.KeyDown, TxtStoreId.KeyDown, TxtClientID.KeyDown
        If e.KeyValue = Keys.Escape Then
            BtnCancel.PerformClick()
        ElseIf e.KeyValue = Keys.Enter Then
            SendKeys.Send("{Tab}")
        End If
    End Sub

    Private Sub SwitchBank_CheckedChanged(sender As Object, e As EventArgs) Handles SwitchBank.CheckedChanged
        If SwitchBank.CheckState = CheckState.Checked Then
            TxtStoreId.Visible = False
            TxtClientID.Visible = False
            TxtToken.Visible = False
            TxtMerchantID.Visible = False
            TxtIMEI.Visible = False
            Label1.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            Label7.Visible = False
            Label8.Visible = False
            Label9.Text = "Username :"
            ' Hiding controls alone would leave blank gaps, so rows 4, 5, 7, 8 and 9 are set to
            ' zero height to close them up.
            TableLayoutPanel1.RowStyles(4).Height = 0
            TableLayoutPanel1.RowStyles(5).Height = 0
            TableLayoutPanel1.RowStyles(7).Height = 0
            TableLayoutPanel1.RowStyles(8).Height = 0
            TableLayoutPanel1.RowStyles(9).Height = 0
            Me.Height = 250
        Else
            TxtStoreId.Visible = True
            TxtClientID.Visible = True
            TxtToken.Visible = True
            TxtMerchantID.Visible = True
            TxtIMEI.Visible = True
            Label1.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Text = "Merchant Store POS Code :"
            ' These are the same five rows zeroed above, each restored to a height of 41.
            TableLayoutPanel1.RowStyles(4).Height = 41
            TableLayoutPanel1.RowStyles(5).Height = 41
            TableLayoutPanel1.RowStyles(7).Height = 41
            TableLayoutPanel1.RowStyles(8).Height = 41
            TableLayoutPanel1.RowStyles(9).Height = 41
            Me.Height = 439
        End If
    End Sub

    Private Sub SwitchBank_Click(sender As Object, e As EventArgs) Handles SwitchBank.Click

    End Sub
End Class

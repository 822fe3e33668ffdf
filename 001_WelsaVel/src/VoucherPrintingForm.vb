''' <summary>
''' Prints or previews one voucher as a receipt, voucher or payment advice (meLoadAs) through
''' VoucherPrintingModule.format_VoucherAll: the format named in txtFormatName, or with it blank the
''' DEFAULT format row of that kind (33 voucher, 34 advise, 35 receipt). A D.M.P. format goes to
''' the raw printer file. Esc or Cancel gives the calling form (meLoadFrom) its focus back.
''' </summary>
Public Class VoucherPrintingForm
    Public myVoucherNo As Double, myUnId As String, myPartyMobile As String
    Public meLoadFrom As String, meFocusTo As Object, meLoadAs As String

    Private Sub VoucherPrintingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblTitle.Text = "PRINT " & UCase(meLoadAs)
    End Sub

    Private Function DefaultSno() As Integer
        Select Case meLoadAs
            Case "voucher" : Return 33
            Case "advise" : Return 34
            Case Else : Return 35
        End Select
    End Function

    Private Sub Do_Print(pp As String)
        Dim doc As Printing.PrintDocument = format_VoucherAll(DefaultSno(), "", CStr(myVoucherNo), myUnId & "", 1, False, txtFormatName.Text.Trim, meLoadAs)
        If formatHead = "D.M.P." Then
            print_DMPformat()
            Close_Form()
        ElseIf pp = "view" Then
            Dim caller As Form = CallerForm()
            Me.Close()
            ShadowForm3.Close()
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = caller
            PrintPriviewForm.FromFormFocus = meFocusTo
            PrintPriviewForm.PrintPreviewControl1.Document = doc
        Else
            doc.Print()
            Close_Form()
        End If
    End Sub

    Private Function CallerForm() As Form
        If meLoadFrom Is Nothing Then Return Nothing
        Return Application.OpenForms(meLoadFrom)
    End Function

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Do_Print("view")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Do_Print("print")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close_Form()
    End Sub

    Private Sub VoucherPrintingForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close_Form()
        ElseIf e.KeyCode = Keys.Enter AndAlso txtFormatName.Focused Then
            e.SuppressKeyPress = True
            btnPreview.Focus()
        End If
    End Sub

    Private Sub Close_Form()
        Dim caller As Form = CallerForm()
        Me.Close()
        ShadowForm3.Close()
        If caller IsNot Nothing Then
            caller.Enabled = True
            caller.Activate()
        End If
        If TypeOf meFocusTo Is Control Then DirectCast(meFocusTo, Control).Focus()
    End Sub
End Class

''' <summary>
''' Asks the state whose VAT forms are wanted, then opens VatAndSTListForm with meLoadAs and that
''' state (the list adds the forms of Rajasthan and Maharashtra). It sits on the shadow the menu
''' opened, which the list takes over; Escape closes both and gives the main menu back.
''' </summary>
Public Class VatandSTForm
    Public meLoadAs As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub VatandSTForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        cmbState.Items.Clear()
        cmbState.Items.AddRange(New Object() {"Andaman and Nicobar Islands", "Andhra Pradesh", "Arunachal Pradesh", "Assam", "Bihar", "Chandigarh", "Chhattisgarh", "Dadra and Nagar Haveli and Daman and Diu", "Delhi", "Goa", "Gujarat", "Haryana", "Himachal Pradesh", "Jammu and Kashmir", "Jharkhand", "Karnataka", "Kerala", "Ladakh", "Lakshadweep", "Madhya Pradesh", "Maharashtra", "Manipur", "Meghalaya", "Mizoram", "Nagaland", "Odisha", "Puducherry", "Punjab", "Rajasthan", "Sikkim", "Tamil Nadu", "Telangana", "Tripura", "Uttar Pradesh", "Uttarakhand", "West Bengal"})
        ' The company's own state (stored as "08-Rajasthan" or as the plain name) is offered first.
        cmbState.SelectedIndex = 0
        For i As Integer = 0 To cmbState.Items.Count - 1
            If compstate IsNot Nothing AndAlso compstate.IndexOf(cmbState.Items(i).ToString, StringComparison.OrdinalIgnoreCase) >= 0 Then
                cmbState.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub cmbState_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbState.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            VatAndSTListForm.meLoadAs = meLoadAs
            VatAndSTListForm.myState = cmbState.Text
            Me.Close()
            newShadowForm(IndexShadow).ShadoAlign(VatAndSTListForm)
            VatAndSTListForm.DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
            mainform.Enabled = True
            mainform.Activate()
        End If
    End Sub

End Class

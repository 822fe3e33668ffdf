''' <summary>
''' Opened by VoucherEntryForm's save when setting QtyInVoucherEntry is "Y": Enter on TextBox1 picks
''' an item in itemform (which fills TextBox1 and myItemCode), TextBox2 takes the quantity. Enter on
''' the quantity hands both to the voucher form (myItemCode, myItemQty); with an item and a
''' quantity its Save_Inventory posts the stock receipt, then SAVE_BUTTON saves the voucher.
''' Escape returns to the voucher form without saving.
''' </summary>
Public Class InventoryInAccountsForm
    Public meLoadFrom As String = String.Empty
    Public myItemCode As Double

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>The disabled voucher form named by meLoadFrom.</summary>
    Private Function CallerForm() As VoucherEntryForm
        Dim found As VoucherEntryForm = Nothing
        For Each f As Form In Application.OpenForms
            If TypeOf f Is VoucherEntryForm AndAlso f.Name.Equals(meLoadFrom, StringComparison.OrdinalIgnoreCase) Then
                If found Is Nothing OrElse Not f.Enabled Then found = DirectCast(f, VoucherEntryForm)
            End If
        Next
        Return found
    End Function

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).meLoadAs = Me.Name
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        End If
    End Sub

    Private Sub TextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        e.Handled = True
        Dim vf As VoucherEntryForm = CallerForm()
        Dim qty As Double = Val(TextBox2.Text)
        Me.Close()
        ShadowForm3.Close()
        If vf Is Nothing Then Return
        vf.Enabled = True
        vf.myItemCode = myItemCode
        vf.myItemQty = qty
        If myItemCode > 0 AndAlso qty <> 0 Then vf.Save_Inventory()
        vf.Enabled = True
        vf.SAVE_BUTTON()
    End Sub

    Private Sub InventoryInAccountsForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Dim vf As VoucherEntryForm = CallerForm()
            Me.Close()
            ShadowForm3.Close()
            If vf IsNot Nothing Then
                vf.Enabled = True
                vf.Focus()
            End If
        End If
    End Sub
End Class

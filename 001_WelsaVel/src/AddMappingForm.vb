''' <summary>
''' The add overlay of PosMachinesMapping: the ledger and machine buttons open the pickers, whose
''' choices PosMachinesMapping writes into LblLedgerName and LblMachine; ComboBox1 gives the POS
''' type (CARD or UPI QR, as PosPayVm reads it); Save and Cancel are handled by PosMachinesMapping.
''' </summary>
Public Class AddMappingForm

    Private Sub AddMappingForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If ComboBox1.SelectedIndex < 0 Then ComboBox1.SelectedIndex = 0
    End Sub

End Class

''' <summary>
''' The text box a NoEnterCell edits in: Enter is not kept by the box but left to the grid, so
''' the grid (DGV_DataEntry) moves on to the next cell.
''' </summary>
Public Class NoEnterEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Public Overrides Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean
        If (keyData And Keys.KeyCode) = Keys.Enter Then Return False
        Return MyBase.EditingControlWantsInputKey(keyData, dataGridViewWantsInputKey)
    End Function
End Class

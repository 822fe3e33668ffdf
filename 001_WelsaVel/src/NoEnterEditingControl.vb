''' <summary>
''' The editing box of a NoEnterCell: Enter is not taken by the box but handed to its grid, so a
''' DGV_DataEntry grid moves on to the next column (first column of the next row after the last).
''' </summary>
Public Class NoEnterEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Enter AndAlso EditingControlDataGridView IsNot Nothing Then
            Return EditingControlDataGridView.PreProcessMessage(msg)
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class

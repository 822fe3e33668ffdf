Partial Friend Class itemform

    ''' <summary>
    ''' "Save All" (Ctrl+Shift+S+A on the list): every item shown is read back and written again
    ''' through Item_Update, as the item editor saves it, so each company database of the year that
    ''' shares the item list gets the same record. Failures stop the run with their message.
    ''' </summary>
    Private Sub AutoResave()
        Dim saved As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Try
            For i As Integer = 0 To DGV.Rows.Count - 1
                Dim code As Double = Val(DGV.Item("code", i).Value & String.Empty)
                If code <= 0 Then Continue For
                Dim item As item_module.ItemClass = GetItemDetailsAsClass(code)
                If item Is Nothing Then Continue For
                item.Code = code
                Item_Update(item)
                saved += 1
            Next
            MsgBox(saved & " items saved")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        DGV.Focus()
    End Sub
End Class

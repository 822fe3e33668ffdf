Partial Friend Class itemform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints the form and its item grid through a back buffer, so the long list does not flicker
    ''' while it is laid out, filled and scrolled.
    ''' </summary>
    Private Sub PreVentFlicker()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        GetType(DataGridView).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(DGV, True, Nothing)
    End Sub
End Class

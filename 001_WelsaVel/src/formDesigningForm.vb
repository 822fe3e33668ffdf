''' <summary>
''' Sets the form's position and size when it loads, using the mainwidth and mainheight2 values, and
''' can build an empty table with five string columns.
''' </summary>
Public Class formDesigningForm

    Private Sub formDesigningForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        ' CInt rounds a fractional value to the nearest whole number, with halves going to the
        ' even number, and throws OverflowException when the value is outside the Integer range.
        Me.Width = CInt(mainwidth)
        Me.Height = CInt(mainheight2)
    End Sub

    Private Function itemFormTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("lblName", GetType(String))
        dt.Columns.Add("lblName2", GetType(String))
        dt.Columns.Add("lblName3", GetType(String))
        dt.Columns.Add("lblName4", GetType(String))
        dt.Columns.Add("lblName5", GetType(String))
        Return dt
    End Function
End Class

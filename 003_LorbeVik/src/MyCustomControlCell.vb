''' <summary>
''' Draws a text cell itself instead of leaving its content to the base class. When a ProductUC is
''' held, that control is fitted inside the cell with a 2-pixel margin, drawn into a bitmap, and the
''' picture is placed in the cell. Otherwise the formatted value is drawn as text. The held control
''' is released when the cell is disposed.
''' </summary>
Public Class MyCustomControlCell
    Inherits DataGridViewTextBoxCell
    Private _embeddedControl As ProductUC = Nothing
    ''' <summary>
    ''' Returning Nothing means the grid opens no editing control for this cell, so its value is
    ''' only ever painted.
    ''' </summary>
    Public Overrides ReadOnly Property EditType As Type
        Get
            Return Nothing
        End Get
    End Property

    Protected Overrides Sub Paint(ByVal graphics As Graphics,
    ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle,
    ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates,
    ByVal value As Object, ByVal formattedValue As Object,
    ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle,
    ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle,
    ByVal paintParts As DataGridViewPaintParts)

        ' Let the DataGridViewCell handle the standard paint chores,
        ' except for the ContentForeground, which is where text and
        ' images are painted.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState,
            value, formattedValue, errorText, cellStyle, advancedBorderStyle,
            (paintParts And Not DataGridViewPaintParts.ContentForeground))

        If _embeddedControl IsNot Nothing Then
            ' Position the embedded control in the cell.
            _embeddedControl.Bounds = New Rectangle(cellBounds.X + 2,
                cellBounds.Y + 2, cellBounds.Width - 4, cellBounds.Height - 4)
            ' The bitmap takes the control's new size. For example, a 100x30 cell at (10,5) gives
            ' bounds (12,7,96,26), and a 96x26 picture is drawn at (12,7).
            Dim buffer As New Bitmap(_embeddedControl.Width, _embeddedControl.Height)
            _embeddedControl.DrawToBitmap(buffer, New Rectangle(Point.Empty, _embeddedControl.Size))
            graphics.DrawImage(buffer, cellBounds.X + 2, cellBounds.Y + 2)
        Else
            If Not IsNothing(value) Then
                Dim textAlignment As StringAlignment = StringAlignment.Near
                ' Only the horizontal part of the cell alignment matters here. Left alignments and
                ' NotSet keep Near, while MiddleRight, for example, gives Far.
                Select Case cellStyle.Alignment
                    Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                        textAlignment = StringAlignment.Center
                    Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                        textAlignment = StringAlignment.Far
                End Select
                ' The text fills the whole cell and is always centred vertically, whatever the
                ' Top, Middle or Bottom part of the alignment says.
                graphics.DrawString(formattedValue.ToString, cellStyle.Font, _
                New SolidBrush(cellStyle.ForeColor), cellBounds, _
                New StringFormat With {.Alignment = textAlignment, .LineAlignment = StringAlignment.Center})
            End If
        End If

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The control is released only on an explicit dispose. Clearing the field makes a
            ' second call do nothing.
            If disposing AndAlso _embeddedControl IsNot Nothing Then
                _embeddedControl.Dispose()
                _embeddedControl = Nothing
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

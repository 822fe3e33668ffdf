''' <summary>
''' Lets the user scroll FlowLayoutPanel1 by dragging with the left mouse button. Load attaches
''' three handlers: MouseDown stores the pointer location and scroll offset in the shared fields,
''' MouseMove offsets the scroll from that stored start by the drag distance, and MouseUp clears
''' both fields.
''' </summary>
Public Class ProductListUC
    ' Variables to track mouse position and scrolling
    Private initialTouchPoint As Point
    Private initialScrollPosition As Point

    Private Sub ProductListUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Handle mouse events for panning
        AddHandler FlowLayoutPanel1.MouseDown, AddressOf FlowLayoutPanel1_MouseDown
        AddHandler FlowLayoutPanel1.MouseMove, AddressOf FlowLayoutPanel1_MouseMove
        AddHandler FlowLayoutPanel1.MouseUp, AddressOf FlowLayoutPanel1_MouseUp
    End Sub
    ' Enable panning on mouse down
    Private Sub FlowLayoutPanel1_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            initialTouchPoint = e.Location
            ' AutoScrollPosition reads back as negative offsets, so a panel scrolled 100 pixels
            ' down stores Y = -100.
            initialScrollPosition = sender.AutoScrollPosition
        End If
    End Sub

    ' Update position on mouse move
    Private Sub FlowLayoutPanel1_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Dim deltaX As Integer = e.Location.X - initialTouchPoint.X
            Dim deltaY As Integer = e.Location.Y - initialTouchPoint.Y
            ' Negating turns the stored negative offset into the positive value the setter
            ' expects. With stored Y = -100 and a 20-pixel downward drag, the new Y is -(-100 +
            ' 20) = 80, so the content follows the pointer.
            sender.AutoScrollPosition = New Point(-(initialScrollPosition.X + deltaX), -(initialScrollPosition.Y + deltaY))
        End If
    End Sub

    ' Reset on mouse up
    Private Sub FlowLayoutPanel1_MouseUp(sender As Object, e As MouseEventArgs)
        initialTouchPoint = Point.Empty
        initialScrollPosition = Point.Empty
    End Sub
End Class

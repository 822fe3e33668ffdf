' Paints a bordered text box around an inner borderless TextBox and a placeholder Label, and
' routes focus, keys and text events from the inner box out through this control. Focus moves from
' the inner box's Enter and Leave into IsFocused, which sets the border colour and whether the
' placeholder shows. ShowPlaceHolder is rerun whenever the text, the placeholder text or the focus
' changes. OnPaint clips the control to the chosen shape and covers the cut-off corners in the
' parent's colour before it draws the border.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' A text box drawn like the other Waves controls: an inner borderless TextBox1 inside a padded
''' frame whose border is a rounded rectangle (BorderRadius above 1), a bottom line
''' (UnderLinedStyle) or a plain rectangle, in BorderFocusColor while the box has focus.
''' Texts is the value. PlaceHolderText shows over an empty box that has no focus and never
''' enters TextBox1.Text. Keys typed in TextBox1 are raised as this control's KeyDown, KeyPress and
''' KeyUp, and its text changes as _TextChanged.
''' </summary>
<DefaultEvent("_TextChanged")>
Public Class WavesTextBox : Inherits UserControl

    Private _borderColor As Color = Color.MediumSlateBlue
    Private _borderFocusColor As Color = Color.HotPink
    Private _borderSize As Integer = 2
    Private _borderRadius As Integer = 0
    Private _underLinedStyle As Boolean = False
    Private _isFocused As Boolean = False
    Private _placeHolderColor As Color = Color.DarkGray
    Private _placeHolderText As String = ""

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind directly to the inner box and label events.
    ''' </summary>
    Private WithEvents _textBox1 As TextBox
    Private WithEvents _placeHolder As Label

    Public Event _TextChanged As EventHandler

    Public Sub New()
        _textBox1 = New TextBox With {.BorderStyle = Windows.Forms.BorderStyle.None, .Dock = DockStyle.Fill}
        _placeHolder = New Label With {.Dock = DockStyle.Fill, .Visible = False, .AutoSize = False,
            .TextAlign = ContentAlignment.TopLeft, .UseMnemonic = False, .Cursor = Cursors.IBeam}
        ' Both children fill the client area, so they overlap. BringToFront keeps the label on
        ' top, where it covers the text box whenever it is visible.
        Controls.Add(_placeHolder)
        Controls.Add(_textBox1)
        _placeHolder.BringToFront()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        ' The padding keeps the docked children away from the edges, leaving the strip where
        ' OnPaint draws the border uncovered.
        Padding = New Padding(7)
        Size = New Size(250, 30)
        BackColor = SystemColors.Window
        ForeColor = Color.DimGray
        Font = New Font("Arial", 9.5!)
    End Sub

    ''' <summary>The inner text box; code reads its Text and focuses it directly.</summary>
    <Browsable(False)>
    Public ReadOnly Property TextBox1 As TextBox
        Get
            Return _textBox1
        End Get
    End Property

    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    Public Property BorderFocusColor As Color
        Get
            Return _borderFocusColor
        End Get
        Set(value As Color)
            _borderFocusColor = value
            Invalidate()
        End Set
    End Property

    Public Property BorderSize As Integer
        Get
            Return _borderSize
        End Get
        Set(value As Integer)
            ' The value is not range-checked. OnPaint draws no border line at all when it is below
            ' 1.
            _borderSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The corner diameter, as in WavesButton; 0 or 1 draws square corners.</summary>
    Public Property BorderRadius As Integer
        Get
            Return _borderRadius
        End Get
        Set(value As Integer)
            _borderRadius = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property

    ''' <summary>True draws only a line under the text, at the bottom of the control.</summary>
    Public Property UnderLinedStyle As Boolean
        Get
            Return _underLinedStyle
        End Get
        Set(value As Boolean)
            _underLinedStyle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>True while the inner box has focus; the border is then drawn in BorderFocusColor.</summary>
    Public Property IsFocused As Boolean
        Get
            Return _isFocused
        End Get
        Set(value As Boolean)
            _isFocused = value
            ShowPlaceHolder()
            Invalidate()
        End Set
    End Property

    ''' <summary>True hides the characters typed (a password box).</summary>
    Public Property PasswordChar As Boolean
        Get
            Return _textBox1.UseSystemPasswordChar
        End Get
        Set(value As Boolean)
            _textBox1.UseSystemPasswordChar = value
        End Set
    End Property

    Public Property MultiLine As Boolean
        Get
            Return _textBox1.Multiline
        End Get
        Set(value As Boolean)
            _textBox1.Multiline = value
        End Set
    End Property

    Public Property PlaceHolderColor As Color
        Get
            Return _placeHolderColor
        End Get
        Set(value As Color)
            _placeHolderColor = value
            _placeHolder.ForeColor = value
        End Set
    End Property

    Public Property PlaceHolderText As String
        Get
            Return _placeHolderText
        End Get
        Set(value As String)
            ' A Nothing value is stored as an empty string, so ShowPlaceHolder can read its Length
            ' without a null check.
            _placeHolderText = If(value, "")
            _placeHolder.Text = _placeHolderText
            ShowPlaceHolder()
        End Set
    End Property

    ''' <summary>The text in the box.</summary>
    Public Property Texts As String
        Get
            Return _textBox1.Text
        End Get
        Set(value As String)
            ' When the text really changes, TextBox1_TextChanged also reruns ShowPlaceHolder and
            ' raises _TextChanged.
            _textBox1.Text = value
            ShowPlaceHolder()
        End Set
    End Property

    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = value
            ' The inner box and the label take the same colour so they blend into the painted
            ' frame.
            _textBox1.BackColor = value
            _placeHolder.BackColor = value
        End Set
    End Property

    Public Overrides Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(value As Color)
            MyBase.ForeColor = value
            ' The placeholder keeps PlaceHolderColor, so ForeColor is not copied to it.
            _textBox1.ForeColor = value
        End Set
    End Property

    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
            MyBase.Font = value
            _textBox1.Font = value
            _placeHolder.Font = value
        End Set
    End Property

    ''' <summary>The placeholder shows only over an empty box without focus.</summary>
    Private Sub ShowPlaceHolder()
        ' For example, with PlaceHolderText "Name", an empty box and no focus, the label shows.
        ' Typing "a" makes the text length 1 and hides it, and so does focusing the box.
        _placeHolder.Visible = _placeHolderText.Length > 0 AndAlso _textBox1.Text.Length = 0 AndAlso Not _isFocused
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus given to the outer control is passed on, so the inner box's Enter fires and sets
        ' IsFocused.
        _textBox1.Focus()
    End Sub

    Private Sub PlaceHolder_Click(sender As Object, e As EventArgs) Handles _placeHolder.Click
        ' The label sits over the text box, so a click on it would otherwise never reach the inner
        ' box.
        _textBox1.Focus()
    End Sub

    Private Sub TextBox1_Enter(sender As Object, e As EventArgs) Handles _textBox1.Enter
        ' Setting the property rather than the field repaints the border and updates the
        ' placeholder.
        IsFocused = True
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles _textBox1.Leave
        IsFocused = False
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles _textBox1.TextChanged
        ShowPlaceHolder()
        ' The event is raised with this control as sender, not the inner TextBox.
        RaiseEvent _TextChanged(Me, e)
    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles _textBox1.Click
        OnClick(e)
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles _textBox1.KeyDown
        OnKeyDown(e)
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _textBox1.KeyPress
        OnKeyPress(e)
    End Sub

    Private Sub TextBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles _textBox1.KeyUp
        OnKeyUp(e)
    End Sub

    ''' <summary>
    ''' The radius value is used as the size of each arc's bounding square, so it acts as the corner
    ''' diameter.
    ''' </summary>
    Private Function GetFigurePath(rect As RectangleF, radius As Single) As GraphicsPath
        Dim path As New GraphicsPath()
        path.StartFigure()
        path.AddArc(rect.X, rect.Y, radius, radius, 180, 90)
        path.AddArc(rect.Right - radius, rect.Y, radius, radius, 270, 90)
        path.AddArc(rect.Right - radius, rect.Bottom - radius, radius, radius, 0, 90)
        path.AddArc(rect.X, rect.Bottom - radius, radius, radius, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        ' The border colour follows focus. IsFocused changes trigger a repaint, so the swap shows
        ' immediately.
        Dim color = If(_isFocused, _borderFocusColor, _borderColor)
        If _borderRadius > 1 Then
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim rectSurface As New RectangleF(0, 0, Width, Height)
            ' The rectangle is inset by half the border width because the pen is centred on the
            ' path. With Width 250 and BorderSize 2 it starts at 1 and is 247 wide, which keeps
            ' the whole stroke inside the clip.
            Dim rectBorder As New RectangleF(0.5F * _borderSize, 0.5F * _borderSize, Width - _borderSize - 1, Height - _borderSize - 1)
            Using pathSurface = GetFigurePath(rectSurface, _borderRadius),
                  pathBorder = GetFigurePath(rectBorder, Math.Max(1, _borderRadius - _borderSize)),
                  penSurface As New Pen(If(Parent IsNot Nothing, Parent.BackColor, BackColor), 2),
                  penBorder As New Pen(color, _borderSize)
                ' The Region clips the control to the full-size rounded outline.
                Region = New Region(pathSurface)
                ' Mono does not clip child windows to a Region, so the corners are painted over too.
                Using outside As New Region(ClientRectangle), brush As New SolidBrush(penSurface.Color)
                    ' The area outside the rounded shape is filled with the parent's colour.
                    outside.Exclude(pathSurface)
                    g.FillRegion(brush, outside)
                End Using
                ' A 2-pixel ring in the parent's colour along the clipped edge hides the jagged
                ' outline the Region leaves.
                g.DrawPath(penSurface, pathSurface)
                If _borderSize >= 1 Then
                    If _underLinedStyle Then
                        ' Anti-aliasing is turned off for the underline so the straight horizontal
                        ' line is not blurred.
                        g.SmoothingMode = SmoothingMode.None
                        ' The line is centred half a border width above the bottom so all of it
                        ' stays inside. For Height 30 and BorderSize 2 it runs at y 29.
                        g.DrawLine(penBorder, 0, Height - _borderSize / 2.0F, Width, Height - _borderSize / 2.0F)
                    Else
                        g.DrawPath(penBorder, pathBorder)
                    End If
                End If
            End Using
        Else
            ' The square-cornered case resets the Region to the whole rectangle, undoing any
            ' rounded clip left from an earlier BorderRadius.
            Region = New Region(ClientRectangle)
            If _borderSize >= 1 Then
                Using penBorder As New Pen(color, _borderSize)
                    ' Inset alignment draws the pen's full width inside the rectangle, so no part
                    ' of it falls outside the control.
                    penBorder.Alignment = PenAlignment.Inset
                    If _underLinedStyle Then
                        g.DrawLine(penBorder, 0, Height - _borderSize / 2.0F, Width, Height - _borderSize / 2.0F)
                    Else
                        g.DrawRectangle(penBorder, 0, 0, Width - 0.5F, Height - 0.5F)
                    End If
                End Using
            End If
        End If
    End Sub
End Class

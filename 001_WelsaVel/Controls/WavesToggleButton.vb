Imports System.Drawing.Drawing2D

''' <summary>
''' A check box drawn as a switch: a pill in OnBackColor with its knob (OnToggleColor) at the
''' right when checked, in OffBackColor with the knob (OffToggleColor) at the left when not.
''' Clicking it flips Checked as a CheckBox does; the Text is not drawn.
''' </summary>
Public Class WavesToggleButton : Inherits CheckBox

    Private _onBackColor As Color = Color.MediumSlateBlue
    Private _onToggleColor As Color = Color.WhiteSmoke
    Private _offBackColor As Color = Color.Gray
    Private _offToggleColor As Color = Color.Gainsboro

    Public Sub New()
        MinimumSize = New Size(45, 22)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property OnBackColor As Color
        Get
            Return _onBackColor
        End Get
        Set(value As Color)
            _onBackColor = value
            Invalidate()
        End Set
    End Property

    Public Property OnToggleColor As Color
        Get
            Return _onToggleColor
        End Get
        Set(value As Color)
            _onToggleColor = value
            Invalidate()
        End Set
    End Property

    Public Property OffBackColor As Color
        Get
            Return _offBackColor
        End Get
        Set(value As Color)
            _offBackColor = value
            Invalidate()
        End Set
    End Property

    Public Property OffToggleColor As Color
        Get
            Return _offToggleColor
        End Get
        Set(value As Color)
            _offToggleColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The pill: two half circles of the control's height joined by straight edges.</summary>
    Private Function GetFigurePath() As GraphicsPath
        Dim arcSize = Height - 1
        Dim path As New GraphicsPath()
        path.StartFigure()
        path.AddArc(New Rectangle(0, 0, arcSize, arcSize), 90, 180)
        path.AddArc(New Rectangle(Width - arcSize - 2, 0, arcSize, arcSize), 270, 180)
        path.CloseFigure()
        Return path
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim toggleSize = Height - 5
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.Clear(If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control))
        Using path = GetFigurePath(),
              back As New SolidBrush(If(Checked, _onBackColor, _offBackColor)),
              knob As New SolidBrush(If(Checked, _onToggleColor, _offToggleColor))
            g.FillPath(back, path)
            Dim x = If(Checked, Width - Height + 1, 2)
            g.FillEllipse(knob, New Rectangle(x, 2, toggleSize, toggleSize))
        End Using
    End Sub
End Class

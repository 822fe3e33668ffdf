''' <summary>
''' Label painting a two-colour linear gradient over its client area, each colour with its own
''' alpha.
''' </summary>
Public Class wLabel
    ' --Variables
    ' Gives the first color we chose a name we can use
    Private m_color1 As Color = Color.Yellow
    ' Gives the second color we chose a name we can use
    Private m_color2 As Color = Color.Red
    ' Transparency of color
    Private m_color1Transparent As Integer = 64
    ''' <summary>
    ''' Both alpha values go to Color.FromArgb, which takes 0 to 255 only; 64 is about a quarter
    ''' opaque. Values outside that range make OnPaint throw.
    ''' </summary>
    Private m_color2Transparent As Integer = 64

    Private _selected As Boolean = False

    ' --Properties
    ' This property control set the first color and draw the control
    Public Property cuteColor1() As Color
        Get
            Return m_color1
        End Get
        Set(ByVal value As Color)
            m_color1 = value
            ' Invalidate queues a repaint, so the new value shows without an explicit refresh.
            Me.Invalidate() ' Refresh the control
        End Set
    End Property

    ' This property control set the second color and draw the control
    Public Property cuteColor2() As Color
        Get
            Return m_color2
        End Get
        Set(ByVal value As Color)
            m_color2 = value
            Me.Invalidate() ' Refresh the control
        End Set
    End Property

    ' Transparency of color1
    Public Property cuteTransparent1() As Integer
        Get
            Return m_color1Transparent
        End Get
        Set(ByVal value As Integer)
            m_color1Transparent = value
            Me.Invalidate() ' Refresh the control
        End Set
    End Property


    ' Transparency of color2
    Public Property cuteTransparent2() As Integer
        Get
            Return m_color2Transparent
        End Get
        Set(ByVal value As Integer)
            m_color2Transparent = value
            Me.Invalidate() ' Refresh the control
        End Set
    End Property

    ' --Overrides
    ' Event override to draw the control.
    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        MyBase.OnPaint(pe)

        ' Define color1 including transparency we choose
        Dim _trans1 As Color = Color.FromArgb(m_color1Transparent, m_color1)
        ' Define color2 including transparency we choose
        Dim _trans2 As Color = Color.FromArgb(m_color2Transparent, m_color2)

        ' Create a linear gradient
        Dim _b As Brush = New Drawing2D.LinearGradientBrush(Me.ClientRectangle, _trans1, _trans2, 10.0F)

        ' Set gradient background
        pe.Graphics.FillRectangle(_b, Me.ClientRectangle)

        ' Dispose
        _b.Dispose()
    End Sub

    ''' <summary>
    ''' Setting Selected overwrites ForeColor, red when true and black when false, replacing any
    ''' colour set earlier.
    ''' </summary>
    Property Selected As Boolean
        Set(value As Boolean)
            _selected = value
            If _selected Then
                Me.ForeColor = Color.FromKnownColor(KnownColor.Red)
            Else
                Me.ForeColor = Color.FromKnownColor(KnownColor.Black)
            End If
        End Set
        Get
            Return _selected
        End Get
    End Property

End Class

''' <summary>
''' Title bar whose properties keep a backing field and copy each new value onto its label or close
''' button.
''' </summary>
Public Class TitleBar

    Private _titleText As String = "Title Text"
    Public Property TitleText As String
        Get
            Return _titleText
        End Get
        Set(value As String)
            _titleText = value
            LblTitle.Text = value
        End Set
    End Property

    ''' <summary>
    ''' This default reaches BtnClose only after the CloseBtnColor setter is called.
    ''' </summary>
    Private _closeBtnColor As Color = Color.MediumSlateBlue
    Public Property CloseBtnColor As Color
        Get
            Return _closeBtnColor
        End Get
        Set(value As Color)
            _closeBtnColor = value
            BtnClose.BackColor = value
        End Set
    End Property


End Class

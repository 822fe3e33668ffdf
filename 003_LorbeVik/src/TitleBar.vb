''' <summary>
''' Keeps a title text and a close-button colour. Each setter stores its value and copies it at once
''' onto LblTitle or BtnCLose.
''' </summary>
Public Class TitleBar
    Dim _titleText As String = "Title Text"
    Dim _closeBtnColor As Color = Color.MediumSlateBlue


    Public Property TitleText() As String
        Get
            Return _titleText
        End Get
        Set(ByVal value As String)
            _titleText = value
            LblTitle.Text = value
        End Set
    End Property


    Public Property CloseBtnColor() As Color
        Get
            Return _closeBtnColor
        End Get
        Set(ByVal value As Color)
            _closeBtnColor = value
            BtnCLose.BackColor = value
        End Set
    End Property

End Class

' Stand-in for MaterialSkin (the MaterialSkin.2 API the designers use): the MouseState and fontType enumerations.
Namespace Global.MaterialSkin

    Public Enum MouseState
        HOVER
        DOWN
        OUT
    End Enum

    Public Class MaterialSkinManager
        Public Enum fontType
            H1
            H2
            H3
            H4
            H5
            H6
            Subtitle1
            Subtitle2
            Body1
            Body2
            Button
            Caption
            Overline
        End Enum

        ''' <summary>Material Design's type scale: size in pixels and whether the face is medium (bold here) or light/regular.</summary>
        Friend Shared Function FontFor(type As fontType, family As String) As Drawing.Font
            Dim size As Single, bold As Boolean
            Select Case type
                Case fontType.H1 : size = 96
                Case fontType.H2 : size = 60
                Case fontType.H3 : size = 48
                Case fontType.H4 : size = 34
                Case fontType.H5 : size = 24
                Case fontType.H6 : size = 20 : bold = True
                Case fontType.Subtitle1, fontType.Body1 : size = 16
                Case fontType.Subtitle2, fontType.Button : size = 14 : bold = True
                Case fontType.Body2 : size = 14
                Case fontType.Caption : size = 12
                Case Else : size = 10
            End Select
            Return New Drawing.Font(family, size, If(bold, Drawing.FontStyle.Bold, Drawing.FontStyle.Regular), Drawing.GraphicsUnit.Pixel)
        End Function
    End Class

End Namespace

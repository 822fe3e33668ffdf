' Stand-in for MaterialSkin.Controls (MaterialSkin.2): MaterialLabel, MaterialTextBox, MaterialComboBox and MaterialCard
' as plain WinForms controls with the members the designers set.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.MaterialSkin.Controls

    Public Class MaterialLabel
        Inherits Label

        Private _fontType As MaterialSkinManager.fontType = MaterialSkinManager.fontType.Body1

        Public Property Depth As Integer
        Public Property MouseState As MouseState

        ''' <summary>Sets the label's font to that step of the type scale, in the label's font family.</summary>
        Public Property FontType As MaterialSkinManager.fontType
            Get
                Return _fontType
            End Get
            Set(value As MaterialSkinManager.fontType)
                _fontType = value
                Font = MaterialSkinManager.FontFor(value, Font.FontFamily.Name)
            End Set
        End Property
    End Class

    Public Class MaterialTextBox
        Inherits RichTextBox

        Private _tall As Boolean = True

        Public Property Depth As Integer
        Public Property MouseState As MouseState
        ''' <summary>The field's caption (a placeholder in MaterialSkin); forms read it for their labels.</summary>
        Public Property Hint As String = ""

        ''' <summary>Tall boxes are 48 pixels high, the others 36.</summary>
        Public Property UseTallSize As Boolean
            Get
                Return _tall
            End Get
            Set(value As Boolean)
                _tall = value
                Height = If(value, 48, 36)
            End Set
        End Property
    End Class

    Public Class MaterialComboBox
        Inherits ComboBox

        Public Property Depth As Integer
        Public Property MouseState As MouseState
        ''' <summary>Widens the drop-down to its longest item when it opens.</summary>
        Public Property AutoResize As Boolean

        Protected Overrides Sub OnDropDown(e As EventArgs)
            If AutoResize AndAlso Items.Count > 0 Then
                Dim widest = Items.Cast(Of Object)().Max(Function(i) TextRenderer.MeasureText(GetItemText(i), Font).Width)
                DropDownWidth = Math.Max(Width, widest + SystemInformation.VerticalScrollBarWidth + 8)
            End If
            MyBase.OnDropDown(e)
        End Sub

        ' The designers set an owner-drawn mode: the items are drawn here
        Protected Overrides Sub OnMeasureItem(e As MeasureItemEventArgs)
            e.ItemHeight = ItemHeight
            MyBase.OnMeasureItem(e)
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim selected = (e.State And DrawItemState.Selected) = DrawItemState.Selected
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, e.Bounds, If(selected, SystemColors.HighlightText, ForeColor),
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class MaterialCard
        Inherits Panel

        Public Property Depth As Integer
        Public Property MouseState As MouseState

        Public Sub New()
            Padding = New Padding(14)
        End Sub
    End Class

End Namespace

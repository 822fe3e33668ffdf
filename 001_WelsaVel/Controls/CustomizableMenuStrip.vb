Imports System.ComponentModel

''' <summary>The program's appearance component: the maker's AppearanceControl under the program's name.</summary>
Public Class AppearanceControl : Inherits Global.WavesControlsLib.AppearanceControl
End Class

''' <summary>
''' A menu strip painted by an AppearanceControl: setting Appearance makes the strip draw with that
''' component's Renderer, so the colours in its CustomAppearance apply; Nothing returns the strip to
''' the shared renderer.
''' </summary>
Public Class CustomizableMenuStrip : Inherits MenuStrip

    Private _appearance As AppearanceControl

    Public Property Appearance As AppearanceControl
        Get
            Return _appearance
        End Get
        Set(value As AppearanceControl)
            _appearance = value
            If value Is Nothing Then
                RenderMode = ToolStripRenderMode.ManagerRenderMode
            Else
                Renderer = value.Renderer
            End If
            Invalidate()
        End Set
    End Property
End Class

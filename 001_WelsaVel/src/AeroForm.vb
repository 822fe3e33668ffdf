' Turns a Windows Forms form into a DWM glass surface by extending the frame over the client area,
' and paints registered labels as glowing theme text so they stay readable on glass. Two hidden
' NativeWindow listeners watch window messages; the outer one drives events that report when
' composition turns on or off and when the colorization color changes. On Load the form saves its
' background image, applies glass and registers its direct Label children. On each Paint it hides
' those labels and redraws their text through DrawTextGlow. Composition state is read through
' dwmapi, while glass color and opacity are read from and written to the current user's DWM
' registry key.
Imports System.ComponentModel
Imports Microsoft.Win32
Public Class AeroForm
#Region "Aero Event"

#Region "Delegates"
    ''' <summary>
    ''' Signature shared by the enable and disable events; WindowListener_MessageArrived passes a
    ''' new empty EventArgs each time it raises one.
    ''' </summary>
    Delegate Sub AeroEffectEnabledEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Delegate Sub AeroEffectDisabledEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' NewColor comes from the ColorizationColor registry value, and GlassEnabled is True when
    ''' ColorizationOpaqueBlend reads 0, as computed in WindowListener_ColorChanged.
    ''' </summary>
    Delegate Sub AeroColorOrGlassChangedEventHandler(ByVal Sender As Object, ByVal NewColor As Color, ByVal GlassEnabled As Boolean)
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised only when composition goes from off to on, as detected in
    ''' WindowListener_MessageArrived; the form handles it itself to reapply glass.
    ''' </summary>
    <Category("Aero"), Description("Occurs when Areo Turn on.")> _
   Public Event AeroEffectEnabled As AeroEffectEnabledEventHandler
    ''' <summary>
    ''' Raised only when composition goes from on to off; the form's own handler puts back the
    ''' background image saved at Load.
    ''' </summary>
    <Category("Aero"), Description("Occurs when Areo Turn off.")> _
Public Event AeroEffectDisabled As AeroEffectDisabledEventHandler
    ''' <summary>
    ''' Raised on every colorization change message, whether or not the color actually differs from
    ''' the last one.
    ''' </summary>
    <Category("Aero"), Description("Occurs when Aero Color changed.")> _
Public Event AeroColorOrGlassChanged As AeroColorOrGlassChangedEventHandler
#End Region

#End Region

#Region "APIs"
    ''' <summary>
    ''' Holds the P/Invoke declarations and native structures used by the form; apart from the
    ''' nested HookWindow's window handle, nothing here keeps state.
    ''' </summary>
    Public Class AeroAPIs
#Region "Structures"

        ''' <summary>
        ''' Layout passed to DwmEnableBlurBehindWindow; the DWM_BB_* constants below are bits to OR
        ''' into dwFlags to mark which of the other fields DWM should read.
        ''' </summary>
        Public Structure Dwm_BlurBehind
            Public dwFlags As ULong
            ''' <summary>
            ''' MarshalAs Bool sends the field as a 4-byte Win32 BOOL rather than a 1-byte value.
            ''' </summary>
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> Public fEnable As Boolean
            Public hRegionBlur As IntPtr
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> Public fTransitionOnMaximized As Boolean

            Public Const DWM_BB_ENABLE As UInt32 = &H1
            Public Const DWM_BB_BLURREGION As UInt32 = &H2
            Public Const DWM_BB_TRANSITIONONMAXIMIZED As UInt32 = &H4
        End Structure

        ''' <summary>
        ''' Properties for DwmUpdateThumbnailProperties; each DWM_TNP_* bit set in dwFlags marks one
        ''' of the fields as valid.
        ''' </summary>
        Public Structure Dwm_ThumbnailProperties
            Public dwFlags As ULong
            Public rcDestination As RECT
            Public rcSource As RECT
            Public opacity As Byte
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> Public fVisible As Boolean
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> Public fSourceClientAreaOnly As Boolean

            Public Const DWM_TNP_RECTDESTINATION As UInt32 = &H1
            Public Const DWM_TNP_RECTSOURCE As UInt32 = &H2
            Public Const DWM_TNP_OPACITY As UInt32 = &H4
            Public Const DWM_TNP_VISIBLE As UInt32 = &H8
            Public Const DWM_TNP_SOURCECLIENTAREAONLY As UInt32 = &H10
        End Structure

        ''' <summary>
        ''' Field order Left, Right, Top, Bottom is the order DwmExtendFrameIntoClientArea reads;
        ''' ResetAeroGlass puts -1 in every field to make the whole client area glass.
        ''' </summary>
        Public Structure MARGINS
            Dim Left As Integer
            Dim Right As Integer
            Dim Top As Integer
            Dim Bottom As Integer
        End Structure

        ''' <summary>
        ''' Same layout as Win32 RECT: Right and Bottom are edges, not width and height, so
        ''' DrawTextGlow passes bounds.Right + 15 rather than a size.
        ''' </summary>
        Public Structure RECT
            Public Left As Integer
            Public Top As Integer
            Public Right As Integer
            Public Bottom As Integer
            Public Sub New(ByVal iLeft As Integer, ByVal iTop As Integer, ByVal iRight As Integer, ByVal iBottom As Integer)
                Left = iLeft
                Top = iTop
                Right = iRight
                Bottom = iBottom
            End Sub
        End Structure

        ''' <summary>
        ''' Header for CreateDIBSection; DrawTextGlow fills only size, width, height, planes and bit
        ''' count and leaves compression and the rest at zero, which selects an uncompressed bitmap.
        ''' </summary>
        Public Structure BITMAPINFOHEADER
            Dim biSize As Integer
            Dim biWidth As Integer
            Dim biHeight As Integer

            Dim biPlanes As Short
            Dim biBitCount As Short
            Dim biCompression As Integer
            Dim biSizeImage As Integer
            Dim biXPelsPerMeter As Integer
            Dim biYPelsPerMeter As Integer
            Dim biClrUsed As Integer
            Dim biClrImportant As Integer
        End Structure

        ''' <summary>
        ''' Carries a single color entry; a 32-bit bitmap does not use a color table.
        ''' </summary>
        Public Structure BITMAPINFO
            Dim bmiHeader As BITMAPINFOHEADER
            Dim bmiColors As RGBQUAD
        End Structure

        ''' <summary>
        ''' Options for DrawThemeTextEx; dwSize must hold the structure size and dwFlags selects
        ''' which other fields are honored, so DrawTextGlow sets only crText and iGlowSize alongside
        ''' them.
        ''' </summary>
        Public Structure S_DTTOPTS
            Dim dwSize As Integer
            Dim dwFlags As Integer
            Dim crText As Integer
            Dim crBorder As Integer
            Dim crShadow As Integer
            Dim iTextShadowType As Integer
            Dim ptShadowOffset As Point
            Dim iBorderSize As Integer
            Dim iFontPropId As Integer
            Dim iColorPropId As Integer
            Dim iStateId As Integer
            Dim fApplyOverlay As Boolean
            Dim iGlowSize As Integer
            Dim pfnDrawTextCallback As Integer
            Dim lParam As IntPtr
        End Structure

        Public Structure RGBQUAD
            Dim rgbBlue As Byte
            Dim rgbGreen As Byte
            Dim rgbRed As Byte
            Dim rgbReserved As Byte
        End Structure

#End Region

#Region "Constants"

        ''' <summary>
        ''' Bits for S_DTTOPTS.dwFlags: composited drawing keeps alpha for glass, the glow size bit
        ''' enables iGlowSize and the text color bit enables crText.
        ''' </summary>
        Public Const DTT_COMPOSITED As Integer = (8192)
        Public Const DTT_GLOWSIZE As Integer = (2048)
        Public Const DTT_TEXTCOLOR As Integer = (1)

        ''' <summary>
        ''' Watched by AeroAPIs.HookWindow; the outer HookWindow declares its own constant of the
        ''' same name with a different value.
        ''' </summary>
        Public Const WM_SYSCOLORCHANGE As Integer = 21

        ''' <summary>
        ''' Raster operation for BitBlt that copies source pixels unchanged onto the destination.
        ''' </summary>
        Public Const SRCCOPY = &HCC0020
#End Region

#Region "Declare"

        ''' <summary>
        ''' Enables or disables desktop composition.
        ''' </summary>
        ''' <param name="bEnable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmEnableComposition(ByVal bEnable As Boolean) As Object
        End Function

        ''' <summary>
        ''' Enables or disables the blur effect on the client area of a DWM window. This function supersedes the effect of a call to the DwmEnableBlurBehindWindow function
        ''' </summary>
        ''' <param name="hWnd"></param>
        ''' <param name="pBlurBehind"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmEnableBlurBehindWindow(ByVal hWnd As IntPtr, ByVal pBlurBehind As Dwm_BlurBehind) As Integer
        End Function

        ''' <summary>
        ''' Retrieves the current color used for Desktop Window Manager (DWM) glass composition.
        ''' </summary>
        ''' <param name="pcrColorization">Receives the current color (sometimes referred to as "Color Intensity"), which is a 32-bit ARGB color with the format 0xAARRGGBB. Color values in DWM are alpha-blended, which lets the AA byte dictate transparency.</param>
        ''' <param name="pfOpaqueBlend">Receives a Boolean that indicates whether an opaque or translucent bar was in blended to produce the color. If true, the bar's opaqueness was factored into the final color; if false, it was not.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmGetColorizationColor(ByVal pcrColorization As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> ByVal pfOpaqueBlend As Boolean) As Object
        End Function

        ''' <summary>
        ''' Registers a thumbnail image of the window with DWM specified by hwndSource that DWM displays inside the window specified by hwndDestination.
        ''' </summary>
        ''' <param name="dest">The handle to the destination window, which is where the thumbnail is drawn</param>
        ''' <param name="source">The handle to the source window, whose thumbnail is drawn</param>
        ''' <returns>A thumbnail handle to the registration.</returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmRegisterThumbnail(ByVal dest As IntPtr, ByVal source As IntPtr) As IntPtr
            'HRESULT DwmRegisterThumbnail(  HWND hwndDestination,  HWND hwndSource,  PHTHUMBNAIL phThumbnailId);
        End Function

        ''' <summary>
        ''' Removes a thumbnail registration. The thumbnail is automatically unregistered when either the source or destination window is destroyed.
        ''' </summary>
        ''' <param name="hThumbnail">The thumbnail handle to the registration to be removed</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmUnregisterThumbnail(ByVal hThumbnail As IntPtr) As Object
            'HRESULT DwmUnregisterThumbnail(  HTHUMBNAIL hThumbnailId);
        End Function

        ''' <summary>
        ''' Updates the properties for a thumbnail.
        ''' </summary>
        ''' <param name="hThumbnail">A handle to the thumbnail to update.</param>
        ''' <param name="props">A pointer to a DWM_THUMBNAIL_PROPERTIES structure that contains the new property values</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmUpdateThumbnailProperties(ByVal hThumbnail As IntPtr, ByVal props As Dwm_ThumbnailProperties) As Object
        End Function

        ''' <summary>
        ''' Queries the source size of the original window for a given registered thumbnail.
        ''' </summary>
        ''' <param name="hThumbnail">The handle to the thumbnail.</param>
        ''' <param name="size">A pointer to a SIZE that receives the size of the source window.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmQueryThumbnailSourceSize(ByVal hThumbnail As IntPtr, ByVal size As Drawing.Size) As Object
            'HRESULT DwmQueryThumbnailSourceSize(  HTHUMBNAIL hThumbnail,  PSIZE pSize);
        End Function

        ''' <summary>
        ''' These gdi32 declarations let DrawTextGlow build an off-screen bitmap, draw into it and
        ''' copy it to the target.
        ''' </summary>
        <Runtime.InteropServices.DllImport("gdi32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
        Public Shared Function CreateDIBSection(ByVal hdc As IntPtr, ByRef pbmi As BITMAPINFO, ByVal iUsage As UInt32, ByVal ppvBits As Integer, ByVal hSection As IntPtr, ByVal dwOffset As UInt32) As IntPtr
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
        Public Shared Function CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
        Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
        Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
        Public Shared Function DeleteDC(ByVal hdc As IntPtr) As Boolean
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", SetLastError:=True, ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
        Public Shared Function BitBlt(ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
        End Function

        ' Extends the window frame into the client area.
        ' Parameters:
        '   hWnd [in] - The handle to the window in which the frame will be
        '       extended into the client area.
        '   pMarInset [in] - A pointer to a MARGINS structure that describes the margins
        '       to use when extending the frame into the client area.
        ' Return values:
        '   If the function succeeds, the return value is S_OK. Otherwise, it is an HRESULT
        '   error code.
        <Runtime.InteropServices.DllImportAttribute("dwmapi.dll", SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, _
            ExactSpelling:=True)> _
        Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, _
                                                          ByRef margins As MARGINS) As Integer
        End Function

        ' Obtains a value that indicates whether Desktop Window Manager (DWM) composition
        ' is enabled. Applications can listen for composition state changes by handling the
        ' WM_DWMCOMPOSITIONCHANGED notification.
        ' Parameters:
        '   pfEnabled [in,out] - A pointer to a value that, when this
        '       function returns successfully, receives TRUE if DWM composition is enabled; otherwise, FALSE.
        ' Return values:
        '   If this function succeeds, it returns S_OK. Otherwise, it returns an HRESULT
        '   error code.
        <Runtime.InteropServices.DllImportAttribute("dwmapi.dll", SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, _
            ExactSpelling:=True)> _
        Public Shared Sub DwmIsCompositionEnabled(ByRef IsIt As Boolean)
        End Sub

        ''' <summary>
        ''' Draws themed text into hdc; DrawTextGlow passes -1 as iCharCount so the whole string is
        ''' drawn.
        ''' </summary>
        <Runtime.InteropServices.DllImportAttribute("UxTheme.dll", SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Unicode, _
           ExactSpelling:=True)> _
        Public Shared Function DrawThemeTextEx(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer, ByVal text As String, ByVal iCharCount As Integer, ByVal dwFlags As Integer, ByRef pRect As RECT, ByRef pOptions As S_DTTOPTS) As Integer
        End Function

#End Region

        ''' <summary>
        ''' Hidden window that raises MessageArrived when it receives WM_SYSCOLORCHANGE; the form
        ''' listens through the outer HookWindow, not this one.
        ''' </summary>
        Public Class HookWindow
            Inherits NativeWindow

            Delegate Sub MessageArrivedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
            Public Event MessageArrived As MessageArrivedEventHandler

            ''' <summary>
            ''' Creating the handle in the constructor is what lets the window receive messages; a
            ''' default CreateParams gives a plain invisible top-level window.
            ''' </summary>
            Public Sub New()
                Dim cp As New CreateParams()
                MyBase.CreateHandle(cp)
            End Sub

            ''' <summary>
            ''' Base WndProc is called for every message, watched or not, so default processing
            ''' still happens.
            ''' </summary>
            Protected Overrides Sub WndProc(ByRef m As Message)
                If m.Msg = WM_SYSCOLORCHANGE Then
                    RaiseEvent MessageArrived(Me, New EventArgs())
                End If

                MyBase.WndProc(m)
            End Sub
        End Class

    End Class
#End Region

#Region "Variables"
    ''' <summary>
    ''' Background image captured at Load before ResetAeroGlass clears it, so the AeroEffectDisabled
    ''' handler can put it back.
    ''' </summary>
    Private RealBackGroundImage As Image
    ''' <summary>
    ''' When False, the form ignores composition changes and neither reapplies glass nor restores
    ''' the background.
    ''' </summary>
    Private _AutoAeroChange As Boolean = True

    ''' <summary>
    ''' Last composition state seen by WindowListener_MessageArrived; it starts False, so the first
    ''' message that finds composition on raises AeroEffectEnabled.
    ''' </summary>
    Private IsGlassEnabled As Boolean
    ''' <summary>
    ''' Glow radius handed to DrawThemeTextEx through S_DTTOPTS.iGlowSize.
    ''' </summary>
    Private _GlowValue As Integer = 9
    ''' <summary>
    ''' Controls whether Load registers every direct Label child through ShowLabel.
    ''' </summary>
    Private _AutoShowLabels As Boolean = True

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Misc Property"
    <Category("Aero"), Description("Is Automatical change AeroBackgound to True when Aero is Enable?"), DefaultValue(True)> _
   Public Property AutoAeroChange() As Boolean
        Get
            Return _AutoAeroChange
        End Get
        Set(ByVal value As Boolean)
            _AutoAeroChange = value
        End Set
    End Property

    ''' <summary>
    ''' The DesignMode guard keeps the designer from swapping images while the form is being edited.
    ''' </summary>
    Private Sub FrmHyperGrahic_AeroEffectDisabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AeroEffectDisabled
        If DesignMode = False AndAlso AutoAeroChange Then
            BackgroundImage = RealBackGroundImage
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the glass margins, which also clears BackgroundImage; the image stays in
    ''' RealBackGroundImage for a later disable.
    ''' </summary>
    Private Sub FrmHyperGrahic_AeroEffectEnabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AeroEffectEnabled
        If DesignMode = False AndAlso AutoAeroChange Then
            ResetAeroGlass()
        End If
    End Sub

#Region "GlassLabel"

    <Category("Aero"), Description("Is Aero Glass Enabled?"), DefaultValue(True)> _
 Public Property AeroEnabled As Boolean
        Get
            ' dwmapi.dll exists only from Windows major version 6 on, so older systems report
            ' False without making the call.
            If Environment.OSVersion.Version.Major >= 6 Then
                Dim Value As Boolean
                AeroAPIs.DwmIsCompositionEnabled(Value)
                Return Value
            Else : Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Failures from DwmEnableComposition are swallowed, so a rejected request leaves the
            ' getter reporting the old state with no error.
            If DesignMode = False Then
                Try : AeroAPIs.DwmEnableComposition(value) : Catch ex As Exception : End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read on every DrawTextGlow call, so a new value takes effect on the next Paint.
    ''' </summary>
    <Category("Aero"), Description("Sets Labels Glow Value."), DefaultValue(9)> _
   Public Property GlowValue As Integer
        Get
            Return _GlowValue
        End Get
        Set(ByVal value As Integer)
            _GlowValue = value
        End Set
    End Property

    <Category("Aero"), Description("Is Automatical call ShowLabel for Labels?" & vbCrLf & "It can be slow in big forms."), DefaultValue(True)> _
   Public Property AutoShowLabels As Boolean
        Get
            Return _AutoShowLabels
        End Get
        Set(ByVal value As Boolean)
            _AutoShowLabels = value
        End Set
    End Property

    ''' <summary>
    ''' Shared and independent of any form instance; it reads the ColorizationColor DWORD and uses
    ''' it as a packed ARGB value. Example: a stored value that reads back as -1 becomes the string
    ''' "-1", parses to -1 and gives opaque white through FromArgb.
    ''' </summary>
    <Category("Aero"), Description("Current Aero Color.")> _
   Public Shared ReadOnly Property CurrentAeroColor As Color
        Get
            Return System.Drawing.Color.FromArgb(Convert.ToInt32(CStr(CLng(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000").ToString())), 10))
        End Get
    End Property
#End Region

#Region "GlassPanel"

    ''' <summary>
    ''' Reports glass as on when ColorizationOpaqueBlend reads 0, comparing the returned Object with
    ''' 0 by late binding. The setter writes 0 for True and 1 for False, the same mapping the getter
    ''' reads back.
    ''' </summary>
    <Category("Aero"), Description("Aero Glass Enabled."), DefaultValue(True)> _
   Public Property AeroGlassEnabled As Boolean
        Get
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", "00000001") = 0 Then _
           Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim v As String
            If value = True Then v = "00000000" Else v = "00000001"
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", v, RegistryValueKind.DWord)
        End Set
    End Property

    ''' <summary>
    ''' The listener the form actually uses: it raises MessageArrived for either of its first two
    ''' constants and ColorChanged for WM_DWMCOLORIZATIONCOLORCHANGED, and passes every message on
    ''' to the base handler.
    ''' </summary>
    Public Class HookWindow
        Inherits NativeWindow

        ''' <summary>
        ''' These values apply only inside this class and are separate from
        ''' AeroAPIs.WM_SYSCOLORCHANGE.
        ''' </summary>
        Private Const WM_SYSCOLORCHANGE As Integer = 798
        Private Const WM_DWMNCRENDERINGCHANGED As Integer = 799
        Private Const WM_DWMCOLORIZATIONCOLORCHANGED As Integer = 800

        Delegate Sub MessageArrivedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Event MessageArrived As MessageArrivedEventHandler

        Delegate Sub ColorChangedEventHandler()
        Public Event ColorChanged As ColorChangedEventHandler

        ''' <summary>
        ''' The handle is created here, when the field initializer runs during form construction,
        ''' and stays alive until the form's Disposed handler destroys it.
        ''' </summary>
        Public Sub New()
            Dim cp As New CreateParams()
            MyBase.CreateHandle(cp)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_SYSCOLORCHANGE Or m.Msg = WM_DWMNCRENDERINGCHANGED Then
                RaiseEvent MessageArrived(Me, New EventArgs())
            End If

            If m.Msg = WM_DWMCOLORIZATIONCOLORCHANGED Then
                RaiseEvent ColorChanged()
            End If

            MyBase.WndProc(m)
        End Sub
    End Class

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to this instance; creating it in the
    ''' initializer means the listener exists before InitializeComponent runs.
    ''' </summary>
    Private WithEvents WindowListener As New HookWindow()

    ''' <summary>
    ''' Destroys the hidden window's handle so it stops receiving messages once the form is gone.
    ''' </summary>
    Private Sub AeroForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        WindowListener.DestroyHandle()
    End Sub

    ''' <summary>
    ''' Reads color and glass state fresh from the registry on each notification and forwards both
    ''' in one event, parsing the color the same way as CurrentAeroColor.
    ''' </summary>
    Private Sub WindowListener_ColorChanged() Handles WindowListener.ColorChanged
        Dim CC As Color = Color.FromArgb(Convert.ToInt32(CStr(CLng(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000").ToString())), 10))
        Dim AeroGlass As Boolean

        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", "00000001") = 0 Then _
            AeroGlass = True Else AeroGlass = False

        RaiseEvent AeroColorOrGlassChanged(Me, CC, AeroGlass)
    End Sub

    ''' <summary>
    ''' Detects edges by comparing the current composition state with IsGlassEnabled and raises an
    ''' event only when they differ. Example: stored False and now True raises AeroEffectEnabled; a
    ''' second message while still True raises nothing.
    ''' </summary>
    Private Sub WindowListener_MessageArrived(ByVal sender As Object, ByVal e As EventArgs) Handles WindowListener.MessageArrived
        Dim Result As Boolean = AeroEnabled
        If Result = True AndAlso IsGlassEnabled = False Then
            RaiseEvent AeroEffectEnabled(Me, New EventArgs)
        ElseIf Result = False AndAlso IsGlassEnabled = True Then
            RaiseEvent AeroEffectDisabled(Me, New EventArgs)
        End If
        ' Updated after the comparison; updating it first would make Result always equal the
        ' stored state, so neither event would fire.
        IsGlassEnabled = Result
    End Sub
#End Region

#End Region

#Region "GlassPanel"
    ''' <summary>
    ''' Does nothing when composition is off. Otherwise it clears the background image so it does
    ''' not cover the glass, extends the frame over the entire client area, and sets a black back
    ''' color, which DWM shows as glass in the extended region.
    ''' </summary>
    Public Sub ResetAeroGlass()
        If AeroEnabled = True Then
            BackgroundImage = Nothing
            Dim Margin As New AeroAPIs.MARGINS
            With Margin
                .Left = -1
                .Right = -1
                .Top = -1
                .Bottom = -1
            End With
            AeroAPIs.DwmExtendFrameIntoClientArea(Handle, Margin)
            BackColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Extends glass from each form edge up to the control's edges plus InValue pixels. Example:
    ''' form client on screen at 100,100 to 500,400, control at 150,130 to 450,370 and InValue 3
    ''' give Left 53, Right 53, Top 33, Bottom 33. Using screen coordinates for both rectangles
    ''' keeps the differences right even for a nested control.
    ''' </summary>
    Public Sub ExceptFromAero(ByVal Control As Control, Optional ByVal InValue As Integer = 3)
        If AeroEnabled = True Then
            BackgroundImage = Nothing
            Dim Margin As New AeroAPIs.MARGINS
            Dim FormRect As Drawing.Rectangle = Me.RectangleToScreen(Me.ClientRectangle), ControlRect = Control.RectangleToScreen(Control.ClientRectangle)
            With Margin
                .Left = ControlRect.Left - FormRect.Left + InValue
                .Right = FormRect.Right - ControlRect.Right + InValue
                .Top = ControlRect.Top - FormRect.Top + InValue
                .Bottom = FormRect.Bottom - ControlRect.Bottom + InValue
            End With
            AeroAPIs.DwmExtendFrameIntoClientArea(Handle, Margin)
            BackColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Renders glowing text the way glass captions are drawn. Text goes into an off-screen 32-bit
    ''' bitmap padded 15 pixels on each side for the glow, and the bitmap is copied onto the target
    ''' starting 15 pixels up and left of bounds. Example: bounds at 10,20 sized 100 by 30 give a
    ''' 130 by 60 bitmap copied to -5,5.
    ''' </summary>
    Public Sub DrawTextGlow(ByVal Graphics As Graphics, ByVal [text] As String, ByVal fnt As Font, ByVal bounds As Rectangle, ByVal Clr As Color, ByVal flags As Windows.Forms.TextFormatFlags)
        Dim hOldBmp As IntPtr = IntPtr.Zero
        Dim hPrevFont As IntPtr = IntPtr.Zero
        Dim hdc As IntPtr = Graphics.GetHdc()
        Dim hDC2 As IntPtr = AeroAPIs.CreateCompatibleDC(hdc)
        Dim bi As New AeroAPIs.BITMAPINFO()
        ' The draw rectangle covers the whole padded bitmap, so centered flags also center the
        ' text within bounds.
        Dim rect As New AeroAPIs.RECT(0, 0, bounds.Right - bounds.Left + 30, bounds.Bottom - bounds.Top + 30)
        Dim newRect As New AeroAPIs.RECT(bounds.Left - 15, bounds.Top - 15, bounds.Right + 15, bounds.Bottom + 15)
        ' ToHfont creates a new GDI font, which this method deletes after drawing.
        Dim hFont As IntPtr = fnt.ToHfont()
        Try
            ' The active caption theme element supplies the theme handle that DrawThemeTextEx
            ' needs.
            Dim renderer As New Windows.Forms.VisualStyles.VisualStyleRenderer(System.Windows.Forms.VisualStyles.VisualStyleElement.Window.Caption.Active)
            bi.bmiHeader.biSize = System.Runtime.InteropServices.Marshal.SizeOf(bi.bmiHeader)
            bi.bmiHeader.biWidth = bounds.Width + 30
            ' A negative height makes a top-down bitmap, so row 0 is the top and matches the
            ' origin of rect.
            bi.bmiHeader.biHeight = -bounds.Height - 30
            bi.bmiHeader.biPlanes = 1
            bi.bmiHeader.biBitCount = 32

            Dim hBitmap As IntPtr = AeroAPIs.CreateDIBSection(hdc, bi, 0, 0, IntPtr.Zero, 0)
            hOldBmp = AeroAPIs.SelectObject(hDC2, hBitmap)
            hPrevFont = AeroAPIs.SelectObject(hDC2, hFont)

            Dim dttOpts As New AeroAPIs.S_DTTOPTS
            dttOpts.dwSize = System.Runtime.InteropServices.Marshal.SizeOf(dttOpts)
            ' Composited drawing keeps per-pixel alpha so glass shows through, and the other two
            ' flags make crText and iGlowSize take effect.
            dttOpts.dwFlags = AeroAPIs.DTT_COMPOSITED Or AeroAPIs.DTT_GLOWSIZE Or AeroAPIs.DTT_TEXTCOLOR
            ' ToWin32 gives the COLORREF layout that theme text drawing expects.
            dttOpts.crText = System.Drawing.ColorTranslator.ToWin32(Clr)
            dttOpts.iGlowSize = GlowValue
            AeroAPIs.DrawThemeTextEx(renderer.Handle, hDC2, 0, 0, [text], -1, flags, rect, dttOpts)
            ' SRCCOPY copies the full padded bitmap, glow included, over whatever the target holds
            ' in that area.
            AeroAPIs.BitBlt(hdc, newRect.Left, newRect.Top, newRect.Right - newRect.Left, newRect.Bottom - newRect.Top, hDC2, 0, 0, AeroAPIs.SRCCOPY)

            ' The old font and bitmap are selected back before the DC and objects are deleted,
            ' because GDI objects still selected into a DC should not be deleted.
            AeroAPIs.SelectObject(hDC2, hPrevFont)
            AeroAPIs.SelectObject(hDC2, hOldBmp)
            AeroAPIs.DeleteDC(hDC2)
            AeroAPIs.DeleteObject(hFont)
            AeroAPIs.DeleteObject(hBitmap)

            ' The HDC must be released before the Graphics object is used again.
            Graphics.ReleaseHdc(hdc)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Labels redrawn by Parent_Paint; the array starts empty and only grows.
    ''' </summary>
    Private Labels() As Label = New Label() {}
    ''' <summary>
    ''' Appends without checking for duplicates, so a label added twice is drawn twice on each
    ''' paint; every call copies the array to grow it by one.
    ''' </summary>
    Public Sub ShowLabel(ByVal Label As Label)
        ReDim Preserve Labels(Labels.Length)
        Labels(Labels.Length - 1) = Label
    End Sub

    ''' <summary>
    ''' The default centers a single line and turns off prefix handling, so an ampersand is drawn
    ''' literally.
    ''' </summary>
    Private _TextDrawAlign As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.SingleLine Or _
                                                TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix

    Public Property TextDrawAlign As TextFormatFlags
        Get
            Return _TextDrawAlign
        End Get
        Set(ByVal value As TextFormatFlags)
            _TextDrawAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Runs only when composition is on, hiding each registered label and drawing its text with
    ''' glow at its Bounds. Bounds are relative to the label's parent, so they match form
    ''' coordinates only for labels placed directly on the form.
    ''' </summary>
    Private Sub Parent_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If AeroEnabled = True Then
            For Each Label As Label In Labels
                Label.Visible = False
                DrawTextGlow(e.Graphics, Label.Text, Label.Font, Label.Bounds _
                             , Label.ForeColor, TextDrawAlign)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the background image must be saved before ResetAeroGlass clears it.
    ''' </summary>
    Private Sub AeroForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RealBackGroundImage = BackgroundImage

        ResetAeroGlass()
        If AutoShowLabels Then
            ' Only the form's direct Controls are scanned, so labels inside panels or other
            ' containers are not registered.
            For Each Label As Object In Controls
                If TypeOf Label Is Label Then ShowLabel(Label)
            Next
        End If

        ' Fills TextBox1, a designer control, with a fixed license agreement text.
        TextBox1.Text = "

KESTREL SOFTWARE LICENSE AGREEMENT

KESTREL ('SOFTWARE') - a customer support management package developed by M/s BLUEFINCH SYSTEMS ('LICENSOR') - is offered for one year license to the user ('CUSTOMER') on the following terms and conditions, Which the CUSTOMER shall be deemed to accept in full upon installing the SOFTWARE.

1. LICENSOR is the owner of copyright and all other intellectual property rights in SOFTWARE.

2. LICENSOR grants to CUSTOMER, a one year license to use the SOFTWARE upon the terms and conditions as hereinafter contained. NOT FOR RESALE.

3. CUSTOMER shall not decompile, disassemble or otherwise modify SOFTWARE except as provided for by this license.

4. The CUSTOMER is fully satisfied with the working of SOFTWARE at the demonstration conducted by the LICENSOR before entering into this agreement.

5. The CUSTOMER is solely responsible for determining the suitability of the SOFTWARE for the purpose it is intended to be used.

6. SOFTWARE license is offered for one year from the date of license, after one year, license required to be renewed on the basis of license renewal charges. New versions of SOFTWARE in only available to CUSTOMER who pays license renewal charges before/on due date.

7. The CUSTOMER can install the SOFTWARE on a single computer only. In case the CUSTOMER needs to install the SOFTWARE at another computer, another copy of the SOFTWARE needs to be purchased at full cost.

8. CUSTOMER shall take all reasonable precautions and measures to protect SOFTWARE and related items from unauthorized use, access, copying, modifications, reproduction, distribution or publication.

9. The price of the software includes one year license charges + On-site support. On-site support in outer areas shall be chargeable.

10.LICENSOR shall take no responsibility for any kind of corruption of data at the customer's site due to Media Failure / Power Failure / Hardware Problem / Virus Infection or any other reason. At most, the LICENSOR can try to recover the data either fully or partially and the same shall be chargeable.

11.LICENSOR DOES NOT EXTEND AND EXPRESSLY DISCLAIMS ANY WARRANTY whatsoever as to suitability, applicability, fitness, merchantability or otherwise of SOFTWARE and related items.

12.It is expressly agreed by the CUSTOMER that neither the manufacturer nor the supplier of the SOFTWARE shall be liable for any loss or damage, whether direct, indirect, special, consequential and/ or incidental, arising from the use or application of SOFTWARE and related items.

13.The parties hereby agree that the courts at UDAIPUR alone have the jurisdiction to entertain any proceedings in respect of anything arising under this agreement.

14.CUSTOMER is not authorized to appoint any BLUEFINCH or BLUEFINCH Partners employee/ex-employee without NOC from BLUEFINCH Head Office.
"

    End Sub

#End Region

End Class

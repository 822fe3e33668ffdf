''' <summary>
''' Wraps two label-printer DLLs behind one set of routines: BCPLib for the default printer and
''' WINPPLB for an Argox printer. The public printerName_dll field chooses the path, because each
''' _DLL routine checks whether it equals "Argox" and then either forwards to the matching native
''' call or skips the step. A caller sets printerName_dll, opens the port, sets up and clears the
''' buffer, draws text and barcodes, prints, and then closes. When Argox is selected, the setup,
''' clear and close steps do nothing.
''' </summary>
Module DllLabelPrintingModule
    ''' <summary>
    ''' Every routine below compares this with "Argox". Any other value, including Nothing, selects
    ''' BCPLib.
    ''' </summary>
    Public printerName_dll As String
    Declare Sub openport Lib "c:\windows\system\BCPLib.dll" (ByVal port As String)
    Declare Sub closeport Lib "c:\windows\system\BCPLib.dll" ()
    Declare Sub sendcommand Lib "c:\windows\system\BCPLib.dll" ()
    Declare Sub setup Lib "c:\windows\system\BCPLib.dll" (ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String, ByVal e As String, ByVal f As String, ByVal g As String)
    Declare Sub downloadpcx Lib "c:\windows\system\BCPLib.dll" (ByVal a As String, ByVal b As String)
    Declare Sub barcode Lib "c:\windows\system\BCPLib.dll" (ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String, ByVal e As String, ByVal f As String, ByVal g As String, ByVal h As String, ByVal i As String)
    Declare Sub printerfont Lib "c:\windows\system\BCPLib.dll" (ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String, ByVal e As String, ByVal f As String, ByVal g As String)
    Declare Sub clearbuffer Lib "c:\windows\system\BCPLib.dll" ()
    Declare Sub printlabel Lib "c:\windows\system\BCPLib.dll" (ByVal a As String, ByVal b As String)
    Declare Sub formfeed Lib "c:\windows\system\BCPLib.dll" ()
    Declare Sub nobackfeed Lib "c:\windows\system\BCPLib.dll" ()
    Declare Sub windowsfont Lib "c:\windows\system\BCPLib.dll" (ByVal a As Integer, ByVal b As Integer, ByVal c As Integer, ByVal d As Integer, ByVal e As Integer, ByVal f As Integer, ByVal g As String, ByVal h As String)
    Declare Sub sendcommand Lib "c:\windows\system\BCPLib.dll" (ByVal a As String, ByVal b As String)
    'argox
    Declare Sub openport_Argox Lib "c:\windows\system\WINPPLB.DLL" (ByVal hor As Integer, ByVal ver As Integer)
    Declare Sub barcode_Argox Lib "c:\windows\system\WINPPLB.DLL" (ByVal x As Integer, ByVal y As Integer, ByVal ori As Integer, ByVal type_renamed As String, ByVal narrow As Integer, ByVal width_Renamed As Integer, ByVal height_Renamed As Integer, ByVal human As Short, ByVal data_Renamed As String)
    Declare Sub windowsfont_Argox Lib "c:\windows\system\WINPPLB.DLL" (ByVal x As Integer, ByVal y As Integer, ByVal ori As Integer, ByVal font_renamed As Integer, ByVal hor_factor As Integer, ByVal ver_factor As Integer, ByVal mode As Short, ByVal data_Renamed As String)
    Declare Sub printlabel_Argox Lib "c:\windows\system\WINPPLB.DLL" (ByVal labset As Integer)
    Declare Sub closeport_Argox Lib "c:\windows\system\WINPPLB.DLL" ()

    ''' <summary>
    ''' Chooses barcode or text by font name. A name containing "ID" prints txt as a barcode with
    ''' fixed settings; any other name prints it in a Windows font. Both paths call BCPLib directly,
    ''' so printerName_dll is not consulted and the a and b arguments are unused.
    ''' </summary>
    Sub PrintLabel_DLL(ByVal x1 As Double, ByVal y1 As Double, ByVal fntSize As Double, ByVal fntBold As Double, ByVal a As Integer, ByVal b As Integer, ByVal fntName As String, ByVal txt As String)
        Dim bb As String
        If InStr(fntName, "ID") > 0 Then
            ' The coordinates become strings in the current culture, so 10.5 may be sent as "10,5"
            ' where the comma is the decimal separator.
            bb = x1.ToString
            Dim cc As String
            cc = y1.ToString
            Dim aa As String
            aa = "128"
            Dim ee As String
            ee = "50"
            Dim dd As String
            dd = "0"
            Dim hh As String
            hh = "0"
            Dim jj As String
            jj = "2"
            Dim kk As String
            kk = "6"
            barcode(bb, cc, aa, ee, dd, hh, jj, kk, txt)
        Else
            ' The Double arguments are narrowed to Integer with banker's rounding. For example, an
            ' x1 of 12.5 becomes 12 and 13.5 becomes 14.
            windowsfont(x1, y1, fntSize, fntBold, 0, 0, fntName, txt)
        End If
    End Sub
    ''' <summary>
    ''' The string arguments are converted implicitly to the native numeric types at the call. A
    ''' non-numeric value raises InvalidCastException.
    ''' </summary>
    Sub windowsfont_DLL(ByVal v0 As String, ByVal v1 As String, ByVal v2 As String, ByVal v3 As String, ByVal v4 As String, ByVal v5 As String, ByVal v6 As String, ByVal txt As String)
        If printerName_dll = "Argox" Then
            windowsfont_Argox(v0, v1, v2, v3, v4, v5, v6, txt)
        Else
            windowsfont(v0, v1, v2, v3, v4, v5, v6, txt)
        End If
    End Sub
    Sub barcode_DLL(ByVal v0 As String, ByVal v1 As String, ByVal v2 As String, ByVal v3 As String, ByVal v4 As String, ByVal v5 As String, ByVal v6 As String, ByVal v7 As String, ByVal txt As String)
        If printerName_dll = "Argox" Then
            ' For Argox the eighth argument is a Short and the rest before txt are Integer. The
            ' same implicit string conversion applies.
            barcode_Argox(v0, v1, v2, v3, v4, v5, v6, v7, txt)
        Else
            barcode(v0, v1, v2, v3, v4, v5, v6, v7, txt)
        End If
    End Sub
    Sub OpenPort_DLL(ByVal port As String)
        If printerName_dll = "Argox" Then
            ' Argox ignores the port name and always opens with the fixed values 0, 0.
            openport_Argox(0, 0)
        Else
            openport(port)
        End If
    End Sub
    Sub Setup_DLL(ByVal v1 As String, ByVal v2 As String, ByVal v3 As String, ByVal v4 As String, ByVal v5 As String, ByVal v6 As String, ByVal v7 As String)
        ' Argox has no setup step here, so the call is skipped.
        If printerName_dll <> "Argox" Then
            setup(v1, v2, v3, v4, v5, v6, v7)
        End If
    End Sub
    Sub ClearBuffer_DLL()
        If printerName_dll <> "Argox" Then
            clearbuffer()
        End If
    End Sub
    Sub LabelPrinting_DLL(ByVal v1 As String, ByVal v2 As String)
        If printerName_dll = "Argox" Then
            ' Argox prints a single label set and ignores v1 and v2.
            printlabel_Argox(1)
        Else
            printlabel(v1, v2)
        End If
    End Sub
    Sub ClosePort_DLL()
        ' Only the BCPLib port is closed here.
        If printerName_dll <> "Argox" Then
            closeport()
        End If
    End Sub
End Module

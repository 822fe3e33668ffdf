' Fills bracketed placeholders in voucher header text with values, one token per pass. Both
' overloads take the first [..] token and split it on dots into a name, an optional width and
' optional decimals, held in the shared Vari_Name, Vari_Length and Vari_Deci. Every copy of that
' token is then replaced with Print_Text. The two-argument overload reads values from variAble for
' type "H" and otherwise calls the laser header routine; the voucher overload calls
' _get_Variables_value_HEADER_LASER for dotted tokens and turns dotless ones into braces.
Imports System.Drawing.Printing

Partial Module VoucherPrintingModule


    Function ConcatenateTextHeader(ByVal txtValue As String, ByVal typ As String) As String
        ' ThisStr keeps the text from before apostrophes are removed, so the leading-space check
        ' at the end sees the caller's input.
        Dim ThisStr As String = txtValue : Dim J As Integer = 0 : Dim K As Integer = 0 : Dim L As String = String.Empty : Dim M As String = String.Empty
        txtValue = Replace(txtValue, "'", "")
        For I As Integer = 1 To txtValue.Length
            ' The loop stops when no "[" remains or when all four signature tags are present; the
            ' bound is fixed from the starting length.
            If InStr(txtValue, "[") <= 0 OrElse Not (InStr(txtValue, "[PREPARED BY]") = 0 Or InStr(txtValue, "[RECEIVER]") = 0 Or InStr(txtValue, "[ACCOUNTANT]") = 0 Or InStr(txtValue, "[AUTHORISED SIGN.]") = 0) Then Exit For
            J = InStr(txtValue, "[") : K = InStr(txtValue, "]") : L = Mid(txtValue, J, (K - J) + 1) : Dim CC As Integer = 0
            For ii As Integer = 1 To Len(L)
                ' Jumping ii to the dot just found counts each dot once, so CC ends as the number
                ' of dots in the token.
                If InStr(ii, L, ".") Then CC += 1 : ii = InStr(ii, L, ".")
            Next
            If CC = 2 Then
                ' For example "[AMT.10.2]" gives name AMT, width 10 and decimals 2, with the
                ' trailing "]" cut from the last part.
                Vari_Length = Split(L, ".")(1) : Vari_Deci = Mid(Split(L, ".")(2), 1, Len(Split(L, ".")(2)) - 1) : Vari_Name = Mid(L, 2, InStr(1, L, ".") - 2)
            ElseIf CC = 1 Then
                ' For example "[NAME.8]" gives width 8 and no decimals.
                Vari_Length = Mid(Split(L, ".")(1), 1, Len(Split(L, ".")(1)) - 1) : Vari_Deci = 0 : Vari_Name = Mid(L, 2, InStr(1, L, ".") - 2)
            Else
                Vari_Length = 0 : Vari_Deci = 0 : Vari_Name = Mid(L, 2, Len(L) - 2)
            End If
            Dim PrintText As String = String.Empty
            If typ = "H" Then
                If Vari_Deci > 0 Then
                    Print_Text = variAble.Item(Vari_Name)
                    Dim SW As Boolean = False
                    For Ch As Integer = 1 To 26
                        ' Any capital A to Z in the value marks it as text, so it is cut to the
                        ' width instead of being number-formatted.
                        If InStr(Print_Text, Chr(64 + Ch)) > 0 Then SW = True : Exit For
                    Next
                    If SW = False AndAlso Trim(Print_Text).Length > 0 Then
                        ' For example "12.5" with 2 decimals becomes "12.50"; blank values skip
                        ' this formatting.
                        Print_Text = Format(Val(Print_Text), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Mid(Print_Text, 1, Vari_Length)
                    End If
                ElseIf Vari_Length > 0 Then
                    Print_Text = Mid(variAble.Item(Vari_Name), 1, Vari_Length)
                Else
                    Print_Text = variAble.Item(Vari_Name)
                End If
                PrintText = Print_Text
            Else
                ' Print_Text is read after this call as the replacement.
                LaserFormatModule.Get_Variables_value_HEADER_LASER(0)
                PrintText = Print_Text
            End If
            ' Replace swaps every copy of the token, so repeated placeholders are filled in one
            ' pass.
            txtValue = Replace(txtValue, L, PrintText)
        Next
        If Mid(ThisStr, 1, 1) <> " " Then txtValue = Trim(txtValue)
        Return txtValue
    End Function

    Function ConcatenateTextHeader(ByVal txtValue As String, ByVal typ As String, myVoucher As Double) As String
        Dim J As Integer = 0 : Dim K As Integer = 0 : Dim L As String = String.Empty : Dim M As String = String.Empty
        txtValue = Replace(txtValue, "'", "")
        For I As Integer = 1 To txtValue.Length
            If InStr(txtValue, "[") <= 0 OrElse Not (InStr(txtValue, "[PREPARED BY]") = 0 Or InStr(txtValue, "[RECEIVER]") = 0 Or InStr(txtValue, "[ACCOUNTANT]") = 0 Or InStr(txtValue, "[AUTHORISED SIGN.]") = 0) Then Exit For
            J = InStr(txtValue, "[") : K = InStr(txtValue, "]") : L = Mid(txtValue, J, (K - J) + 1) : Dim CC As Integer = 0
            For ii As Integer = 1 To Len(L)
                If InStr(ii, L, ".") Then CC += 1 : ii = InStr(ii, L, ".")
            Next
            If CC > 0 Then
                If CC = 2 Then
                    Vari_Length = Split(L, ".")(1) : Vari_Deci = Mid(Split(L, ".")(2), 1, Len(Split(L, ".")(2)) - 1) : Vari_Name = Mid(L, 2, InStr(1, L, ".") - 2)
                Else
                    Vari_Length = Mid(Split(L, ".")(1), 1, Len(Split(L, ".")(1)) - 1) : Vari_Deci = 0 : Vari_Name = Mid(L, 2, InStr(1, L, ".") - 2)
                End If
            End If
            ' Clearing Print_Text stops an earlier token's value from being reused when the call
            ' leaves it unchanged.
            Print_Text = ""
            If CC > 0 Then
                _get_Variables_value_HEADER_LASER(myVoucher)
            Else
                ' Dotless tokens become braces, which removes their "[" so the next pass moves to
                ' the following token.
                Print_Text = Replace(Replace(L, "[", "{"), "]", "}")
            End If
            txtValue = Replace(txtValue, L, Print_Text)
        Next
        Return txtValue
    End Function

    ''' <summary>
    ''' Saves each page image from ppc's preview info as a JPEG numbered by its page index.
    ''' </summary>
    Private Sub _xxx(sender As Object, e As PrintEventArgs)
        Dim pl() As Printing.PreviewPageInfo = ppc.GetPreviewPageInfo
        For n As Integer = 0 To pl.Length - 1
            pl(n).Image.Save("c:\soft\look" + n.ToString + ".jpg")
        Next
    End Sub

End Module

' Evaluates a condition written as IIF(condition;'true text';'false text') and returns the chosen
' text without its outer quotes. The condition compares a left side against a value using >=, <=,
' >, <, = or # (not equal). In the header section the left side is Print_Text, read after
' _get_Variables_value_HEADER_LASER runs. A failed condition whose false branch holds another IIF
' is parsed again, so chained IIFs are tested left to right.
Partial Module VoucherPrintingModule

    ''' <summary>
    ''' Any parsing exception is swallowed, so the result comes from whatever x2, x3 and gg2 held
    ''' when it was raised.
    ''' </summary>
    Private Function _IF_Condition_PrintText(ByVal lin As String, ByVal hed As String) As String
        Dim gg2 As Boolean = False
        Dim gg3 As Boolean = False
        Dim GGG As Integer = 0
        Dim a As String = lin
        Dim x2 As String = String.Empty
        Dim x3 As String = String.Empty
        Try
            Dim col As String
            Dim CCOLumn_Name As String = String.Empty
            Dim CCOLumn_value As String = String.Empty
            Dim Oper As String = String.Empty
            Do
                ' The condition is the text between the first "(" and the first ";". x2 is the
                ' second ;-segment, and x3 runs from after the second ";" up to the last
                ' character, which drops the closing parenthesis. For IIF(AMT>=100;'High';'Low')
                ' this gives col AMT>=100, x2 'High' and x3 'Low'.
                GGG = InStr(1, a, ";")
                col = Mid(a, 1, GGG - 1)
                col = Split(col, "(")(1)
                GGG = InStr(GGG + 1, a, ";")
                x2 = Trim(Split(a, ";")(1))
                x3 = Trim(Mid(a, GGG + 1, Len(a) - GGG - 1))
                ' >= and <= are tested before > and <, so AMT>=100 splits into AMT and 100, not
                ' AMT and =100 (which Val reads as 0). Each branch exits after one pass; with no
                ' recognised operator, the name, value and Oper keep their earlier values.
                For I = 0 To 5
                    If InStr(col, ">=") > 0 Then
                        CCOLumn_Name = Split(col, ">=")(0)
                        CCOLumn_value = Split(col, ">=")(1)
                        Oper = ">="
                        Exit For
                    ElseIf InStr(col, "<=") > 0 Then
                        CCOLumn_Name = Split(col, "<=")(0)
                        CCOLumn_value = Split(col, "<=")(1)
                        Oper = "<="
                        Exit For
                    ElseIf InStr(col, ">") > 0 Then
                        CCOLumn_Name = Split(col, ">")(0)
                        CCOLumn_value = Split(col, ">")(1)
                        Oper = ">"
                        Exit For
                    ElseIf InStr(col, "<") > 0 Then
                        CCOLumn_Name = Split(col, "<")(0)
                        CCOLumn_value = Split(col, "<")(1)
                        Oper = "<"
                        Exit For
                    ElseIf InStr(col, "=") > 0 Then
                        CCOLumn_Name = Split(col, "=")(0)
                        CCOLumn_value = Split(col, "=")(1)
                        Oper = "="
                        Exit For
                    ElseIf InStr(col, "#") > 0 Then
                        CCOLumn_Name = Split(col, "#")(0)
                        CCOLumn_value = Split(col, "#")(1)
                        Oper = "#"
                        Exit For
                    End If
                Next
                ' Vari_Name is set before the header lookup. Outside the header section the left
                ' side is the column name text itself.
                Vari_Name = CCOLumn_Name

                If hed = "B. HEADER" Then
                    Dim dd As Double = 0
                    _get_Variables_value_HEADER_LASER(dd)
                    CCOLumn_Name = Print_Text
                End If
                ' Numeric operators compare Val of both sides, so non-numeric text counts as 0.
                ' Outside the header, AMT>=100 is 0>=100 and is false.
                For I = 0 To 5
                    If Oper = ">" Then
                        If Val(CCOLumn_Name) > Val(CCOLumn_value) Then
                            gg2 = True
                            Exit For
                        Else
                            gg2 = False
                            Exit For
                        End If
                    ElseIf Oper = "<" Then
                        If Val(CCOLumn_Name) < Val(CCOLumn_value) Then
                            gg2 = True
                            Exit For
                        Else
                            gg2 = False
                            Exit For
                        End If
                    ElseIf Oper = "=" Then
                        ' A quoted value makes = a text comparison against the part between the
                        ' first pair of quotes, so STATUS='PAID' compares with PAID.
                        If InStr(CCOLumn_value, "'") > 0 Then
                            If CCOLumn_Name = Split(CCOLumn_value, "'")(1) Then
                                gg2 = True
                                Exit For
                            Else
                                gg2 = False
                                Exit For
                            End If
                        ElseIf Val(CCOLumn_Name) = Val(CCOLumn_value) Then
                            gg2 = True
                            Exit For
                        Else
                            gg2 = False
                            Exit For
                        End If
                    ElseIf Oper = "#" Then
                        ' Works like = but is true when the two sides differ.
                        If InStr(CCOLumn_value, "'") > 0 Then
                            If CCOLumn_Name <> Split(CCOLumn_value, "'")(1) Then
                                gg2 = True
                                Exit For
                            Else
                                gg2 = False
                                Exit For
                            End If
                        ElseIf Val(CCOLumn_Name) <> Val(CCOLumn_value) Then
                            gg2 = True
                            Exit For
                        Else
                            gg2 = False
                            Exit For
                        End If
                    ElseIf Oper = ">=" Then
                        If Val(CCOLumn_Name) >= Val(CCOLumn_value) Then
                            gg2 = True
                            Exit For
                        Else
                            gg2 = False
                            Exit For
                        End If
                    ElseIf Oper = "<=" Then
                        If Val(CCOLumn_Name) <= Val(CCOLumn_value) Then
                            gg2 = True
                            Exit For
                        Else
                            gg2 = False
                            Exit For
                        End If
                    End If
                Next
                ' A false condition loops only if the false branch contains IIF(.
                ' IIF(A=1;'x';IIF(B=2;'y';'z')) then tests B=2 when A=1 fails.
                If gg2 = True Then
                    gg3 = True
                ElseIf InStr(x3, "IIF(") > 0 Then
                    gg3 = False
                    a = x3
                Else
                    gg3 = True
                End If
            Loop While gg3 = False
        Catch ex As Exception

        End Try
        ' Removes the first and last characters, turning 'High' into High.
        x2 = Mid(x2, 2, Len(x2) - 2)
        x3 = Mid(x3, 2, Len(x3) - 2)
        ' gg2 from the last condition tested picks the branch, so a failed chain returns its final
        ' false text.
        If gg2 = True Then
            _IF_Condition_PrintText = x2
        Else
            _IF_Condition_PrintText = x3
        End If
    End Function

End Module

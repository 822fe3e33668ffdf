' Evaluates a conditional print expression of the form IIF(condition;'true text';'else text') and
' returns the chosen text with its outer quote characters removed. The condition's left side names
' a variable, optionally written as name|start|length to take a substring of its value. That value
' is fetched in the way chosen by the report section in hed, and the comparison then reads it from
' the shared Print_Text. When the condition fails and the else part itself contains IIF(, the loop
' parses that else part as a new condition, so chained conditions are tried left to right. Any
' exception inside the loop yields an empty string.
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.ApplicationServices
Imports LorbeVik.DmpPrintingModule

Partial Module PrintingModule

    ''' <summary>
    ''' Example: lin = "IIF(QTY&gt;5;'Bulk';'Single')" with QTY's value 7 parses to condition
    ''' "QTY&gt;5", true text "'Bulk'" and else text "'Single'", and returns Bulk.
    ''' </summary>
    Function IF_Condition_PrintText(ByVal lin As String, ByVal hed As String) As String
        Dim RET_VAL As Boolean = False
        Dim flag As Boolean = False
        Dim index As Integer = 0

        Dim temp_LineProcess As String = lin
        Dim Extraz As String = String.Empty
        Dim actual_text As String = String.Empty

        Try
            Dim Tempstr As String
            Dim t_name As String = String.Empty
            Dim t_value As String = String.Empty
            Dim oprt_type As String = String.Empty
            Dim m As Integer

            Do
                index = InStr(1, temp_LineProcess, ";")
                ' Tempstr is everything before the first semicolon, and taking the piece after "("
                ' leaves only the condition, e.g. "QTY>5".
                Tempstr = Mid(temp_LineProcess, 1, index - 1)

                Tempstr = Split(Tempstr, "(")(1)

                ' index now holds the position of the second semicolon, which marks where the else
                ' text starts.
                index = InStr(index + 1, temp_LineProcess, ";")

                Extraz = Trim(Split(temp_LineProcess, ";")(1))

                ' Takes from just after the second semicolon up to, but not including, the last
                ' character, which drops the closing ")"; in the example, Mid(lin, 18, 8) gives
                ' "'Single'".
                actual_text = Trim(Mid(temp_LineProcess, index + 1, Len(temp_LineProcess) - index - 1))


                ' Two-character operators are tested before ">", "<" and "=", so "a>=5" is not
                ' split at ">". "#" stands for not-equal. The first match ends the loop.
                For m = 0 To 5
                    If InStr(Tempstr, ">=") > 0 Then
                        t_name = Split(Tempstr, ">=")(0)
                        t_value = Split(Tempstr, ">=")(1)
                        oprt_type = ">="
                        Exit For
                    ElseIf InStr(Tempstr, "<=") > 0 Then
                        t_name = Split(Tempstr, "<=")(0)
                        t_value = Split(Tempstr, "<=")(1)
                        oprt_type = "<="
                        Exit For
                    ElseIf InStr(Tempstr, ">") > 0 Then
                        t_name = Split(Tempstr, ">")(0)
                        t_value = Split(Tempstr, ">")(1)
                        oprt_type = ">"
                        Exit For
                    ElseIf InStr(Tempstr, "<") > 0 Then
                        t_name = Split(Tempstr, "<")(0)
                        t_value = Split(Tempstr, "<")(1)
                        oprt_type = "<"
                        Exit For
                    ElseIf InStr(Tempstr, "=") > 0 Then
                        t_name = Split(Tempstr, "=")(0)
                        t_value = Split(Tempstr, "=")(1)
                        oprt_type = "="
                        Exit For
                    ElseIf InStr(Tempstr, "#") > 0 Then
                        t_name = Split(Tempstr, "#")(0)
                        t_value = Split(Tempstr, "#")(1)
                        oprt_type = "#"
                        Exit For
                    End If
                Next

                Vari_Name = t_name
                ' A name such as "INVNO|3|4" sets start 3 and length 4 for a later substring; a
                ' plain name clears both to 0.
                If InStr(Vari_Name, "|") > 0 Then
                    Vari_SP = Split(Vari_Name, "|")(1)
                    Vari_SPL = Split(Vari_Name, "|")(2)
                    Vari_Name = Split(Vari_Name, "|")(0)
                Else
                    Vari_SP = 0
                    Vari_SPL = 0
                End If

                ' Header and grand-total sections look the name up with variAble; the other
                ' sections call their own getters with the current row and voucher.
                If hed = "B. HEADER" Or hed = "F. GRAND TOTAL" Then
                    Print_Text = variAble(Vari_Name)
                ElseIf hed = "C. ITEMS" Then
                    get_Variables_value_ITEMS_LASER(rowno, myVoucher)
                ElseIf hed = "E. SUB TOTAL" Then
                    get_Variables_value_SUBTOTAL_LASER(rowno, myVoucher)
                Else
                    get_Variables_value_HEADER_LASER(myVoucher)
                End If


                ' Example: Print_Text "AB123456" with start 3 and length 4 becomes "1234".
                If Vari_SP > 0 And Vari_SPL > 0 Then
                    Print_Text = Mid(Print_Text, Vari_SP, Vari_SPL)
                End If

                t_name = Print_Text

                ' Ordered comparisons use Val, so "12abc" compares as 12 and non-numeric text
                ' compares as 0.
                For m = 0 To 5
                    If oprt_type = ">" Then
                        If Val(t_name) > Val(t_value) Then
                            RET_VAL = True
                        Else
                            RET_VAL = False
                        End If
                        Exit For
                    ElseIf oprt_type = "<" Then
                        If Val(t_name) < Val(t_value) Then
                            RET_VAL = True
                        Else
                            RET_VAL = False
                        End If
                        Exit For
                    ElseIf oprt_type = "=" Then
                        ' A quoted right side such as 'PAID' is compared as exact text against the
                        ' piece between the first pair of quotes; an unquoted one is compared
                        ' numerically.
                        If InStr(t_value, "'") > 0 Then
                            If t_name = Split(t_value, "'")(1) Then
                                RET_VAL = True
                            Else
                                RET_VAL = False
                            End If
                        Else
                            If Val(t_name) = Val(t_value) Then
                                RET_VAL = True
                            Else
                                RET_VAL = False
                            End If
                        End If
                        Exit For
                    ElseIf oprt_type = "#" Then
                        If InStr(t_value, "'") > 0 Then
                            If t_name <> Split(t_value, "'")(1) Then
                                RET_VAL = True
                            Else
                                RET_VAL = False
                            End If
                        Else
                            If Val(t_name) <> Val(t_value) Then
                                RET_VAL = True
                            Else
                                RET_VAL = False
                            End If
                        End If
                        Exit For

                    ElseIf oprt_type = ">=" Then
                        If Val(t_name) >= Val(t_value) Then
                            RET_VAL = True
                        Else
                            RET_VAL = False
                        End If
                        Exit For
                    ElseIf oprt_type = "<=" Then
                        If Val(t_name) <= Val(t_value) Then
                            RET_VAL = True
                        Else
                            RET_VAL = False
                        End If
                        Exit For
                    End If
                Next


                If RET_VAL = True Then
                    flag = True
                Else

                    ' A false condition whose else part holds another IIF is parsed again on the
                    ' next pass; otherwise the loop stops and the else text is used.
                    If InStr(actual_text, "IIF(") > 0 Then
                        flag = False
                        temp_LineProcess = actual_text
                    Else
                        flag = True
                    End If
                End If
            Loop Until flag = True
        Catch ex As Exception
            ' Missing semicolons or a missing "(" make the Split indexing throw, which lands here.
            Return String.Empty
        End Try

        ' Strips the first and last character, the surrounding quotes, so "'Bulk'" becomes Bulk.
        Extraz = Mid(Extraz, 2, Len(Extraz) - 2)

        actual_text = Mid(actual_text, 2, Len(actual_text) - 2)

        ' After a chain, Extraz and actual_text come from the last IIF that was parsed.
        If RET_VAL = True Then
            IF_Condition_PrintText = Extraz
        Else
            IF_Condition_PrintText = actual_text
        End If

    End Function


End Module

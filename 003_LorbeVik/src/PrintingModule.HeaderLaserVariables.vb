' Turns one template variable into printable text. The variable's name comes from the shared
' Vari_Name, its field width from Vari_Length and its decimal places from Vari_Deci, and the text
' is left in the shared Print_Text. Page and copy variables are built from module counters, and
' date fields are reformatted to fit the field width. Most other names are read through variAble
' and then formatted as a number or cut to length. Names beginning BF_MYTAX or BF_MYMRP are
' totalled by Vat_Percentage_Totals, and names containing BH_OUT are copied as they are, so the
' caller must set these shared values before each call.
Imports System.Data.SqlClient

Imports System.IO.Ports
Imports CaldaTro.ModuleClass

Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports WavesControlsLib

Partial Module PrintingModule


    Public Sub get_Variables_value_HEADER_LASER(ByRef vchno As Double)
        Try
            ' Splits special names, for example "BF_MYTAX12" gives prefix "BF_MYTAX" and, since
            ' Len is 10, a slab of the 2 characters from position 9, "12".
            Dim varPrefix As String = Mid(Vari_Name, 1, 8)
            Dim taxSlab As String = String.Empty
            If varPrefix = "BF_MYTAX" Or varPrefix = "BF_MYMRP" Then
                taxSlab = Mid(Vari_Name, 9, Len(Vari_Name) - 8)
            End If
            Dim outstandingKey As String = String.Empty
            ' InStr matches BH_OUT anywhere in the name, so every such variable is kept out of the
            ' generic lookup below and copied raw at the end.
            If InStr(Vari_Name, "BH_OUT") > 0 Then
                outstandingKey = "BH_OUTSTANDING"
            End If

            Select Case Vari_Name
                Case Is = "PAGENO"
                    Print_Text = PageNo
                Case Is = "TOTALPAGE"
                    Print_Text = noOfPage
                Case Is = "PAGEOFTOTAL"
                    ' A single-page document prints nothing here, not "Page 1 of 1".
                    If noOfPage > 1 Then
                        Print_Text = "Page " & PageNo & " of " & noOfPage
                    Else
                        Print_Text = ""
                    End If
                Case Is = "COPYNAME"
                    ' Copy numbers 1 to 9 use the configured copy names, and higher numbers get a
                    ' generic label, for example 12 gives "Extra Copy-12" cut to Vari_Length; zero
                    ' or negative leaves Print_Text unchanged.
                    If printCopiesNo = 1 Then
                        Print_Text = Left(ftp_CopyName1, Vari_Length)
                    ElseIf printCopiesNo = 2 Then
                        Print_Text = Left(ftp_CopyName2, Vari_Length)
                    ElseIf printCopiesNo = 3 Then
                        Print_Text = Left(ftp_CopyName3, Vari_Length)
                    ElseIf printCopiesNo = 4 Then
                        Print_Text = Left(ftp_CopyName4, Vari_Length)
                    ElseIf printCopiesNo = 5 Then
                        Print_Text = Left(ftp_CopyName5, Vari_Length)
                    ElseIf printCopiesNo = 6 Then
                        Print_Text = Left(ftp_CopyName6, Vari_Length)
                    ElseIf printCopiesNo = 7 Then
                        Print_Text = Left(ftp_CopyName7, Vari_Length)
                    ElseIf printCopiesNo = 8 Then
                        Print_Text = Left(ftp_CopyName8, Vari_Length)
                    ElseIf printCopiesNo = 9 Then
                        Print_Text = Left(ftp_CopyName9, Vari_Length)
                    ElseIf printCopiesNo > 9 Then
                        Print_Text = Left("Extra Copy-" & printCopiesNo, Vari_Length)
                    End If
                Case Is = "BH_DT"
                    ' The field width picks the date pattern whose output has exactly that length,
                    ' for example 11 fits dd-MMM-yyyy; any other width leaves Print_Text holding
                    ' whatever the previous variable produced.
                    If IsDate(variAble("BH_DT")) = True Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DT")), "dd-MM-yyyy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DT")), "dd-MMM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DT")), "dd-MM-yy")
                        ElseIf Vari_Length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DT")), "dd-MMM")
                        ElseIf Vari_Length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DT")), "dd-MM")
                        End If
                    Else
                        Print_Text = String.Empty
                    End If

                Case Is = "BH_DUEDATE"
                    If IsDate(variAble("BH_DUEDATE")) = True Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DUEDATE")), "dd-MM-yyyy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DUEDATE")), "dd-MMM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DUEDATE")), "dd-MM-yy")
                        ElseIf Vari_Length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DUEDATE")), "dd-MMM")
                        ElseIf Vari_Length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_DUEDATE")), "dd-MM")
                        End If
                    Else
                        Print_Text = String.Empty
                    End If
                Case Is = "BH_GRDT"
                    If IsDate(variAble("BH_GRDT")) = True Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_GRDT")), "dd-MM-yyyy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_GRDT")), "dd-MMM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_GRDT")), "dd-MM-yy")
                        ElseIf Vari_Length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_GRDT")), "dd-MMM")
                        ElseIf Vari_Length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_GRDT")), "dd-MM")
                        End If
                    Else
                        Print_Text = String.Empty
                    End If
                Case Is = "BH_ORDDT"
                    If IsDate(variAble("BH_ORDDT")) = True Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_ORDDT")), "dd-MM-yyyy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_ORDDT")), "dd-MMM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_ORDDT")), "dd-MM-yy")
                        ElseIf Vari_Length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_ORDDT")), "dd-MMM")
                        ElseIf Vari_Length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(variAble("BH_ORDDT")), "dd-MM")
                        End If
                    Else
                        Print_Text = String.Empty
                    End If
                Case Is = "BF_TOTRATEAxQTY"
                    ' The pattern gets one zero per decimal place, so a Vari_Deci of 2 builds
                    ' "0.00".
                    Print_Text = Format(rateaXqty, "0." + New String("0", Vari_Deci))
                Case Else
                    ' Tax, MRP and outstanding names are skipped here because the blocks after
                    ' this Select fill Print_Text for them.
                    If varPrefix <> "BF_MYTAX" And varPrefix <> "BF_MYMRP" And outstandingKey <> "BH_OUTSTANDING" Then
                        Try
                            ' With decimals set, the value is formatted as a number only if it
                            ' looks numeric; otherwise it is treated as text.
                            If Vari_Deci > 0 Then
                                Print_Text = variAble(Vari_Name)
                                Dim n As Boolean = False
                                ' Looks for any character from Chr(65) to Chr(90), the uppercase
                                ' letters; one found marks the value as text, so it is cut to
                                ' length instead of being passed through Val.
                                For iK As Integer = 1 To 26
                                    If InStr(Print_Text, Chr(64 + iK)) > 0 Then
                                        n = True
                                        Exit For
                                    End If
                                Next
                                If n = False AndAlso Trim(Print_Text).Length > 0 Then
                                    ' For example "12.5" with Vari_Deci 3 becomes "12.500"; Val
                                    ' reads only the leading numeric part of the string.
                                    Print_Text = Format(Val(Print_Text), "0." + New String("0", Vari_Deci))
                                Else
                                    Print_Text = Mid(Print_Text, 1, Vari_Length)
                                End If
                            Else
                                ' A width of zero means no limit, so the whole value is printed.
                                If Vari_Length > 0 Then
                                    Print_Text = Mid(variAble(Vari_Name), 1, Vari_Length)
                                Else
                                    Print_Text = variAble(Vari_Name)
                                End If
                            End If
                        Catch ex As Exception
                            ' A lookup failure for one name shows a message and prints blank, so
                            ' the rest of the page can still be filled.
                            MsgBox(Vari_Name + " Not found")
                            Print_Text = ""
                        End Try
                    End If

            End Select

            ' This second dispatch on the prefix sets Print_Text for tax and MRP slabs, using the
            ' voucher context myVoucher and myVcn and the slab suffix taken above.
            Select Case varPrefix
                Case Is = "BF_MYTAX"
                    Print_Text = Format((Vat_Percentage_Totals(myVoucher, myVcn, taxSlab, "BF_MYTAX")), "0." + New String("0", Vari_Deci))
                Case Is = "BF_MYMRP"
                    Print_Text = Format((Vat_Percentage_Totals(myVoucher, myVcn, taxSlab, "BF_MYMRP")), "0." + New String("0", Vari_Deci))
            End Select

            If outstandingKey = "BH_OUTSTANDING" Then
                ' Outstanding values are copied with no width limit or decimal formatting.
                Print_Text = variAble(Vari_Name)
            End If

        Catch ex As Exception
            ' Any other failure only shows a message, and Print_Text keeps whatever it held when
            ' the error occurred.
            MsgBox("Some problems found in Variable " + Vari_Name)
        End Try
    End Sub

End Module

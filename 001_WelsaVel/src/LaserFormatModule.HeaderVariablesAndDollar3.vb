' Fills the shared variAble lookup with footer entries for the rows in Dt3DollarItems, and turns
' one template variable, named by Vari_Name, into the text stored in Print_Text. Print_Text is
' built from page counters, copy names, dates formatted to the field width, decimal formatting and
' tax totals. The caller must fill variAble and set Vari_Name, Vari_Length and Vari_Deci before
' calling Get_Variables_value_HEADER_LASER. The result comes back through the shared Print_Text,
' not a return value.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports System.Web.Script.Serialization
Imports Microsoft.VisualBasic.FileIO
Imports MimeKit
Imports Google.Apis.Gmail
Imports Google.Apis.Gmail.v1.Data
Imports System.Net.Mail
Imports System.Web.Services.Description
Imports WelsaVel.AI
Imports System.Management
Imports WavesWhatsApp.Templates

Partial Module LaserFormatModule
    ''' <summary>
    ''' The result is always an empty string; the real work is adding BF_3DOLLARNAME and
    ''' BF_3DOLLARAMOUNT keys to variAble, so templates can print up to five slots.
    ''' </summary>
    Public Function Dollar3Print_InFooter() As String
        Dollar3Print_InFooter = String.Empty
        If Dt3DollarItems.Rows.Count > 0 Then
            ' Slots are numbered from 1 in row order. With 2 rows, slots 1 and 2 hold data, bNo
            ' ends at 3, and the loop below blanks slots 3 to 5. With more than 5 rows, slots 6
            ' and up are also added and the fill loop does not run.
            Dim bNo = 1
            For Each drIN As DataRow In Dt3DollarItems.Rows
                ' The "$$$" marker is removed from the bill name so that only the readable name is
                ' printed.
                variAble.Add("BF_3DOLLARNAME" & bNo, Replace(drIN("billname") & String.Empty, "$$$", ""))
                variAble.Add("BF_3DOLLARAMOUNT" & bNo, drIN("rate_qty"))
                bNo = bNo + 1
            Next
            ' Empty slots get "" and "0.00" so a template that names slot 5 still finds a key when
            ' fewer items exist.
            For I = bNo To 5
                variAble.Add("BF_3DOLLARNAME" & I, "")
                variAble.Add("BF_3DOLLARAMOUNT" & I, "0.00")
            Next
        Else
            For I = 1 To 5
                variAble.Add("BF_3DOLLARNAME" & I, "")
                variAble.Add("BF_3DOLLARAMOUNT" & I, "0.00")
            Next
        End If

        Dollar3Print_InFooter = Trim(Dollar3Print_InFooter)
    End Function
    Public Sub Get_Variables_value_HEADER_LASER(ByVal vchno As Double)
        Try
            ' The first 8 characters match "BF_MYTAX" or "BF_MYMRP" exactly; the rest becomes xSL.
            ' For example, "BF_MYTAX12" gives xSL = "12", which is passed on to
            ' Vat_Percentage_Totals.
            Dim xTaxCode As String = Mid(Vari_Name, 1, 8)
            Dim xSL As String = String.Empty
            If xTaxCode = "BF_MYTAX" Or xTaxCode = "BF_MYMRP" Then
                xSL = Mid(Vari_Name, 9, Len(Vari_Name) - 8)
            End If
            Dim xBH_VariCode As String = String.Empty
            ' Any name containing "BH_OUT" anywhere is marked here, so it skips the generic branch
            ' and is printed raw after the Select.
            If InStr(Vari_Name, "BH_OUT") > 0 Then
                xBH_VariCode = "BH_OUTSTANDING"
            End If

            Select Case Vari_Name
                Case "PAGENO"
                    Print_Text = PageNo
                Case "TOTALPAGE"
                    Print_Text = noOfPage
                Case "PAGEOFTOTAL"
                    ' A one-page document prints nothing, so "Page 1 of 1" never appears.
                    If noOfPage > 1 Then
                        Print_Text = "Page " & PageNo & " of " & noOfPage
                    Else
                        Print_Text = ""
                    End If
                Case "COPYNAME"
                    ' Copies 1 to 9 use their configured names, cut to the field width. From copy
                    ' 10 onward the text is built, so copy 10 gives "Extra Copy-10". A count of 0
                    ' or less leaves Print_Text unchanged.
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
                Case "BH_DT"
                    ' Vari_Length picks the date pattern, and each pattern's output is exactly
                    ' that many characters: 10, 11, 8, 6 or 5. Any other width leaves Print_Text
                    ' unchanged. A value that is not a date prints blank. The three date cases
                    ' below follow the same rule.
                    If IsDate(variAble("BH_DT")) Then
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
                Case "BH_DUEDATE"
                    If IsDate(variAble("BH_DUEDATE")) Then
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
                Case "BH_GRDT"
                    If IsDate(variAble("BH_GRDT")) Then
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
                Case "BH_ORDDT"
                    If IsDate(variAble("BH_ORDDT")) Then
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

                Case "BF_TOTRATEAxQTY"
                    ' Vari_Deci sets the count of zeros after the point. With Vari_Deci = 2 the
                    ' format is "0.00", so a rateaXqty of 12.5 prints "12.50".
                    Print_Text = Format(rateaXqty, "0." & New String("0", Vari_Deci))

                Case Else
                    ' Tax, MRP and outstanding variables are left out here because they are filled
                    ' in after the Select.
                    If xTaxCode <> "BF_MYTAX" And xTaxCode <> "BF_MYMRP" And xBH_VariCode <> "BH_OUTSTANDING" Then
                        Try
                            If Vari_Deci > 0 Then
                                Print_Text = variAble(Vari_Name)
                                Dim isChar As Boolean = False
                                ' This checks for any uppercase letter A to Z (Chr(65) to
                                ' Chr(90)). Text with letters is treated as text rather than a
                                ' number.
                                For i = 1 To 26
                                    If InStr(Print_Text, Chr(64 + i)) > 0 Then
                                        isChar = True
                                        Exit For
                                    End If
                                Next
                                ' Numeric text is reformatted. With Vari_Deci = 2, "12.5" becomes
                                ' "12.50". Lettered or blank text is only cut to Vari_Length.
                                If isChar = False AndAlso Trim(Print_Text).Length > 0 Then
                                    Print_Text = Format(Val(Print_Text), "0." & New String("0", Vari_Deci))
                                Else
                                    Print_Text = Mid(Print_Text, 1, Vari_Length)
                                End If
                            Else
                                ' A Vari_Length of 0 means no truncation, so the whole value
                                ' prints.
                                If Vari_Length > 0 Then Print_Text = Mid(variAble(Vari_Name), 1, Vari_Length) Else Print_Text = variAble(Vari_Name)
                            End If
                        Catch ex As Exception
                            ' When the lookup fails, a message box shows the variable name and the
                            ' field prints blank, and the rest of the page carries on.
                            MsgBox(Vari_Name & " Not found")
                            Print_Text = ""
                        End Try
                    End If
            End Select
            If xTaxCode = "BF_MYTAX" Then
                ' Both tax branches make the same call. Passing xTaxCode lets
                ' Vat_Percentage_Totals tell the tax total apart from the MRP total for slab xSL,
                ' and the result is formatted to Vari_Deci places.
                Print_Text = Format(Vat_Percentage_Totals(myVoucher, myVcn, xSL, xTaxCode), "0." & New String("0", Vari_Deci))
            ElseIf xTaxCode = "BF_MYMRP" Then
                Print_Text = Format(Vat_Percentage_Totals(myVoucher, myVcn, xSL, xTaxCode), "0." & New String("0", Vari_Deci))
            End If

            If xBH_VariCode = "BH_OUTSTANDING" Then
                ' The outstanding value is printed as stored, with no width cut and no number
                ' formatting.
                Print_Text = variAble(Vari_Name)
            End If


        Catch ex As Exception
            ' Any other failure, such as a failed date conversion, only shows a message.
            ' Print_Text keeps whatever it held when the error was raised.
            MsgBox("Some problems found in Variable " & Vari_Name)
        End Try
    End Sub

End Module

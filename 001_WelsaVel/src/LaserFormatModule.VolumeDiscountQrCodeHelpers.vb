' Supports laser-format bill printing from a shared module. It sums the volume-discount columns of
' the discount rows, reads unbilled totals from the mdis table and joins challan numbers and dates
' into one text. It also works out print variables that combine two values, or a chain of added
' terms, with an operator. Manipulate_Variable hands each operand name to the item, header,
' subtotal or page-break lookup through the shared Vari_Name field and reads the answer back from
' Print_Text, so each name must be set before its lookup and read right after it. The rest maps
' rate digits to letters, makes and reads QR codes with ZXing, fetches images into a Reports
' folder and picks the bill format whose setup is loaded.
Imports System.Data.OleDb
Imports ZXing
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports NCalc
Imports System.Math


Partial Module LaserFormatModule
#Region "Bank Details"

#End Region

    ''' <summary>
    ''' Sums two discounts over every row of disDs: a type of "U" multiplies the discount by qty,
    ''' "L" adds it as one amount, and any other code adds nothing. For example, qty 3, svdis 2 and
    ''' vdisT1 "U" give T1 6, and svdis1 5 with vdisT2 "L" gives T2 5, so the total is 11. When
    ''' VolumeDisAsk is "N", the loop is skipped and every result is 0.
    ''' </summary>
    Function getTotal_VolumeDiscount(ByVal var As String, ByVal vch As Double, ByVal vcn As String) As Double
        Dim T As Double
        Dim T1 As Double = 0
        Dim T2 As Double = 0
        Dim T3 As Double = 0
        If Setting.VolumeDisAsk <> "N" Then

            For Each dr As DataRow In disDs.Rows

                If Setting.VolumeDisAsk <> "N" Then

                    If dr("vdisT1") = "U" Then
                        T1 += dr("qty") * dr("svdis")
                    ElseIf dr("vdisT1") = "L" Then
                        T1 += dr("svdis")
                    Else
                        T1 += 0
                    End If

                    If dr("vdisT2") = "U" Then
                        T2 += dr("qty") * dr("svdis1")
                    ElseIf dr("vdisT2") = "L" Then
                        T2 += dr("svdis1")
                    Else
                        T2 += 0
                    End If
                    ' T3 is rebuilt on each row, so after the loop it equals the final T1 plus T2.
                    T3 = T1 + T2
                Else
                    T1 = 0
                    T2 = 0
                    T3 = T1 + T2
                End If

            Next
        End If
        ' var chooses the result: BF_VDISA1 returns the first discount, BF_VDISA2 the second, and
        ' any other name returns their sum.
        If var = "BF_VDISA1" Then
            T = T1
        ElseIf var = "BF_VDISA2" Then
            T = T2
        Else
            T = T3
        End If
        Return T
    End Function

    ''' <summary>
    ''' Sums the mdis rows for party pCode whose type is typ or "J" and whose account is 'N'.
    ''' Grouping by codep yields at most one row. variName "T" returns final+cash, "R" returns the
    ''' amountt+amountp+amounte total, and any other name or an empty result returns 0.
    ''' </summary>
    Public Function Unbilled_Amount(ByVal pCode As Double, ByVal typ As String, ByVal variName As String) As Double
        Dim dt As New DataTable

        Dim cn As New OleDbConnection
        Dim cmd As New OleDbCommand
        Dim da As OleDbDataAdapter
        Dim UnBilledAmount As Double = 0


        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()

        cmd.Connection = cn

        ' OleDb binds "?" placeholders by position, not by name, so the two AddWithValue calls
        ' must stay in this order.
        cmd.CommandText = "select sum(final+cash)as unb,sum(amountt+amountp+amounte) as runb from mdis where codep=? and ([type]=? OR [type]='J') and account='N' group by codep"
        cmd.Parameters.AddWithValue("@codep", pCode)
        cmd.Parameters.AddWithValue("@type", typ)
        da = New OleDbDataAdapter(cmd)
        da.Fill(dt)
        cn.Close()
        If dt.Rows.Count > 0 Then
            If variName = "T" Then
                UnBilledAmount = dt.Rows(0)("unb")
            ElseIf variName = "R" Then
                UnBilledAmount = dt.Rows(0)("Runb")
            End If

        End If
        Return UnBilledAmount
    End Function

    ''' <summary>
    ''' Builds a comma-separated list from a copy of Bds's dis table, skipping rows with an empty
    ''' challan. tp "C" lists challan numbers, "D" lists dates as dd-MM-yy, and "CD" lists
    ''' number/dd-MM pairs. Any other tp returns an empty string. For example, challans 12 and 15
    ''' with "C" give "12,15".
    ''' </summary>
    Public Function Challan_Nos(ByVal tp As String) As String
        Dim c As String = String.Empty
        Dim dtTemp As New DataTable
        dtTemp = Bds.Tables("dis").Copy
        For Each dr As DataRow In dtTemp.Rows

            If (dr("challan") & String.Empty).ToString.Length > 0 Then

                If tp = "C" Then
                    ' Repeats are skipped by searching the text gathered so far with InStr before
                    ' appending.
                    If InStr(c, dr("challan")) = 0 Then
                        c &= dr("challan") & ","
                    End If

                ElseIf tp = "D" Then
                    If InStr(c, Format(Convert.ToDateTime(dr("cdate")), "dd-MM-yy")) = 0 Then
                        c = c & Format(Convert.ToDateTime(dr("cdate")), "dd-MM-yy") & ","
                    End If

                ElseIf tp = "CD" Then
                    ' Under "CD" only the challan number is checked, so a challan seen again with
                    ' another date is listed once.
                    If InStr(c, dr("challan")) = 0 Then
                        c &= dr("challan") & "/" & Format(Convert.ToDateTime(dr("cdate")), "dd-MM") & ","
                    End If
                End If

            End If

        Next
        ' Drops the trailing comma left by the last append.
        If c.Length > 0 Then
            c = Mid(c, 1, Len(c) - 1)
        End If
        Return Trim(c)
    End Function

    Private Sub xxx(ByVal sender As Object, ByVal e As PrintEventArgs)


    End Sub

    ''' <summary>
    ''' Splits vari at the first operator it contains, tried in the order "++", "+", "-", "*", "/",
    ''' so "++" is never mistaken for "+". typ selects which lookup resolves each operand: "I"
    ''' items, "H" header, "S" subtotal, "P" page break. The result is left in Print_Text.
    ''' </summary>
    Private Sub Manipulate_Variable(ByVal vari As String, ByVal typ As String, ByVal vch As Double, ByVal row As Integer)
        Dim n As String = String.Empty
        Dim isValue As Integer = 0
        Dim VName As String = String.Empty
        Dim VName1 As String = String.Empty
        Dim OneParam(10) As String
        Dim Compare_char As String = String.Empty
        If InStr(vari, "++") > 0 Then
            VName = (Split(vari, "++", , CompareMethod.Binary))(0)
            VName1 = (Split(vari, "++", , CompareMethod.Binary))(1)
            Compare_char = "++"
            GoTo Assign_Value
        ElseIf InStr(vari, "+") > 0 Then
            ' For "+", every part between plus signs is stored in OneParam and isValue counts the
            ' signs. For example, "A+B+2" stores A, B and 2 with isValue 2. OneParam holds eleven
            ' entries.
            Dim LocaL As Integer = 0
            For ia As Integer = 1 To vari.Length
                If InStr(ia, vari, "+") > 0 Then
                    OneParam(LocaL) = (Split(vari, "+", , CompareMethod.Binary))(LocaL)
                    isValue += 1
                    ' Moves ia to the plus sign just found, so the Next step starts the search
                    ' after it.
                    ia = InStr(ia, vari, "+")
                    LocaL += 1
                End If
            Next
            If LocaL > 0 Then
                OneParam(LocaL) = (Split(vari, "+", , CompareMethod.Binary))(LocaL)
            End If
            VName = (Split(vari, "+", , CompareMethod.Binary))(0)
            VName1 = (Split(vari, "+", , CompareMethod.Binary))(1)
            Compare_char = "+"
            GoTo Assign_Value

        ElseIf InStr(vari, "-") > 0 Then
            VName = (Split(vari, "-", , CompareMethod.Binary))(0)
            VName1 = (Split(vari, "-", , CompareMethod.Binary))(1)
            Compare_char = "-"
            GoTo Assign_Value

        ElseIf InStr(vari, "*") > 0 Then
            VName = (Split(vari, "*", , CompareMethod.Binary))(0)
            VName1 = (Split(vari, "*", , CompareMethod.Binary))(1)
            Compare_char = "*"
            GoTo Assign_Value

        ElseIf InStr(vari, "/") > 0 Then
            VName = (Split(vari, "/", , CompareMethod.Binary))(0)
            VName1 = (Split(vari, "/", , CompareMethod.Binary))(1)
            Compare_char = "/"
            GoTo Assign_Value
        End If
' VB labels are case-insensitive, so each GoTo Assign_Value lands here. A vari with no operator
' also falls through with both names empty.
assign_valuE:
        If typ = "I" Then
            Vari_Name = VName
            get_Variables_value_ITEMS_LASER(row, vch)
            VName = Print_Text

            Vari_Name = VName1
            get_Variables_value_ITEMS_LASER(row, vch)
            VName1 = Print_Text

        ElseIf typ = "H" Then
            ' Header sums with plus signs are evaluated whole. Parts that start with a digit are
            ' kept as literals, and the others are looked up and replaced in vari. NCalc then
            ' evaluates the text. For example, with A=10 and B=5, "A+B+2" becomes "10+5+2", which
            ' gives 17. Exit Sub skips the two-operand step below.
            If isValue > 0 Then

                For i As Integer = 0 To isValue
                    Vari_Name = OneParam(i)
                    If InStr("0123456789", Mid(OneParam(i), 1, 1)) = 0 Then
                        Get_Variables_value_HEADER_LASER(vch)
                    Else
                        Print_Text = OneParam(i)
                    End If
                    vari = Replace(vari, OneParam(i), Print_Text)
                Next

                Dim expr As New Expression(vari)
                Try

                    If Vari_Deci > 0 Then
                        Print_Text = Format(Val(expr.Evaluate), "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(Math.Round(Val(expr.Evaluate), 0), "0")
                    End If
                Catch ex As Exception

                End Try
                Exit Sub

            Else
                ' Other header cases, such as a "-" or "++", resolve only the two operands.
                Vari_Name = VName
                Get_Variables_value_HEADER_LASER(vch)
                VName = Print_Text

                Vari_Name = VName1
                Get_Variables_value_HEADER_LASER(vch)
                VName1 = Print_Text
            End If


        ElseIf typ = "S" Then
            Vari_Name = VName
            get_Variables_value_SUBTOTAL_LASER(row, vch)
            VName = Print_Text

            Vari_Name = VName1
            get_Variables_value_SUBTOTAL_LASER(row, vch)
            VName1 = Print_Text


        ElseIf typ = "P" Then
            Vari_Name = VName
            get_Variables_value_PAGEBREAK_LASER(vch)
            VName = Print_Text

            Vari_Name = VName1
            get_Variables_value_PAGEBREAK_LASER(vch)
            VName1 = Print_Text


        End If
        ' For "++", the two texts are joined with a space and cut to Vari_Length. Here Vari_Deci 1
        ' means proper case rather than decimals.
        If Compare_char = "++" Then
            n = Trim(VName) & " " & Trim(VName1)
            If Vari_Deci = 1 Then
                Print_Text = StrConv(Mid(n, 1, Vari_Length), vbProperCase)
            Else
                Print_Text = Mid(n, 1, Vari_Length)
            End If


        ElseIf Compare_char = "+" Then
            ' n is a String, so the sum becomes text and is read back with Val before formatting.
            ' For example, "12.5" plus "3" with Vari_Deci 2 gives "15.50".
            n = Val(VName) + Val(VName1)

            If Vari_Deci > 0 Then
                Print_Text = Format(Val(n), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(n), 0), "0")
            End If

        ElseIf Compare_char = "-" Then
            n = Val(VName) - Val(VName1)

            If Vari_Deci > 0 Then
                Print_Text = Format(Val(n), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(n), 0), "0")
            End If

        ElseIf Compare_char = "*" Then
            n = Val(VName) * Val(VName1)

            If Vari_Deci > 0 Then
                Print_Text = Format(Val(n), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(n), 0), "0")
            End If

        ElseIf Compare_char = "/" Then
            ' Val returns Double, so a zero divisor gives Infinity or NaN rather than an
            ' exception.
            n = Val(VName) / Val(VName1)

            If Vari_Deci > 0 Then
                Print_Text = Format(Val(n), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(n), 0), "0")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces each digit d with the character at position d+1 of Setting.NumtoAlpha, while other
    ''' characters, such as the decimal point, pass through. The replacements run from 0 to 9 in
    ''' turn, so a digit inside NumtoAlpha that was put in by an earlier step can be replaced again
    ''' by a later one. A position past the end of NumtoAlpha gives an empty string, which removes
    ''' that digit.
    ''' </summary>
    Public Function Convert_RateNumberto_Alphabet(ByVal txt As String) As String
        txt = Replace(txt, "0", Mid(Setting.NumtoAlpha, 1, 1))
        txt = Replace(txt, "1", Mid(Setting.NumtoAlpha, 2, 1))
        txt = Replace(txt, "2", Mid(Setting.NumtoAlpha, 3, 1))
        txt = Replace(txt, "3", Mid(Setting.NumtoAlpha, 4, 1))
        txt = Replace(txt, "4", Mid(Setting.NumtoAlpha, 5, 1))
        txt = Replace(txt, "5", Mid(Setting.NumtoAlpha, 6, 1))
        txt = Replace(txt, "6", Mid(Setting.NumtoAlpha, 7, 1))
        txt = Replace(txt, "7", Mid(Setting.NumtoAlpha, 8, 1))
        txt = Replace(txt, "8", Mid(Setting.NumtoAlpha, 9, 1))
        txt = Replace(txt, "9", Mid(Setting.NumtoAlpha, 10, 1))
        Return txt
    End Function

    ''' <summary>
    ''' Encodes txt as a 250 by 250 QR bitmap in UTF-8 with no ECI marker, and returns a new Bitmap
    ''' copied from the writer's output.
    ''' </summary>
    Public Function QrCode_Generator(ByVal txt As String) As Bitmap
        Dim o As New ZXing.QrCode.QrCodeEncodingOptions
        o.DisableECI = True
        o.CharacterSet = "UTF-8"
        o.Width = 250
        o.Height = 250
        Dim w As New ZXing.BarcodeWriter
        w.Options = o
        w.Format = ZXing.BarcodeFormat.QR_CODE
        Dim i As New Bitmap(w.Write(txt))

        Return i
    End Function

    ''' <summary>
    ''' Loads the picture file, copies it to a Bitmap and lets ZXing try rotated and colour-inverted
    ''' readings. It returns the trimmed decoded text.
    ''' </summary>
    Public Function QrCode_Decoder(ByVal filename As String) As String
        Dim decodedText As String = String.Empty
        Dim picUrl = New PictureBox()
        picUrl.Image = Image.FromFile(filename)
        Dim processed As New Bitmap(picUrl.Image)


        Dim Reader As New ZXing.BarcodeReader
        Reader.AutoRotate = True
        Reader.TryInverted = True
        ' Decode returns Nothing when no code is found: the user is told so, and the current code is
        ' returned for the caller to keep.
        Dim Decoded = Reader.Decode(processed)
        If Decoded Is Nothing Then
            MsgBox("No QR code found in the picture")
            Return MyQrCodeString
        End If

        Return Decoded.ToString.Trim
    End Function

    ''' <summary>
    ''' Makes sure a Reports folder exists under the application directory. It then deletes any
    ''' local file of the same name so the download replaces it, downloads the image named with the
    ''' licence number prefix and loads it. Any failure is swallowed and Nothing is returned.
    ''' </summary>
    Function DownLoad_Images_WithoutFTP(ByVal filename As String) As System.Drawing.Image
        Dim im As System.Drawing.Image = Nothing

        Try
            If Not My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\Reports") Then
                My.Computer.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath & "\Reports")
            End If
        Catch ex As Exception

        End Try
        Try
            Dim exactPath As String = My.Application.Info.DirectoryPath & "/Reports/" & filename & String.Empty
            If System.IO.File.Exists(exactPath) Then
                System.IO.File.Delete(exactPath)
            End If
            My.Computer.Network.DownloadFile("https://api.billingvendor.example/v1/PICS/IMAGES/L" & CuInfo.licNo & "_" & filename & String.Empty, exactPath)
            im = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Reports/" & filename & String.Empty)

        Catch ex As Exception

        End Try
        Return im
    End Function

#Region "Bill Printing Module(Laser Format)"

    ''' <summary>
    ''' Chooses the bill format. With sale-series formats on, trantype "S" and no name given, it
    ''' takes the form of the first SERIES row in dtSupportAll (gcode SB for bills, SC for challans)
    ''' whose parnam is a prefix of vcn. For example, parnam "AB" matches vcn "AB/102".
    ''' </summary>
    Public Sub GetFormatNameAndSetting(ByVal trantype As String, ByVal challan As Boolean, ByVal formatN As String, ByVal vcn As String, ByVal formatSrno As Integer)

        If Setting.FormatFromSeriesSALE = "Y" And trantype = "S" And formatN = "" Then

            Dim drSeq As DataRow() = dtSupportAll.Select("sgcode='SERIES' AND parnam<>'' and gcode='" & IIf(challan = False, "SB", "SC") & "'")
            For Each dr1 As DataRow In drSeq

                If challan = False Then
                    If Mid(vcn, 1, Len(Trim(dr1("parnam") & String.Empty))) = Trim(dr1("parnam") & String.Empty) Then
                        formatN = dr1("form") & String.Empty
                        Exit For
                    End If
                Else
                    If Mid(vcn, 1, Len(Trim(dr1("parnam") & String.Empty))) = Trim(dr1("parnam") & String.Empty) Then
                        formatN = dr1("form") & String.Empty
                        Exit For
                    End If
                End If

            Next
        End If

        Dim _formatFound As Boolean = False


        Dim fltr As String = String.Empty
        ' A named non-DEFAULT format uses its sno 1 row and takes its type from frmtype. Otherwise
        ' the DEFAULT row numbered formatSrno is used and its type comes from misc2.
        If (formatN.Length > 0) And (formatN <> "DEFAULT") Then
            fltr = "frmname='" & formatN.Trim & "' and sno=1 AND frmtype<>'DEFAULT'"
        Else
            fltr = "frmtype='DEFAULT' and sno = " & formatSrno & ""
        End If
        For Each dr As DataRow In dtMdoc.Select(fltr, "sno")
            _formatFound = True
            If (formatN.Length > 0) And (formatN <> "DEFAULT") Then
                fType = dr("frmtype")
            Else
                fType = dr("misc2")
            End If
            fName = dr("frmname")
            modBillFormating.formatHead = dr("frmhead").ToString()

            Exit For
        Next

        ' Only a matched row updates FormatName and formatTyp and loads that setup and printer
        ' setting. With no match, the values from the earlier call stay in place.
        If _formatFound Then
            modBillFormating.FormatName = fName
            modBillFormating.formatTyp = Convert.ToString(fType)
            setupmodule.load_fromat_Setups(Trim(modBillFormating.formatTyp), Trim(modBillFormating.FormatName), 0)
            setupmodule.Get_Printer_Setting_Name(ftp_PrinterPort)
        End If
    End Sub

#End Region
End Module

' Works out values for printed documents and picks the print format and printer to use. Discount
' totals come from disDs rows, unbilled sums from a database query, and challan lists from the
' "dis" table of Bds. Manipulate_Variable splits a formula variable at its operator and resolves
' each operand through a getter chosen by section. The operand name goes in through the shared
' Vari_Name, and the getter's result comes back in Print_Text. GetFormatNameAndSetting resolves a
' format name, fills the module's format fields, loads that format's setup and then looks up the
' printer name for its port.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports NCalc
Imports WavesControlsLib
Imports Microsoft.VisualBasic.FileIO

Partial Module PrintingModule

    ''' <summary>
    ''' Returns 0 when stp_VolumeDisAsk is "N". Otherwise it adds up two discounts over all disDs
    ''' rows. For each, type "U" multiplies the rate by qty, "L" adds the rate as it is, and any
    ''' other code adds nothing. With qty 4 and svdis 2.5, "U" adds 10 to vol1. "BF_VDISA1" returns
    ''' the first sum, "BF_VDISA2" the second, and any other name returns both together.
    ''' </summary>
    Public Function getTotal_VolumeDiscount(ByVal var As String, ByVal vch As Double, ByVal vcn As String) As Double
        Dim vol1, vol2, volt As Double
        vol1 = 0 : vol2 = 0 : volt = 0
        If stp_VolumeDisAsk <> "N" Then
            For Each dr As DataRow In disDs.Rows
                If stp_VolumeDisAsk <> "N" Then
                    If dr("vdisT1") = "U" Then vol1 += dr("qty") * dr("svdis") Else If dr("vdisT1") = "L" Then vol1 += dr("svdis") Else vol1 += 0
                    If dr("vdisT2") = "U" Then vol2 += dr("qty") * dr("svdis1") Else If dr("vdisT2") = "L" Then vol2 += dr("svdis1") Else vol2 += 0
                    volt = vol1 + vol2
                Else
                    vol1 = 0 : vol2 = 0
                    volt = vol1 + vol2
                End If
            Next
        End If
        If var = "BF_VDISA1" Then
            getTotal_VolumeDiscount = vol1
        ElseIf var = "BF_VDISA2" Then
            getTotal_VolumeDiscount = vol2
        Else
            getTotal_VolumeDiscount = volt
        End If


    End Function
    ''' <summary>
    ''' Sums two amount groups over mdis rows for one party code that have the given type or 'J' and
    ''' account 'N'. Grouping by codep gives at most one row. "T" picks the first sum and "R" the
    ''' second. Any other code, or no matching rows, returns 0.
    ''' </summary>
    Public Function Unbilled_Amount(ByVal pCode As Double, ByVal typ As String, ByVal variName As String) As Double
        Dim uda As Double = 0
        Dim con As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim dtTemp As DataTable
        con.ConnectionString = connectionString
        con.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select sum(final+cash)as unb,sum(amountt+amountp+amounte) as runb from mdis where codep=? and ([type]=? OR [type]='J') and account='N' group by codep"
        ' OleDb binds parameters by position, so these must be added in the same order as the ?
        ' placeholders.
        cmd.Parameters.AddWithValue("@codep", pCode)
        cmd.Parameters.AddWithValue("@type", typ)
        da = New OleDbDataAdapter(cmd)
        dtTemp = New DataTable
        da.Fill(dtTemp)
        Finally
        ' The DataTable is filled before this point, so the rows can still be read after the
        ' connection closes.
        con.Close()
        End Try
        If dtTemp.Rows.Count > 0 Then
            If variName = "T" Then
                uda = dtTemp.Rows(0)("unb")
            ElseIf variName = "R" Then
                uda = dtTemp.Rows(0)("Runb")
            End If
        End If
        Return uda
    End Function
    ''' <summary>
    ''' Builds a comma-separated list from a copy of the dis table and skips rows with an empty
    ''' challan. "C" lists distinct challan numbers, so challans 12, 12 and 15 give "12,15". "D"
    ''' lists dates as dd-MM-yy. "CD" lists challan/dd-MM pairs, with one entry for each challan
    ''' number. Any other code returns an empty string.
    ''' </summary>
    Public Function Challan_Nos(ByVal tp As String) As String
        Dim tstr As String = String.Empty
        Dim tdt As New DataTable
        tdt = Bds.Tables("dis").Copy
        For Each ro As DataRow In tdt.Rows
            If (ro.Item("challan") & String.Empty).ToString.Length > 0 Then
                If tp = "C" Then
                    ' The duplicate test looks for the whole value between commas in the text
                    ' built so far.
                    If InStr("," & tstr, "," & ro.Item("challan") & ",") = 0 Then
                        tstr = tstr & ro.Item("challan") & ","
                    End If
                ElseIf tp = "D" Then
                    If InStr(tstr, Format(Convert.ToDateTime(ro.Item("cdate")), "dd-MM-yy")) = 0 Then
                        tstr = tstr & Format(Convert.ToDateTime(ro.Item("cdate")), "dd-MM-yy") & ","
                    End If
                ElseIf tp = "CD" Then
                    ' The match ends at "/" so a challan is treated as a repeat whatever its date.
                    If InStr("," & tstr, "," & ro.Item("challan") & "/") = 0 Then
                        tstr = tstr & ro.Item("challan") & "/" & Format(Convert.ToDateTime(ro.Item("cdate")), "dd-MM") & ","
                    End If
                End If
            End If
        Next
        If tstr.Length > 0 Then
            ' Drops the trailing comma that follows the last appended entry.
            tstr = Mid(tstr, 1, Len(tstr) - 1)
        End If
        Challan_Nos = Trim(tstr)
    End Function
    ''' <summary>
    ''' Saves the image of each page shown in ppc to a file named look followed by the page index,
    ''' such as look0 and look1.
    ''' </summary>
    Private Sub xxx(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim pages As PreviewPageInfo() = ppc.GetPreviewPageInfo()
        Dim i As Integer
        i = 0
        Do While i <= pages.Length - 1
            pages(i).Image.Save("c:\soft\look" + i.ToString() + ".jpg")
            i = i + 1
        Loop
    End Sub

#Region " MANIPULATE EXPRESSION Implementation Start "
    ''' <summary>
    ''' Evaluates a formula variable such as "A+B" or "A++B" and leaves the result in Print_Text.
    ''' typ chooses the getter, "I", "H", "S" or "P", that turns each operand name into text. The
    ''' operators are checked in this order: "++", "+", "-", "*", "/". Only the first two pieces of
    ''' the split are used, except in the multi-term "+" header case.
    ''' </summary>
    Private Sub Manipulate_Variable(ByVal vari As String, ByVal typ As String, ByVal vch As Double, ByVal row As Integer)
        Dim vartemp As String = String.Empty
        Dim varCount As Integer = 0
        Dim varstr(10) As String
        Dim firstExp As String = String.Empty
        Dim secondExp As String = String.Empty
        Dim splitChr(10) As String
        Dim operatorChr As String = String.Empty
        If InStr(vari, "++") > 0 Then
            firstExp = Split(vari, "++")(0)
            secondExp = Split(vari, "++")(1)
            operatorChr = "++"
        ElseIf InStr(vari, "+") > 0 Then
            Dim R As Integer = 0
            ' Records each "+"-separated term in splitChr and jumps i to the found "+". For
            ' "A+B+C" this loop stores A and B and leaves R at 2. The line after the loop then
            ' stores C, and varCount ends as 2.
            For i = 1 To vari.Length
                If InStr(i, vari, "+") > 0 Then
                    splitChr(R) = Split(vari, "+")(R)
                    varCount = varCount + 1
                    i = InStr(i, vari, "+")
                    R = R + 1
                End If
            Next
            If R > 0 Then
                splitChr(R) = Split(vari, "+")(R)
            End If
            firstExp = Split(vari, "+")(0)
            secondExp = Split(vari, "+")(1)
            operatorChr = "+"
        ElseIf InStr(vari, "-") > 0 Then
            firstExp = Split(vari, "-")(0)
            secondExp = Split(vari, "-")(1)
            operatorChr = "-"
        ElseIf InStr(vari, "*") > 0 Then
            firstExp = Split(vari, "*")(0)
            secondExp = Split(vari, "*")(1)
            operatorChr = "*"
        ElseIf InStr(vari, "/") > 0 Then
            firstExp = Split(vari, "/")(0)
            secondExp = Split(vari, "/")(1)
            operatorChr = "/"
        End If
        If typ = "I" Then
            Vari_Name = firstExp
            Call get_Variables_value_ITEMS_LASER(row, vch)
            firstExp = Print_Text
            Vari_Name = secondExp
            Call get_Variables_value_ITEMS_LASER(row, vch)
            secondExp = Print_Text
        ElseIf typ = "H" Then
            If varCount > 0 Then
                For i = 0 To varCount
                    Vari_Name = splitChr(i)
                    ' A term that starts with a digit is taken as a literal number instead of a
                    ' variable name.
                    If InStr("0123456789", Mid(splitChr(i), 1, 1)) = 0 Then
                        Call get_Variables_value_HEADER_LASER(vch)
                    Else
                        Print_Text = splitChr(i)
                    End If
                    ' Each term is replaced with its value, and the terms are joined again before
                    ' NCalc evaluates the whole expression.
                    splitChr(i) = Print_Text
                Next
                vari = String.Join("+", splitChr, 0, varCount + 1)
                Dim evs As NCalc.Expression = New NCalc.Expression(vari)
                Try
                    If Vari_Deci > 0 Then
                        ' Vari_Deci sets the decimal places, so 2 turns 7 into "7.00". With 0,
                        ' Math.Round uses round-half-to-even, so 2.5 prints "2".
                        Print_Text = Format(Val(evs.Evaluate), "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(Math.Round(Val(evs.Evaluate), 0), "0")
                    End If
                Catch ex As Exception
                    Print_Text = String.Empty
                    Exit Sub
                End Try
                Exit Sub

            End If
            Vari_Name = firstExp
            Call get_Variables_value_HEADER_LASER(vch)
            firstExp = Print_Text
            Vari_Name = secondExp
            Call get_Variables_value_HEADER_LASER(vch)
            secondExp = Print_Text
        ElseIf typ = "S" Then
            Vari_Name = firstExp
            Call get_Variables_value_SUBTOTAL_LASER(row, vch)
            firstExp = Print_Text
            Vari_Name = secondExp
            Call get_Variables_value_SUBTOTAL_LASER(row, vch)
            secondExp = Print_Text
        ElseIf typ = "P" Then
            Vari_Name = firstExp
            Call get_Variables_value_PAGEBREAK_LASER(vch)
            firstExp = Print_Text
            Vari_Name = secondExp
            Call get_Variables_value_PAGEBREAK_LASER(vch)
            secondExp = Print_Text
        End If

        If operatorChr = "++" Then
            ' "++" joins the two texts with a space and cuts the result to Vari_Length. Vari_Deci
            ' 1 here means proper case instead of decimals.
            vartemp = Trim(firstExp) & " " & Trim(secondExp)
            If Vari_Deci = 1 Then
                Print_Text = StrConv(Mid(vartemp, 1, Vari_Length), vbProperCase)
            Else
                Print_Text = Mid(vartemp, 1, Vari_Length)
            End If
        ElseIf operatorChr = "+" Then
            ' Val reads a leading number and gives 0 for text that doesn't start with one.
            vartemp = Val(firstExp) + Val(secondExp)
            If Vari_Deci > 0 Then
                Print_Text = Format(Val(vartemp), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(vartemp), 0), "0")
            End If
        ElseIf operatorChr = "-" Then
            vartemp = Val(firstExp) - Val(secondExp)
            If Vari_Deci > 0 Then
                Print_Text = Format(Val(vartemp), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(vartemp), 0), "0")
            End If
        ElseIf operatorChr = "*" Then
            vartemp = Val(firstExp) * Val(secondExp)
            If Vari_Deci > 0 Then
                Print_Text = Format(Val(vartemp), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(vartemp), 0), "0")
            End If
        ElseIf operatorChr = "/" Then
            vartemp = Val(firstExp) / Val(secondExp)
            If Vari_Deci > 0 Then
                Print_Text = Format(Val(vartemp), "0." & New String("0", Vari_Deci))
            Else
                Print_Text = Format(Math.Round(Val(vartemp), 0), "0")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces each digit d with character d+1 of stp_NumtoAlpha, so "0" becomes its first
    ''' character and "9" its tenth. Other characters, such as a decimal point, are kept. The digits
    ''' are replaced in order from 0 to 9. So if the mapping held digits, a character put in earlier
    ''' could be replaced again by a later line.
    ''' </summary>
    Public Function Convert_RateNumberto_Alphabet(ByVal txt As String) As String
        txt = Replace(txt, "0", Mid(stp_NumtoAlpha, 1, 1))
        txt = Replace(txt, "1", Mid(stp_NumtoAlpha, 2, 1))
        txt = Replace(txt, "2", Mid(stp_NumtoAlpha, 3, 1))
        txt = Replace(txt, "3", Mid(stp_NumtoAlpha, 4, 1))
        txt = Replace(txt, "4", Mid(stp_NumtoAlpha, 5, 1))
        txt = Replace(txt, "5", Mid(stp_NumtoAlpha, 6, 1))
        txt = Replace(txt, "6", Mid(stp_NumtoAlpha, 7, 1))
        txt = Replace(txt, "7", Mid(stp_NumtoAlpha, 8, 1))
        txt = Replace(txt, "8", Mid(stp_NumtoAlpha, 9, 1))
        txt = Replace(txt, "9", Mid(stp_NumtoAlpha, 10, 1))


        Convert_RateNumberto_Alphabet = txt
    End Function
    ''' <summary>
    ''' Clears ftp_PrinterName first, so it stays empty when no dtPrnSetup row matches this port and
    ''' the encrypted machine name. If more than one row matches, the last one wins. port goes into
    ''' the filter text unquoted.
    ''' </summary>
    Public Sub Get_Printer_Setting_Name(ByVal port As String)
        Dim strsearch As String = String.Empty
        strsearch = "id=" & port & " and cmp='" & EncryptData(My.Computer.Name) & "' "
        ftp_PrinterName = String.Empty
        Dim rowOwn() As DataRow  '' OWN'
        rowOwn = dtPrnSetup.Select(strsearch)
        Dim dronw As DataRow
        For Each dronw In rowOwn
            ftp_PrinterName = dronw("nameprn")
        Next
    End Sub


    ''' <summary>
    ''' formatN is ByVal, so a name found from the series only changes the local copy used in this
    ''' call.
    ''' </summary>
    Public Sub GetFormatNameAndSetting(ByVal trantype As String, ByVal challan As Boolean, ByVal formatN As String, ByVal vcn As String, ByVal formatSrno As Integer)
        ' A sale with no format given takes the form of the first SERIES row whose parnam is a
        ' prefix of the voucher number. For example, parnam "INV" matches vcn "INV0042". gcode is
        ' "SB" for bills and "SC" for challans.
        If stp_FormatFromSeriesSALE = "Y" And trantype = "S" And formatN = "" Then
            Dim rows() = dtSupportAll.Select("sgcode='SERIES' AND parnam<>'' and gcode='" & IIf(Not challan, "SB", "SC") & "'")
            Dim row As DataRow
            For Each row In rows
                If challan = False Then
                    If Mid(vcn, 1, Len(Trim(row!parnam & String.Empty))) = Trim(row!parnam & String.Empty) Then
                        formatN = row!form & String.Empty
                        Exit For
                    End If
                Else
                    If Mid(vcn, 1, Len(Trim(row!parnam & String.Empty))) = Trim(row!parnam & String.Empty) Then
                        formatN = row!form & String.Empty
                        Exit For
                    End If
                End If

            Next
        End If

        Dim formatFOUND As Boolean = False
        Dim str As String = String.Empty
        If formatN.Length > 0 And formatN <> "DEFAULT" Then
            ' Single quotes are doubled so the name can sit inside the DataTable.Select string
            ' literal.
            str = "frmname='" & Replace(formatN.Trim, "'", "''") & "' and sno=1 AND frmtype<>'DEFAULT'"
        Else
            str = "frmtype='DEFAULT' and sno = " & formatSrno & ""
        End If
        ' Rows are sorted by sno and only the first one is used. If none match, the module's
        ' format fields and printer name are left unchanged.
        Dim tRows() = dtMdoc.Select(str, "sno")
        For Each dRow As DataRow In tRows
            formatFOUND = True
            ' A named format takes frmtype. "DEFAULT" or an empty name takes misc2.
            If formatN.Length > 0 And formatN <> "DEFAULT" Then
                fType = dRow!frmtype
            Else
                fType = dRow!misc2
            End If

            fName = dRow!frmname
            formatHead = dRow!frmhead.ToString
            Exit For
        Next
        If formatFOUND Then
            FormatName = fName
            formatTyp = fType
            ' The setup is loaded before the printer lookup, and that lookup reads ftp_PrinterPort
            ' after load_fromat_Setups has run.
            Call load_fromat_Setups(Trim(formatTyp), Trim(FormatName), 0)
            Get_Printer_Setting_Name(ftp_PrinterPort)
        End If
    End Sub
#End Region
End Module

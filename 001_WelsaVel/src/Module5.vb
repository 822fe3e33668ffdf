' Reads the license file into shared company, customer and software state and shows it on the main
' form, turns amounts into words with Indian grouping, loads embedded fonts into a private
' collection, recomputes ledger balances and logs saved file names. GetLicenseInfo fills CoInfo,
' CuInfo, software, compTempDT and foundexe, and SetLicenseInfo only reads them, so it must run
' afterwards. DesignMainformDGV takes the first family of MyFontCollection, so LoadEmbeddedFont
' has to run before it. Toast_Notification shows a form and then hands the file name to
' SaveFileNames, which retries once after recreating its table.
Imports WelsaVel.CompanyModule
Imports WelsaVel.setupmodule
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Data.OleDb
Imports Newtonsoft
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Text
Module Module5

    ''' <summary>
    ''' Filled by LoadEmbeddedFont from memory buffers; DesignMainformDGV styles both grids with its
    ''' first family.
    ''' </summary>
    Public MyFontCollection As New PrivateFontCollection
    ''' <summary>
    ''' Unmanaged buffers that back the memory fonts; nothing in this module frees them, so they
    ''' live as long as the process.
    ''' </summary>
    Private MyFontPointers As New List(Of IntPtr)

    ''' <summary>
    ''' The hh pattern is a 12-hour clock with no AM/PM marker, so 17:05:09 and 05:05:09 both appear
    ''' as "05:05:09".
    ''' </summary>
    Function GetCeDate() As String
        Return Format(Now, "dd-MM-yyyy hh:mm:ss")
    End Function

    ''' <summary>
    ''' Key handler for a Dr/Cr field: space toggles, C or c forces Cr, D or d forces Dr, and other
    ''' keys leave the text alone; KeyAscii is never cleared here, so the typed character is not
    ''' suppressed by this method.
    ''' </summary>
    Public Sub drcr(ByRef KeyAscii As Short, ByRef textbox As TextBox)
        ' 32 is space; any text other than "Dr", empty included, becomes "Dr".
        If KeyAscii = 32 Then
            If textbox.Text = "Dr" Then
                textbox.MaxLength = 2
                textbox.Text = "Cr"
            Else
                textbox.MaxLength = 2
                textbox.Text = "Dr"
            End If

        End If
        ' 67/99 are 'C'/'c' and 68/100 are 'D'/'d'.
        If KeyAscii = 67 Or KeyAscii = 99 Then
            textbox.MaxLength = 2
            textbox.Text = "Cr"
        ElseIf KeyAscii = 68 Or KeyAscii = 100 Then
            textbox.MaxLength = 2
            textbox.Text = "Dr"
        End If

    End Sub
    ''' <summary>
    ''' Sets default dealer details in CoInfo, then reads and decrypts the license file beside the
    ''' executable into CuInfo, software and compTempDT, and may overwrite CoInfo from it; when no
    ''' license is accepted it falls back to demo settings.
    ''' </summary>
    Public Sub GetLicenseInfo()
        compTempDT_Columns()
        CoInfo.Name = "Contoso Solutions"
        CoInfo.Add1 = "12, SAMPLE PLAZA"
        CoInfo.Add2 = "MAIN ROAD"
        CoInfo.Add3 = ""
        CoInfo.City = "SAMPLE CITY-000000"
        CoInfo.phone.Office1 = "0000000000"
        CoInfo.juri = "Sample City"
        CoInfo.email = "info@contoso.example"
        CoInfo.web = "www.contoso.example"
        CoInfo.phone.Mobile = ""
        CoInfo.typ = "consultancy"

        Dim licfilepath As String = My.Application.Info.DirectoryPath() & "\LicenseInfo.wvs"
        Dim i As Integer = 12
        Try

            ' A make.exe file beside the application is moved into place as the license file,
            ' overwriting any existing one.
            If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath() & "\make.exe") Then
                My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath() & "\make.exe", licfilepath, True)
                My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath() & "\make.exe")
            End If
            Dim rd As OleDbDataReader
            Dim cmd As New OleDbCommand
            foundexe = False
            Try
                If My.Computer.FileSystem.FileExists(licfilepath) Then
                    ' The whole file is read as one string, sized to the file length from LOF.
                    FileOpen(1, licfilepath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
                    Dim s As String = Space(CInt(LOF(1)))
                    Dim encs As String = Space(CInt(LOF(1)))
                    FileGet(1, s, -1, False)
                    FileGet(1, encs, -1, False)
                    FileClose(1)

                    Dim args() As String
                    ' Fields are split on a fixed delimiter and each is decrypted on its own; a
                    ' file with fewer than 13 fields throws at args(12) and lands in the catch
                    ' that shows the old-license message.
                    args = Split(s, "lksdfuwenrisdhfndisdjhfkje")
                    For n = 0 To args.Count - 1
                        args(n) = EncryptDecrypt.DecryptData(args(n))
                    Next


                    ' Fixed layout: 1 name, 2 to 5 address and city, 6 phone list, 7 license
                    ' number, 8 date as dd-MM-yyyy, 9 software type, 10 store, 11 user count, with
                    ' optional tagged sections after index 12.
                    If args(12) = "<LICENSE_MARKER>" Then
                        CuInfo.Name = args(1)
                        ' A DEMO name adds no company rows and leaves i at 12, so the tagged
                        ' sections are looked for from the marker onward.
                        If args(1) <> "DEMO" Then

                            ' The first row added is the main company, tagged "A"; the coupon and
                            ' exception codes below are written to Rows(0).
                            compTempDT.Rows.Add()
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("cname") = args(1)
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ad") = args(2)
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ad1") = args(3)
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ad2") = args(4) & " " & args(5)

                            Dim ph As String = args(6)

                            Dim mob As String = String.Empty
                            Try
                                ' The mobile number is the last comma-separated entry, so
                                ' "0221234,9876543210" gives "9876543210" and a single entry is
                                ' used as both phone and mobile.
                                Dim phnar() As String = Split(ph, ",")
                                Dim ll As Integer = phnar.Count
                                mob = phnar(ll - 1)
                            Catch ex As Exception

                            End Try

                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("phone") = ph
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("licno") = args(7)
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("licdate") = args(8)
                            compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ind") = "A"
                            CuInfo.Name = args(1)
                            CuInfo.Add1 = args(2)
                            CuInfo.Add2 = args(3)
                            CuInfo.Add3 = args(4)
                            CuInfo.City = args(5)
                            CuInfo.phone.Office1 = ph
                            CuInfo.phone.Mobile = mob
                            ' Val keeps only the leading number, so "123A" gives 123; if the date
                            ' does not parse, TryParseExact leaves licDate at DateTime.MinValue.
                            CuInfo.licNo = Val(args(7))
                            Date.TryParseExact(args(8), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, CuInfo.licDate)
                            ' Each extra company is the token "next" followed by its name; letters
                            ' start after 'A' (65), so extras get B, C and so on. n2 rises by two
                            ' per pass, so at most 50 are read. i is left on the first token that
                            ' is not "next", and the tagged sections are read from there; if the
                            ' list ends right after an extra, the index runs past the end and the
                            ' message box appears.
                            Try
                                i = 12
                                Dim n1 As Integer = 65
                                Dim n2 As Integer = 1
                                Do
                                    i += 1
                                    If args(i) <> "next" Then Exit Do
                                    n2 += 1
                                    n1 += 1
                                    Dim chrn As String = Chr(n1)
                                    compTempDT.Rows.Add()
                                    i += 1
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("cname") = args(i)
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ad") = ""
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ad1") = ""
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ad2") = ""
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("phone") = ""
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("licno") = args(7)
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("licdate") = args(8)
                                    compTempDT.Rows(compTempDT.Rows.Count - 1).Item("ind") = chrn
                                    n2 += 1
                                Loop While n2 <= 100
                            Catch ex As Exception
                                MsgBox("Extra Company Not found")
                            End Try

                        End If


                        'end of older company filing

                        Try
                            ' An optional DEALER section replaces the default CoInfo with the
                            ' eight values that follow: name, two address lines, city, office
                            ' phone, mobile, email and web. A short section stops at the missing
                            ' field and keeps what was already assigned.
                            If args(i) = "DEALER" Then
                                i += 1
                                CoInfo.Name = args(i)
                                i += 1
                                CoInfo.Add1 = args(i)
                                i += 1
                                CoInfo.Add2 = args(i)
                                CoInfo.Add3 = ""
                                i += 1
                                CoInfo.City = args(i)

                                i += 1
                                CoInfo.phone.Office1 = args(i)
                                i += 1
                                CoInfo.phone.Mobile = args(i)
                                i += 1
                                CoInfo.email = args(i)
                                i += 1
                                CoInfo.web = args(i)
                                CoInfo.juri = CoInfo.City
                                CoInfo.typ = "consultancy"
                            End If

                        Catch ex As Exception

                        End Try

                        ' Each later tag is looked for one position past i, so an absent tag still
                        ' uses up a slot: when the token checked for DEALER is something else,
                        ' COUPONCODE is sought at the next position, not at that token. The order
                        ' is therefore DEALER, COUPONCODE, EXCEPTIONCODE, LICTYPE.
                        Try
                            i += 1
                            If args(i) = "COUPONCODE" Then
                                i += 1
                                ' Needs compTempDT to already hold a row; otherwise this throws
                                ' and the empty catch skips the coupon.
                                compTempDT.Rows(0).Item("coupCode") = args(i)
                                CuInfo.coupCode = args(i)
                            End If

                        Catch ex As Exception

                        End Try


                        Try
                            i += 1
                            If args(i) = "EXCEPTIONCODE" Then
                                i += 1
                                compTempDT.Rows(0).Item("exCode") = args(i)
                                CuInfo.exCode = args(i)
                            End If

                        Catch ex As Exception

                        End Try

                        ' The license type is MONTHLY when the tag is absent or the field list has
                        ' run out.
                        Try
                            i += 1
                            If args(i) = "LICTYPE" Then
                                i += 1
                                CuInfo.licType = args(i)
                            Else
                                CuInfo.licType = "MONTHLY"

                            End If

                        Catch ex As Exception
                            CuInfo.licType = "MONTHLY"

                        End Try
                        ' The software license date comes from the same field 8 as CuInfo.licDate.
                        Date.TryParseExact(args(8), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, software.softLicDate)
                        software.softType = args(9)
                        software.softStore = args(10)
                        ' "SINGLE" gives SU; text containing USER has it shortened to U, so
                        ' "5USER" gives "5U"; anything else gives MU.
                        If args(11) = "SINGLE" Then
                            software.softUser = "SU"
                        ElseIf InStr(args(11), "USER") > 0 Then
                            software.softUser = Replace(args(11), "USER", "U")
                        Else
                            software.softUser = "MU"
                        End If
                        ' Set only here, after a file with the right marker has been parsed to
                        ' this point; any throw earlier leaves it False, and the demo block below
                        ' applies.
                        foundexe = True
                        software.softDemo = False
                    End If
                End If
            Catch ex As Exception
                MsgBox("Your License is Very old, For Using Latest Version Please Call Software Provider or Update Old Version")
            End Try

            ' Also covers a missing license file or a wrong marker, because foundexe stays False
            ' in both cases.
            If foundexe = False Then
                software.softType = "DEMO"
                software.softUser = "MU"
                software.softDemo = True
                software.softStore = "04"

                CuInfo.licNo = 0
                CuInfo.licType = "DEMO"
            End If
        Catch exx As Exception
            ' Catches failures from the make.exe copy or delete and from the demo fallback.
            MsgBox(exx.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Writes the version label and the dealer and licensee panels on the main form from the state
    ''' GetLicenseInfo left.
    ''' </summary>
    Public Sub SetLicenseInfo()

        If software.softUser = "SU" Then
            MainMdi.LblVersion.Text = software.softType & " Single User"
        ElseIf software.softUser = "MU" Then
            MainMdi.LblVersion.Text = software.softType & " Multi User"
        Else

            ' Turns a count such as "5U" into softType followed by " 1+5 User".
            MainMdi.LblVersion.Text = software.softType & " 1+" & Replace(software.softUser, "U", " User")
        End If
        MainMdi.LblVersion.Text &= vbNewLine & myVersion
        ' Five rows are added to each grid first, because DesignMainformDGV indexes rows 0 to 4 of
        ' both.
        mainform.DgvComp.Rows.Add(5)
        mainform.DgvUser.Rows.Add(5)
        DesignMainformDGV()
        ' The heading reads "Authorized Dealer" when a DEALER section has changed the name from
        ' the default.
        If CoInfo.Name <> "Contoso Solutions" Then
            mainform.DgvComp.Rows(0).Cells("colComp").Value = "Authorized Dealer"
        Else
            mainform.DgvComp.Rows(0).Cells("colComp").Value = StrConv("DEVELOPED BY :", VbStrConv.ProperCase)

        End If

        mainform.DgvComp.Rows(1).Cells("colComp").Value = CoInfo.Name
        mainform.DgvComp.Rows(2).Cells("colComp").Value = Trim(CoInfo.Add1 & " " & CoInfo.Add2)
        mainform.DgvComp.Rows(3).Cells("colComp").Value = Trim(CoInfo.City)
        mainform.DgvComp.Rows(4).Cells("colComp").Value = "Phone : " & CoInfo.phone.Office1 & " " & CoInfo.phone.Mobile

        mainform.Refresh()
        'customer 
        If foundexe = True And CuInfo.Name <> "DEMO" Then
            mainform.DgvUser.Rows(0).Cells("colUser").Value = StrConv("LICENSED TO :", VbStrConv.ProperCase)
            mainform.DgvUser.Rows(1).Cells("colUser").Value = Trim(CuInfo.Name)
            mainform.DgvUser.Rows(2).Cells("colUser").Value = Trim(CuInfo.Add1)
            mainform.DgvUser.Rows(3).Cells("colUser").Value = Trim(CuInfo.Add2 & " " & CuInfo.Add3 & " " & CuInfo.City)
            ' The mobile is left out when it equals "0000000000"; the date uses the same
            ' dd-MM-yyyy layout the license field was parsed with.
            mainform.DgvUser.Rows(4).Cells("colUser").Value = Trim("Licensed No. : " & CuInfo.licNo & "  Date :" & Format(CuInfo.licDate, "dd-MM-yyyy") & IIf(CuInfo.phone.Mobile = "0000000000", " ", " Mobile:" & CuInfo.phone.Mobile))

        Else
            mainform.DgvUser.Rows.Clear()
            mainform.DgvUser.Rows.Add(2)
            mainform.DgvUser.Rows(0).Cells("colUser").Value = "DEMO"
            mainform.DgvUser.Rows(1).Cells("colUser").Value = "REGISTRATION REQUIRED....."

            mainform.DgvUser.Rows(0).Height = 70
            mainform.DgvUser.Rows(0).DefaultCellStyle.ForeColor = Color.FromArgb(50, 50, 50)
            mainform.DgvUser.Rows(0).DefaultCellStyle.SelectionForeColor = Color.FromArgb(50, 50, 50)
            mainform.DgvUser.Rows(0).DefaultCellStyle.Font = New Font("Calibri", 60, FontStyle.Regular)

            mainform.DgvUser.Rows(1).Height = 20
            mainform.DgvUser.Rows(1).DefaultCellStyle.ForeColor = Color.Red
            mainform.DgvUser.Rows(1).DefaultCellStyle.Font = New Font("Calibri", 12, FontStyle.Regular)

        End If
    End Sub
    ''' <summary>
    ''' Both panels share one layout: a small heading, a bold name, two address lines and a bold
    ''' contact line. It throws if either grid has fewer than five rows or if MyFontCollection holds
    ''' no family.
    ''' </summary>
    Public Sub DesignMainformDGV()
        Dim newFont As New Font(MyFontCollection.Families(0), 16)


        mainform.DgvComp.Rows(0).Height = 13
        mainform.DgvComp.Rows(0).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 9, FontStyle.Regular)

        mainform.DgvComp.Rows(1).Height = 25
        mainform.DgvComp.Rows(1).DefaultCellStyle.ForeColor = Color.FromArgb(50, 50, 50)
        mainform.DgvComp.Rows(1).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 16, FontStyle.Bold)

        mainform.DgvComp.Rows(2).Height = 15
        mainform.DgvComp.Rows(2).DefaultCellStyle.ForeColor = Color.Black
        mainform.DgvComp.Rows(2).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 10, FontStyle.Regular)

        mainform.DgvComp.Rows(3).Height = 15
        mainform.DgvComp.Rows(3).DefaultCellStyle.ForeColor = Color.Black
        mainform.DgvComp.Rows(3).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 10, FontStyle.Regular)

        mainform.DgvComp.Rows(4).Height = 20
        mainform.DgvComp.Rows(4).DefaultCellStyle.ForeColor = Color.FromArgb(50, 50, 50)
        mainform.DgvComp.Rows(4).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 12, FontStyle.Bold)


        ''''''''''''''''''''''''''''''''''''''''''''
        mainform.DgvUser.Rows(0).Height = 13
        mainform.DgvUser.Rows(0).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 9, FontStyle.Regular)

        mainform.DgvUser.Rows(1).Height = 25
        mainform.DgvUser.Rows(1).DefaultCellStyle.ForeColor = Color.FromArgb(50, 50, 50)
        mainform.DgvUser.Rows(1).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 16, FontStyle.Bold)

        mainform.DgvUser.Rows(2).Height = 15
        mainform.DgvUser.Rows(2).DefaultCellStyle.ForeColor = Color.Black
        mainform.DgvUser.Rows(2).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 10, FontStyle.Regular)

        mainform.DgvUser.Rows(3).Height = 15
        mainform.DgvUser.Rows(3).DefaultCellStyle.ForeColor = Color.Black
        mainform.DgvUser.Rows(3).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 10, FontStyle.Regular)

        mainform.DgvUser.Rows(4).Height = 20
        mainform.DgvUser.Rows(4).DefaultCellStyle.ForeColor = Color.FromArgb(50, 50, 50)
        mainform.DgvUser.Rows(4).DefaultCellStyle.Font = New Font(MyFontCollection.Families(0), 12, FontStyle.Bold)


    End Sub

    ''' <summary>
    ''' Uses fixed positions in a nine-digit, two-decimal string: digits 1 and 2 are crores, 3 and 4
    ''' lakhs, 5 and 6 thousands, 7 hundreds, 8 and 9 the rest, and the last two the sub-unit. For
    ''' example 123456.75 becomes "000123456.75" and reads "&lt;symbol&gt; One Lakh Twenty-Three
    ''' Thousand Four Hundred Fifty-Six &lt;name&gt; And Seventy-Five &lt;sub-unit&gt; Only".
    ''' </summary>
    Public Function AmountinWords(ByRef curAmount As Double) As String
        Dim MainUnit As String = Setting.CurrencySymbol '"Rs."
        Dim FirstUnit As String = Setting.CurrencyName + String.Empty '" and "
        Dim lastUnit As String = " " + Setting.CurrencySubName + " Only"

        On Error GoTo Err_Renamed
        ' Indices 0 to 20 are set directly; the table is then widened to 99 with the tens filled
        ' in and compounds built, such as "Twenty-One".
        Dim Units() = {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen", "Twenty"}

        ReDim Preserve Units(99)

        Units(30) = "Thirty"
        Units(40) = "Forty"
        Units(50) = "Fifty"
        Units(60) = "Sixty"
        Units(70) = "Seventy"
        Units(80) = "Eighty"
        Units(90) = "Ninety"

        ' Starting at 20 also builds 21 to 29 from Units(20), so every index up to 99 has a word.
        For I As Short = 20 To 90 Step 10
            For J As Short = 1 To 9
                Units(I + J) = Units(I) + "-" + Units(J)
            Next J
        Next I
        Dim Word As String = MainUnit + " "
        Dim EmptyWord As String = Word
        Dim Num As String = Format(curAmount, "000000000.00")
        Dim ValCrore As Short = Val(Microsoft.VisualBasic.Left(Num, 2)) & " "

        If ValCrore <> 0 Then Word = Word + Units(ValCrore) + " " + "Crore" + " "
        Dim ValLakh As Short = Val(Mid(Num, 3, 2))
        If ValLakh <> 0 Then Word = Word + Units(ValLakh) + " " + "Lakh" + " "
        Dim ValThousand As Short = Val(Mid(Num, 5, 2))
        If ValThousand <> 0 Then Word = Word + Units(ValThousand) + " " + "Thousand" + " "
        Dim ValHundred As Short = Val(Mid(Num, 7, 1))
        If ValHundred <> 0 Then Word = Word + Units(ValHundred) + " " + "Hundred" + " "
        Dim ValRest As Short = Val(Mid(Num, 8, 2))
        If ValRest <> 0 Then Word = Word + Units(ValRest) + " "

        ' An integer part of zero still gives "Zero" after the symbol.
        If Word = EmptyWord Then Word = Word + Units(0) + " "
        If Val(Microsoft.VisualBasic.Right(Num, 2)) > 0 Then
            ' The two-digit string indexes the table after implicit conversion, so "05" picks
            ' "Five".
            Word = Word & FirstUnit & " And " + Units(Microsoft.VisualBasic.Right(Num, 2)) & lastUnit 'Paisa
        Else
            ' With no fractional part the text ends with the currency name and "Only".
            Word = Word + FirstUnit + " Only" 'firstUnit
        End If

        ' Return skips the handler label; the label is reached only through On Error, which shows
        ' the message and returns Nothing.
        RupeesinWords = Word
        Return RupeesinWords
Err_Renamed:
        MsgBox("Error " & Err().Number & " (" & Err().Description & ") in procedure VerbalDollar of Module mDASIGlobal")

    End Function

    ''' <summary>
    ''' Copies each embedded font resource into unmanaged memory and registers it with
    ''' MyFontCollection; calling it again registers the fonts again into new buffers.
    ''' </summary>
    Public Sub LoadEmbeddedFont()
        Dim fontMasterArray As Byte()() = {My.Resources.Poppins_Regular, My.Resources.Roboto_Regular}

        For Each fontmemory As Byte() In fontMasterArray
            'Allocate some unmanaged memory for the font
            ' Get the pointer to this memory and copy the font (fontMemory) into it
            Dim pointerToFont As IntPtr = Runtime.InteropServices.Marshal.AllocCoTaskMem(fontmemory.Length)
            Runtime.InteropServices.Marshal.Copy(fontmemory, 0, pointerToFont, fontmemory.Length)

            ' Now add this allocated memory font to the MyFontCollection 
            MyFontCollection.AddMemoryFont(pointerToFont, fontmemory.Length)

            ' Keep the memory alive while myFontCollection uses it
            MyFontPointers.Add(pointerToFont)
        Next
    End Sub


    Public Sub Update_LedgerPrint()
    End Sub

    Public Sub Student_checkFORdelete(ByRef studid As Short)
    End Sub

    ''' <summary>
    ''' Recomputes one ledger's balance and side from its opening, debit and credit, then writes
    ''' them back. For opening 1000 Dr, debit 500 and credit 2000, bal is 1000 + 500 - 2000 = -500,
    ''' stored as -500 with Cr. A zero balance takes the opposite side, and any optype other than
    ''' "Dr" uses credit minus debit.
    ''' </summary>
    Public Sub update_BalanceofLedgers(id As String)
        Dim conn As OleDbConnection = Nothing
        Try
            Dim bal As Double
            Dim dbcr As String = String.Empty
            Dim sbresult As String
            sbresult = String.Empty

            conn = New OleDbConnection()
            conn.ConnectionString = connectionString
            conn.Open()

            sbresult = "select id,opening,optype,debit,credit,balance,baltype from ledgername where id=?"
            Dim newda As New OleDbDataAdapter(sbresult, conn)
            ' OleDb binds ? placeholders by position and ignores the names; a Nothing id becomes
            ' an empty string, which matches no row, so nothing is updated.
            newda.SelectCommand.Parameters.AddWithValue("@id", If(id, String.Empty))
            Dim newds As New DataSet
            newda.Fill(newds, "ledger")

            For Each newrow As DataRow In newds.Tables("ledger").Rows
                If newrow("optype") = "Dr" Then

                    bal = newrow("opening") + newrow("debit") - newrow("credit")
                    If bal > 0 Then
                        dbcr = "Dr"
                    Else
                        dbcr = "Cr"
                    End If
                Else
                    bal = newrow("opening") + newrow("credit") - newrow("debit")
                    If bal > 0 Then
                        dbcr = "Cr"
                    Else
                        dbcr = "Dr"
                    End If
                End If

                'Update Balance
                sbresult = "update ledgername set balance=?,baltype=? where id=?"
                Dim newcmd As OleDbCommand = New OleDbCommand(sbresult, conn)
                ' Values must be added in the same order as the ? marks: balance, baltype, id.
                newcmd.Parameters.AddWithValue("@balance", bal)
                newcmd.Parameters.AddWithValue("@baltype", dbcr)
                newcmd.Parameters.AddWithValue("@id", If(id, String.Empty))
                newcmd.ExecuteNonQuery()
            Next
            conn.Close()
        Catch iex As Exception
            MsgBox(iex.ToString)
        Finally
            ' Runs even after an error; closing an already closed OleDbConnection does nothing.
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Logs the file name, message, timestamp and machine name in myfiles; on the first failure it
    ''' calls WavesSelfDoctor.CreateTable_myFiles and retries once, and a second failure is dropped
    ''' silently.
    ''' </summary>
    Public Sub SaveFileNames(filename As String, msg As String)
        Dim con = New OleDbConnection() With {.ConnectionString = connectionString}
        Dim cmd As OleDbCommand = New OleDbCommand()
        Dim retried As Boolean = False

again_save:
        Try
            con.Open()
            cmd = New OleDbCommand() With {.Connection = con, .CommandText = "insert into myfiles(mytime,filename,msg,pcname) values(?,?,?,?)"}
            cmd.Parameters.AddWithValue("@a", Format(Now, "dd-MMM-yyyy hh:mm tt"))
            cmd.Parameters.AddWithValue("@b", filename)
            cmd.Parameters.AddWithValue("@c", msg)
            ' Binding is by position, so this fourth value goes to pcname even though its name
            ' repeats "@c".
            cmd.Parameters.AddWithValue("@c", My.Computer.Name.ToString)
            cmd.ExecuteNonQuery()
            con.Close()
        Catch ex As Exception
            ' Closing before the retry lets con.Open succeed on the second pass.
            con.Close()
            If Not retried Then
                retried = True
                WavesSelfDoctor.CreateTable_myFiles()
                GoTo again_save
            End If
        End Try
    End Sub


    ''' <summary>
    ''' The constructor does all the work: it shows a ToastNotifyForm without waiting, then logs the
    ''' file through SaveFileNames when a name is given; filename must not be Nothing, because
    ''' .Length is read on it.
    ''' </summary>
    Public Class Toast_Notification
        Public Sub New(ByVal title As String, ByVal text As String, filename As String, msg As String)
            Dim tf As New ToastNotifyForm

            tf.myFilename = filename
            tf.Label1.Text = title
            tf.Label2.Text = text
            tf.Show()
            If filename.Length > 0 Then
                SaveFileNames(filename, msg)
            End If
        End Sub
    End Class
End Module

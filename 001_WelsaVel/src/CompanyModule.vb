' Holds the process-wide state for the open company: CompDT's company and year rows, the company
' details copied into shared strings, and the connection strings the rest of the program uses.
' getcompname reads the company row ('ZZZZZ') into the strings, including compdataPath.
' getcompYear then reads the year row ('ZZZZZYYYY'), sets the window title and calls Compdata,
' which builds connectionString from compdataPath, so getcompname must run first.
' Direct_login_CountCompany and Direct_login_CountYear run that same sequence when the choice of
' company or year can be made without the user. Other routines copy, back up or delete company
' data files, open scratch Jet files for reports and accounts, and write edited company details to
' the login database.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Module CompanyModule

    ''' <summary>
    ''' Queried in memory with Select filters: company rows have type 'ZZZZZ' and year rows
    ''' 'ZZZZZYYYY', and both kinds are matched by their id column.
    ''' </summary>
    Public CompDT As New DataTable
    ''' <summary>
    ''' Its schema is set, and reset, by compTempDT_Columns.
    ''' </summary>
    Public CompTempDT As New DataTable
    ''' <summary>
    ''' Rows pair a userid with a compid. When the current user has any rows here,
    ''' Direct_login_CountYear limits the year choice to that user's compids.
    ''' </summary>
    Public CompUserDT As New DataTable

    ''' <summary>
    ''' getcompname fills most of these strings. Several contact fields are stored with a label in
    ''' front ("Phone : ..."), while the company... variants and CompGSTno keep the raw column
    ''' value. Compdata sets connectionString and TempconnectionString. backup and UpdateComapny
    ''' read connectionStringLogin to reach the database that holds the COMPANY table.
    ''' </summary>
    Public comptype, compname, companyadd, companyAdd1, companyAdd2, companyAddAll, companyAddAllCityPincode, compcity, CompPinCode, compstate, compremark, compfoldersync, compbranchsync, compweb, compphon, compMobile, comptin, compcst, CompGSTno, CompStno, CompPanNo, compdlno,
    compmdlno, compemail, compshort, companyMdlno, companydlno, CompBank1Name, CompBank1Acno, CompBank1Branch, CompBank1IFSC, CompBank2Name,
    CompBank2Acno, CompBank2Branch, CompBank2IFSC, CompTerms1, CompTerms2, CompTerms3, CompTerms4, CompTerms5, CompTerms6, CompTerms7,
    CompDecl1, CompDecl2, CompDecl3, CompDecl4, compLogoDesktop, compLogoPrint, compdataPath, compjuri, YearMenuChoice, connectionString, TempconnectionString, connectionStringLogin As String
    ''' <summary>
    ''' rptCon and actCon each point at a throwaway Jet file. Each __TempConnection routine replaces
    ''' its connection, so callers should read the field again after calling one rather than keep an
    ''' old reference.
    ''' </summary>
    Public rptCon As New OleDbConnection
    Public actCon As New OleDbConnection
    ''' <summary>
    ''' These hold the scratch file name paired with rptCon and actCon, so that CloseTempConnection
    ''' can delete the file later. Both start as Nothing, and File.Exists then returns False, so
    ''' nothing is deleted on the first call.
    ''' </summary>
    Dim rptConFileName As String
    Dim actConFileName As String
    ''' <summary>
    ''' Compdata resets this before building the file-based connection strings, so any value stored
    ''' here earlier is replaced at that point.
    ''' </summary>
    Public dbPass As String = "YOUR_DB_PASSWORD"


    Public CuInfo As New CustInfoClass
    Public CoInfo As New CompanyInfoClass

    ''' <summary>
    ''' Compdata recreates this table on every call, which drops any rows kept from a previous
    ''' company.
    ''' </summary>
    Public TableZoomInList As DataTable


    ''' <summary>
    ''' These are filled from the first three lines of COMPDATA_PATHFINDER.TXT, in the order path,
    ''' table, password. When that file is absent, only pathFinderPath is cleared and the other
    ''' fields keep their earlier values.
    ''' </summary>
    Public pathFinderPath As String
    Public pathFinderTable As String
    Public pathFinderPass As String
    Public pathFinderConnectionString As String

    ''' <summary>
    ''' FO_COPY selects the copy operation of SHFileOperation, and FOF_ALLOWUNDO lets the shell keep
    ''' undo information. The Declare binds the ANSI entry point, so the strings are marshalled as
    ''' ANSI.
    ''' </summary>
    Private Const FO_COPY As Integer = &H2
    Private Const FOF_ALLOWUNDO As Integer = &H40
    Public Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByVal lpFileOp As SHFILEOPSTRUCT) As Long

    ''' <summary>
    ''' Builds connectionString for the current compid and makes sure it opens. In server mode it
    ''' names a SQL Server catalog. Otherwise it names the Jet file hms-&lt;compid&gt;.MDB, placed
    ''' under compdataPath when that path contains ":\", under a folder of that name inside the
    ''' application folder when it does not, and in the application's data folder when compdataPath
    ''' is empty. Any failure that reaches the outer Catch ends the process, so the code after End
    ''' Try runs only on success.
    ''' </summary>
    Sub Compdata()
        Try

            If IO.File.Exists(My.Application.Info.DirectoryPath & "\COMPDATA_PATHFINDER.TXT") Then
                Dim pathFinderDataFileName As String = My.Application.Info.DirectoryPath & "\COMPDATA_PATHFINDER.TXT"
                ' File number 16 is read line by line. A file with fewer than three lines makes
                ' LineInput throw; the outer handler catches that and ends the program.
                FileOpen(16, pathFinderDataFileName, OpenMode.Input)

                pathFinderPath = LineInput(16)
                pathFinderTable = LineInput(16)
                pathFinderPass = LineInput(16)

                pathFinderConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                           "Data Source= " & pathFinderPath & ";" & _
                                           "Jet OLEDB:Database Password=" & pathFinderPass & ";Connect Timeout=200;"
                FileClose(16)

            Else
                pathFinderPath = String.Empty

            End If

            ' The comparison is case-sensitive, and any value other than "server" takes the Jet
            ' file branch.
            If DataFrom = "server" Then
                ' Stores the EncryptData result for the same catalog name that the next statement
                ' puts into the connection string.
                EcServerDataBase = EncryptData(ServerDataBase & "_hms_" & compid)
                ' Example: with ServerDataBase "acc" and compid "A01", Initial Catalog is
                ' "acc_hms_A01".
                connectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";" &
                                   "Initial Catalog=" & ServerDataBase & "_hms_" & compid & ";" &
                                    "uid=" & ServerUserId & ";password=" & ServerUserPass & ";Connect Timeout=500"
            Else

                Dim pathFinderPath As String = String.Empty
                ' The file connection strings below use dbPass, so it is reset here to a known
                ' value before they are built.
                dbPass = "YOUR_DB_PASSWORD"


                If compdataPath.Length > 0 Then
                    ' Examples with compid "A01": compdataPath "D:\Books" gives
                    ' D:\Books\hms-A01.MDB, while "co1" gives <app folder>\co1\hms-A01.MDB.
                    If InStr(compdataPath, ":\") > 0 Then
                        Dim x1 As String = compdataPath & "\" & "hms-" & compid & ".MDB"
                        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                       "Data Source= " + compdataPath & "\" & "hms-" & compid & ".MDB;" & _
                                       "Jet OLEDB:Database Password=" & dbPass & ";"
                        ' This string carries no password and asks for exclusive sharing. Jet
                        ' needs the file opened exclusively before ALTER DATABASE PASSWORD can
                        ' run, and both uses of this string below depend on that.
                        TempconnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source= " + compdataPath & "\" & "hms-" & compid & ".MDB;" & _
                                      "Mode=Share Deny Read|Share Deny Write;"
                    Else
                        Dim x1 As String = My.Application.Info.DirectoryPath + "\" & compdataPath & "\" & "hms-" & compid & ".MDB"
                        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                  "Data Source= " + My.Application.Info.DirectoryPath + "\" & compdataPath & "\" & "hms-" & compid & ".MDB;" & _
                                  "Jet OLEDB:Database Password=" & dbPass & ";"
                        TempconnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                      "Data Source= " + My.Application.Info.DirectoryPath + "\" & compdataPath & "\" & "hms-" & compid & ".MDB;" & _
                      "Mode=Share Deny Read|Share Deny Write;"
                    End If
                Else
                    ' When compdataPath is empty, the file goes in the data folder and the
                    ' password is written inline instead of being taken from dbPass.
                    Dim x1 As String = My.Application.Info.DirectoryPath + "\data\" & "hms-" & compid & ".MDB"
                    connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source= " + My.Application.Info.DirectoryPath + "\data\" & "hms-" & compid & ".MDB;" & _
                                      "Jet OLEDB:Database Password=YOUR_DB_PASSWORD" & ";"
                    TempconnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                      "Data Source= " + My.Application.Info.DirectoryPath + "\data\" & "hms-" & compid & ".MDB;" & _
                                       "Mode=Share Deny Read|Share Deny Write;"
                End If
                ' This probe runs before the normal connection is tried. If the file opens with no
                ' password at all, the code sets a password on it, shows the damage message and
                ' ends the program. If the file is password protected or missing, Open throws, the
                ' empty Catch swallows the error and startup goes on. A missing file then fails
                ' again in the loop below and reaches the "Data Not Found" handler.
                Try



                    Dim TESTCON As New OleDbConnection
                    TESTCON.ConnectionString = TempconnectionString
                    TESTCON.Open()
                    Dim COM As New OleDbCommand
                    COM.Connection = TESTCON
                    COM.CommandText = "alter database password [crackedTemp][]"
                    COM.ExecuteNonQuery()
                    TESTCON.Close()
                    MsgBox("Database Damaged Due to power failure or Virus infected.")
                    End

                Catch ex As Exception

                End Try
                ' Loops until the normal connection string opens. On each failure the company's data
                ' file is opened exclusively with the older password and switched to the current one,
                ' then the open is retried. If that older-password open also fails, the exception
                ' leaves the loop and reaches the outer handler, which ends the program.
                Do
                    Try
                        Dim CON As New OleDbConnection
                        CON.ConnectionString = connectionString
                        CON.Open()
                        CON.Close()
                        Exit Do
                    Catch ex As Exception
                        Dim TESTCON As New OleDbConnection
                        ' TempconnectionString already ends in ";", so the password setting can
                        ' simply be appended to it.
                        TESTCON.ConnectionString = TempconnectionString & "Jet OLEDB:Database Password=YOUR_OLD_DB_PASSWORD;"
                        TESTCON.Open()
                        Dim COM As New OleDbCommand
                        COM.Connection = TESTCON
                        ' Jet's ALTER DATABASE PASSWORD takes the new password first and the old
                        ' one second. Once this statement succeeds, the loop tries the normal
                        ' connection string again.
                        COM.CommandText = "alter database password [YOUR_DB_PASSWORD][YOUR_OLD_DB_PASSWORD]"
                        COM.ExecuteNonQuery()
                        TESTCON.Close()
                    End Try
                Loop

            End If

            Try
                If DataFrom = "server" = True Then

                Else

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Both branches end the process. Server mode suggests checking the network and shows
            ' the exception text; file mode only reports that the data was not found.
            If DataFrom = "server" Then
                MsgBox("Please Check Your Internet Connection" & vbCrLf & ex.Message)
                End
            Else
                MsgBox("Data Not Found")
                End
            End If
        End Try
        ' The modules shared with LorbeVik (LedgerModule) read LorbeVik's own copies.
        LorbeVik.MainModule.connectionString = connectionString
        ' This code runs only after connectionString has opened successfully, because every
        ' failure path above ends the program.
        LorbeVik.MainModule.connectionStringLogin = connectionStringLogin
        LorbeVik.MainModule.CompId = compid
        ' Runs after the connection strings are assigned, both here and in LorbeVik.
        GetUserSetting(usid)

        TableZoomInList = New DataTable

        ' "ind" is the only numeric column; the other seven columns hold strings.
        TableZoomInList.Columns.Add("ind", GetType(Double))
        TableZoomInList.Columns.Add("type", GetType(String))
        TableZoomInList.Columns.Add("no", GetType(String))
        TableZoomInList.Columns.Add("dsc", GetType(String))
        TableZoomInList.Columns.Add("oth", GetType(String))
        TableZoomInList.Columns.Add("formname", GetType(String))
        TableZoomInList.Columns.Add("formindex", GetType(String))
        TableZoomInList.Columns.Add("comm", GetType(String))

    End Sub
   
    ''' <summary>
    ''' Deletes the previous report scratch file, copies blk.dll from the application folder to
    ''' Temp\&lt;random number&gt;.mdb, and opens that copy as a Jet database with no password. The
    ''' Temp folder has to exist already. Every error is swallowed, so a caller learns of a failure
    ''' only by checking rptCon.State.
    ''' </summary>
    Public Sub __TempConnection_For_Reports()
        Dim d As New Random()
        ' This call must come before rptConFileName is overwritten, because the old file can only
        ' be found and deleted through its stored name.
        CloseTempConnection(rptCon, rptConFileName)
        rptConFileName = My.Application.Info.DirectoryPath + "\Temp\" & d.Next & ".mdb"
        Dim v1 As String = String.Empty
       
        Try

            ' The FileSystemObject is late bound through COM, and its CopyFile overwrites an
            ' existing target by default.
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\blk.dll", rptConFileName)

            rptCon = New OleDbConnection
            rptCon.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & rptConFileName & ";" &
                                      "Persist Security Info=False;"
            rptCon.Open()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same as the reports version, but opens actCon and stores its file name in
    ''' actConFileName, so __TempConnection_Delete removes the files of both.
    ''' </summary>
    Public Sub __TempConnection_For_Accounts()
        Dim d As New Random()
        CloseTempConnection(actCon, actConFileName)
        actConFileName = My.Application.Info.DirectoryPath + "\Temp\" & d.Next & ".mdb"
        Dim v1 As String = String.Empty

        Try

            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\blk.dll", actConFileName)

            actCon = New OleDbConnection
            actCon.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & actConFileName & ";" &
                                      "Persist Security Info=False;"
            actCon.Open()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each connection is closed before its file is deleted, because Jet keeps the file locked
    ''' while it is open. DeleteFile's True argument also removes read-only files.
    ''' </summary>
    Public Sub __TempConnection_Delete()
        CloseTempConnection(actCon, actConFileName)
        CloseTempConnection(rptCon, rptConFileName)
    End Sub
    ''' <summary>
    ''' The connection is passed ByVal, but that copies only the reference, so Close acts on the
    ''' caller's connection object. The file is deleted after the connection closes because Jet
    ''' holds a lock on the file while it is open. Any error is ignored.
    ''' </summary>
    Private Sub CloseTempConnection(ByVal tempCon As OleDbConnection, ByVal tempFileName As String)
        Try
            If tempCon.State = ConnectionState.Open Then
                tempCon.Close()
            End If
            If IO.File.Exists(tempFileName) Then
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.deletefile(tempFileName, True)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds the company row for compid and copies its columns into the module strings. A
    ''' five-character id such as "AB003" matches company rows whose id starts with "AB". Any other
    ''' id, such as "B02", matches three-character company ids starting with "B". If several rows
    ''' match, the last one wins; if none match, every field keeps its previous value.
    ''' </summary>
    Public Sub getcompname()
        Try


            Dim str As String = String.Empty
            If compid.Length = 5 Then
                str = "type='ZZZZZ'" & " and SUBSTRING(id,1,2)='" & Mid(compid, 1, 2) & "'"
            Else
                str = "type='ZZZZZ'" & " and SUBSTRING(id,1,1)='" & Mid(compid, 1, 1) & "' and len(id)=3 "

            End If
            For Each dr As DataRow In CompDT.Select(str)

                compname = dr("compname").ToString
                compshort = dr("shname").ToString & String.Empty
                companyadd = dr("compadd").ToString
                companyAdd1 = dr("compadd1").ToString
                companyAdd2 = dr("compadd2").ToString

                ' The two address lines are joined with no separator, so any spacing has to be
                ' stored in the data itself.
                companyAddAll = companyadd & companyAdd1
                ' compcity comes from the same compadd2 column as companyAdd2. Joining with
                ' String.Empty turns a DBNull value into "".
                compcity = dr("compadd2") & String.Empty
                CompPinCode = dr("pincode").ToString

                companyAddAllCityPincode = companyadd & companyAdd1 & " " & compcity & " " & CompPinCode
                compstate = dr("state").ToString
                ' Optional numbers follow one rule: a non-empty value is stored with a label
                ' (comptin "X" becomes "Tin : X") and an empty value becomes "".
                If Len((dr("comptin").ToString) & "") > 0 Then
                    comptin = "Tin : " & dr("comptin").ToString
                Else
                    comptin = ""
                End If
                If Len((dr("compcst").ToString) & "") > 0 Then
                    compcst = "CST No.: " & dr("compcst").ToString
                    ' CompGSTno takes the raw value of the compcst column, while compcst gets the
                    ' "CST No.: " label.
                    CompGSTno = dr("compcst") & String.Empty

                Else
                    compcst = ""
                    CompGSTno = String.Empty
                End If

                If Len((dr("stno").ToString) & "") > 0 Then
                    CompStno = dr("stno").ToString

                Else

                    CompStno = ""
                End If
                If Len((dr("compdl").ToString) & "") > 0 Then
                    compdlno = "D.L.No. : " & dr("compdl").ToString
                    companydlno = dr("compdl").ToString
                Else
                    compdlno = ""
                    companydlno = ""
                End If
                If Len((dr("compmdl").ToString) & "") > 0 Then
                    compmdlno = "M.D.L.No. : " & dr("compmdl").ToString
                    companyMdlno = dr("compmdl").ToString
                Else
                    compmdlno = ""
                    companyMdlno = ""
                End If
                If Len((dr("compphone").ToString) & "") > 0 Then
                    compphon = "Phone : " & dr("compphone").ToString
                Else
                    compphon = ""
                End If
                If Len((dr("compmobile").ToString) & "") > 0 Then
                    compMobile = "Mobile : " & dr("compmobile").ToString
                Else
                    compMobile = ""
                End If
                compjuri = dr("compjuri").ToString
                If Len((dr("compemail").ToString) & "") > 0 Then
                    compemail = "Email : " & dr("compemail").ToString
                Else
                    compemail = ""
                End If
                If Len((dr("compweb").ToString) & "") > 0 Then
                    compweb = "Web : " & dr("compweb").ToString
                Else
                    compweb = ""
                End If
                compremark = dr("remarkrepo").ToString
                ' comptype is stored in upper case, so comparisons against it need upper-case
                ' literals.
                comptype = UCase(dr("comptype").ToString)
                regdt = dr("regdetail").ToString
                ' Compdata reads compdataPath next to decide where the company's data file lives.
                compdataPath = dr("compdata") & String.Empty
                backpath = dr("backpath") & String.Empty
                ' This separate Try keeps the row loading if these two columns are missing. In
                ' that case foldersync and branchsync keep their previous values.
                Try
                    compfoldersync = dr("foldersync") & String.Empty
                    compbranchsync = dr("branchsync") & String.Empty
                Catch ex As Exception

                End Try

                CompBank1Name = dr("bankn1") & String.Empty
                CompBank1Acno = dr("banka1") & String.Empty
                CompBank1Branch = dr("bankb1") & String.Empty
                CompBank1IFSC = dr("banki1") & String.Empty

                CompBank2Name = dr("bankn2") & String.Empty
                CompBank2Acno = dr("banka2") & String.Empty
                CompBank2Branch = dr("bankb2") & String.Empty
                CompBank2IFSC = dr("banki2") & String.Empty

                CompTerms1 = dr("term1") & String.Empty
                CompTerms2 = dr("term2") & String.Empty
                CompTerms3 = dr("term3") & String.Empty
                CompTerms4 = dr("term4") & String.Empty
                CompTerms5 = dr("term5") & String.Empty
                CompTerms6 = dr("term6") & String.Empty
                CompTerms7 = dr("term7") & String.Empty

                CompDecl1 = dr("decl1") & String.Empty
                CompDecl2 = dr("decl2") & String.Empty
                CompDecl3 = dr("decl3") & String.Empty
                CompDecl4 = dr("decl4") & String.Empty
                compLogoDesktop = dr("images") & String.Empty
                compLogoPrint = dr("images1") & String.Empty
                If Len((dr("panno").ToString) & "") > 0 Then
                    CompPanNo = dr("panno").ToString
                Else
                    CompPanNo = ""
                End If
            Next

        Catch ex As Exception
            ' Any exception in the loop, such as a column missing from CompDT, leads here. The
            ' handler shows IndexUpdateForm in "structure" mode behind ShadowForm1 and runs
            ' Update_NewTables_NewFields_HMSLOGIN. The company fields are not reloaded afterwards.
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "structure"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            Update_NewTables_NewFields_HMSLOGIN()
            IndexUpdateForm.Close()
            ShadowForm1.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Needs an exact year-row id in compid. It parses compfrom and compto as dd-MM-yyyy, with the
    ''' day first. TryParseExact sets the target to Date.MinValue when parsing fails. The routine
    ''' then builds the title and calls Compdata, so the connection is built for the year id.
    ''' </summary>
    Public Sub getcompYear()
        Try

            For Each dr As DataRow In CompDT.Select("type='ZZZZZYYYY' and id='" & compid & "'")
                Date.TryParseExact(dr("compfrom"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, financialyearfrom)
                Date.TryParseExact(dr("compto"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, financialyearto)
                compid = dr("ID").ToString
                regdt = dr("regdetail").ToString
            Next

            ' A Label treats "&" as a mnemonic marker, so each "&" in the name is doubled to show
            ' it literally.
            MainMdi.LblCompName.Text = compshort & "-" & Replace(compname, "&", "&&")
            MainMdi.LblCompName.Text &= vbCrLf & Format(financialyearfrom, "dd-MMM-yyyy") & "   To   " & Format(financialyearto, "dd-MMM-yyyy")
            MainMdi.Text = currentuserNAME & "-" & MainMdi.LblCompName.Text
            ' Compdata ends the process on most failures. Other errors from this routine are shown
            ' in full by the Catch below.
            Compdata()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' In file mode, creates the new company's database by copying gnxd.dll from the application
    ''' folder to DATA\hms-&lt;compid&gt;.mdb. compid must already hold the new id, and an existing
    ''' file of that name is overwritten. There is no Try, so a failed copy throws to the caller.
    ''' </summary>
    Public Sub copyhmstonewdata(ByVal CompName As String)

        If DataFrom = "server" Then Exit Sub

        filename = My.Application.Info.DirectoryPath + "\DATA\" & "hms-" & compid & ".mdb"
        FileSystemObject = CreateObject("Scripting.FileSystemObject")
        FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\gnxd.dll", filename)
      
        MsgBox("You Have Succefully Created the Company profile " & """" & CompName & """" & vbCrLf & " This Is now the active Company.")
    End Sub
    ''' <summary>
    ''' Deletes only the data file for the current compid; the True argument forces deletion of
    ''' read-only files. Nothing is done in server mode.
    ''' </summary>
    Public Sub deletefile()
        If DataFrom = "server" Then Exit Sub
        Try
            filename = My.Application.Info.DirectoryPath + "\DATA\" & "hms-" & compid & ".mdb"

            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.deletefile(filename, True)

            MsgBox("Company Deleted Succesfuly")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Makes sure the backup folder exists, then either runs a SQL Server backup or copies
    ''' DATA\hms-&lt;comid&gt;.mdb, and finally stamps the year row with today's date. Any error is
    ''' shown in a message box and stops the remaining steps.
    ''' </summary>
    Public Sub backup(ByVal path As String, filename As String, comid As String)
        Try

            Dim exists As Boolean = False
            ' Only the direct subfolders of the drive root are searched. For "E:\Backup", this
            ' looks for a folder named "Backup" under "E:\", ignoring case. When no folder
            ' matches, the folder is created with an upper-cased path.
            Dim di As New IO.DirectoryInfo(Strings.Left(path, 3))
            Dim diar() As IO.DirectoryInfo = di.GetDirectories
            Dim dri As IO.DirectoryInfo
            For Each dri In diar
                If UCase(dri.Name) = UCase(Strings.Right(path, Len(path) - 3)) Then
                    exists = True
                    Exit For
                End If
            Next

            If exists = False Then
                MkDir(UCase(path))
            End If
            If DataFrom = "server" Then
                SqlServerBackupModule.BackupSqlDatabase(filename, path, comid)

                Dim CON2 As New OleDbConnection
                CON2.ConnectionString = connectionStringLogin
                CON2.Open()
                ' OleDb binds "?" markers by position, not by name, so the @Date value must be
                ' added before @id. The update sets backdate to today and remarkrepo to 'NO' on
                ' the year row for comid.
                Dim STR2 As String = "UPDATE COMPANY SET backdate =?,remarkrepo='NO' where type='ZZZZZYYYY' and id=?"
                Dim COM2 As New OleDbCommand(STR2, CON2)
                COM2.Parameters.AddWithValue("@Date", Today.Date)
                COM2.Parameters.AddWithValue("@id", comid)

                COM2.ExecuteNonQuery()
                CON2.Close()

            Else
                ' The filename parameter is reassigned to the full target path. It is ByVal, so
                ' the caller's variable is not changed.
                filename = path + "\" + filename
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\DATA\" & "hms-" & comid & ".mdb", filename)

                Dim CON2 As New OleDbConnection
                CON2.ConnectionString = connectionStringLogin
                CON2.Open()
                Dim STR2 As String = "UPDATE COMPANY SET backdate=?,remarkrepo='NO' where type='ZZZZZYYYY' and id=?"
                Dim COM2 As New OleDbCommand(STR2, CON2)
                COM2.Parameters.AddWithValue("@Date", Today.Date)
                COM2.Parameters.AddWithValue("@id", comid)
                COM2.ExecuteNonQuery()
                CON2.Close()
            End If
        Catch ex As Exception

            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same folder check as backup, then backs up DATA\hmslogin.mdb, or its server
    ''' counterpart, under the given filename. Unlike backup, this routine does not record a backup
    ''' date.
    ''' </summary>
    Public Sub backup_hmslogin(ByVal path As String, filename As String, comid As String)
        Try

            Dim exists As Boolean = False
            Dim di As New IO.DirectoryInfo(Strings.Left(path, 3))
            Dim diar() As IO.DirectoryInfo = di.GetDirectories
            Dim dri As IO.DirectoryInfo
            For Each dri In diar
                If UCase(dri.Name) = UCase(Strings.Right(path, Len(path) - 3)) Then
                    exists = True
                    Exit For
                End If
            Next

            If exists = False Then
                MkDir(UCase(path))
            End If
            If DataFrom = "server" Then
                SqlServerBackupModule.BackupSqlDatabase_Hmslogin(filename, path, comid)
            Else

                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\DATA\hmslogin.mdb", path + "\" + filename)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' File mode only. Copies the company's data file to pathforbackup under a weekday name plus
    ''' compid, for example "Monday-A01.mdb". The name comes round again every seven days, so
    ''' CopyFile overwrites the copy from the week before. The routine then writes the date and path
    ''' into each year row matching compid.
    ''' </summary>
    Public Sub backupOfFinancialYear()
        Dim CON As New OleDbConnection
        Try
            If DataFrom = "server" Then Exit Sub
            filenameforbackup = WeekdayName(Weekday(Today, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.System)
            If Strings.Right(pathforbackup, 1) <> "\" Then pathforbackup = pathforbackup & "\"
            filename = (pathforbackup & "\" & filenameforbackup & "-" & compid & ".mdb")
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath + "\DATA\" & "hms-" & compid & ".mdb", filename)

            CON.ConnectionString = connectionStringLogin
            CON.Open()
            ' The reader and the updates share one connection. type and id are trimmed on both
            ' sides, so padded values still match.
            Dim STR As String = "select * from company where trim(type) = 'ZZZZZYYYY' and trim(id)=? order by id"
            Dim COM2 As New OleDbCommand(STR, CON)
            COM2.Parameters.AddWithValue("@id", Trim(compid))
            comp = COM2.ExecuteReader
            Do While comp.Read


                ' backdate is written as text built from Today, while backpath and id are bound as
                ' parameters in the order of their "?" markers.
                Dim STR2 As String = "UPDATE COMPANY  SET backdate = '" & Trim(Today()) & "',backpath = ? where trim(type) = 'ZZZZZYYYY' and trim(id)=?"
                Dim COM As New OleDbCommand(STR2, CON)
                COM.Parameters.AddWithValue("@backpath", Trim(pathforbackup))
                COM.Parameters.AddWithValue("@id", Trim(compid))
                COM.ExecuteNonQuery()

            Loop
            CON.Close()
            MsgBox("File Copy Process is Complete")

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Closes the module-level reader and the connection only when an exception left them
            ' open. On success, CON is already closed and this block does nothing.
            If CON.State = ConnectionState.Open Then
                If comp IsNot Nothing Then comp.Close()
                CON.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Moves compid to the next company id. Three-character ids increase their first letter: "A01"
    ''' becomes "B01", "Y01" becomes "Z01", and "Z01" rolls over to "AA001". Five-character ids
    ''' increase their second letter and reset the number, so "AB003" becomes "AC001"; when the
    ''' second letter is Z, the first letter increases instead, so "AZ005" becomes "BA001". Ids of
    ''' any other length are left unchanged.
    ''' </summary>
    Public Sub getnewidforcomp()
        Dim str As String = Right(compid, 2)
        Dim namecode As Int16 = Val(Asc(Left(compid, 1)))


        If namecode <= 89 And Len(compid) = 3 Then
            namecode = namecode + 1
            compid = Chr(namecode) & str

        ElseIf namecode = 90 And Len(compid) = 3 Then
            compid = "AA001"

        ElseIf Len(compid) = 5 Then

            str = Left(compid, 2)
            If UCase(Strings.Right(str, 1)) <> "Z" Then
                namecode = Val(Asc(Strings.Right(str, 1)))
                namecode = namecode + 1
                compid = Strings.Left(str, 1) & Chr(namecode) & "001"
            Else
                namecode = Val(Asc(Strings.Left(str, 1)))
                namecode = namecode + 1
                compid = Chr(namecode) & "A" & "001"
            End If


        End If

    End Sub

    ''' <summary>
    ''' Counts the company rows and, when there is exactly one, loads it and its year without asking
    ''' the user. compid is overwritten on each row, so it holds the last row's id whatever the
    ''' count. With zero companies compid stays as it was, and Direct_Login stays False unless
    ''' exactly one company exists.
    ''' </summary>
    Public Sub Direct_login_CountCompany()

        Try

            Direct_Login = False

            Dim WaitCompCount As Integer = 0
            For Each dr As DataRow In CompDT.Select("type='ZZZZZ' ")

                WaitCompCount += 1
                compid = dr("id")
            Next

            If WaitCompCount = 1 Then
                Direct_Login = True
                getcompname()
                Direct_login_CountYear()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a CompDT filter for the year rows of the current company's prefix, picks the highest
    ''' matching id, and then always calls getcompYear. If nothing matches, getcompYear runs with
    ''' compid unchanged and Direct_Login stays False.
    ''' </summary>
    Public Sub Direct_login_CountYear()


        Try

            Direct_Login = False

            Dim str As String = String.Empty
            If compid.Length = 5 Then
                str = "type='ZZZZZYYYY' and substring(id,1,2)='" & Left(compid, 2) & "' "

                ' Any value other than "00" narrows the filter to a single id. With compid "AB001"
                ' and the setting "03", the filter asks for id "AB003".
                If UserPower.UserForSingleCompanyYear <> "00" Then
                    str = "type='ZZZZZYYYY' and id='" & Mid(compid, 1, 3) & UserPower.UserForSingleCompanyYear & "'"
                End If


                If CompUserDT.Rows.Count > 0 Then
                    ' Once the user has any CompUserDT rows, the filter becomes "1=0", which
                    ' matches nothing. It is then replaced by the last of the user's compids that
                    ' share this prefix, in compid order. If none share the prefix, no year is
                    ' chosen.
                    If CompUserDT.Select("userid=" & currentuserID, "compid").Count > 0 Then
                        str = "1=0"
                        Dim WaitCompCount As Integer = 1
                        For Each dr As DataRow In CompUserDT.Select("userid=" & currentuserID & " and substring(compid,1,2)='" & Mid(compid, 1, 2) & "' and len(compid)=5 ", "compid")
                            str = "type='ZZZZZYYYY' and id='" & dr("compid") & "'"
                            WaitCompCount += 1
                        Next
                    End If
                End If
            Else
                ' Three-character ids keep only their first letter as the prefix, and len(id)=3
                ' keeps out five-character ids that start with the same letter.
                str = "type='ZZZZZYYYY' and substring(id,1,1)='" & Left(compid, 1) & "' and len(id)=3 "
                If UserPower.UserForSingleCompanyYear <> "00" Then
                    str = "type='ZZZZZYYYY' and id='" & Mid(compid, 1, 1) & UserPower.UserForSingleCompanyYear & "'"
                End If

                If CompUserDT.Rows.Count > 0 Then
                    If CompUserDT.Select("userid=" & currentuserID, "compid").Count > 0 Then
                        str = "1=0"
                        Dim WaitCompCount As Integer = 1
                        For Each dr As DataRow In CompUserDT.Select("userid=" & currentuserID & " and substring(compid,1,1)='" & Mid(compid, 1, 1) & "' and len(compid)=3 ", "compid")
                            str = "type='ZZZZZYYYY' and id='" & dr("compid") & "'"
                            WaitCompCount += 1
                        Next
                    End If
                End If


            End If
            ' Rows are sorted by id, so after the loop compid and the financial-year dates belong
            ' to the highest matching id.
            For Each dr As DataRow In CompDT.Select(str, "id")
                compid = Trim(dr("ID"))
                Date.TryParseExact(dr("compfrom"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, financialyearfrom)
                Date.TryParseExact(dr("compto"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, financialyearto)

                Direct_Login = True
            Next

            getcompYear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the columns first means the same schema results however many times this is called.
    ''' </summary>
    Public Sub compTempDT_Columns()
        CompTempDT.Columns.Clear()

        CompTempDT.Columns.Add("cname", GetType(String))
        CompTempDT.Columns.Add("ad", GetType(String))
        CompTempDT.Columns.Add("ad1", GetType(String))
        CompTempDT.Columns.Add("ad2", GetType(String))
        CompTempDT.Columns.Add("ad3", GetType(String))
        CompTempDT.Columns.Add("phone", GetType(String))
        CompTempDT.Columns.Add("licno", GetType(Double))
        CompTempDT.Columns.Add("licdate", GetType(String))

        CompTempDT.Columns.Add("ind", GetType(String))
        CompTempDT.Columns.Add("coupCode", GetType(String))
        CompTempDT.Columns.Add("exCode", GetType(String))

    End Sub

    ''' <summary>
    ''' Sets meAtLastYear to True when CompDT holds a year row whose id is the value that
    ''' Get_NextAlfaNumericValue returns for compid, and to False otherwise.
    ''' </summary>
    Public Sub meAtLastYearFunction()
        Try
            Dim newCompID As String = Get_NextAlfaNumericValue(compid)
            meAtLastYear = False
            For Each dr As DataRow In CompDT.Select("type='ZZZZZYYYY' AND id='" & newCompID & "'")
                meAtLastYear = True
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Uses &amp;=, so the company line is appended after whatever text LblCompName already holds.
    ''' </summary>
    Public Sub SetMainTitle(withComp As Boolean)
        If withComp Then
            MainMdi.LblCompName.Text &= compshort & "-" & compname & vbCrLf & Format(financialyearfrom, "dd-MMM-yyyy") & "   To   " & Format(financialyearto, "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' SHFileOperation reads pFrom and pTo as lists of names, ended by an empty entry. The two
    ''' appended null characters supply that ending. A zero hWnd means the operation has no owner
    ''' window, and the result code is ignored.
    ''' </summary>
    Public Sub SHCopyFile(ByVal from_file As String,
        ByVal to_file As String)
        Dim shfo As New SHFILEOPSTRUCT
        shfo.hWnd = IntPtr.Zero
        shfo.wFunc = FO_COPY
        shfo.pFrom = from_file & ControlChars.NullChar & ControlChars.NullChar
        shfo.pTo = to_file & ControlChars.NullChar & ControlChars.NullChar
        shfo.fFlags = FOF_ALLOWUNDO
        SHFileOperation(shfo)
    End Sub
    ''' <summary>
    ''' Sequential layout makes the fields marshal in their declared order, matching the native
    ''' structure. fFlags is a Short because the native flags field is 16 bits wide.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Class SHFILEOPSTRUCT
        Public hWnd As IntPtr
        Public wFunc As Integer
        Public pFrom, pTo As String
        Public fFlags As Short
        Public fAnyOperationsAborted As Boolean
        Public hNameMappings As IntPtr
        Public lpszProgressTitle As String
    End Class
    ''' <summary>
    ''' Writes every property of MyCompClass to the 'ZZZZZ' company row whose id equals the trimmed
    ''' Id. It returns False on any exception and True otherwise, even when no row matched. Only the
    ''' database row changes; CompDT and the module strings keep their old values until they are
    ''' reloaded.
    ''' </summary>
    Public Function UpdateComapny(ByVal MyCompClass As CompanyCreateInfoClass) As Boolean


        Try
            Dim CON As New OleDbConnection
            CON.ConnectionString = connectionStringLogin
            CON.Open()

            Dim COM As New OleDbCommand
            COM.Connection = CON
            ' The "?" markers are bound by position, so the AddWithValue calls below must stay in
            ' the same order as the columns here. Note that banki comes before bankb. state is
            ' bracketed so Jet reads it as a column name.
            COM.CommandText = "update company set compname=?,compadd=?,compadd1=?,compadd2=?,pincode=?,[state]=?,cont=?,shname=?,compjuri=?,compphone=?,compmobile=?,comptin=?,compcst=?,stno=?,panno=?,compdl=?,compmdl=?,compemail=?,compweb=?,compdata=?,remarkrepo=?,comptype=?,foldersync=?,branchsync=?,images=?,images1=?  ,bankn1=?,banka1=?,banki1=?,bankb1=?,bankn2=?,banka2=?,banki2=?,bankb2=?,term1=?,term2=?,term3=?,term4=?,term5=?,term6=?,term7=?,decl1=?,decl2=?,decl3=?,decl4=? where id=? and type='ZZZZZ' "
            COM.Parameters.AddWithValue("@compname", MyCompClass.Compname)
            COM.Parameters.AddWithValue("@compadd", MyCompClass.Compadd)
            COM.Parameters.AddWithValue("@compadd1", MyCompClass.Compadd1)
            COM.Parameters.AddWithValue("@compadd2", MyCompClass.Compadd2)
            COM.Parameters.AddWithValue("@pincode", MyCompClass.Pincode)
            COM.Parameters.AddWithValue("@state", MyCompClass.State)
            COM.Parameters.AddWithValue("@cont", MyCompClass.Cont)
            COM.Parameters.AddWithValue("@shname", MyCompClass.Shname)
            COM.Parameters.AddWithValue("@compjuri", MyCompClass.Compjuri)
            COM.Parameters.AddWithValue("@compphone", MyCompClass.Compphone)
            COM.Parameters.AddWithValue("@compmobile", MyCompClass.Compmobile)
            COM.Parameters.AddWithValue("@comptin", MyCompClass.Comptin)
            COM.Parameters.AddWithValue("@compcst", MyCompClass.Compcst)
            COM.Parameters.AddWithValue("@stno", MyCompClass.Stno)
            COM.Parameters.AddWithValue("@panno", MyCompClass.Panno)
            COM.Parameters.AddWithValue("@compdl", MyCompClass.Compdl)
            COM.Parameters.AddWithValue("@compmdl", MyCompClass.Compmdl)
            COM.Parameters.AddWithValue("@compemail", MyCompClass.Compemail)
            COM.Parameters.AddWithValue("@compweb", MyCompClass.Compweb)
            COM.Parameters.AddWithValue("@compdata", MyCompClass.Compdata)
            COM.Parameters.AddWithValue("@remarkrepo", MyCompClass.Remarkrepo)
            COM.Parameters.AddWithValue("@comptype", MyCompClass.Comptype)
            COM.Parameters.AddWithValue("@foldersync", MyCompClass.Foldersync)
            COM.Parameters.AddWithValue("@branchsync", MyCompClass.Branchsync)
            ' Joining with String.Empty sends a Nothing assigned through the property as an empty
            ' string.
            COM.Parameters.AddWithValue("@images", MyCompClass.Images & String.Empty)
            COM.Parameters.AddWithValue("@images1", MyCompClass.Images1 & String.Empty)
            COM.Parameters.AddWithValue("@bankn1", MyCompClass.Bankn1)
            COM.Parameters.AddWithValue("@banka1", MyCompClass.Banka1)
            COM.Parameters.AddWithValue("@banki1", MyCompClass.Banki1)
            COM.Parameters.AddWithValue("@bankb1", MyCompClass.Bankb1)
            COM.Parameters.AddWithValue("@bankn2", MyCompClass.Bankn2)
            COM.Parameters.AddWithValue("@banka2", MyCompClass.Banka2)
            COM.Parameters.AddWithValue("@banki2", MyCompClass.Banki2)
            COM.Parameters.AddWithValue("@bankb2", MyCompClass.Bankb2)
            COM.Parameters.AddWithValue("@term1", MyCompClass.Term1)
            COM.Parameters.AddWithValue("@term2", MyCompClass.Term2)
            COM.Parameters.AddWithValue("@term3", MyCompClass.Term3)
            COM.Parameters.AddWithValue("@term4", MyCompClass.Term4)
            COM.Parameters.AddWithValue("@term5", MyCompClass.Term5)
            COM.Parameters.AddWithValue("@term6", MyCompClass.Term6)
            COM.Parameters.AddWithValue("@term7", MyCompClass.Term7)
            COM.Parameters.AddWithValue("@decl1", MyCompClass.Decl1)
            COM.Parameters.AddWithValue("@decl2", MyCompClass.Decl2)
            COM.Parameters.AddWithValue("@decl3", MyCompClass.Decl3)
            COM.Parameters.AddWithValue("@decl4", MyCompClass.Decl4)
            COM.Parameters.AddWithValue("@id", Trim(MyCompClass.Id))
            COM.ExecuteNonQuery()
            CON.Close()
        Catch ex As Exception

            Return False
        End Try
        Return True


    End Function


    ''' <summary>
    ''' A plain holder for one customer's details. The module-level CuInfo is the shared instance.
    ''' </summary>
    Public Class CustInfoClass

        Public Name As String


        Public Add1 As String
        Public Add2 As String
        Public Add3 As String
        Public City As String
        Public phone As New PhoneClass

        Public licNo As Double


        Public licDate As Date

        Public coupCode As String
        Public exCode As String
        Public licType As String

    End Class

    ''' <summary>
    ''' A plain holder for company details. The module-level CoInfo is the shared instance.
    ''' </summary>
    Public Class CompanyInfoClass

        Public Name As String
        Public Add1 As String
        Public Add2 As String
        Public Add3 As String
        Public City As String
        Public phone As New PhoneClass
        Public web As String
        Public email As String
        Public juri As String
        Public typ As String

    End Class
    ''' <summary>
    ''' The input to UpdateComapny, with one property per updated column plus Id for the WHERE
    ''' clause. Every backing field starts as String.Empty, so a property that is never set writes
    ''' an empty string, not a null.
    ''' </summary>
    Public Class CompanyCreateInfoClass

        Private _id As String = String.Empty
        Private _compname As String = String.Empty
        Private _compadd As String = String.Empty
        Private _compadd1 As String = String.Empty
        Private _compadd2 As String = String.Empty
        Private _pincode As String = String.Empty
        Private _state As String = String.Empty
        Private _cont As String = String.Empty
        Private _shname As String = String.Empty
        Private _compjuri As String = String.Empty
        Private _compphone As String = String.Empty
        Private _compmobile As String = String.Empty
        Private _comptin As String = String.Empty
        Private _compcst As String = String.Empty
        Private _stno As String = String.Empty
        Private _panno As String = String.Empty
        Private _compdl As String = String.Empty
        Private _compmdl As String = String.Empty
        Private _compemail As String = String.Empty
        Private _compweb As String = String.Empty
        Private _compdata As String = String.Empty
        Private _remarkrepo As String = String.Empty
        Private _comptype As String = String.Empty
        Private _foldersync As String = String.Empty
        Private _branchsync As String = String.Empty
        Private _images As String = String.Empty
        Private _images1 As String = String.Empty
        Private _bankn1 As String = String.Empty
        Private _banka1 As String = String.Empty
        Private _banki1 As String = String.Empty
        Private _bankb1 As String = String.Empty
        Private _bankn2 As String = String.Empty
        Private _banka2 As String = String.Empty
        Private _banki2 As String = String.Empty
        Private _bankb2 As String = String.Empty
        Private _term1 As String = String.Empty
        Private _term2 As String = String.Empty
        Private _term3 As String = String.Empty
        Private _term4 As String = String.Empty
        Private _term5 As String = String.Empty
        Private _term6 As String = String.Empty
        Private _term7 As String = String.Empty
        Private _decl1 As String = String.Empty
        Private _decl2 As String = String.Empty
        Private _decl3 As String = String.Empty
        Private _decl4 As String = String.Empty

        Public Property Compname As String
            Get
                Return _compname
            End Get
            Set(value As String)
                _compname = value
            End Set
        End Property

        Public Property Compadd As String
            Get
                Return _compadd
            End Get
            Set(value As String)
                _compadd = value
            End Set
        End Property

        Public Property Compadd1 As String
            Get
                Return _compadd1
            End Get
            Set(value As String)
                _compadd1 = value
            End Set
        End Property

        Public Property Compadd2 As String
            Get
                Return _compadd2
            End Get
            Set(value As String)
                _compadd2 = value
            End Set
        End Property

        Public Property Pincode As String
            Get
                Return _pincode
            End Get
            Set(value As String)
                _pincode = value
            End Set
        End Property

        Public Property State As String
            Get
                Return _state
            End Get
            Set(value As String)
                _state = value
            End Set
        End Property

        Public Property Cont As String
            Get
                Return _cont
            End Get
            Set(value As String)
                _cont = value
            End Set
        End Property

        Public Property Shname As String
            Get
                Return _shname
            End Get
            Set(value As String)
                _shname = value
            End Set
        End Property

        Public Property Compjuri As String
            Get
                Return _compjuri
            End Get
            Set(value As String)
                _compjuri = value
            End Set
        End Property

        Public Property Compphone As String
            Get
                Return _compphone
            End Get
            Set(value As String)
                _compphone = value
            End Set
        End Property

        Public Property Compmobile As String
            Get
                Return _compmobile
            End Get
            Set(value As String)
                _compmobile = value
            End Set
        End Property

        Public Property Comptin As String
            Get
                Return _comptin
            End Get
            Set(value As String)
                _comptin = value
            End Set
        End Property

        Public Property Compcst As String
            Get
                Return _compcst
            End Get
            Set(value As String)
                _compcst = value
            End Set
        End Property

        Public Property Stno As String
            Get
                Return _stno
            End Get
            Set(value As String)
                _stno = value
            End Set
        End Property

        Public Property Panno As String
            Get
                Return _panno
            End Get
            Set(value As String)
                _panno = value
            End Set
        End Property

        Public Property Compdl As String
            Get
                Return _compdl
            End Get
            Set(value As String)
                _compdl = value
            End Set
        End Property

        Public Property Compmdl As String
            Get
                Return _compmdl
            End Get
            Set(value As String)
                _compmdl = value
            End Set
        End Property

        Public Property Compemail As String
            Get
                Return _compemail
            End Get
            Set(value As String)
                _compemail = value
            End Set
        End Property

        Public Property Compweb As String
            Get
                Return _compweb
            End Get
            Set(value As String)
                _compweb = value
            End Set
        End Property

        Public Property Compdata As String
            Get
                Return _compdata
            End Get
            Set(value As String)
                _compdata = value
            End Set
        End Property

        Public Property Remarkrepo As String
            Get
                Return _remarkrepo
            End Get
            Set(value As String)
                _remarkrepo = value
            End Set
        End Property

        Public Property Comptype As String
            Get
                Return _comptype
            End Get
            Set(value As String)
                _comptype = value
            End Set
        End Property

        Public Property Foldersync As String
            Get
                Return _foldersync
            End Get
            Set(value As String)
                _foldersync = value
            End Set
        End Property

        Public Property Branchsync As String
            Get
                Return _branchsync
            End Get
            Set(value As String)
                _branchsync = value
            End Set
        End Property

        Public Property Images As String
            Get
                Return _images
            End Get
            Set(value As String)
                _images = value
            End Set
        End Property

        Public Property Images1 As String
            Get
                Return _images1
            End Get
            Set(value As String)
                _images1 = value
            End Set
        End Property

        Public Property Bankn1 As String
            Get
                Return _bankn1
            End Get
            Set(value As String)
                _bankn1 = value
            End Set
        End Property

        Public Property Banka1 As String
            Get
                Return _banka1
            End Get
            Set(value As String)
                _banka1 = value
            End Set
        End Property

        Public Property Banki1 As String
            Get
                Return _banki1
            End Get
            Set(value As String)
                _banki1 = value
            End Set
        End Property

        Public Property Bankb1 As String
            Get
                Return _bankb1
            End Get
            Set(value As String)
                _bankb1 = value
            End Set
        End Property

        Public Property Bankn2 As String
            Get
                Return _bankn2
            End Get
            Set(value As String)
                _bankn2 = value
            End Set
        End Property

        Public Property Banka2 As String
            Get
                Return _banka2
            End Get
            Set(value As String)
                _banka2 = value
            End Set
        End Property

        Public Property Banki2 As String
            Get
                Return _banki2
            End Get
            Set(value As String)
                _banki2 = value
            End Set
        End Property

        Public Property Bankb2 As String
            Get
                Return _bankb2
            End Get
            Set(value As String)
                _bankb2 = value
            End Set
        End Property

        Public Property Term1 As String
            Get
                Return _term1
            End Get
            Set(value As String)
                _term1 = value
            End Set
        End Property

        Public Property Term2 As String
            Get
                Return _term2
            End Get
            Set(value As String)
                _term2 = value
            End Set
        End Property

        Public Property Term3 As String
            Get
                Return _term3
            End Get
            Set(value As String)
                _term3 = value
            End Set
        End Property

        Public Property Term4 As String
            Get
                Return _term4
            End Get
            Set(value As String)
                _term4 = value
            End Set
        End Property

        Public Property Term5 As String
            Get
                Return _term5
            End Get
            Set(value As String)
                _term5 = value
            End Set
        End Property

        Public Property Term6 As String
            Get
                Return _term6
            End Get
            Set(value As String)
                _term6 = value
            End Set
        End Property

        Public Property Term7 As String
            Get
                Return _term7
            End Get
            Set(value As String)
                _term7 = value
            End Set
        End Property

        Public Property Decl1 As String
            Get
                Return _decl1
            End Get
            Set(value As String)
                _decl1 = value
            End Set
        End Property

        Public Property Decl2 As String
            Get
                Return _decl2
            End Get
            Set(value As String)
                _decl2 = value
            End Set
        End Property

        Public Property Decl3 As String
            Get
                Return _decl3
            End Get
            Set(value As String)
                _decl3 = value
            End Set
        End Property

        Public Property Decl4 As String
            Get
                Return _decl4
            End Get
            Set(value As String)
                _decl4 = value
            End Set
        End Property

        ''' <summary>
        ''' Used only to find the row to update. UpdateComapny trims this value, so surrounding
        ''' spaces here do not affect the match.
        ''' </summary>
        Public Property Id As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property
    End Class


End Module

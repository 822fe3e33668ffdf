' Holds the program's shared global state and its start-up wiring: connection settings, report
' readers, user and company choices, and flags that many forms read and write. Main resets a few
' counters, shows the main form and the login dialog, then runs the MDI message loop. init uses
' marker files beside the executable to pick local Access storage or SQL Server, fills the Server*
' fields, builds and tests connectionStringLogin, then calls ImportDataSetting. After login,
' calander_showhide_function decides between the calendar form and company selection using CompDT,
' CompUserDT and UserPower. Option Compare Text makes string equality and InStr case-insensitive
' here, and the marker-file, "Cr" and extension checks below depend on that.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Management
Imports System.Xml
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.SqlClient
Imports WavesWhatsApp.WhatsApp
Imports TaxProEInvoice.API
Module Module1
    Public barcodeComputerWise As String
    Public barcodeComputerWiseFile As Boolean
    Public mainc As String
    '---------
    Public myVersion As String 'Version No.
    Public MyVersionCode As Integer 'Version No. Code
    Public opticals1 As Boolean
    Public reply As String
    Public X As Short
    ''' <summary>
    ''' These data readers are shared across forms and reports, so whichever code assigns a reader
    ''' last owns that slot.
    ''' </summary>
    Public rsPrintVch, rsTemp, tempfees, fees, ledgers, RsPrintLedgers, RsPrintLedgers1, rsVouch, clss, tempclss, categ, tempcateg, marks, rsAc, rsTempAc, rsTempAc1, subj, stud, tempstud, mapp, tmapp, det As OleDbDataReader
    Public lg, butp, ord, led, itm, comp, liccomp, pow, ctsca, ctscb, editpat As OleDbDataReader
    Public outrepo As OleDbDataReader, inrepo As Object, itlrepo As Object, llrepo As OleDbDataReader
    Public checkdebitnotebook As Integer
    Public checkcontrabook As Integer
    Public checkpaymentbook As Integer
    Public checkjournalbook As Integer
    Public checkreceiptbook As Integer
    Public checkfeesbook As Integer
    Public checkcreditnotebook As Integer
    Public checksalesbook As Integer
    Public checkDayBook As Integer
    Public checkpurchasebook As Short
    Public RupeesinWords As String

    'Module Variable'''''''''''''''''''''''''
    Public FileSystemObject
    Public formname '//Current Acitive From Name
    Public returnfrom_calend As String
    Public myComputerNameHDDSerial As String
    Public ret As Boolean
    Public IndexShadow As Integer
    ''' <summary>
    ''' The short date pattern of this culture puts the day first and separates parts with dots, so
    ''' it gives a fixed day-month-year form whatever the machine's locale is.
    ''' </summary>
    Public DateCulture As New CultureInfo("ru-RU")
    ''' <summary>
    ''' RGB packs red into the low byte, which is the layout FromOle expects: 248 + 195*256 +
    ''' 2*65536 = 181240, which maps back to R248 G195 B2.
    ''' </summary>
    Public myGoldenColor As Color = ColorTranslator.FromOle(RGB(248, 195, 2))
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 101 slots, index 0 to 100.
    ''' </summary>
    Public newShadowForm(100) As ShadowForm
    ''' <summary>
    ''' The financial year bounds are used by DateValidation to clamp pickers and by
    ''' LedgerBalance_Upto as the start of the summed period.
    ''' </summary>
    Public financialyearfrom As Date
    Public financialyearto As Date
    Public Lastfinancialyearfrom As Date
    Public Lastfinancialyearto As Date
    Public LedgerStyle As String
    Public LedgerWithAddress As String
    Public TotalDebit As Double
    Public Totalcredit As Double
    Public vouchernumber
    Public deletevoucherno As Double
    Public string_listitem As String
    Public JobInd As Long
    Public CommonID As Double
    Public CommonName
    Public CommonOrdno
    Public CommonOrdName As String
    Public DateFrom
    Public DateTo As Date
    Public ledgerordno
    Public studordname
    Public baltype
    Public acgrno
    Public ledgername
    Public acgrname
    Public optype
    Public studordno
    Public ledordname
    Public ledgerordnoid As String
    Public ledgertype As String
    Public ledgerid As String
    Public ledgercode As String
    Public LedgerAddress As String
    Public sindex As Object, ledgervouch As Double
    Public classfees
    Public studentfees
    Public voucherno As Double
    Public addedit As Short
    Public CantDelete As Short
    Public checkallstudent
    Public checkclassall As Short
    Public withrollno, withaddress, withscholarno As Object, withstscobc As String
    Public min, ggeneral, gst, bothers, bobc, bsc, general, st, sc, obc, others, bst, bgeneral, gsc, gobc, gothers, bmin As Object, gmin As Double, csid, i As Object
    Public z As Double
    Public checkuserdele As Short
    Public filename, filenameforbackup, leddelable, itemdelable, anychangeindata, itemedable, lededable, mnhotable, pathforbackup As String
    Public butpat As String
    Public fileNameforBackupLogin As String
    Public currentuserNAME As String
    Public currentuserNAMEformatPASS As String
    Public currentuserID As Double
    Public usid As Double
    Public confirmuserpass As Short
    Public term As Short
    Public subindx, checksubjedit, subid, checksubjdel, checksublist As Short
    Public clsindx, checkclssedit, clsid, checkclssdel, checkclslist As Short
    Public clsname As String
    Public checkclssub, clsclsid, clssubid, serial As Short
    Public clsclsname, clssubname As String, clssubgroup As Object, groupyn As String
    Public checkmappingdel, checkmappingadd, checkmappingedit, mappid As Short
    Public checkadmission, checkadmissionedit As Object
    Public mappingid, checkadmissiondel As Short
    Public subjid, subjname
    Public checkmarksfill As Short
    Public studname As String
    Public compid As String
    Public imagepath, backpath, usertext2 As String, usertext1 As String, usertext3 As String
    Public pindx As Integer, lindex As Integer, ipindx As Integer, uindx As Integer, shortClick As Integer, butnum As Integer
    Public sec As Integer, idvalue As Double, mainheight As Object, mainheight2 As Object
    Public mainwidth, mainheight3 As Double
    '--------
    Public validation As Boolean
    Public regdt As String
    Public foundexe As Boolean
    Public Direct_Login As Boolean
    Public checkcalender As Short

    '--------
    Private Declare Function SystemParametersInfo Lib "User32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.AsAny)> ByVal lpvParam As Object, ByVal fuWinIni As Integer) As Integer
    '---
    Public DataFrom As String 'Server or Local
    ''' <summary>
    ''' Set by init only when LCLOUD.TXT exists; it also controls the retry count in init and the
    ''' database filter in Get_ServerDetails.
    ''' </summary>
    Public DataFromCloud As Boolean = False
    Public ServerPath As String
    Public ServerPathIpA As String
    Public ServerPathIpB As String
    Public ServerDataBase As String
    Public ServerUserId As String
    Public ServerUserPass As String
    Public ServerDType As String
    Public commonDatabase As Boolean = False
    ''' <summary>
    ''' Encrypted copies of the server settings; init recomputes them on every connection attempt,
    ''' before any host substitution.
    ''' </summary>
    Public EcServerPath As String
    Public EcServerPathForApi As String
    Public EcServerDataBase As String
    Public EcServerUserId As String
    Public EcServerUserPass As String
    '
    Public ImportDataFrom As String 'Server or Local
    Public ImportServerPath As String
    Public ImportServerDataBase As String
    Public ImportServerUserId As String
    Public ImportServerUserPass As String
    Public ImportExportWithSoftware As String
    Public results As String
    '
    Public MyQrCodeString As String = String.Empty

    ''' <summary>
    ''' init gives this table its value and id columns, clearing them first so that a repeated init
    ''' does not raise a duplicate-column error.
    ''' </summary>
    Public dtCalc As New DataTable
    ''' <summary>
    ''' init sets the name of the substring function for the active back end: mid for the Access
    ''' login file and substring for SQL Server.
    ''' </summary>
    Public SubstringCmd As String

    ''' <summary>
    ''' Filled by Get_ServerDetails; AddOnn_VariFication also overwrites its dType.
    ''' </summary>
    Public ServInfo As New ServInfoClass
    Public Class ServInfoClass
        Public ip As String
        Public database As String
        Public user As String
        Public pass As String
        Public ftpHost As String
        Public ftpUser As String
        Public ftpPass As String
        Public ftpPort As String
        Public imgUpload As String
        Public imgDown As String
        Public dType As String
    End Class
    ''' <summary>
    ''' Entry point. Application.Run blocks until MainMdi closes, so the main form and login
    ''' alignment must be set up before it.
    ''' </summary>
    Public Sub Main()
        variableini()
        TFindex = 0
        mTFind = 0
        checkclssdel = 0
        checkclssedit = 0
        checkclssub = 0
        checkmarksfill = 0
        checksubjdel = 0
        checksubjedit = 0
        mainform.Show()
        ShadowForm.ShadoAlign(LoginForm)
        SystemParametersInfo(97, -1, CStr(1), 0)
        Application.Run(MainMdi)
    End Sub
    ''' <summary>
    ''' Start-up order: reset dtCalc, default to local storage, read the optional QR text, choose
    ''' the mode from marker files, connect and verify, then load import settings. Any error that
    ''' the inner handlers do not catch reaches the outer handler, which shows a message and ends
    ''' the process.
    ''' </summary>
    Public Sub init()
        Try

            dtCalc.Columns.Clear()
            dtCalc.Columns.Add("value")
            dtCalc.Columns.Add("id")

            DataFrom = "local"
            SubstringCmd = "mid"
            ServerDType = String.Empty

            ' The QR file is optional; a failed read is ignored, leaving MyQrCodeString at its
            ' previous value.
            Try
                If File.Exists(My.Application.Info.DirectoryPath & "\MyQrCode.TXT") Then
                    FileOpen(16, My.Application.Info.DirectoryPath & "\MyQrCode.TXT", OpenMode.Input)
                    MyQrCodeString = LineInput(16)
                    FileClose(16)
                End If
            Catch ex As Exception
            End Try

            ' LCLOUD.TXT takes priority over COMPDATA.TXT when both exist; either one switches to
            ' SQL Server syntax.
            If File.Exists(My.Application.Info.DirectoryPath & "\LCLOUD.TXT") Then
                DataFromCloud = True
                DataFrom = "server"
                SubstringCmd = "substring"
            ElseIf File.Exists(My.Application.Info.DirectoryPath & "\COMPDATA.TXT") Then
                DataFrom = "server"
                SubstringCmd = "substring"
            End If

            If DataFrom = "server" Then
                If DataFromCloud Then
                    FileOpen(16, My.Application.Info.DirectoryPath & "\LCLOUD.TXT", OpenMode.Input)
                    ' The first line of LCLOUD.TXT is sent as a prefix together with the licence
                    ' number and version code; the anonymous object serializes to JSON shaped like
                    ' {"eKyc":{"loginid":..,"prefix":..,"versioncode":..}}.
                    Dim inputObj = New With {.eKyc = New With {.loginid = CuInfo.licNo, .prefix = LineInput(16), .versioncode = MyVersionCode}}
                    FileClose(16)
                    Dim serializer As JavaScriptSerializer = New JavaScriptSerializer()
                    serializer = New JavaScriptSerializer
                    Try
                        Dim ws As appLoginSer.appLoginSer1
                        ws = New appLoginSer.appLoginSer1
                        Dim jsData As String = serializer.Serialize(inputObj)
                        Dim ds As DataSet = ws.GetLskjtconus(jsData)
                        ' Columns a to e give the primary host (also kept as IP A), database, user
                        ' id, password and alternate host. Concatenating e with an empty string
                        ' turns a null into "". With no rows the Server* fields stay unset.
                        If ds.Tables(0).Rows.Count > 0 Then
                            ServerPath = ds.Tables(0).Rows(0)("a")
                            ServerPathIpA = ds.Tables(0).Rows(0)("a")
                            ServerPathIpB = (ds.Tables(0).Rows(0)("e") & String.Empty)
                            ServerDataBase = ds.Tables(0).Rows(0)("b")
                            ServerUserId = ds.Tables(0).Rows(0)("c")
                            ServerUserPass = ds.Tables(0).Rows(0)("d")
                            ServerDType = "ONLINE"
                        End If
                    Catch ex As Exception
                        ' A service failure is fatal: End stops the process at once, without
                        ' running any further cleanup.
                        MsgBox("Please Check Your Internet Connection" & vbCrLf & ex.Message)
                        End
                    End Try
                Else
                    ' COMPDATA.TXT holds server, database, user id and password in that order; the
                    ' fifth line (data type) is optional and falls back to empty.
                    FileOpen(16, My.Application.Info.DirectoryPath & "\COMPDATA.TXT", OpenMode.Input)
                    ServerPath = LineInput(16)
                    ServerDataBase = LineInput(16)
                    ServerUserId = LineInput(16)
                    ServerUserPass = LineInput(16)
                    Try
                        ServerDType = LineInput(16)
                    Catch ex As Exception
                        ServerDType = String.Empty
                    End Try
                    FileClose(16)
                    ' For this particular user id, CreateCloud turns COMPDATA.TXT into LCLOUD.TXT,
                    ' and the recursive init then takes the cloud branch. When it returns, this
                    ' call carries on, now with DataFromCloud True.
                    If UCase(ServerUserId) = "WAVESUSER2" Then
                        CreateCloud()
                        init()
                    End If
                End If
                ' Attempt counter. In cloud mode the first failure switches to the alternate host
                ' and retries once, so TryingIp goes 1, then 2 at the label, and a second failure
                ' ends the program. In COMPDATA mode a failure bumps the counter to 2 at once, so
                ' only one attempt is made.
                Dim TryingIp As Integer = 0

TryOtherIP:
                TryingIp += 1
                ' Whether the configured server string contains ",1465" decides which of two fixed
                ' internal hosts is encrypted into EcServerPathForApi.
                If InStr(ServerPath, ",1465") Then
                    EcServerPathForApi = EncryptData("172.16.0.45")

                Else
                    EcServerPathForApi = EncryptData("172.16.0.44")

                End If
                ' The encryption happens before the LCLOUDMYSERVER substitution below, so the Ec*
                ' values keep the configured path, not the substituted host.
                EcServerPath = EncryptData(ServerPath)
                EcServerDataBase = EncryptData(ServerDataBase)
                EcServerUserId = EncryptData(ServerUserId)
                EcServerUserPass = EncryptData(ServerUserPass)

                ' When LCLOUDMYSERVER.TXT exists and the matching internal host answers a ping,
                ' that host replaces ServerPath for the login connection only.
                If File.Exists(My.Application.Info.DirectoryPath & "\LCLOUDMYSERVER.TXT") Then
                    If InStr(ServerPath, ",1465") Then
                        If My.Computer.Network.Ping("172.16.0.45") Then
                            ServerPath = "172.16.0.45"
                        End If
                    Else
                        If My.Computer.Network.Ping("172.16.0.44") Then
                            ServerPath = "172.16.0.44"
                        End If
                    End If
                End If
                ' The login catalog is the company database name plus "_HMSLOGIN"; for example,
                ' database ABC gives catalog ABC_HMSLOGIN.
                connectionStringLogin = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_HMSLOGIN;uid=" & ServerUserId & ";password=" & ServerUserPass
                Try
                    ' Opening and then closing the connection only proves the server is reachable;
                    ' no data is read.
                    Dim Conn As New System.Data.OleDb.OleDbConnection
                    Conn.ConnectionString = connectionStringLogin
                    Conn.Open()
                    Conn.Close()
                Catch ex As Exception
                    ServerPath = ServerPathIpB
                    If Not DataFromCloud Then
                        TryingIp += 1
                    End If

                    If TryingIp = 1 Then
                        GoTo TryOtherIP
                    ElseIf TryingIp > 1 Then
                        MsgBox("Sql Server Not Found" & vbCrLf & ex.Message)
                        End
                    End If
                End Try
            Else
                ' Local mode uses the password-protected Jet file DATA\HMSLOGIN.MDB under the
                ' executable's folder.
                connectionStringLogin = "provider=microsoft.jet.OLEDB.4.0;data source=" & My.Application.Info.DirectoryPath & "\DATA\HMSLOGIN.MDB;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
CONNLOGIN1:
                Try
                    Dim Conn As New System.Data.OleDb.OleDbConnection
                    Conn.ConnectionString = connectionStringLogin
                    Conn.Open()
                    Conn.Close()
                Catch ex As Exception
                    ' If the current password fails, the file is assumed to carry the older one.
                    ' Jet only changes a database password in exclusive mode, hence the share-deny
                    ' flags. After the change, control jumps back to retry. If the old password
                    ' also fails, the error reaches the outer handler, which reports "Data Not
                    ' Found" and exits.
                    Dim Conn As New System.Data.OleDb.OleDbConnection
                    Conn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & My.Application.Info.DirectoryPath & "\DATA\HMSLOGIN.MDB;Jet OLEDB:Database Password=YOUR_OLD_DB_PASSWORD;Mode=Share Deny Read|Share Deny Write;"
                    Conn.Open()

                    Dim com As OleDbCommand = New OleDbCommand
                    com.Connection = Conn
                    com.CommandText = "alter database password [YOUR_DB_PASSWORD][YOUR_OLD_DB_PASSWORD]"
                    com.ExecuteNonQuery()
                    Conn.Close()
                    GoTo CONNLOGIN1
                End Try
            End If

            ' Import settings are read only after the login store has been verified.
            ImportDataSetting()

        Catch ex As Exception
            ' The message depends on the mode that was chosen, even when the failure happened in
            ' ImportDataSetting.
            If DataFrom = "server" Then
                MsgBox("Sql Server Not Found" & vbCrLf & ex.Message)
            Else
                MsgBox("Data Not Found")
            End If
            End
        End Try
    End Sub
    Private Sub CreateCloud()
        Dim FileStr As String = String.Empty
        FileOpen(16, My.Application.Info.DirectoryPath & "\COMPDATA.TXT", OpenMode.Input)
        LineInput(16)
        FileStr = LineInput(16)
        FileClose(16)
        FileStr = Replace(FileStr, "L" & CuInfo.licNo, "", 1, , CompareMethod.Text) & String.Empty
        If Mid(FileStr, 1, 1) = "_" Then FileStr = Trim(Mid(FileStr, 2, 250))
        Dim FILE_NAME As String = My.Application.Info.DirectoryPath & "\LCLOUD.TXT"
        Dim objWriter As System.IO.StreamWriter = File.CreateText(FILE_NAME)
        objWriter.WriteLine(FileStr)
        objWriter.Flush()
        objWriter.Close()
        System.IO.File.Delete(My.Application.Info.DirectoryPath & "\COMPDATA.TXT")
    End Sub
    ''' <summary>
    ''' Each call first resets the mode to local, so removing COMPDATAORDER.TXT between calls
    ''' switches back to local while the Import* fields keep their old values.
    ''' </summary>
    Public Sub ImportDataSetting()
        ImportDataFrom = "local"
        If File.Exists(My.Application.Info.DirectoryPath & "\COMPDATAORDER.TXT") Then
            ImportDataFrom = "server"
        End If
        If ImportDataFrom = "server" Then
            ' COMPDATAORDER.TXT must hold five lines: path, database, user id, password, software.
            ' A shorter file raises an error, and inside init that ends the program.
            ' Opened by the path File.Exists found (the upper-cased path names another file where case counts).
            FileOpen(17, My.Application.Info.DirectoryPath & "\COMPDATAORDER.TXT", OpenMode.Input)
            ImportServerPath = LineInput(17)
            ImportServerDataBase = LineInput(17)
            ImportServerUserId = LineInput(17)
            ImportServerUserPass = LineInput(17)
            ImportExportWithSoftware = LineInput(17)
            FileClose(17)
        End If
    End Sub
    'Clear All Control
    Public Sub clearAll(ByRef currentForm As Form)
        ' Only the form's direct children are visited; text boxes inside panels, group boxes or
        ' tab pages keep their text.
        Dim ctl As Control
        For Each ctl In currentForm.Controls
            If TypeOf ctl Is System.Windows.Forms.TextBox Then
                ctl.Text = ""
            End If
            If TypeOf ctl Is System.Windows.Forms.TextBox Then
                ctl.Text = ""
            End If

        Next

    End Sub
    Public Sub loadframe()
        mainform.panelMain.Visible = True
        mainform.loginload()
    End Sub
    ''' <summary>
    ''' Hides the menu, disables every menu item and hides the main panel before returning the main
    ''' form to its half-login state.
    ''' </summary>
    Public Sub unloadframe()
        mainform.MainMenu.Visible = False
        MenuControlModule.Disable_All_Menu()
        mainform.panelMain.Visible = False
        mainform.halflogin()
    End Sub
    ''' <summary>
    ''' The test is a substring match, made case-insensitive by Option Compare Text: "PHOTO.JPG" is
    ''' accepted, and so is any name that contains ".png" anywhere. ".jpeg" needs its own test
    ''' because it does not contain ".jpg".
    ''' </summary>
    Public Function isImage(filename As String) As Boolean
        isImage = False
        If InStr(filename, ".jpg") > 0 Then
            isImage = True
        ElseIf InStr(filename, ".png") > 0 Then
            isImage = True
        ElseIf InStr(filename, ".bmp") > 0 Then
            isImage = True
        ElseIf InStr(filename, ".jpeg") > 0 Then
            isImage = True
        End If
    End Function
    ''' <summary>
    ''' Called first in Main, before any form is shown.
    ''' </summary>
    Public Sub variableini()
        iIndex = 0
        lindex = 0
        checksubjdel = 0
        checksubjedit = 0
        checkclssdel = 0
        checkclssedit = 0
    End Sub
    Public Sub countstscobc()
    End Sub
    Public Sub countscstobc2(ByVal csid As Short)
    End Sub
    ''' <summary>
    ''' Zeroes the category counters (general, SC, ST, OBC, minority, others), both overall and with
    ''' b and g prefixes.
    ''' </summary>
    Public Sub variablecount()
        general = 0
        sc = 0
        st = 0
        obc = 0
        min = 0
        others = 0
        bgeneral = 0
        bsc = 0
        bst = 0
        bobc = 0
        bmin = 0
        bothers = 0
        ggeneral = 0
        gsc = 0
        gst = 0
        gobc = 0
        gmin = 0
        gothers = 0
    End Sub
    Public Sub countscstobctotal()

        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Clamps the picker into the financial year. If the from and to bounds were reversed, the
    ''' second check would win and leave the value at financialyearto.
    ''' </summary>
    Public Sub DateValidation(ByRef dtpicker As DateTimePicker)
        If dtpicker.Value < financialyearfrom Then
            dtpicker.Value = financialyearfrom
        End If
        If dtpicker.Value > financialyearto Then
            dtpicker.Value = financialyearto
        End If
    End Sub
    ''' <summary>
    ''' The table name is concatenated into the SQL, so it must be a known table name, and con must
    ''' already be open. Errors are only shown in a message box, so the caller cannot tell that the
    ''' delete failed.
    ''' </summary>
    Public Sub DeleteAllRecords_Tabel(ByRef tbName As String, ByRef con As OleDbConnection)
        Try
            Dim SQL As String = "delete from " & tbName.ToString
            Dim rslt As Integer = New OleDbCommand(SQL, con).ExecuteNonQuery
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
    Public Sub calander_showhide_function()
        ' Looks in the login store for today's CALENDER entries of the current user with a
        ' non-empty misc field. With none, only the calendar form is shown. Otherwise the code
        ' decides between a direct login, the company form or returning to the main form.
        Try
            Dim date1 As Boolean = False
            Dim seluser As Boolean = False
            Dim dat As Date = Today.Date
            Dim recrdfrncon As OleDbConnection = New OleDbConnection
            recrdfrncon.ConnectionString = connectionStringLogin
            recrdfrncon.Open()
            Dim recrdfrn As OleDbCommand = New OleDbCommand
            recrdfrn = New OleDbCommand
            recrdfrn.Connection = recrdfrncon
            recrdfrn.CommandText = "SELECT * from CALENDER  WHERE [user]=? and apdate=? AND misc<>'' order by APdate "
            ' OLE DB matches parameters by position to the ? marks, so the user name has to be
            ' added before the date; the names are ignored.
            recrdfrn.Parameters.AddWithValue("@us", currentuserNAME)
            recrdfrn.Parameters.AddWithValue("@dt", dat)
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(recrdfrn)
            Dim ds As New DataSet()
            da.Fill(ds, "tbl")
            recrdfrncon.Close()
            If ds.Tables("tbl").Rows.Count > 0 Then
                date1 = True
            End If
            If date1 = False Then
                Call calenderform.Show()
            Else
                Direct_Login = False
                '--check ho to direct login-----
                Dim cntr As Integer = 0
                Dim usompCV As String = String.Empty
                ' A user limited to one company gets a filter on the first character of the
                ' company id.
                If UserPower.UserForSingleCompany <> "0" Then
                    usompCV = " and substring(id,1,1)='" & UserPower.UserForSingleCompany & "' "
                End If
                Dim cntrU As Integer = 0
                ' Per-user company rows replace that filter. Ids longer than three characters
                ' after trimming match on their first two characters, shorter ones on the first
                ' character, and the tests are ORed. For example, "A" and "B12X" give AND (
                ' substring(id,1,1)='A' OR substring(id,1,2)='B1'). This is a DataTable expression
                ' evaluated in memory, not SQL.
                If CompUserDT.Rows.Count > 0 Then
                    cntrU = CompUserDT.Select("userid=" & currentuserID, "compid").Count
                    'settings will be user wise
                    If cntrU > 0 Then
                        usompCV = String.Empty
                        Dim cnt As Integer = 1
                        For Each row As DataRow In CompUserDT.Select("userid=" & currentuserID, "compid")
                            If Trim(row("compid")).Length > 3 Then
                                usompCV += IIf(cnt = 1, "", " OR") & " substring(id,1,2)='" & Mid(row("compid"), 1, 2) & "'"
                            Else
                                usompCV += IIf(cnt = 1, "", " OR") & " substring(id,1,1)='" & Mid(row("compid"), 1, 1) & "'"
                            End If
                            cnt += 1
                        Next
                        If usompCV.Length > 0 Then
                            usompCV = " AND (" & usompCV & ") "
                        End If

                    End If
                End If

                ' Counts the company rows of type ZZZZZ that pass the filter; compid ends up
                ' holding the last match, which only matters when there is exactly one.
                For Each row As DataRow In CompDT.Select("type='ZZZZZ' " & usompCV)
                    cntr = cntr + 1
                    compid = row("id")
                Next
                If cntr = 1 Then
                    Direct_Login = True
                End If

                ' Goes the direct way when just one company qualifies, or when the user is limited
                ' to a single company and has at most one per-user mapping.
                If Direct_Login Or (UserPower.UserForSingleCompany <> "0" AndAlso cntrU <= 1) Then

                    ' DIRECT.TXT skips the company form: the company name and year count are
                    ' loaded, then registration runs for unregistered copies, and otherwise the
                    ' progress form opens under the wait shadow. Without the file, permissions are
                    ' loaded and the company form is shown.
                    If File.Exists(My.Application.Info.DirectoryPath & "\DIRECT.TXT") Then
                        seluser = True
                    End If
                    If seluser Then
                        Call mainform.halflogin()
                        Call getcompname()
                        Call Direct_login_CountYear()
                        If regdt = "Un/Reg" Then
                            Call Registration()
                        Else
                            mainform.Refresh()
                            WaitShadow.Close()
                            WaitShadow.Show()
                            WaitShadow.ShadoAlign(ProcessForm)
                            ProcessForm.Refresh()
                            ProcessForm.Focus()
                            ProcessForm.Progress()
                        End If
                    Else
                        Call power()
                        Call userpowerload()
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(companyform)
                    End If
                Else
                    ' returnfrom_calend records where the calendar was opened from, so control
                    ' returns to the company grid or re-enables the main form.
                    If returnfrom_calend = "companyform" Then
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(companyform)
                        companyform.DGV.Focus()
                    Else
                        mainform.Enabled = True
                        mainform.Activate()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown as full exception text and are not rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Checks first that a network adapter is up, then pings a public host. An exception, such as a
    ''' failed name lookup, counts as offline.
    ''' </summary>
    Public Function HaveInternetConnection() As Boolean
        Try
            If My.Computer.Network.IsAvailable Then
                HaveInternetConnection = My.Computer.Network.Ping("www.google.com")
            Else
                HaveInternetConnection = False
            End If
        Catch
            HaveInternetConnection = False
        End Try
    End Function
    ''' <summary>
    ''' Sends type, app, licence and company id to the login service. The reply's eKyc.dtype is
    ''' stored in ServInfo and eKyc.chk is returned. The service call sits outside the Try, so
    ''' network errors reach the caller; only parse errors are swallowed, returning 0, and dType may
    ''' already have been set by then.
    ''' </summary>
    Function AddOnn_VariFication(ByVal typ As String, ByVal appFor As String) As Integer
        AddOnn_VariFication = 0
        Dim serializer As JavaScriptSerializer = New JavaScriptSerializer()
        Dim ws As appLoginSer.appLoginSer1 = New appLoginSer.appLoginSer1()
        Dim inputObj = New With {.eKyc = New With {.typ = typ, .appfor = appFor, .licno = CuInfo.licNo, .compid = compid}}
        Dim jsData As String = serializer.Serialize(inputObj)
        Dim responseData As String = ws.GetAddOnn_VariFication(jsData)
        Try
            ' Deserializing to Object yields nested dictionaries, which are indexed here by key
            ' through late binding.
            Dim rData = serializer.Deserialize(Of Object)(responseData)
            ServInfo.dType = rData("eKyc")("dtype")
            AddOnn_VariFication = rData("eKyc")("chk")
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns True at the first row whose ip is not "0". In cloud mode, that row's decrypted
    ''' database must also contain ServerDataBase (case-insensitive). The stored fields keep the
    ''' values exactly as received, so database stays in its encrypted form. With no match the
    ''' result stays False.
    ''' </summary>
    Function Get_ServerDetails() As Boolean
        Get_ServerDetails = False
        Dim ws As appLoginSer.appLoginSer1 = New appLoginSer.appLoginSer1
        Dim ds As New DataSet
        ds = ws.Get_ServerDetails(CuInfo.licNo, compid)
        If ds.Tables(0).Rows.Count > 0 Then
            For Each row As DataRow In ds.Tables(0).Rows
                If row("ip") <> "0" Then
                    If DataFromCloud = False Or (DataFromCloud = True AndAlso InStr(EncryptDecrypt.DecryptData(row("db")), ServerDataBase) > 0) Then
                        ServInfo.ip = row("ip")
                        ServInfo.database = row("db")
                        ServInfo.user = row("us")
                        ServInfo.pass = row("ps")
                        ServInfo.ftpHost = row("ftpHost")
                        ServInfo.ftpUser = row("ftpUser")
                        ServInfo.ftpPass = row("ftpPass")
                        ServInfo.ftpPort = row("ftpPort")
                        ServInfo.imgUpload = row("imgUpload")
                        ServInfo.imgDown = row("imgDown")
                        ServInfo.dType = row("dType")
                        Return True
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Deletes the current user's nSlipno row whose formName is CalcForm's name and whose id is 1.
    ''' It then inserts a row for fornName and id with the four position strings, blank info2 to
    ''' info5 and the current user.
    ''' </summary>
    Public Sub Update_nSlipno(ByVal fornName As String, ByVal id As Integer, ByVal leftPos As String, ByVal topPos As String, ByVal rightPos As String, ByVal botPos As String)
        Dim Conn As New System.Data.OleDb.OleDbConnection
        Conn.ConnectionString = connectionString
        Conn.Open()
        Dim rsltS As OleDbCommand = New OleDbCommand
        rsltS = New OleDbCommand
        rsltS.Connection = Conn
        rsltS.CommandText = "delete from nSlipno where formName=? and id=1 and usr=? "
        rsltS.Parameters.AddWithValue("@formname", CalcForm.Name & String.Empty)
        rsltS.Parameters.AddWithValue("@usr", currentuserNAME & String.Empty)
        rsltS.ExecuteNonQuery()
        rsltS = New OleDbCommand
        rsltS.Connection = Conn
        rsltS.CommandText = "insert into nSlipno(formName , id , leftPos , topPos , rightPos , botPos , info2 , info3 , info4 , info5 , usr ) values(?,?,?,?,?,?,?,?,?,?,?) "
        rsltS.Parameters.AddWithValue("@formname", fornName)
        rsltS.Parameters.AddWithValue("@id", id)
        rsltS.Parameters.AddWithValue("@leftPos", leftPos)
        rsltS.Parameters.AddWithValue("@topPos", topPos)
        rsltS.Parameters.AddWithValue("@rightPos", rightPos)
        rsltS.Parameters.AddWithValue("@botPos", botPos)
        rsltS.Parameters.AddWithValue("@info2", String.Empty)
        rsltS.Parameters.AddWithValue("@info3", String.Empty)
        rsltS.Parameters.AddWithValue("@info4", String.Empty)
        rsltS.Parameters.AddWithValue("@info5", String.Empty)
        rsltS.Parameters.AddWithValue("@usr", currentuserNAME)
        rsltS.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Prefers the MAC address of the first Ethernet adapter whose description lacks "remote", then
    ''' the first wireless adapter. Only when neither gives an address does it join the serials of
    ''' non-USB disk and board entries. PhysicalAddress.ToString gives hex digits with no
    ''' separators.
    ''' </summary>
    Public Function GetDriveSerialNumber_OLD() As String
        GetDriveSerialNumber_OLD = String.Empty
        Dim addrmac As String = String.Empty
        Dim netInt = NetworkInterface.GetAllNetworkInterfaces()
        For Each nic As NetworkInterface In netInt
            If InStr(nic.NetworkInterfaceType.ToString, "ethernet", CompareMethod.Text) > 0 Then
                If InStr(nic.Description.ToString, "remote", CompareMethod.Text) = 0 Then
                    addrmac = nic.GetPhysicalAddress().ToString()
                    Exit For
                End If
            End If
        Next nic
        If addrmac.Length = 0 Then
            For Each nic As NetworkInterface In netInt
                If InStr(nic.NetworkInterfaceType.ToString, "Wireless", CompareMethod.Text) > 0 Then
                    addrmac = nic.GetPhysicalAddress().ToString()
                    Exit For
                End If
            Next nic

        End If

        ' Any WMI error ends the hardware scan, and whatever was gathered so far is returned.
        Try
            If addrmac.Length = 0 Then
                Dim listDrives As New ArrayList
                Dim driveQ As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
                For Each driveObj As ManagementObject In driveQ.Get()
                    Dim hd As New HardDrive
                    hd.Model = driveObj("Model").ToString
                    hd.Type = driveObj("InterfaceType").ToString
                    hd.SerialNo = Trim(driveObj("SerialNumber").ToString)
                    listDrives.Add(hd)
                Next

                driveQ = New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
                For Each driveObj As ManagementObject In driveQ.Get()
                    Dim hd As New HardDrive
                    If driveObj("SerialNumber").ToString.Trim.Length > 0 Then
                        hd.Model = driveObj("Model").ToString
                        hd.Type = driveObj("InterfaceType").ToString
                        hd.SerialNo = driveObj("SerialNumber").ToString
                        listDrives.Add(hd)
                    End If
                Next

                For Each driveObj As HardDrive In listDrives
                    If driveObj.Type <> "USB" Then
                        addrmac += driveObj.SerialNo
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return addrmac
    End Function
    ''' <summary>
    ''' Joins the processor id, the volume serial of the drive holding the executable and the board
    ''' serials, for example "P1" + "V2" + "B3" = "P1V2B3". Each part has its own Try, so a missing
    ''' part is just left out. With several processors, only the last id enumerated is kept.
    ''' </summary>
    Public Function GetDriveSerialNumber() As String
        GetDriveSerialNumber = String.Empty
        Dim query As SelectQuery
        Dim search As ManagementObjectSearcher
        Dim info As ManagementObject
        Try
            query = New SelectQuery("Win32_processor")
            search = New ManagementObjectSearcher(query)
            For Each info In search.Get()
                GetDriveSerialNumber = info("processorId").ToString
            Next
        Catch ex As Exception
        End Try

        Try
            ' The drive letter is the first character of the application path; a network path
            ' gives an invalid device id, and that part is skipped.
            Dim disk As New ManagementObject(String.Format("win32_logicaldisk.deviceid=""{0}:""", Mid(My.Application.Info.DirectoryPath, 1, 1)))
            disk.Get()
            GetDriveSerialNumber += disk("VolumeSerialNumber").ToString
        Catch ex As Exception
        End Try
        Try
            query = New SelectQuery("Win32_BaseBoard")
            search = New ManagementObjectSearcher(query)
            For Each info In search.Get()
                GetDriveSerialNumber += info("SerialNumber").ToString
            Next
        Catch ex As Exception
        End Try

        Return GetDriveSerialNumber
    End Function

    ''' <summary>
    ''' Trims, turns commas, dots and spaces into underscores, then removes everything except
    ''' letters, digits, underscore, backslash and hyphen. For example, " A.B, c/d " becomes
    ''' A_B__cd.
    ''' </summary>
    Public Function ReplaceSpecialChar(ByVal strng As String) As String
        strng = Replace(Replace(Replace(Trim(strng), ",", "_"), ".", "_"), " ", "_")
        strng = System.Text.RegularExpressions.Regex.Replace(strng, "[^\w\\-]", "")
        Return strng
    End Function

    ''' <summary>
    ''' Removes the same character class without first converting to underscores, then drops
    ''' hyphens, so "AB-12/3" becomes AB123. Underscores and backslashes stay.
    ''' </summary>
    Public Function ReplaceSpecialCharWithBlank(ByVal strng As String) As String
        strng = System.Text.RegularExpressions.Regex.Replace(strng, "[^\w\\-]", "")
        strng = Replace(strng, "-", "")
        Return strng
    End Function
    ''' <summary>
    ''' Starts the remote-support executable from the startup folder when it is there; otherwise it
    ''' opens the download page in the default browser.
    ''' </summary>
    Public Sub TeamViewerQS()
        Dim filePath As String = Application.StartupPath & "\TeamViewerQS.exe"
        If File.Exists(filePath) Then
            Process.Start(filePath)
        Else
            Process.Start("https://get.teamviewer.com/YOUR_QS_ID")
        End If
    End Sub
    ''' <summary>
    ''' Counts exact matches of ch in valueS; valueS must not be Nothing, because For Each over
    ''' Nothing throws.
    ''' </summary>
    Public Function CountCharacter(ByVal valueS As String, ByVal ch As Char) As Integer
        Dim cnt As Integer = 0
        For Each c As Char In valueS
            If c = ch Then
                cnt += 1
            End If
        Next
        Return cnt
    End Function

    Public Class SoftwareClass
        Public softType As String
        Public softStore As String
        Public softUser As String
        Public softLicDate As Date
        Public softVerDate As Date
        Public softDemo As Boolean
    End Class
    Public software As New SoftwareClass
    ''' <summary>
    ''' General result carrier: Status defaults to False, the strings to empty, Voucher to 0, and
    ''' Data to Nothing until it is set.
    ''' </summary>
    Public Class ResponceClass
        Private _status As Boolean = False
        Public Property Status() As Boolean
            Get
                Return _status
            End Get
            Set(ByVal value As Boolean)
                _status = value
            End Set
        End Property
        Private _message As String = String.Empty
        Public Property Message() As String
            Get
                Return _message
            End Get
            Set(ByVal value As String)
                _message = value
            End Set
        End Property
        Private _voucher As Double = 0
        Public Property Voucher() As Double
            Get
                Return _voucher
            End Get
            Set(ByVal value As Double)
                _voucher = value
            End Set
        End Property
        Private _uniqueId As String = String.Empty
        Public Property UniqueId() As String
            Get
                Return _uniqueId
            End Get
            Set(ByVal value As String)
                _uniqueId = value
            End Set
        End Property
        Private _stock As String = String.Empty
        Public Property Stock() As String
            Get
                Return _stock
            End Get
            Set(ByVal value As String)
                _stock = value
            End Set
        End Property
        Private _mf1 As String = String.Empty
        Public Property Mf1() As String
            Get
                Return _mf1
            End Get
            Set(ByVal value As String)
                _mf1 = value
            End Set
        End Property
        Private _mf2 As String = String.Empty
        Public Property Mf2() As String
            Get
                Return _mf2
            End Get
            Set(ByVal value As String)
                _mf2 = value
            End Set
        End Property
        Private _data As Object
        Public Property Data() As Object
            Get
                Return _data
            End Get
            Set(ByVal value As Object)
                _data = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Sums the opening balances and the vouchers dated from financialyearfrom through uptoDate for
    ''' ledgers with ordno C2. Vouchers with a nonzero no5 or a pdc of Y are skipped, and the LEFT
    ''' JOIN keeps ledgers that have no vouchers. Any error returns the value reached so far,
    ''' starting at 0.
    ''' </summary>
    Public Function LedgerBalance_Upto(id As String, uptoDate As Date) As Double
        LedgerBalance_Upto = 0
        Try
            'ledger always on DF-DT
            Dim rsTempExcess As OleDbConnection = New OleDbConnection(), comreportE As OleDbCommand
            rsTempExcess.ConnectionString = connectionString
            rsTempExcess.Open()
            comreportE = New OleDbCommand
            comreportE.Connection = rsTempExcess
            comreportE.CommandText = "Select SUM(l.opening)As opening,l.optype,sum(v.debit)As debit,sum(v.credit)As credit from ledgername As l LEFT JOIN vouchers As v On (v.pcode=l.id And v.e_date>=? And v.e_date<=? And v.no5=0 And (v.pdc Is null Or v.pdc<>'Y')) where l.ordno='" & "C2" & "' group by l.optype,l.ordno"
            ' Added in the same order as the two ? marks in the join condition: period start
            ' first, then the cut-off date.
            comreportE.Parameters.AddWithValue("@df", financialyearfrom)
            comreportE.Parameters.AddWithValue("@dt", uptoDate)
            Dim daE As OleDbDataAdapter = New OleDbDataAdapter(comreportE)
            Dim ds As New DataTable()
            daE.Fill(ds)
            rsTempExcess.Close()

            Dim opn As Double = 0
            Dim optyp As String = String.Empty
            ' Each optype group is balanced on its own side, and each iteration overwrites the
            ' result, so the last group wins. For example, a Cr group with summed opening 1000,
            ' credit 500 and debit 200 gives 1300. With no rows the function returns 0.
            For Each row As DataRow In ds.Rows
                opn = row("opening")
                If Trim(row("optype")) = "Cr" Then
                    ' Appending an empty string before Val turns a null sum from a ledger with no
                    ' vouchers into 0.
                    LedgerBalance_Upto = Val(opn) + Val(row("credit") & String.Empty) - Val(row("debit") & String.Empty)
                    If LedgerBalance_Upto < 0 Then
                        optyp = "Dr"
                    Else
                        optyp = "Cr"
                    End If
                Else
                    LedgerBalance_Upto = Val(opn) + Val(row("debit") & String.Empty) - Val(row("credit") & String.Empty)
                    If LedgerBalance_Upto < 0 Then
                        optyp = "Cr"
                    Else
                        optyp = "Dr"
                    End If
                End If

            Next
        Catch ex As Exception

        End Try
    End Function

End Module

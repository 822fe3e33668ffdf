' Holds the program's shared global state and its start-up routines. Init picks local Jet files or
' SQL Server data from marker files in the program folder, reads the serial-port and JSON
' settings, finds the server (through a web service in cloud mode, or from a text file), and loads
' the login and company tables. Getcompname copies the chosen company's row into public fields,
' and Compdata then builds the per-company connection string; it needs CompId set and, for local
' data, compdataPath from Getcompname. This_Do fills CuInfo and software from the licence file,
' and Init reads CuInfo.licNo in cloud mode. The remaining helpers cover Base64 encoding, userlog
' auditing, parsing scale readings from a serial port, next-number generation, amounts in words,
' message links and packed per-user settings.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.IO.Ports
''' <summary>
''' Every member is shared process-wide, so a value one routine sets is exactly what the next
''' routine reads.
''' </summary>
Module MainModule

    'print control
    Public DtPrintMdis As New DataTable
    Public DtPrintDis As New DataTable
    ''' <summary>
    ''' Init clears and rebuilds this table with two untyped columns, value and id, so calling Init
    ''' again does not duplicate the columns.
    ''' </summary>
    Public dtCalc As New DataTable
    ''' <summary>
    ''' Holds "local" for Jet MDB files under the program folder or "server" for SQL Server through
    ''' SQLOLEDB; Init sets it, and Compdata and the Init error handler branch on it.
    ''' </summary>
    Public DataFrom As String
    Public ServerPath As String
    ''' <summary>
    ''' ServerPathIpA keeps the first host returned by the cloud login service; ServerPathIpB is the
    ''' alternate host that Init switches ServerPath to after a failed first connection attempt.
    ''' </summary>
    Public ServerPathIpA As String
    Public ServerPathIpB As String
    Public ServerDataBase As String
    Public ServerUserId As String
    Public ServerUserPass As String
    ''' <summary>
    ''' Holds "ONLINE" in cloud mode, the optional fifth line of COMPDATA.TXT otherwise, or an empty
    ''' string.
    ''' </summary>
    Public ServerDType As String
    ''' <summary>
    ''' Holds "mid" for local data and "substring" for server data, matching the substring function
    ''' name of each database engine.
    ''' </summary>
    Public SubstringCmd As String
    ''' <summary>
    ''' The Ec fields hold EncryptData (Base64) forms of the server settings and are refreshed on
    ''' each pass of Init's connection loop; Compdata later overwrites EcServerDataBase with the
    ''' per-company database name.
    ''' </summary>
    Public EcServerPathForAPI As String
    Public EcServerPath As String
    Public EcServerDataBase As String
    Public EcServerUserId As String
    Public EcServerUserPass As String
    ''' <summary>
    ''' Points at the login database; Init and both userlog writers use it.
    ''' </summary>
    Public connectionStringLogin As String
    ''' <summary>
    ''' Per-company database connection built by Compdata; Update_nSlipno, Get_SmsTemplate and the
    ''' user-setting routines open it.
    ''' </summary>
    Public connectionString As String
    Public ServerAPI As String = My.Settings.ServerAPI
    Public connectionStringLocal As String
    ''' <summary>
    ''' Replaced by Init with the full contents of the login table.
    ''' </summary>
    Public loginDt As New DataTable
    ''' <summary>
    ''' Set only by Compdata on the local path.
    ''' </summary>
    Public dbPass As String = String.Empty
    Public currentuserNAME, currentuserId As String
    Public LoginTask As String = String.Empty


    'common variables for accessing from all forms

    Public MyPath As String
    Public CompId, CompBranch As String
    Public Financialyear_From, Financialyear_To As Date
    Public pathFinderPath As String
    Public pathFinderTable, pathFinderPass, pathFinderConnectionString As String
    Public comptype, compname, companyadd, companyAdd1, companyAdd2, companyAddAll, compcity, CompPinCode, compstate, compremark, compfoldersync, compbranchsync As String
    Public compweb, compphon, compMobile, comptin, compcst, CompGSTno, CompStno, CompPanNo, compdlno, compmdlno, compemail, compshort As String
    Public companyMdlno, companydlno As String
    Public CompBank1Name, CompBank1Acno, CompBank1Branch, CompBank1IFSC As String
    Public CompBank2Name, CompBank2Acno, CompBank2Branch, CompBank2IFSC As String
    Public CompTerms1, CompTerms2, CompTerms3, CompTerms4, CompTerms5, CompTerms6, CompTerms7 As String
    Public CompDecl1, CompDecl2, CompDecl3, CompDecl4 As String
    Public compLogoDesktop, compLogoPrint As String
    Public compdataPath, compjuri, regdt As String
    Public backPath As String
    ''' <summary>
    ''' Field separator for the licence file; This_Do splits the raw file text on it before decoding
    ''' each piece.
    ''' </summary>
    Public Const dsc = "lksdfuwenrisdhfndisdjhfkje"

    Public ConType As String

    ''' <summary>
    ''' Read from COMPORTS.TXT: the first line is the port name and the second the bit rate.
    ''' GetQtyComPort becomes True only when a non-empty port name was read.
    ''' </summary>
    Public MyAppComPort As String = String.Empty
    Public MyAppComPortBitRate As String = String.Empty
    Public GetQtyComPort As Boolean = False
    ''' <summary>
    ''' The same folder that This_Do creates under PHOTO, with a trailing backslash so a file name
    ''' can be appended directly.
    ''' </summary>
    Public MyPhotoReducedFolder As String = My.Application.Info.DirectoryPath & "\PHOTO\REDUCED\"

    Public RupeesinWords As String
    ''' <summary>
    ''' Sent as versioncode in the cloud login request.
    ''' </summary>
    Public MyVersionCode As Integer = 335

    ''' <summary>
    ''' True only when LCLOUD.TXT exists. It also narrows which row Get_ServerDetails accepts.
    ''' </summary>
    Public DataFromCloud As Boolean = False

    ''' <summary>
    ''' Compdata recreates this table with eight columns at its end.
    ''' </summary>
    Public TableZoomInList As New DataTable
    ''' <summary>
    ''' Used with GetKeyState by SetCapsLockKey to toggle lock keys by synthesising a key press and
    ''' release.
    ''' </summary>
    Private Declare Sub keybd_event Lib "User32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Private Declare Function GetKeyState Lib "User32" (ByVal nVirtKey As Integer) As Integer

    ''' <summary>
    ''' Key-up flag for keybd_event; SetCapsLockKey passes the same value as a literal.
    ''' </summary>
    Private Const KEYEVENTF_KEYUP As Integer = &H2

    ''' <summary>
    ''' Customer details that This_Do fills from the licence file. licNo comes through Val and is
    ''' set to 0 in demo mode.
    ''' </summary>
    Public Class CustInfoClass
        Public Name As String
        Public Add1 As String
        Public Add2 As String
        Public Add3 As String
        Public City As String
        ''' <summary>
        ''' office1 receives the whole comma-separated phone field from the licence; mobile receives
        ''' only its last entry.
        ''' </summary>
        Public phone As New phone
        Public licNo As Double
        Public licDate As Date

        Public coupCode As String
        Public exCode As String 'exemption code
        Public licType As String
    End Class

    Public Class phone
        Public Property office1 As String
        Public Property office2 As String
        Public Property residence As String
        Public Property mobile As String
    End Class

    ''' <summary>
    ''' softUser ends up as "SU", "MU" or the licence's user text with USER shortened to U; softDemo
    ''' is True when no valid licence was read.
    ''' </summary>
    Public Class SoftwareClass
        Public softType As String
        Public softStore As String
        Public softUser As String
        Public softLicDate As Date
        Public softVerDate As Date
        Public softDemo As Boolean
    End Class
    Public CuInfo As New CustInfoClass
    Public software As New SoftwareClass
    ''' <summary>
    ''' Init replaces this wholesale when SETTING.TXT has a JSON first line; otherwise it keeps the
    ''' default-constructed instance.
    ''' </summary>
    Public Setting As New Settings
    Public ServInfo As New ServInfoClass
    ''' <summary>
    ''' Filled by Get_ServerDetails from the first qualifying service row. database is stored in the
    ''' form the service returns and is compared only after DecryptData.
    ''' </summary>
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
    Public Class ArgumentNotification
        Public _msg As String
        Public _toMobile As String
        Public _totype As String
    End Class

    ''' <summary>
    ''' The return value stays False unless every step reaches the end. On fatal connection or data
    ''' errors the process terminates with End instead of returning.
    ''' </summary>
    Public Function Init() As Boolean
        Init = False
        Try
            ' Clearing first keeps the two-column layout stable across repeated calls.
            dtCalc.Columns.Clear()
            dtCalc.Columns.Add("value")
            dtCalc.Columns.Add("id")
            MyPath = My.Application.Info.DirectoryPath
            ' Local Jet data is the default unless one of the marker files below switches to
            ' server data.
            DataFrom = "local"
            SubstringCmd = "mid"
            ServerDType = String.Empty
            ' LCLOUD.TXT takes priority over COMPDATA.TXT. Both switch to server data, but only
            ' LCLOUD.TXT also turns on cloud mode.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\LCLOUD.TXT") Then
                DataFromCloud = True
                DataFrom = "server"
                SubstringCmd = "substring"
            ElseIf System.IO.File.Exists(MyPath & "\COMPDATA.TXT") Then
                DataFrom = "server"
                SubstringCmd = "substring"
            End If

            'SERIAL  COM PORT
            Try
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\COMPORTS.TXT") = True Then
                    ' File number 16 is reused by each reader in this function, so each block
                    ' closes it before the next one opens it.
                    FileSystem.FileOpen(16, My.Application.Info.DirectoryPath & "\COMPORTS.TXT", OpenMode.Input)
                    Try
                        ' A missing second line is tolerated; the port name read before the error
                        ' is kept.
                        MyAppComPort = LineInput(16)
                        MyAppComPortBitRate = LineInput(16)
                    Catch ex As Exception
                    End Try
                    ' A blank first line leaves weighing input switched off even when the file
                    ' exists.
                    If MyAppComPort.Length > 0 Then
                        GetQtyComPort = True
                    End If
                    FileSystem.FileClose(16)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Try
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\SETTING.TXT") = True Then
                    FileSystem.FileOpen(16, My.Application.Info.DirectoryPath & "\SETTING.TXT", OpenMode.Input)
                    ' Only the first line is read, so the whole JSON must sit on a single line; a
                    ' blank line keeps the default Settings.
                    Dim tstr As String = LineInput(16)
                    If tstr.Length > 0 Then
                        Dim Ser As New Web.Script.Serialization.JavaScriptSerializer
                        Setting = Ser.Deserialize(Of Settings)(tstr)
                    End If
                    FileSystem.FileClose(16)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            'USER AND SERVER
            If DataFrom = "server" Then
                If DataFromCloud Then
                    ' The first line of LCLOUD.TXT is sent as prefix, together with CuInfo.licNo
                    ' and MyVersionCode. licNo is 0 unless This_Do has already loaded a licence.
                    FileOpen(16, My.Application.Info.DirectoryPath & "\LCLOUD.TXT", OpenMode.Input)
                    Dim loginData = New With {.eKyc = New With {.loginid = CuInfo.licNo, .prefix = LineInput(16), .versioncode = MyVersionCode}}
                    FileClose(16)
                    Dim ser As New JavaScriptSerializer()
                    ser = New JavaScriptSerializer()
                    Try

                        Dim ew As New LorbeVik.myWebService.appLoginSer1
                        ser.Serialize(loginData)
                        ' The service returns a table whose first row carries the host in a, the
                        ' database in b, the user in c, the password in d and the alternate host
                        ' in e. An empty table leaves the server fields unchanged.
                        Dim ds As DataSet = ew.GetLskjtconus(ser.Serialize(loginData))
                        If ds.Tables(0).Rows.Count > 0 Then
                            ServerPath = ds.Tables(0).Rows(0)("a")
                            ServerPathIpA = ds.Tables(0).Rows(0)("a")
                            ' Appending String.Empty turns a DBNull alternate host into an empty
                            ' string instead of raising an error.
                            ServerPathIpB = ds.Tables(0).Rows(0)("e") & String.Empty
                            ServerDataBase = ds.Tables(0).Rows(0)("b")
                            ServerUserId = ds.Tables(0).Rows(0)("c")
                            ServerUserPass = ds.Tables(0).Rows(0)("d")
                            ServerDType = "ONLINE"
                        End If
                    Catch ex As Exception
                        ' Without the service the program cannot locate its database, so it shows
                        ' the error and terminates.
                        MsgBox("Please Check Your Internet Connection" & vbNewLine & ex.Message)
                        End
                    End Try

                Else
                    ' COMPDATA.TXT lists the host, database, user and password on separate lines,
                    ' with an optional fifth line for the data type.
                    FileOpen(16, MyPath & "\COMPDATA.TXT", OpenMode.Input)
                    ServerPath = LineInput(16)
                    ServerDataBase = LineInput(16)
                    ServerUserId = LineInput(16)
                    ServerUserPass = LineInput(16)
                    ' A file with only four lines raises at the fifth read; ServerDType then falls
                    ' back to an empty string.
                    Try
                        ServerDType = LineInput(16)
                    Catch ex As Exception
                        ServerDType = String.Empty
                    End Try

                    FileClose(16)
                End If
                ' Counts connection attempts. The first failure retries with ServerPathIpB, and
                ' the second failure shows an error and ends the program.
                Dim count As Integer
                count = 0
                Do
                    count = count + 1
                    ' A ServerPath containing ",1465" (the host,port form) selects one of two
                    ' fixed internal hosts for the API, and any other value selects the other;
                    ' only the Base64 form is stored.
                    If InStr(ServerPath, ",1465") <> 0 Then
                        EcServerPathForAPI = EncryptData("172.16.0.45")
                    Else
                        EcServerPathForAPI = EncryptData("172.16.0.44")

                    End If
                    EcServerPath = EncryptData(ServerPath)
                    EcServerDataBase = EncryptData(ServerDataBase)
                    EcServerUserId = EncryptData(ServerUserId)
                    EcServerUserPass = EncryptData(ServerUserPass)

                    ' When LCLOUDMYSERVER.TXT exists and the matching internal host answers a
                    ' ping, ServerPath is replaced with that host, so the connection below goes
                    ' there. A False ping leaves ServerPath unchanged.
                    If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\LCLOUDMYSERVER.TXT") = True Then
                        If InStr(ServerPath, ",1465") <> 0 Then
                            If My.Computer.Network.Ping("172.16.0.45") Then
                                ServerPath = "172.16.0.45"
                            End If
                        Else
                            If My.Computer.Network.Ping("172.16.0.44") Then
                                ServerPath = "172.16.0.44"
                            End If
                        End If
                    End If
                    ' The login database name is ServerDataBase followed by "_HMSLOGIN"; for
                    ' example, "ABC" becomes "ABC_HMSLOGIN".
                    connectionStringLogin = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_HMSLOGIN;uid=" & ServerUserId & ";password=" & ServerUserPass
                    Try
                        Dim c As New OleDbConnection
                        Try
                            c.ConnectionString = connectionStringLogin
                            c.Open()
                        Catch ex As Exception
                            ' ServerPath takes the alternate host before either branch, so
                            ' Continue Do repeats the encoding, ping and connection steps against
                            ' that host.
                            ServerPath = ServerPathIpB
                            If count = 1 Then

                                Continue Do

                            ElseIf count > 1 Then

                                MsgBox("Sql Server Not Found" & vbNewLine & ex.Message)

                                End


                            End If


                        End Try


                        ' Reached only after Open succeeds. The login and company tables are both
                        ' read over the same connection.
                        Dim cmd As New OleDbCommand
                        cmd.Connection = c
                        cmd.CommandText = "select * from login"
                        Dim sa As New OleDbDataAdapter(cmd)
                        loginDt = New DataTable
                        sa.Fill(loginDt)

                        cmd = New OleDbCommand
                        cmd.Connection = c
                        cmd.CommandText = "select * from company"
                        sa = New OleDbDataAdapter(cmd)
                        ' compDt feeds Getcompname, which picks the working company's row from it.
                        compDt = New DataTable
                        sa.Fill(compDt)
                        c.Close()
                        Exit Do
                    Catch ex As Exception
                        ' Any failure while reading the tables leaves the loop quietly, so Init
                        ' still returns True with whatever loginDt and compDt hold at that point.
                        Exit Do
                    End Try
                Loop
            Else

                ' Local login data lives in DATA\HMSLOGIN.MDB under the program folder and is
                ' opened with the current database password.
                connectionStringLogin = "provider=microsoft.jet.OLEDB.4.0;data source=" & MyPath & "\DATA\HMSLOGIN.MDB;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                ' Loops until the login file opens with the current password. Each failure first
                ' re-keys the file from the previous password; if that open also fails, the
                ' exception reaches the outer handler, which ends the program.
                Do
                    Try
                        Dim con As New OleDbConnection
                        con.ConnectionString = connectionStringLogin
                        con.Open()
                        Dim cmd As New OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = "select * from login"
                        Dim sa As New OleDbDataAdapter(cmd)
                        loginDt = New DataTable
                        sa.Fill(loginDt)

                        cmd = New OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = "select * from company"
                        sa = New OleDbDataAdapter(cmd)
                        compDt = New DataTable
                        sa.Fill(compDt)
                        con.Close()
                        Exit Do
                    Catch ex As Exception
                        Dim cn As New OleDbConnection
                        ' The exclusive share mode is required because Jet changes a database
                        ' password only on a database opened exclusively.
                        cn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & MyPath & "\DATA\HMSLOGIN.MDB;Jet OLEDB:Database Password=YOUR_OLD_DB_PASSWORD;Mode=Share Deny Read|Share Deny Write;"
                        cn.Open()
                        Dim alt1 As New OleDbCommand
                        alt1.Connection = cn
                        ' Jet's ALTER DATABASE PASSWORD takes the new password first and the old
                        ' one second.
                        alt1.CommandText = "alter database password [YOUR_DB_PASSWORD][YOUR_OLD_DB_PASSWORD]"
                        alt1.ExecuteNonQuery()
                        cn.Close()
                    End Try

                Loop
            End If

            Init = True

        Catch ex As Exception
            ' The message depends on the data source, but both branches terminate the process, so
            ' callers never see a False return from this path.
            If DataFrom = "server" Then
                MsgBox("Please Check Your Internet Connection")
                End
            Else
                MsgBox("Data Not Found")
                End
            End If

        End Try
    End Function

    Public compDt As New DataTable
    ''' <summary>
    ''' Builds connectionString for the company in CompId. A Nothing compdataPath on the local path
    ''' makes the length check throw, and the handler then ends the program.
    ''' </summary>
    Public Sub Compdata()
        Try
            ' The optional file holds three lines: the MDB path, the table name and the password.
            ' Without it pathFinderPath is empty and no pathfinder connection string is built.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\COMPDATA_PATHFINDER.TXT") = True Then

                FileOpen(16, My.Application.Info.DirectoryPath & "\COMPDATA_PATHFINDER.TXT", OpenMode.Input)
                pathFinderPath = LineInput(16)
                pathFinderTable = LineInput(16)
                pathFinderPass = LineInput(16)
                pathFinderConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & pathFinderPath & ";Jet OLEDB:Database Password=" & pathFinderPass & ";"
                FileClose(16)
            Else
                pathFinderPath = String.Empty
            End If

            If DataFrom = "server" Then
                ' Each company has its own server database named ServerDataBase & "_hms_" &
                ' CompId; for example, "ABC" and company "101" give "ABC_hms_101".
                EcServerDataBase = EncryptData(ServerDataBase & "_hms_" & CompId)
                connectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & CompId & ";uid=" & ServerUserId & ";password=" & ServerUserPass

            Else
                dbPass = "YOUR_DB_PASSWORD"
                If compdataPath.Length > 0 Then
                    ' A value containing ":\" is treated as an absolute drive path, and anything
                    ' else as a folder under the program directory. For example, "D:\HMS" gives
                    ' D:\HMS\hms-101.MDB, while "COMP" gives <program>\COMP\hms-101.MDB.
                    If InStr(compdataPath, ":\") > 0 Then
                        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & compdataPath & "\hms-" & CompId & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                    Else
                        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\" & compdataPath & "\hms-" & CompId & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                    End If
                Else
                    ' With no company data folder set, the file is DATA\hms-<CompId>.MDB under the
                    ' program folder.
                    connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & MyPath & "\data\hms-" & CompId & ".MDB;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                End If
                'dual connection for change old password and new password
                Do
                    Try
                        Dim con As New OleDbConnection
                        con.ConnectionString = connectionString
                        con.Open()
                        con.Close()
                        Exit Do
                    Catch ex As Exception
                        Dim cn As New OleDbConnection
                        cn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & MyPath & "\DATA\hms-" & CompId & ".MDB;Jet OLEDB:Database Password=YOUR_OLD_DB_PASSWORD;Mode=Share Deny Read|Share Deny Write;"
                        cn.Open()
                        Dim alt1 As New OleDbCommand
                        alt1.Connection = cn
                        alt1.CommandText = "alter database password [YOUR_DB_PASSWORD][YOUR_OLD_DB_PASSWORD]"
                        alt1.ExecuteNonQuery()
                        cn.Close()
                    End Try

                Loop

            End If
        Catch ex As Exception
            ' Any failure above, including a bad company path, ends the program after the message.
            If DataFrom = "server" Then
                MsgBox("Please Check Your Internet Connection")
                End
            Else
                MsgBox("Data Not Found")
                End
            End If
        End Try


        ' Runs only when the Try completed, because the handler above terminates the process.
        TableZoomInList = New DataTable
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
    ''' Queries the web service by licence number and company. Service and table-access errors are
    ''' not caught here and reach the caller; the function returns False when no row qualifies.
    ''' </summary>
    Public Function Get_ServerDetails() As Boolean
        Get_ServerDetails = False
        Dim ew As New myWebService.appLoginSer1
        Dim ds As New DataSet
        ds = ew.Get_ServerDetails(CuInfo.licNo, CompId)
        If ds.Tables(0).Rows.Count > 0 Then
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Rows whose ip is "0" are skipped. In cloud mode a row must also have a decoded
                ' db value containing ServerDataBase, and the first qualifying row wins.
                If dr("ip") <> "0" Then
                    If Not (DataFromCloud) Or (DataFromCloud AndAlso InStr(DecryptData(dr("db")), ServerDataBase) > 0) Then
                        ServInfo.ip = dr("ip")
                        ServInfo.database = dr("db")
                        ServInfo.user = dr("us")
                        ServInfo.pass = dr("ps")
                        ServInfo.ftpHost = dr("ftpHost")
                        ServInfo.ftpUser = dr("ftpUser")
                        ServInfo.ftpPass = dr("ftpPass")
                        ServInfo.ftpPort = dr("ftpPort")
                        ServInfo.imgUpload = dr("imgUpload")
                        ServInfo.imgDown = dr("imgDown")
                        ServInfo.dType = dr("dType")
                        Get_ServerDetails = True
                        Exit For
                    End If
                End If
            Next
        End If
    End Function


    ''' <summary>
    ''' Reads the compDt rows whose type is "ZZZZZ" and whose id starts with the same character as
    ''' CompId. Each match overwrites the fields, so with several matches the last row wins, and
    ''' with none every field keeps its previous value.
    ''' </summary>
    Public Sub Getcompname()
        Dim dr1() As DataRow
        Try
            ' The filter compares only the first character, so for example CompId "101" matches
            ' ids "1", "101" and "15".
            dr1 = compDt.Select("type='ZZZZZ' and SUBSTRING(id,1,1)='" & Mid(CompId, 1, 1) & "'")
            For Each mrow In dr1
                compname = mrow("compname").ToString
                compshort = mrow("shname").ToString & String.Empty
                companyadd = mrow("compadd").ToString
                companyAdd1 = mrow("compadd1").ToString
                companyAdd2 = mrow("compadd2").ToString
                ' The combined address joins compadd and compadd1 without a separator.
                companyAddAll = companyadd & companyAdd1
                ' compcity is read from the compadd2 column, the same source as companyAdd2.
                compcity = mrow("compadd2") & String.Empty
                CompPinCode = mrow("pincode").ToString
                compstate = mrow("state").ToString
                ' Display fields get a label prefix only when the column has text; for example,
                ' comptin "27AB" becomes "Tin : 27AB", and an empty column gives an empty string.
                If Len(mrow("comptin").ToString & "") > 0 Then
                    comptin = "Tin : " & mrow("comptin").ToString
                Else
                    comptin = ""
                End If
                If Len(mrow("compcst").ToString & "") > 0 Then
                    compcst = "CST No.: " & mrow("compcst").ToString
                    ' CompGSTno keeps the raw compcst value without the label.
                    CompGSTno = mrow("compcst") & String.Empty
                Else
                    compcst = ""
                    CompGSTno = String.Empty

                End If
                If Len(mrow("stno").ToString & "") > 0 Then
                    CompStno = mrow("stno").ToString
                Else
                    CompStno = ""

                End If

                If Len(mrow("compdl").ToString & "") > 0 Then
                    compdlno = "D.L.No. : " & mrow("compdl").ToString
                    ' The unlabelled licence numbers are set only when present; otherwise they
                    ' keep whatever an earlier call stored.
                    companydlno = mrow("compdl").ToString
                Else
                    compdlno = ""
                End If
                If Len(mrow("compmdl").ToString & "") > 0 Then
                    compmdlno = "M.D.L.No. : " & mrow("compmdl").ToString
                    companyMdlno = mrow("compmdl").ToString

                Else
                    compmdlno = ""
                End If
                If Len(mrow("compphone").ToString & "") > 0 Then
                    compphon = "Phone : " & mrow("compphone").ToString
                Else
                    compphon = ""
                End If

                If Len(mrow("compmobile").ToString & "") > 0 Then
                    compMobile = "Mobile : " & mrow("compmobile").ToString
                Else
                    compMobile = ""
                End If

                compjuri = mrow("compjuri").ToString
                If Len(mrow("compemail").ToString & "") > 0 Then
                    compemail = "Email : " & mrow("compemail").ToString
                Else
                    compemail = ""
                End If
                If Len(mrow("compweb").ToString & "") > 0 Then
                    compweb = "Web : " & mrow("compweb").ToString
                Else
                    compweb = ""
                End If
                compremark = mrow("remarkrepo").ToString
                comptype = UCase(mrow("comptype").ToString)
                regdt = mrow("regdetail").ToString
                ' Compdata consumes this value to locate the local company MDB.
                compdataPath = mrow("compdata") & String.Empty
                backPath = mrow("backpath") & String.Empty
                ' These two columns are optional, and their absence is ignored.
                Try
                    compfoldersync = mrow("foldersync") & String.Empty
                    compbranchsync = mrow("branchsync") & String.Empty
                Catch ex As Exception

                End Try

                CompBank1Name = mrow("bankn1") & String.Empty
                CompBank1Acno = mrow("banka1") & String.Empty
                CompBank1Branch = mrow("bankb1") & String.Empty
                CompBank1IFSC = mrow("banki1") & String.Empty

                CompBank2Name = mrow("bankn2") & String.Empty
                CompBank2Acno = mrow("banka2") & String.Empty
                CompBank2Branch = mrow("bankb2") & String.Empty
                CompBank2IFSC = mrow("banki2") & String.Empty

                CompTerms1 = mrow("term1") & String.Empty
                CompTerms2 = mrow("term2") & String.Empty
                CompTerms3 = mrow("term3") & String.Empty
                CompTerms4 = mrow("term4") & String.Empty
                CompTerms5 = mrow("term5") & String.Empty
                CompTerms6 = mrow("term6") & String.Empty
                CompTerms7 = mrow("term7") & String.Empty
                CompDecl1 = mrow("decl1") & String.Empty
                CompDecl2 = mrow("decl2") & String.Empty
                CompDecl3 = mrow("decl3") & String.Empty
                CompDecl4 = mrow("decl4") & String.Empty
                compLogoDesktop = mrow("images") & String.Empty
                compLogoPrint = mrow("images1") & String.Empty
                If Len(mrow("panno").ToString & "") > 0 Then
                    CompPanNo = mrow("panno").ToString
                Else
                    CompPanNo = ""
                End If
            Next

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, and leaves fields from any
            ' rows already processed in place.
            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Returns the Base64 text of the UTF-8 bytes; for example, "abc" gives "YWJj". DecryptData
    ''' reverses it.
    ''' </summary>
    Public Function EncryptData(ByVal plaintext As String) As String
        ' In VB, comparing a string to Nothing with = is also true for an empty string, so both
        ' cases become an empty string.
        If plaintext = Nothing Then plaintext = String.Empty
        Dim ciphertext As String = String.Empty
        Try
            ciphertext = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(plaintext))

            Return ciphertext
        Catch ex As Exception
            MsgBox("Error in base64Encode" & ex.Message)
            Return ciphertext
        End Try

    End Function
    ''' <summary>
    ''' Decodes Base64 back to UTF-8 text. Nothing or input that is not valid Base64 raises inside
    ''' the Try, and the empty string is returned.
    ''' </summary>
    Public Function DecryptData(encryptedtext As String) As String
        Dim DecryptByteArray As String = String.Empty
        Try
            Dim utf8Decoder As System.Text.Decoder = (New UTF8Encoding()).GetDecoder()
            Dim byteArray As Byte() = Convert.FromBase64String(encryptedtext)

            Dim charCount As Integer = utf8Decoder.GetCharCount(byteArray, 0, byteArray.Length)
            ' The array is sized from the decoder's count, so zero bytes give an empty string.
            Dim charArray As Char() = New Char(charCount - 1) {}
            utf8Decoder.GetChars(byteArray, 0, byteArray.Length, charArray, 0)
            DecryptByteArray = New [String](charArray)
            Return DecryptByteArray
        Catch ex As Exception
            Return DecryptByteArray
        End Try
    End Function

    ''' <summary>
    ''' Writes one userlog row into the login database with every value Base64-encoded and the
    ''' current time as dd-MM-yyyy HH:mm:ss. OLE DB binds the ? markers by position, so the
    ''' AddWithValue order must match the column list. Failures are ignored.
    ''' </summary>
    Sub LogIn_LogOut_old(typ As String, ext As String, tranType As String, tranNo As String, tranDt As String,
                     tranAmt As String, tranStatus As String, tranParty As String, misc1 As String, misc2 As String,
                     misc3 As String, misc4 As String)

        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionStringLogin
            cn.Open()


            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "insert into userlog([type] ,ext ,edatet ,usr ,trantype ,tranNo ,tranDt ,tranAmt ,tranStatus ,tranParty ,misc1 ,misc2 ,misc3 ,misc4 ) values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
            cmd.Parameters.AddWithValue("@type", EncryptData(typ))
            cmd.Parameters.AddWithValue("@ext", EncryptData(ext))
            cmd.Parameters.AddWithValue("@edatet", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@usr", EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@tranType", EncryptData(tranType))
            cmd.Parameters.AddWithValue("@tranNo", EncryptData(tranNo))
            cmd.Parameters.AddWithValue("@tranDt", EncryptData(tranDt))
            cmd.Parameters.AddWithValue("@tranAmt", EncryptData(tranAmt))
            cmd.Parameters.AddWithValue("@tranStatus", EncryptData(tranStatus))
            cmd.Parameters.AddWithValue("@tranParty", EncryptData(tranParty))
            cmd.Parameters.AddWithValue("@misc1", EncryptData(misc1))
            cmd.Parameters.AddWithValue("@misc2", EncryptData(misc2))
            cmd.Parameters.AddWithValue("@misc3", EncryptData(misc3))
            cmd.Parameters.AddWithValue("@misc4", EncryptData(misc4))
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads licence data from LicenseInfo.wvs into CuInfo and software, falling back to demo
    ''' values when the file is absent, its marker field does not match, or reading throws.
    ''' </summary>
    Sub This_Do()

        ' Index of the last licence field consumed; the optional tagged fields start after field
        ' 12.
        Dim falg As Integer = 12
        Dim symFound As Boolean = False
        Dim lcno As String = My.Application.Info.DirectoryPath & "\" & "LicenseInfo.wvs"
        ' Creates the photo folders, including the one MyPhotoReducedFolder points to, before any
        ' licence check.
        If (Not System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "PHOTO")) Then
            MkDir(My.Application.Info.DirectoryPath & "\" & "PHOTO")
        End If
        If (Not System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "PHOTO\REDUCED")) Then
            MkDir(My.Application.Info.DirectoryPath & "\" & "PHOTO\REDUCED")
        End If
        Try

            If My.Computer.FileSystem.FileExists(lcno) Then

                ' The whole file is read in binary mode into a single string sized by LOF.
                FileOpen(1, lcno, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
                Dim licn As String = Space(LOF(1))
                Dim licb As String = Space(LOF(1))
                FileGet(1, licn)
                FileGet(1, licb)
                FileClose(1)
                ' Splitting on dsc gives Base64 pieces, and each piece is decoded in place.
                Dim licinfos() As String = Split(licn, dsc)

                For k As Integer = 0 To licinfos.Count - 1
                    licinfos(k) = DecryptData(licinfos(k))
                Next
                ' Field 12 must equal a fixed marker. A file with fewer than 13 fields throws
                ' here, which shows the old-licence message and leads to demo mode.
                If licinfos(12) = "MyGeet2014" Then
                    CuInfo.Name = licinfos(1)
                    If (licinfos(1) <> "DEMO") Then
                        Dim licPhone As String = licinfos(6)
                        Dim mobileno As String = String.Empty
                        Try
                            ' The phone field is comma-separated and its last entry becomes the
                            ' mobile number; for example, "2345,98765" gives "98765".
                            Dim mobArray() As String = Split(licPhone, ",")
                            Dim cou As Integer = mobArray.Count
                            mobileno = mobArray(cou - 1)
                        Catch ex As Exception

                        End Try

                        CuInfo.Name = licinfos(1)
                        CuInfo.Add1 = licinfos(2)
                        CuInfo.Add2 = licinfos(3)
                        CuInfo.Add3 = licinfos(4)
                        CuInfo.City = licinfos(5)
                        CuInfo.phone.office1 = licPhone
                        CuInfo.phone.mobile = mobileno
                        CuInfo.licNo = Val(licinfos(7))
                        ' The TryParseExact result is ignored, so a date that is not in dd-MM-yyyy
                        ' form leaves licDate at its default value.
                        Date.TryParseExact(licinfos(8), "dd-MM-yyyy".ToCharArray, Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, CuInfo.licDate)
                    End If
                    ' The optional tags are probed in the fixed order COUPONCODE, EXCEPTIONCODE,
                    ' LICTYPE. Each probe advances falg by one when it misses and by two when it
                    ' hits; for example, with fields 13–16 holding COUPONCODE, a code,
                    ' EXCEPTIONCODE and a code, the probes land on 13 and 15, and LICTYPE is
                    ' looked for at 17.
                    Try
                        falg = falg + 1
                        If licinfos(falg) = "COUPONCODE" Then
                            falg = falg + 1
                            CuInfo.coupCode = licinfos(falg)
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        falg = falg + 1
                        If licinfos(falg) = "EXCEPTIONCODE" Then
                            falg = falg + 1
                            CuInfo.exCode = licinfos(falg)
                        End If
                    Catch ex As Exception
                    End Try

                    ' LICTYPE falls back to MONTHLY when its probe misses or the index runs past
                    ' the last field.
                    Try
                        falg = falg + 1
                        If licinfos(falg) = "LICTYPE" Then
                            falg = falg + 1
                            CuInfo.licType = licinfos(falg)
                        Else
                            CuInfo.licType = "MONTHLY"
                        End If
                    Catch ex As Exception
                        CuInfo.licType = "MONTHLY"
                    End Try


                    Date.TryParseExact(licinfos(8), "dd-MM-yyyy".ToCharArray, Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, software.softLicDate)
                    software.softType = licinfos(9)
                    software.softStore = licinfos(10)
                    ' Maps the user field: "SINGLE" becomes "SU", text containing USER is
                    ' shortened (for example, "5USER" becomes "5U"), and anything else becomes
                    ' "MU".
                    If licinfos(11) = "SINGLE" Then
                        software.softUser = "SU"
                    ElseIf InStr(licinfos(11), "USER") > 0 Then
                        software.softUser = Replace(licinfos(11), "USER", "U")
                    Else
                        software.softUser = "MU"
                    End If
                    software.softDemo = False
                    symFound = True
                End If
            End If
        Catch ex As Exception
            MsgBox("Your License is Very old, For Using Latest Version Please Call Software Provider or Update Old Version")
        End Try
        ' Demo mode also resets licNo to 0, which Init then sends to the cloud login service.
        If Not symFound Then
            software.softType = "DEMO"
            software.softUser = "MU"
            software.softDemo = True
            software.softStore = "04"
            CuInfo.licNo = 0
        End If
    End Sub

    ''' <summary>
    ''' Finds the leftmost digit anywhere in the string and increments the number formed by
    ''' everything from there on, keeping the width of that tail. Empty input gives "0001" and input
    ''' with no digit gets "1" appended.
    ''' </summary>
    Public Function Get_NextAlfaNumericValue_Old(strng As String) As String
        Dim c As Integer
        Dim d As Integer
        Dim Newstr As String
        Dim digitsfound(10) As Int16
        Dim tempnum As Object
        Dim intlen As Int16
        Dim Temp As Int16
        Get_NextAlfaNumericValue_Old = String.Empty
        If strng.Length > 0 Then
            Newstr = strng
            intlen = Len(Newstr)            ' get length of original string
            ' InStr returns the 1-based position of each digit's first occurrence, or 0 when that
            ' digit is absent.
            digitsfound(0) = InStr(1, Newstr, "0")            ' if position is 0 there are no number
            digitsfound(1) = InStr(1, Newstr, "1")
            digitsfound(2) = InStr(1, Newstr, "2")
            digitsfound(3) = InStr(1, Newstr, "3")
            digitsfound(4) = InStr(1, Newstr, "4")
            digitsfound(5) = InStr(1, Newstr, "5")
            digitsfound(6) = InStr(1, Newstr, "6")
            digitsfound(7) = InStr(1, Newstr, "7")
            digitsfound(8) = InStr(1, Newstr, "8")
            digitsfound(9) = InStr(1, Newstr, "9")

            ' Moves the smallest remaining position into each slot in turn, giving ascending order
            ' with the 0 entries (absent digits) first.
            For c = 0 To 9
                For d = c To 9
                    If digitsfound(c) > digitsfound(d) Then
                        Temp = digitsfound(c)
                        digitsfound(c) = digitsfound(d)
                        digitsfound(d) = Temp
                    End If
                Next d
            Next c
            ' The first non-zero position is the leftmost digit in the string and is stored back
            ' into slot 0.
            For d = 0 To 9
                If digitsfound(d) > 0 Then
                    digitsfound(0) = digitsfound(d)
                    Exit For
                End If
            Next d
            ' AMONG DIGIT FIND POSITION OF FIRST DIGIT COMES
            ' DIGITS FOUND IN ASCENDING ORDER AND IN FIRST POSITION OF ARRAY
            ' CONTAIN FIRST DIGIT POSITION FROM LEFT
            If digitsfound(0) > 0 Then
                ' For example, "INV0099" gives the tail "0099", value 99, next value 100, padded
                ' to width 4 as "INV0100". Val stops at the first non-numeric character, so for
                ' "A12B" it reads 12 while the width still counts "12B", giving "A013".
                tempnum = Val(Mid(Trim(Newstr), digitsfound(0), intlen - digitsfound(0) + 1))
                intlen = Len(Mid(Trim(Newstr), digitsfound(0), intlen - digitsfound(0) + 1))
                tempnum = Val(tempnum) + 1
                If digitsfound(0) > 1 Then
                    ' When the incremented value outgrows the tail width it is appended unpadded;
                    ' for example, "A99" gives "A100".
                    If Len(tempnum.ToString) <= intlen Then
                        Get_NextAlfaNumericValue_Old = Mid(Trim(Newstr), 1, digitsfound(0) - 1) & Format(Val(tempnum), New String("0", intlen))
                    Else
                        Get_NextAlfaNumericValue_Old = Mid(Trim(Newstr), 1, digitsfound(0) - 1) & Val(tempnum)
                    End If
                Else
                    ' A string that starts with a digit is wholly replaced by the padded number;
                    ' for example, "0099" gives "0100".
                    Get_NextAlfaNumericValue_Old = Format(Val(tempnum), New String("0", intlen))
                End If
            Else
                Get_NextAlfaNumericValue_Old = Newstr & "1"
            End If
        Else
            Get_NextAlfaNumericValue_Old = "0001"
        End If
    End Function
    ''' <summary>
    ''' Increments only the trailing run of digits and keeps its width: "INV0099" gives "INV0100",
    ''' "A99" gives "A100" (the width grows), "ABC" gives "ABC1", and null or empty gives "0001".
    ''' </summary>
    Public Function Get_NextAlfaNumericValue(strng As String) As String
        If String.IsNullOrEmpty(strng) Then Return "0001"

        Dim i As Integer = strng.Length - 1
        Dim hasDigit As Boolean = False

        ' Walks back from the end while the characters are digits, so i ends on the last
        ' non-digit, or at -1 when the whole string is digits.
        While i >= 0
            If Not Char.IsDigit(strng(i)) Then Exit While
            hasDigit = True
            i -= 1
        End While

        ' Digits only inside the string do not count; for example, "A1B" gives "A1B1".
        If Not hasDigit Then
            Return strng & "1"
        End If

        Dim prefix As String = strng.Substring(0, i + 1)
        Dim numberPart As String = strng.Substring(i + 1)

        Dim number As Long = 0
        ' A digit run beyond Long's range makes TryParse fail and leaves number at 0, so the
        ' result becomes the prefix plus 1 padded to the original width.
        Long.TryParse(numberPart, number)

        number += 1
        Dim newNumberStr As String = number.ToString()

        If newNumberStr.Length < numberPart.Length Then
            newNumberStr = newNumberStr.PadLeft(numberPart.Length, "0"c)
        End If

        Return prefix & newNumberStr
    End Function

    ''' <summary>
    ''' Starts the executable shipped beside the program when it exists; otherwise hands a web
    ''' address to the shell, which opens it in the default browser.
    ''' </summary>
    Public Sub TeamViewerQS()
        ' Set path to TeamViewerQS.exe in the same folder as your EXE
        Dim exePath As String = Windows.Forms.Application.StartupPath
        Dim qsPath As String = exePath & "\TeamViewerQS.exe"

        ' Check if file exists before launching
        If System.IO.File.Exists(qsPath) Then
            Process.Start(qsPath)
        Else
            Process.Start("https://get.teamviewer.com/YOUR_QS_MODULE_ID")

        End If


    End Sub

    ''' <summary>
    ''' Parses the text buffered in receivedComData into a quantity. A value with a decimal point is
    ''' taken as is, and one without is divided by 1000. Errors are shown and 0 is returned.
    ''' </summary>
    Public Function GetQtyFromComPort() As Double
        GetQtyFromComPort = 0
        Try
            Dim recData() As String
            ' A "[" in the data marks frames delimited by brackets; otherwise the data is split on
            ' CRLF line endings.
            If InStr(receivedComData, "[") > 0 Then
                recData = Split(receivedComData, "[")
            Else
                recData = Split(receivedComData, vbCrLf)
            End If
            ' Each received piece is written to temp.txt in the program folder, replacing any
            ' earlier copy, so the last reading can be inspected.
            Dim path As String = My.Application.Info.DirectoryPath & "\temp.txt"
            ' Ensure that the target does not exist.
            If File.Exists(path) Then
                File.Delete(path)
            End If
            ' Create the file.
            Dim sw As StreamWriter = File.CreateText(path)
            For Each Aline As String In recData
                sw.WriteLine(Aline)
            Next
            sw.Flush()
            sw.Close()
            Dim qtyStr As String
            ' The second-to-last piece is used because text after the final delimiter is the
            ' unfinished tail. With fewer than two pieces the index is negative, and the error
            ' message path returns 0.
            qtyStr = recData(recData.Count - 2)
            ' A "kg" reading keeps the token before the first space; any other reading keeps its
            ' first six characters.
            If InStr(qtyStr, "kg") > 0 Then
                qtyStr = Split(qtyStr, " ")(0)
            Else
                qtyStr = Mid(recData(recData.Count - 2), 1, 6)
            End If
            If Val(qtyStr) = 0 Then
                For i As Integer = recData.Count To 0
                    MsgBox(recData(i))
                Next
            End If
            ' For example, "1.250 kg" gives 1.25, and "001250" gives 1250 / 1000 = 1.25. Both are
            ' rounded to three decimals.
            If receivedComData.Length > 0 Then
                If InStr(qtyStr, ".") > 0 Then
                    GetQtyFromComPort = Math.Round(Val(qtyStr), 3)
                Else
                    GetQtyFromComPort = Math.Round(Val(qtyStr) / 1000, 3)
                End If
                ' Clearing the buffer after a read means the next call sees only newly received
                ' data.
                receivedComData = String.Empty

            End If

        Catch ex As Exception
            MsgBox("Error getting qty : " & ex.Message)
        End Try


    End Function
    ''' <summary>
    ''' Parses a reading passed in directly, using the same splitting and unit rules as
    ''' GetQtyFromComPort, but it strips stray characters and returns 0 silently on any error.
    ''' </summary>
    Function lIVEGetQtyFromComPort(rawData As String) As Double
        Dim QtyFromComPort As Double = 0

        Try
            Dim recData() As String
            If InStr(rawData, "[") > 0 Then
                recData = Split(rawData, "[")
            Else
                recData = Split(rawData, vbCrLf)
            End If

            Dim qtyStr As String = recData(recData.Count - 2)

            If InStr(qtyStr, "kg") > 0 Then
                qtyStr = Split(qtyStr, " ")(0)
            Else
                qtyStr = Mid(recData(recData.Count - 2), 1, 6)
            End If

            ' Keeps only digits, the decimal point and the minus sign; for example, "+1.250g"
            ' becomes "1.250".
            qtyStr = Regex.Replace(qtyStr, "[^0-9.-]", "")

            ' A sign or point left alone would parse as nothing useful, so it returns 0 at once.
            If qtyStr = "-" OrElse qtyStr = "." OrElse qtyStr = "-." Then
                Return 0
            End If


            If Val(qtyStr) = 0 Then
                For i As Integer = recData.Count To 0
                    MsgBox(recData(i))
                Next
            End If

            ' Readings that are unparsable, zero or negative all return 0. Positive values are
            ' rounded to three decimals, after dividing by 1000 when there is no decimal point.
            If rawData.Length > 0 Then
                If InStr(qtyStr, ".") > 0 Then
                    Decimal.TryParse(qtyStr, QtyFromComPort)
                    If QtyFromComPort > 0 Then
                        QtyFromComPort = Math.Round(QtyFromComPort, 3)
                    Else
                        QtyFromComPort = 0
                    End If
                Else
                    Decimal.TryParse(qtyStr, QtyFromComPort)
                    If QtyFromComPort > 0 Then
                        QtyFromComPort = Math.Round(QtyFromComPort / 1000, 3)
                    Else
                        QtyFromComPort = 0
                    End If
                End If
            End If

        Catch ex As Exception
            QtyFromComPort = 0
        End Try

        Return QtyFromComPort
    End Function

    ''' <summary>
    ''' Accumulates text from serialPort1_DataReceived until GetQtyFromComPort consumes and clears
    ''' it.
    ''' </summary>
    Private receivedComData As String = String.Empty
    ''' <summary>
    ''' Appends whatever the port has buffered; sender is called late-bound, so it must be the
    ''' SerialPort that raised the event.
    ''' </summary>
    Private Sub serialPort1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs)
        Try
            receivedComData += sender.ReadExisting()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Dim serialPort1 As New SerialPort
    ''' <summary>
    ''' Stores a per-user position record in nSlipno by deleting the existing row and inserting the
    ''' new one. OLE DB binds the ? markers in the order they are added.
    ''' </summary>
    Public Sub Update_nSlipno(fornName As String, id As Integer, leftPos As String, topPos As String, rightPos As String, botPos As String)
        Dim cn As New OleDbConnection
        Dim cmd As OleDbCommand
        cn.ConnectionString = connectionString
        cn.Open()
        cmd = New OleDbCommand
        cmd.Connection = cn
        ' The delete is keyed to CalcForm.Name, id 1 and the current user.
        cmd.CommandText = "delete from nSlipno where formName=? and id=1 and usr=? "
        cmd.Parameters.AddWithValue("@formName", CalcForm.Name)
        cmd.Parameters.AddWithValue("@usr", currentuserNAME)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand
        cmd.Connection = cn
        ' The four unused info columns are filled with empty strings.
        cmd.CommandText = "insert into nSlipno(formName , id , leftPos , topPos , rightPos , botPos , info2 , info3 , info4 , info5 , usr ) values(?,?,?,?,?,?,?,?,?,?,?) "
        cmd.Parameters.AddWithValue("@formname", fornName)
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@leftPos", leftPos)
        cmd.Parameters.AddWithValue("@topPos", topPos)
        cmd.Parameters.AddWithValue("@rightPos", rightPos)
        cmd.Parameters.AddWithValue("@botPos", botPos)
        cmd.Parameters.AddWithValue("@info2", String.Empty)
        cmd.Parameters.AddWithValue("@info3", String.Empty)
        cmd.Parameters.AddWithValue("@info4", String.Empty)
        cmd.Parameters.AddWithValue("@info5", String.Empty)
        cmd.Parameters.AddWithValue("@usr", currentuserNAME)
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Drives both Caps Lock (&amp;H14) and Num Lock (&amp;H90) to newState. GetKeyState reports a
    ''' non-zero value for a toggled key, and a press followed by a key-up (flag &amp;H2) flips its
    ''' state.
    ''' </summary>
    Public Sub SetCapsLockKey(ByVal newState As Boolean)
        If (GetKeyState(&H14) <> 0) <> newState Then
            keybd_event(&H14, 0, 0, 0)
            keybd_event(&H14, 0, &H2, 0)
        End If
        If (GetKeyState(&H90) <> 0) <> newState Then
            keybd_event(&H90, 0, 0, 0)
            keybd_event(&H90, 0, &H2, 0)
        End If
    End Sub
    ''' <summary>
    ''' Spells an amount in the crore, lakh and thousand grouping with currency names from
    ''' SetupsModule. It stores the result in RupeesinWords and returns it; on an error it shows a
    ''' message and returns Nothing.
    ''' </summary>
    Public Function AmountinWords(ByRef curAmount As Double) As String
        Dim strDName0, strDName1, strDName2 As String
        Dim intAmtMill As Int16
        Dim strLetters As Object
        Dim strAmount As String
        Dim strXAmount As String
        Dim intAmtLak As Int16
        Dim intAmtThous As Int16
        Dim intAmtTen As Int16
        Dim intAmtHund As Int16
        strDName0 = SetupsModule.stp_CurrencySymbol
        strDName1 = SetupsModule.stp_CurrencyName & String.Empty
        strDName2 = " " & SetupsModule.stp_CurrencySubName & " Only"
        On Error GoTo ErrorHandler
        ' Entries 0 to 20 are spelled out directly, and the rest of the table is built below.
        strLetters = New Object() {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen", "Twenty"}
        ' ReDim Preserve extends the array to indexes 0 to 99, leaving 21 to 99 empty until they
        ' are filled.
        ReDim Preserve strLetters(99)           ' This automatically appends 79 blank entries
        strLetters(30) = "Thirty"
        strLetters(40) = "Forty"
        strLetters(50) = "Fifty"
        strLetters(60) = "Sixty"
        strLetters(70) = "Seventy"
        strLetters(80) = "Eighty"
        strLetters(90) = "Ninety"
        Dim i As Int16
        Dim j As Int16
        ' Fills every compound from 21 to 99 as tens-hyphen-units; for example, 45 becomes
        ' "Forty-Five".
        For i = 20 To 90 Step 10
            For j = 1 To 9
                strLetters(i + j) = strLetters(i) & "-" & strLetters(j)
            Next j
        Next i
        strAmount = strDName0 & " "
        ' The mask gives nine integer digits and two decimals. For example, 12345.67 becomes
        ' "000012345.67", read as crore "00", lakh "00", thousand "12", hundred "3", tens "45" and
        ' fraction "67".
        strXAmount = Format(curAmount, "000000000.00")
        intAmtMill = Val(Left(strXAmount, 2)) & " "
        ' Each two-digit group indexes strLetters directly, so each group must fall between 0 and
        ' 99, which the nine-digit mask provides. A zero group is skipped.
        If intAmtMill Then strAmount = strAmount & strLetters(intAmtMill) & " " & "Crore" & " "
        intAmtLak = (Val(Mid(strXAmount, 3, 2)))
        If intAmtLak Then strAmount = strAmount & strLetters(intAmtLak) & " " & "Lakh" & " "
        intAmtThous = (Val(Mid(strXAmount, 5, 2)))
        If intAmtThous Then strAmount = strAmount & strLetters(intAmtThous) & " " & "Thousand" & " "
        intAmtHund = (Val(Mid(strXAmount, 7, 1)))
        If intAmtHund Then strAmount = strAmount & strLetters(intAmtHund) & " " & "Hundred" & " "
        intAmtTen = (Val(Mid(strXAmount, 8, 2)))
        If intAmtTen Then strAmount = strAmount & strLetters(intAmtTen) & " "
        ' When every integer group is zero the word Zero is used; for example, 0.50 gives
        ' "<symbol> Zero <name> And Fifty <subname> Only".
        If strAmount = strDName0 & " " Then strAmount = strAmount & strLetters(0) & " "

        ' Continuing the example, 12345.67 ends as "<symbol> Twelve Thousand Three Hundred
        ' Forty-Five <name> And Sixty-Seven <subname> Only".
        strAmount = strAmount & strDName1 & " And " & strLetters(Right(strXAmount, 2)) & strDName2
        RupeesinWords = strAmount           ' Function returns amount in words
        Return RupeesinWords
' Reached only through On Error, since the normal path returns above.
ErrorHandler:
        MsgBox("Error " & Err.Number & " (" & Err.Description & ") in procedure VerbalDollar of Module mDASIGlobal")
    End Function

    ''' <summary>
    ''' Builds a company header for messages in one of five layouts chosen by the setup code N, A,
    ''' S, M or T; asterisks mark bold text in WhatsApp. Any other code gives an empty string.
    ''' </summary>
    Public Function GetWhatsAppCompanyInfo() As String
        Dim stb As New System.Text.StringBuilder
        Dim fm As String = SetupsModule.stp_WhatsAppCompanyInfo

        Select Case fm
            Case "N"
                stb.Append("*" & compname & "*" & vbNewLine)
            Case "A"
                stb.Append("*" & compname & "*" & vbNewLine & companyadd & vbNewLine & companyAdd1 & vbNewLine)
                stb.Append("*" & compcity & " " & CompPinCode & "*" & vbNewLine & compstate & vbNewLine)
                stb.Append("*" & compMobile & "*")
            Case "S"
                stb.Append("*" & compshort & "*" & vbNewLine)
            Case "M"
                stb.Append("*" & compname & "*" & vbNewLine)
                stb.Append("*" & compMobile & "*")
            Case "T"
                stb.Append("*" & compshort & "*" & vbNewLine)
                stb.Append("*" & compMobile & "*")

        End Select
        Return stb.ToString()

    End Function

    ''' <summary>
    ''' Returns the head, item and foot parts of the SMS template linked to setup row id, joined by
    ''' ";;;;", or an empty string when no row matches. id is an Integer, so only a number is placed
    ''' in the query.
    ''' </summary>
    Public Function Get_SmsTemplate(id As Integer) As String
        Dim smsTemp As String = String.Empty
        Dim compCN As New OleDbConnection
        compCN.ConnectionString = connectionString
        compCN.Open()
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = compCN
        cmd.CommandText = "select s.* from smsTmpMst as s,smsDefSetups as t where s.smsId=t.smsName and t.sno=" & id & " "
        Dim smsDt As New DataTable
        Dim sa As New OleDbDataAdapter(cmd)
        sa.Fill(smsDt)
        compCN.Close()

        If smsDt.Rows.Count > 0 Then
            Dim dr As DataRow = smsDt.Rows(0)
            smsTemp = dr("smsHead") & ";;;;" & dr("smsItem") & ";;;;" & dr("smsFoot") & String.Empty
        End If
        Return smsTemp
    End Function

    ''' <summary>
    ''' Opens a pre-filled chat through the desktop protocol when the setup is "D", otherwise
    ''' through the web page. A non-empty number gets a fixed "91" prefix and is added as the phone
    ''' parameter; without a number only the text is passed.
    ''' </summary>
    Public Sub SendWhatsAppMessage(mobileno As String, sms As String, filename As String)
        Dim chatId As String = String.Empty

        If mobileno Is Nothing Then
            mobileno = String.Empty
        End If

        If mobileno.Length > 0 Then
            chatId = "phone=91" & mobileno & "&"
        End If
        Dim url As String = String.Empty
        If SetupsModule.stp_WhatsAppUsingWebOrDesktop = "D" Then
            ' The message text goes into the URL as given, without encoding.
            url = "whatsapp://send?" & chatId & "text=" & sms
        Else
            url = "https://web.whatsapp.com/send?" & chatId & "text=" & sms
        End If
        System.Diagnostics.Process.Start(url)
    End Sub
    ''' <summary>
    ''' Turns text into a name-safe token. It trims the text, changes commas, points and spaces to
    ''' underscores, then drops anything other than word characters, backslashes and hyphens; for
    ''' example, "A.B, C" gives "A_B__C".
    ''' </summary>
    Public Function ReplaceSpecialChar(strng As String) As String
        strng = Replace(Replace(Replace(Trim(strng), ",", "_"), ".", "_"), " ", "_")
        strng = Regex.Replace(
             strng,
             "[^\w\\-]", ""
          )
        Return strng
    End Function
    ''' <summary>
    ''' Drops anything other than word characters, backslashes and hyphens, then removes the
    ''' hyphens; for example, "A-B c.d" gives "ABcd".
    ''' </summary>
    Public Function ReplaceSpecialCharWithBlank(strng As String) As String
        strng = Regex.Replace(
             strng,
             "[^\w\\-]", ""
          )
        strng = Replace(strng, "-", "")
        Return strng
    End Function

#Region "User Setting"
    ''' <summary>
    ''' Each uset flag is one or more characters at a fixed position of the uSet mf1 column, read by
    ''' GetUserSetting and written by UpdateUserSetting; positions 1 to 15 and 19 to 22 hold one
    ''' character each, and 16 to 18 hold the zoom.
    ''' </summary>
    Public uset_ItemIndex As String                       'for comand=i
    Public uset_CustomerIndex As String                   'for command=p
    Public uset_NarrIndex As String            'Same
    Public uset_Desktop As String                       'V=voucher W=window
    Public uset_LedgerIndex As String           'for ledger
    Public uset_StudentIndex As String
    Public uset_TimberLengthType As String          '0 or 1 (value after decimal)
    Public uset_TimberHeightType As String          '0 or 1 (value after decimal)
    Public uset_LoadChallanItemAtRetailbilling As String          'Y Or N
    Public uset_TabItemForm As String
    Public uset_ComplainIndex As String
    Public uset_GroupCodeListforKitchenType2 As String
    Public uset_ModifyTransPartyOrGraph As String ' For change party name or rate in transaction
    Public uset_GroupIndex As String
    Public uset_SalManIndex As String
    Public uset_SingleItemLedger As String
    Public uset_PrintPageZoom As String
    Public uset_ItemListFooterShow As String
    Public uset_BalanceSheetStyle As String
    Public uset_BalanceSheetExpandLavel As String
    Public uset_CalcMaxMin As String

    ''' <summary>
    ''' Loads the flags for user uid. With no row, the fields keep their previous values, and any
    ''' error is swallowed.
    ''' </summary>
    Public Sub GetUserSetting(uid As Double)
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim sl As String = "Select * from uSet where uid=" & uid
            Dim sa As New OleDbDataAdapter(sl, cn)
            Dim ds As New DataSet
            sa.Fill(ds, "seting")
            For Each row As DataRow In ds.Tables("seting").Rows
                uset_ItemIndex = Mid(row("mf1"), 1, 1)
                uset_CustomerIndex = Mid(row("mf1"), 2, 1)
                uset_NarrIndex = Mid(row("mf1"), 3, 1)
                uset_Desktop = Mid(row("mf1"), 4, 1)
                uset_LedgerIndex = Mid(row("mf1"), 5, 1)          'for ledger
                uset_StudentIndex = Mid(row("mf1"), 6, 1)
                uset_TimberLengthType = Mid(row("mf1"), 7, 1)          '0 or 1 (value after decimal)
                uset_TimberHeightType = Mid(row("mf1"), 8, 1)          '0 or 1 (value after decimal)
                uset_LoadChallanItemAtRetailbilling = Mid(row("mf1"), 9, 1)          'Y Or N
                uset_TabItemForm = Mid(row("mf1"), 10, 1)
                uset_ComplainIndex = Mid(row("mf1"), 11, 1)
                ' The kitchen group list comes from the separate mf10 column and is capped at 250
                ' characters.
                uset_GroupCodeListforKitchenType2 = Mid(row("mf10") & String.Empty, 1, 250)
                uset_ModifyTransPartyOrGraph = Mid(row("mf1"), 12, 1)
                uset_GroupIndex = Mid(row("mf1"), 13, 1)
                uset_SalManIndex = Mid(row("mf1"), 14, 1)
                uset_SingleItemLedger = Mid(row("mf1"), 15, 1)
                ' The print zoom is the only setting that spans three characters, at positions 16
                ' to 18.
                uset_PrintPageZoom = Mid(row("mf1"), 16, 3)
                uset_ItemListFooterShow = Mid(row("mf1"), 19, 1)
                uset_BalanceSheetStyle = Mid(row("mf1"), 20, 1)
                uset_BalanceSheetExpandLavel = Mid(row("mf1"), 21, 1)
                uset_CalcMaxMin = Mid(row("mf1"), 22, 1)
            Next
            cn.Close()
            ' A short mf1 gives empty strings for its later positions, so these two settings fall
            ' back to "X".
            If uset_ItemListFooterShow Is Nothing OrElse uset_ItemListFooterShow.Length = 0 Then
                uset_ItemListFooterShow = "X"
            End If
            If uset_CalcMaxMin Is Nothing OrElse uset_CalcMaxMin.Length = 0 Then
                uset_CalcMaxMin = "X"
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Overwrites lng characters at position sPos of column fldname for user uid, updating an
    ''' existing row or inserting a new one. Errors are ignored.
    ''' </summary>
    Public Sub UpdateUserSetting(uid As Double, fldname As String, sPos As Integer, lng As Integer, seting As String)
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim v As String
            Dim sl As String = "select * from uSet where uid=" & uid
            Dim comU As New OleDbCommand(sl, cn)
            Dim sa As New OleDbDataAdapter(comU)
            Dim ds As New DataSet
            sa.Fill(ds, "set")
            v = Space(250)
            Dim rowSetExist As Integer = ds.Tables("set").Rows.Count
            If rowSetExist > 0 Then
                For Each row As DataRow In ds.Tables("set").Rows
                    ' Fifty spaces are appended because the Mid statement cannot lengthen a
                    ' string. For example, "ABC" with sPos 5 and "Y" gives "ABC Y" after trimming.
                    v = row(fldname) & Space(50)
                    Mid(v, sPos, lng) = seting
                    sl = "UPDATE uSet SET " & fldname & "=? where uid=" & uid
                    comU = New OleDbCommand(sl, cn)
                    comU.Parameters.AddWithValue("@a", Trim(v))
                    comU.ExecuteNonQuery()
                Next
            Else
                ' A new row starts from ten spaces, so only positions within the first ten
                ' characters can be written on insert.
                v = Space(10)
                Mid(v, sPos, lng) = seting
                comU = New OleDbCommand
                comU.Connection = cn
                comU.CommandText = "insert into uset(uid," & fldname & ") values(?,?)"
                comU.Parameters.AddWithValue("@uid", uid)
                comU.Parameters.AddWithValue("@set", Trim(v))
                comU.ExecuteNonQuery()

            End If
            cn.Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The asynchronous version of LogIn_LogOut_old. It encodes every value on a thread-pool task,
    ''' then inserts one userlog row into the login database; any failure is swallowed.
    ''' </summary>
    Public Async Function LogIn_LogOut_Async(typ As String, ext As String, tranType As String, tranNo As String, tranDt As String, tranAmt As String, tranStatus As String, tranParty As String, misc1 As String, misc2 As String, misc3 As String, misc4 As String) As Task
        ' The dictionary keys only carry the encoded values to the parameters below; the column
        ' order in the INSERT decides where each one lands.
        Dim myData = Await Task.Run(
            Function()
                Dim UserLogData As New Dictionary(Of String, String)() From {
                    {"type", EncryptData(typ)},
                    {"ext", EncryptData(ext)},
                    {"date", EncryptData(Date.Now.ToString("dd-MM-yyyy HH:mm:ss"))},
                    {"usr", EncryptData(currentuserNAME)},
                    {"ttype", EncryptData(tranType)},
                    {"tno", EncryptData(tranNo)},
                    {"tdt", EncryptData(tranDt)},
                    {"tamt", EncryptData(tranAmt)},
                    {"stat", EncryptData(tranStatus)},
                    {"party", EncryptData(tranParty)},
                    {"m1", EncryptData(misc1)},
                    {"m2", EncryptData(misc2)},
                    {"m3", EncryptData(misc3)},
                    {"m4", EncryptData(misc4)}
                }
                Return UserLogData
            End Function)

        Try
            ' The Using blocks close the connection and command even when the insert throws.
            Using Cn = New OleDbConnection(connectionStringLogin)
                Await Cn.OpenAsync()

                Using Cmd As New OleDbCommand
                    Cmd.Connection = Cn
                    Cmd.CommandText = "INSERT INTO userlog([type], ext, edatet, usr, trantype, tranNo, tranDt, tranAmt, tranStatus, tranParty, misc1, misc2, misc3, misc4) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

                    Cmd.Parameters.AddWithValue("@p1", myData("type"))
                    Cmd.Parameters.AddWithValue("@p2", myData("ext"))
                    Cmd.Parameters.AddWithValue("@p3", myData("date"))
                    Cmd.Parameters.AddWithValue("@p4", myData("usr"))
                    Cmd.Parameters.AddWithValue("@p5", myData("ttype"))
                    Cmd.Parameters.AddWithValue("@p6", myData("tno"))
                    Cmd.Parameters.AddWithValue("@p7", myData("tdt"))
                    Cmd.Parameters.AddWithValue("@p8", myData("tamt"))
                    Cmd.Parameters.AddWithValue("@p9", myData("stat"))
                    Cmd.Parameters.AddWithValue("@p10", myData("party"))
                    Cmd.Parameters.AddWithValue("@p11", myData("m1"))
                    Cmd.Parameters.AddWithValue("@p12", myData("m2"))
                    Cmd.Parameters.AddWithValue("@p13", myData("m3"))
                    Cmd.Parameters.AddWithValue("@p14", myData("m4"))

                    Await Cmd.ExecuteNonQueryAsync()
                End Using
            End Using

        Catch ex As Exception
        End Try

    End Function


End Module

' Gathers SMS and messaging helpers that share module-level state. Database helpers read template
' text and setup names through OLE DB on the shared connectionString. get_SmsApi fills the three
' gateway URL fields from a per-branch text file or from built-in defaults, so it must run before
' those fields are read. SMSCOMMS drives a serial GSM modem: Open starts a reader thread that
' parses modem replies into events, and SendSMS writes the AT command sequence. The remaining
' functions build a WhatsApp company header, send and verify credit-bill OTPs as JSON through a
' web service, and log sent messages into the sentSms table.
Imports System.IO
Imports System.IO.Ports
Imports System.DirectoryServices
Imports System.Threading
Imports Newtonsoft.Json
Imports System.Text

Module SmsModule
    ''' <summary>
    ''' Holds a send URL with bracketed placeholders such as [MOBILENO] and [MYMESSAGE], left as
    ''' they stand here; it is Nothing until get_SmsApi runs.
    ''' </summary>
    Public mySmsApi As String
    Public mySmsApiChangePassword As String
    Public mySmsApiBalanceSms As String
    ''' <summary>
    ''' Set True only when get_SmsApi reads a first line from the file; a missing file exits early
    ''' without touching it, so it keeps any earlier value.
    ''' </summary>
    Public mySmsApiFound As Boolean = False
    ''' <summary>
    ''' Joins smsTmpMst to smsDefSetups where the template smsId equals the setup smsName, filtered
    ''' by sno; only the first row is used, and no match returns an empty string.
    ''' </summary>
    Public Function Get_SmsTemplate(id As Integer) As String
        Dim Scon As New OleDb.OleDbConnection
        Dim Template As String = String.Empty
        Scon.ConnectionString = connectionString
        Scon.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Scon
        ' id is an Integer, so it enters the SQL text as plain digits, e.g. id 3 gives t.sno=3.
        cmd.CommandText = "select s.*,t.smsname from smsTmpMst as s,smsDefSetups as t where s.smsId=t.smsName and t.sno=" & id & " "
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        da.Fill(dt)
        ' Closing before reading is fine because Fill has already copied the rows into the
        ' in-memory DataTable.
        Scon.Close()
        If dt.Rows.Count > 0 Then
            With dt.Rows(0)
                ' Joins head, item and foot with ";;;;" so callers can split them back into three
                ' parts, e.g. "Hi;;;;Item;;;;Thanks".
                Template = .Item("smsHead") & ";;;;" & .Item("smsItem") & ";;;;" & .Item("smsFoot") & String.Empty
            End With
        End If
        Return Template
    End Function
    ''' <summary>
    ''' Returns only the smsname of the setup row whose sno matches, or an empty string when none
    ''' does.
    ''' </summary>
    Public Function Get_WhatsAppTemplateNameOld(id As Integer) As String
        Dim Scon As New OleDb.OleDbConnection
        Dim Template As String = String.Empty
        Scon.ConnectionString = connectionString
        Scon.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Scon
        cmd.CommandText = "select t.smsname from smsDefSetups as t where t.sno=" & id & " "
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        da.Fill(dt)
        Scon.Close()
        If dt.Rows.Count > 0 Then
            Template = dt.Rows(0).Item("smsname")
        End If
        Return Template
    End Function
    ''' <summary>
    ''' Reads SMSAPI + compid + .TXT from the application folder, e.g. compid "01" gives
    ''' SMSAPI01.TXT; line one is the send URL, line two the change-password URL, line three the
    ''' balance URL.
    ''' </summary>
    Public Sub get_SmsApi()
        Dim SmsFILE As String
        If File.Exists(My.Application.Info.DirectoryPath + "\SMSAPI" + compid + ".TXT") = False Then
            mySmsApi = "https://smscgateway.com/messageapi.asp?username=[USERNAME]&password=[PASSWORD]&sender=[SENDERID]&mobile=[MOBILENO]&message=[MYMESSAGE]"
            mySmsApiBalanceSms = "https://smscgateway.com/balanceapi.asp?username=[USERNAME]&password=[PASSWORD]"
            mySmsApiChangePassword = "https://smscgateway.com/changepasswordapi.asp?username=[USERNAME]&oldpassword=[PASSWORD]&newpassword=[NEWPASSWORD]"
            Exit Sub
        End If

        SmsFILE = My.Application.Info.DirectoryPath + "\SMSAPI" + compid + ".TXT"
        ' Uses legacy file number 27, so no other code may hold that number open at the same
        ' moment or FileOpen throws.
        FileOpen(27, SmsFILE, OpenMode.Input)
        ' An empty file makes LineInput throw at end of file, which restores the default send URL
        ' and clears the found flag.
        Try
            mySmsApi = LineInput(27)
            mySmsApiFound = True
        Catch ex As Exception
            mySmsApi = "https://smscgateway.com/messageapi.asp?username=[USERNAME]&password=[PASSWORD]&sender=[SENDERID]&mobile=[MOBILENO]&message=[MYMESSAGE]"
            mySmsApiFound = False
        End Try

        ' Kept separate from the first block so a one-line file keeps its custom send URL; if line
        ' two exists but line three does not, both URLs here fall back to defaults, overwriting
        ' the line-two value.
        Try
            mySmsApiChangePassword = LineInput(27)
            mySmsApiBalanceSms = LineInput(27)
        Catch ex As Exception
            mySmsApiBalanceSms = "https://smscgateway.com/balanceapi.asp?username=[USERNAME]&password=[PASSWORD]"
            mySmsApiChangePassword = "https://smscgateway.com/changepasswordapi.asp?username=[USERNAME]&oldpassword=[PASSWORD]&newpassword=[NEWPASSWORD]"
        End Try
        ' Releases handle 27 so a later call can open the same number again.
        FileClose(27)
    End Sub
    ''' <summary>
    ''' Carries the values InsertSms writes to sentSms; every field starts as an empty string rather
    ''' than Nothing, and Edt must be text Convert.ToDateTime can parse.
    ''' </summary>
    Public Class SmsInsertClass
        Private _edt As String = String.Empty
        Private _eFrom As String = String.Empty
        Private _eTo As String = String.Empty
        Private _eCC As String = String.Empty
        Private _eBcc As String = String.Empty
        Private _eSubj As String = String.Empty
        Private _eMess As String = String.Empty
        Private _eFile As String = String.Empty
        Private _eTime As String = String.Empty
        Private _ceby As String = String.Empty
        Private _status As String = String.Empty
        Private _servReply As String = String.Empty
        Public Property Edt() As String
            Get
                Return Me._edt
            End Get
            Set(ByVal value As String)
                Me._edt = value
            End Set
        End Property

        Public Property EFrom() As String
            Get
                Return Me._eFrom
            End Get
            Set(ByVal value As String)
                Me._eFrom = value
            End Set
        End Property

        Public Property ETo() As String
            Get
                Return Me._eTo
            End Get
            Set(ByVal value As String)
                Me._eTo = value
            End Set
        End Property

        Public Property ECC() As String
            Get
                Return Me._eCC
            End Get
            Set(ByVal value As String)
                Me._eCC = value
            End Set
        End Property

        Public Property EBcc() As String
            Get
                Return Me._eBcc
            End Get
            Set(ByVal value As String)
                Me._eBcc = value
            End Set
        End Property

        Public Property ESubj() As String
            Get
                Return Me._eSubj
            End Get
            Set(ByVal value As String)
                Me._eSubj = value
            End Set
        End Property

        Public Property EMess() As String
            Get
                Return Me._eMess
            End Get
            Set(ByVal value As String)
                Me._eMess = value
            End Set
        End Property

        Public Property EFile() As String
            Get
                Return Me._eFile
            End Get
            Set(ByVal value As String)
                Me._eFile = value
            End Set
        End Property
        Public Property ETime() As String
            Get
                Return Me._eTime
            End Get
            Set(ByVal value As String)
                Me._eTime = value
            End Set
        End Property

        Public Property Ceby() As String
            Get
                Return Me._ceby
            End Get
            Set(ByVal value As String)
                Me._ceby = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me._status
            End Get
            Set(ByVal value As String)
                Me._status = value
            End Set
        End Property

        Public Property ServReply() As String
            Get
                Return Me._servReply
            End Get
            Set(ByVal value As String)
                Me._servReply = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Wraps one SerialPort for a modem at 9600 baud, 8 data bits, no parity, one stop bit with RTS
    ''' handshaking; ReadPort runs on its own thread and reports through the two events.
    ''' </summary>
    Public Class SMSCOMMS
        Private WithEvents SMSPort As SerialPort
        Private SMSThread, ReadThread As Threading.Thread
        ''' <summary>
        ''' Shared, so these flags hold one value across every SMSCOMMS instance.
        ''' </summary>
        Private Shared _Continue, _ContSMS, _ReadPort As Boolean
        Private _Wait As Boolean = False
        Public Event Sending(ByVal Done As Boolean)
        Public Event DataReceived(ByVal Message As String)
        Public Sub New(ByRef COMMPORT As String)
            SMSPort = New SerialPort() 'create new SerialPort object
            With SMSPort
                .PortName = COMMPORT 'set serial port
                .BaudRate = 9600
                .Parity = Parity.None
                .DataBits = 8
                .StopBits = StopBits.One
                .Handshake = Handshake.RequestToSend
                .DtrEnable = True
                .RtsEnable = True
                ' WriteLine appends CR LF, and commands already end in vbCr, so the modem receives
                ' e.g. "AT+CMGF=1" followed by CR, CR, LF.
                .NewLine = ControlChars.CrLf ' vbCrLf
            End With
            ' Created here but started only in Open; a Thread can be started once, so a second
            ' Start on this object throws ThreadStateException and reopening needs a new instance.
            ReadThread = New Thread(AddressOf ReadPort)
        End Sub
        ''' <summary>
        ''' Truncates to 160 characters, e.g. a 200-character text sends only its first 160; True
        ''' means the commands were written, not that the modem accepted them, and a closed port
        ''' returns False.
        ''' </summary>
        Public Function SendSMS(ByVal CellNumber As String, ByVal SMSMessage As String) As Boolean
            Dim SMS As String = Nothing
            If SMSMessage.Length <= 160 Then
                SMS = SMSMessage
            Else
                SMS = Mid(SMSMessage, 1, 160)

            End If

            ' need to open port before execute command
            If IsOpen = True Then
                ' AT+CMGF=1 selects text mode, AT+CMGS with the quoted number opens a message, and
                ' Chr(26) (Ctrl+Z) ends it; the fixed 200 ms pauses give the modem time to answer,
                ' and nothing here waits for the > prompt.
                SMSPort.WriteLine("AT+CMGF=1" + vbCr)
                Threading.Thread.Sleep(200)
                SMSPort.WriteLine("AT+CMGS=" + Chr(34) + CellNumber + Chr(34) + vbCr)
                Threading.Thread.Sleep(200)
                SMSPort.WriteLine(SMS + vbCrLf + Chr(26))
                Threading.Thread.Sleep(200)
                ' Sending(False) marks hand-off to the modem; ReadPort raises Sending(True) once a
                ' +CMGS: reply arrives.
                RaiseEvent Sending(False)
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Polls while the port is open, decoding available bytes as ASCII and accumulating them
        ''' until the port has nothing more to read, then raises DataReceived with what is left.
        ''' </summary>
        Private Sub ReadPort()
            Dim SMS As String = Nothing
            ' A VB array bound is the upper index, so this holds ReadBufferSize + 1 bytes and a
            ' full-buffer Read fits.
            Dim b As Byte() = New Byte(SMSPort.ReadBufferSize) {}
            Do While SMSPort.IsOpen
                Try
                If SMSPort.BytesToRead <> 0 And SMSPort.IsOpen = True Then
                    Do While SMSPort.BytesToRead <> 0
                        Dim n As Integer = SMSPort.Read(b, 0, SMSPort.ReadBufferSize)
                        SMS += System.Text.Encoding.ASCII.GetString(b, 0, n)
                        If SMS.Contains(">") Then
                            _ContSMS = True
                        End If
                        ' Clears the buffer on confirmation, so a single read of "+CMGS: 12" then
                        ' "OK" raises Sending(True) and then DataReceived with an empty string.
                        If SMS.Contains("+CMGS:") Then
                            _Continue = True
                            RaiseEvent Sending(True)
                            _Wait = False
                            SMS = String.Empty : b = New Byte(SMSPort.ReadBufferSize) {}
                        End If
                    Loop
                    ' Both events fire on ReadThread, not the UI thread, so handlers that touch
                    ' controls must marshal back themselves.
                    RaiseEvent DataReceived(SMS)
                    ' Buffer and text reset so the next burst of replies is reported on its own.
                    SMS = String.Empty : b = New Byte(SMSPort.ReadBufferSize) {}
                End If 'need this to read full data
                Catch ex As InvalidOperationException
                Catch ex As IOException
                End Try
            Loop
        End Sub
        ''' <summary>
        ''' Mirrors SMSPort.IsOpen; SendSMS, Open and Close all test it.
        ''' </summary>
        Public ReadOnly Property IsOpen() As Boolean
            Get
                If SMSPort.IsOpen = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        ''' <summary>
        ''' Opens the port and starts the reader only when currently closed, so repeated calls while
        ''' open do nothing.
        ''' </summary>
        Public Sub Open()
            If IsOpen = False Then
                SMSPort.Open()
                ReadThread.Start()
            End If
        End Sub
        ''' <summary>
        ''' Closing ends ReadPort's loop because its condition checks IsOpen; a read interrupted by
        ''' the close throws InvalidOperationException or IOException, which ReadPort catches.
        ''' </summary>
        Public Sub Close()
            If IsOpen = True Then
                SMSPort.Close()
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Chooses header lines by Setting.WhatsAppCompanyInfo: N name, A name with full address and
    ''' mobile, S short name, M name and mobile, T short name and mobile; any other value returns an
    ''' empty string; asterisks are WhatsApp bold markers.
    ''' </summary>
    Public Function GetWhatsAppCompanyInfo() As String
        Dim sdata As New StringBuilder
        Dim wpCompany As String = Setting.WhatsAppCompanyInfo
        Select Case wpCompany
            Case "N"
                sdata.Append("*" & compname & "*" & vbCrLf)
            Case "A"
                sdata.Append("*" & compname & "*" & vbCrLf & companyadd & vbCrLf & companyAdd1 & vbCrLf)
                sdata.Append("*" & compcity & " " & CompPinCode & "*" & vbCrLf & compstate & vbCrLf)
                sdata.Append("*" & compMobile & "*")
            Case "S"
                sdata.Append("*" & compshort & "*" & vbCrLf)
            Case "M"
                sdata.Append("*" & compname & "*" & vbCrLf)
                sdata.Append("*" & compMobile & "*")
            Case "T"
                sdata.Append("*" & compshort & "*" & vbCrLf)
                sdata.Append("*" & compMobile & "*")
        End Select
        Return sdata.ToString
    End Function
    ''' <summary>
    ''' Serialises the values under an eKyc key as JSON, e.g. {"eKyc":{"loginid":...}}, sends it
    ''' through the web service and returns its reply; the OTP log entry is written only after the
    ''' call succeeds, and any error shows a message box and returns an empty string.
    ''' </summary>
    Public Function CreditBillOtp_Send(custmobile As String, amount As Double, discount As Double, newmodify As String, ledgername As String, entryType As String) As String
        Dim data As String = String.Empty
        Try
            Dim appiongLoginNew = New With {.eKyc = New With {.loginid = CuInfo.licNo, .branch = compid, .compname = compname, .shortname = compshort, .licensename = CuInfo.Name, .computername = My.Computer.Name, .macaddress = "", .username = currentuserNAME, .usermobile = UserPower.UserMobileNo, .custname = ledgername, .custmobile = custmobile, .amount = amount, .newmodify = newmodify, .entryType = entryType, .discount = discount}}
            Dim cj As New System.Web.Script.Serialization.JavaScriptSerializer
            Dim cjData As String = cj.Serialize(appiongLoginNew)
            Dim webService As New WelsaVel.appLoginSer.appLoginSer1
            ' Timeout is in milliseconds, so 9,000,000 allows 150 minutes.
            webService.Timeout = 9000000
            data = webService.CreditBillOTP_Send(cjData)
            ' Records the customer mobile as TranNo and newmodify as TranStatus for the OTP log.
            Dim usl As New UserLogBookClass With {.WorkType = "OTP", .Ext = compid, .TranType = "Ledger OTP", .TranNo = custmobile, .TranDt = "", .TranAmt = "", .TranStatus = newmodify, .TranParty = ledgername, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = ""}
            LogIn_LogOut(usl)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return data
    End Function
    ''' <summary>
    ''' Sends the same eKyc envelope with unid and otp added and shortname, custname and discount
    ''' left out; returns the service reply, or an empty string after showing any error.
    ''' </summary>
    Public Function CreditBillOtp_Varify(custmobile As String, amount As Double, newmodify As String, unid As String, otp As String) As String
        Dim data As String = String.Empty
        Try
            Dim appiongLoginNew = New With {.eKyc = New With {.loginid = CuInfo.licNo, .branch = compid, .compname = compname, .licensename = CuInfo.Name, .computername = My.Computer.Name, .macaddress = "", .username = currentuserNAME, .usermobile = UserPower.UserMobileNo, .custmobile = custmobile, .amount = amount, .newmodify = newmodify, .unid = unid, .otp = otp}}
            Dim cj As New System.Web.Script.Serialization.JavaScriptSerializer
            Dim cjData As String = cj.Serialize(appiongLoginNew)
            Dim webService As New WelsaVel.appLoginSer.appLoginSer1
            webService.Timeout = 9000000
            data = webService.CreditBillOTP_Varify(cjData)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return data
    End Function

    ''' <summary>
    ''' Writes one sentSms row; OLE DB binds ? markers by position, not name, so the "@" names are
    ''' ignored and the parameter order must match the column list; any failure, such as an
    ''' unparseable Edt, is swallowed and nothing is inserted.
    ''' </summary>
    Public Function InsertSms(Sms As SmsInsertClass) As Boolean
        Dim status As Boolean = False
        Try
            Dim Scon As New OleDb.OleDbConnection
            Scon.ConnectionString = connectionString
            Scon.Open()
            Dim Cmd As New OleDb.OleDbCommand
            Cmd.Connection = Scon
            With Sms
                Cmd.CommandText = "insert into sentSms(edt,eFrom,eTo,eCC,eBcc,eSubj,eMess,eFile,eTime,ceby,status,servReply) values(?,?,?,?,?,?,?,?,?,?,?,?) "
                ' Parsed with the current culture, so Edt must be in a format that culture
                ' accepts.
                Cmd.Parameters.AddWithValue("@edt", Convert.ToDateTime(.Edt))
                Cmd.Parameters.AddWithValue("@", .EFrom)
                Cmd.Parameters.AddWithValue("@", .ETo)
                ' CC, Bcc and subject are stored as empty text regardless of the values set on
                ' Sms.
                Cmd.Parameters.AddWithValue("@", "")
                Cmd.Parameters.AddWithValue("@", "")
                Cmd.Parameters.AddWithValue("@", "")
                Cmd.Parameters.AddWithValue("@", .EMess)
                Cmd.Parameters.AddWithValue("@", "")
                Cmd.Parameters.AddWithValue("@", .ETime)
                ' ceby stores the current user name passed through EncryptDecrypt.EncryptData, not
                ' the Ceby property.
                Cmd.Parameters.AddWithValue("@", EncryptDecrypt.EncryptData(currentuserNAME))
                ' Status is always written as "S" here, ignoring the Status property.
                Cmd.Parameters.AddWithValue("@", "S")
                Cmd.Parameters.AddWithValue("@", "")
            End With
            Cmd.ExecuteNonQuery()
            Scon.Close()
        Catch ex As Exception

        End Try
        Return status
    End Function
End Module

' Runs the post-login startup sequence behind a small progress window. Progress reloads settings,
' optionally runs a structure update, then starts background workers that fill the shared data
' tables. Each worker's completion handler adds a fixed share to PbValue, and the handler that
' brings it to exactly 100 calls OtpValidationProcess. That method closes the window and runs
' CheckOtpStatus, which uses the myexceptions table and the remote appLoginSer1 calls to decide
' whether this device is verified. It then routes the user to the main screen, a role-specific
' form or the gateway screen.
Imports System.ComponentModel
Imports System.Net
Imports System.Web.Script.Serialization
Imports WelsaVel.appLoginSer

Public Class ProcessForm
    Dim mx As Integer = 0
    ''' <summary>
    ''' Running percentage shown on ProgressBar1, raised only by the worker completion handlers. The
    ''' shares are chosen so that the total is exactly 100 whether or not data comes from the
    ''' server.
    ''' </summary>
    Private PbValue As Double = 0
    Private ItemsTrue As Boolean = False

    ''' <summary>
    ''' Device identity used for verification: the drive serial plus the licence mobile, licence
    ''' number and company id, rebuilt on each pass of CheckOtpStatus and handed to the OTP dialog.
    ''' </summary>
    Dim myDriverSerial As String = String.Empty
    ''' <summary>
    ''' Last verification payload built by GetOtpAsync, kept so the OTP dialog can reuse it.
    ''' </summary>
    Dim myJson As String = String.Empty
    ''' <summary>
    ''' Timing log with one row per startup task (rows 0 to 12, in the order Progress starts them).
    ''' Column 0 holds the start text and column 1 holds the end text written by that task's
    ''' completion handler.
    ''' </summary>
    Dim MyArrary(12, 1) As String


    ''' <summary>
    ''' Attaches the form to the MDI container and shows mainform first, so mainform exists before
    ''' Progress and the later login routing touch it.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Sizes the window as a thin strip and places it near the bottom of the main area. For
    ''' example, with mainwidth 1366 Left is (1366 - 420) / 2 = 473, and Top sits 30 pixels above
    ''' mainheight3 minus the form height.
    ''' </summary>
    Private Sub ProcessForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 420
        Me.Height = 100
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight3 - Me.Height) - 30
        ' The worker shares in PbValue always add up to 100, so Value never goes past this
        ' Maximum.
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        MainMdi.ssCommand.Text = ""

    End Sub
    ''' <summary>
    ''' Startup driver, called after the form is shown. Steps before the workers run in order on the
    ''' UI thread. The workers then run concurrently with the remaining synchronous steps below, and
    ''' the last counted worker to finish continues the flow through OtpValidationProcess.
    ''' </summary>
    Sub Progress()

        SetDefault_Setups()
        ' Settings must be loaded before anything below reads Setting, including the currency
        ' formats copied out next and the flags that choose each optional step.
        Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
        currencyFormat = Setting.CurrencyFormat
        currencyFormatRounded = Setting.CurrencyFormatRounded
        userpowerload()
        GetUserSetting(currentuserID)
        meAtLastYearFunction()
        Get_LastTran_Date("")
        ' The marker file survives only when the settings still ask for ledgers in a common
        ' database. In that case commonDatabase is switched on; otherwise the file is deleted so
        ' the mode does not carry over.
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\LSKJTCOM.TXT") Then
            If Setting.CreateLedgerInCommonDatabase = "Y" Then
                commonDatabase = True

            Else
                IO.File.Delete(My.Application.Info.DirectoryPath & "\LSKJTCOM.TXT")
            End If
        End If
        ' Structure work runs when either the setting or the user's power requests it. The form is
        ' disabled so nothing else can be clicked while IndexUpdateForm is shown in "structure"
        ' mode over ShadowForm1.
        If Setting.DoStructure Or UserPower.DoStructurePower Then
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "structure"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            Structure_Verification()

            ' IndexUpdateForm is closed and reopened in "update" mode so the same form reports the
            ' second phase, the accounting update limited to structure.
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "update"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            ' Only DoStructure is true here, so Updation_All_Accounting_Functions is asked for the
            ' structure part alone and not for accounts or inventory.
            Dim myUpdation As New UpdationClass
            With myUpdation
                .DoStructure = True
                .DoAccounts = False
                .DoInventory = False
                .DoWithoutServer = False
            End With
            Updation_All_Accounting_Functions(myUpdation)
            ' Both request flags are cleared in memory so later code in this session does not
            ' repeat the structure update.
            Setting.DoStructure = False
            UserPower.DoStructurePower = False
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            Me.Enabled = True
        End If
        ' Progress restarts from 0 after the structure phase, because from here PbValue is driven
        ' only by the worker completion handlers.
        PbValue = 0
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        mainform.Refresh()
        Me.Refresh()

        ' The logo download has no completion handler and adds nothing to PbValue, so it never
        ' holds up or triggers the OTP step.
        Dim BgLoadCustLogo As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgLoadCustLogo.DoWork, AddressOf BgLoadCustLogo_DoWork
        BgLoadCustLogo.RunWorkerAsync()

        ' Each start time is written just before its worker starts; the matching completion
        ' handler fills column 1 of the same row.
        MyArrary(0, 0) = "Start Items " & Now.ToLongTimeString
        Dim BgItems As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgItems.DoWork, AddressOf BgItems_DoWork
        AddHandler BgItems.RunWorkerCompleted, AddressOf BgItems_RunWorkerCompleted
        BgItems.RunWorkerAsync()

        MyArrary(1, 0) = "Start Probat " & Now.ToLongTimeString
        ' Probat loading is skipped for server data. The Items completion handler then adds an
        ' extra 10 so the total still reaches 100.
        If DataFrom <> "server" Then
            Dim BgProbat As New BackgroundWorker With {.WorkerReportsProgress = True}
            AddHandler BgProbat.DoWork, AddressOf BgProbat_DoWork
            AddHandler BgProbat.RunWorkerCompleted, AddressOf BgProbat_RunWorkerCompleted
            BgProbat.RunWorkerAsync()
        End If

        MyArrary(2, 0) = "Start Ledgers " & Now.ToLongTimeString
        Dim BgLedgers As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgLedgers.DoWork, AddressOf BgLedgers_DoWork
        AddHandler BgLedgers.RunWorkerCompleted, AddressOf BgLedgers_RunWorkerCompleted
        BgLedgers.RunWorkerAsync()

        MyArrary(3, 0) = "Start Supportall " & Now.ToLongTimeString
        Dim BgSupportAll As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgSupportAll.DoWork, AddressOf BgSupportAll_DoWork
        AddHandler BgSupportAll.RunWorkerCompleted, AddressOf BgSupportAll_RunWorkerCompleted
        BgSupportAll.RunWorkerAsync()

        MyArrary(4, 0) = "Start Vehicles " & Now.ToLongTimeString
        Dim BgVehicles As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgVehicles.DoWork, AddressOf BgVehicles_DoWork
        AddHandler BgVehicles.RunWorkerCompleted, AddressOf BgVehicles_RunWorkerCompleted
        BgVehicles.RunWorkerAsync()

        MyArrary(5, 0) = "Start Email ids " & Now.ToLongTimeString
        Dim BgEmails As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgEmails.DoWork, AddressOf BgEmails_DoWork
        AddHandler BgEmails.RunWorkerCompleted, AddressOf BgEmails_RunWorkerCompleted
        BgEmails.RunWorkerAsync()

        MyArrary(6, 0) = "Start Account Group " & Now.ToLongTimeString
        Dim BgAcgroup As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgAcgroup.DoWork, AddressOf BgAcgroup_DoWork
        AddHandler BgAcgroup.RunWorkerCompleted, AddressOf BgAcgroup_RunWorkerCompleted
        BgAcgroup.RunWorkerAsync()

        MyArrary(7, 0) = "Start Hsn " & Now.ToLongTimeString
        Dim BgHsnSac As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgHsnSac.DoWork, AddressOf BgHsnSac_DoWork
        AddHandler BgHsnSac.RunWorkerCompleted, AddressOf BgHsnSac_RunWorkerCompleted
        BgHsnSac.RunWorkerAsync()

        MyArrary(8, 0) = "Start formats " & Now.ToLongTimeString
        Dim BgMdoc As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgMdoc.DoWork, AddressOf BgMdoc_DoWork
        AddHandler BgMdoc.RunWorkerCompleted, AddressOf BgMdoc_RunWorkerCompleted
        BgMdoc.RunWorkerAsync()

        MyArrary(9, 0) = "Start Printer Seupts " & Now.ToLongTimeString
        Dim BgPrnSetup As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgPrnSetup.DoWork, AddressOf BgPrnSetup_DoWork
        AddHandler BgPrnSetup.RunWorkerCompleted, AddressOf BgPrnSetup_RunWorkerCompleted
        BgPrnSetup.RunWorkerAsync()

        MyArrary(10, 0) = "Start Transation Setups " & Now.ToLongTimeString
        Dim BgMdisDis As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgMdisDis.DoWork, AddressOf BgMdisDis_DoWork
        AddHandler BgMdisDis.RunWorkerCompleted, AddressOf BgMdisDis_RunWorkerCompleted
        BgMdisDis.RunWorkerAsync()

        MyArrary(11, 0) = "Start Sms Api " & Now.ToLongTimeString
        Dim BgSmsApi As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgSmsApi.DoWork, AddressOf BgSmsApi_DoWork
        AddHandler BgSmsApi.RunWorkerCompleted, AddressOf BgSmsApi_RunWorkerCompleted
        BgSmsApi.RunWorkerAsync()

        ' Error checking writes its end time but adds nothing to PbValue, so it may finish before
        ' or after OtpValidationProcess starts.
        MyArrary(12, 0) = "Start Error checking " & Now.ToLongTimeString
        Dim BgErrorChecking As New BackgroundWorker With {.WorkerReportsProgress = True}
        AddHandler BgErrorChecking.DoWork, AddressOf BgErrorChecking_DoWork
        AddHandler BgErrorChecking.RunWorkerCompleted, AddressOf BgErrorChecking_RunWorkerCompleted
        BgErrorChecking.RunWorkerAsync()

        ' From here the code runs on the UI thread while the workers are still loading.
        dataTable_PosMachines()
        ' PUC data is loaded only when the company type text contains "PUC".
        If InStr(comptype, "PUC") > 0 Then
            get_PucData()
        End If
        ' Automation starts as "no" and becomes "yes" only if the connection details file can be
        ' read and a test connection opens and closes without an exception.
        If Setting.AutoImportAutomation = "Y" Then
            Try
                AutoImportSaleAutomation = "no"
                ' The file must hold four lines in this order: server, database, user id,
                ' password. Reading it through file number 41 needs the matching FileClose, which
                ' the catch also calls.
                FileOpen(41, My.Application.Info.DirectoryPath & "\COMPDATA_AUTOMATION.TXT", OpenMode.Input)
                ServerPath = LineInput(41)
                ServerDataBase = LineInput(41)
                ServerUserId = LineInput(41)
                ServerUserPass = LineInput(41)
                FileClose(41)
                Dim connection As New OleDb.OleDbConnection
                ' The connection is opened and closed at once; it serves only as a reachability
                ' test before automation is marked as started.
                connection.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & ";uid=" & ServerUserId & ";password=" & ServerUserPass
                connection.Open()
                connection.Close()
                MsgBox("Automation is Succesfully Started")
                AutoImportSaleAutomation = "yes"
            Catch ex As Exception
                FileClose(41)
                MsgBox("Automation is Not Started...., Please check Carefully")
            End Try
        Else
            AutoImportSaleAutomation = "no"
        End If

        ' The SMS engine form runs hidden, and only when the engine is on and SMS is "Y" or "M".
        If (Setting.SmsEngine = "Y" And (Setting.Sms = "Y" Or Setting.Sms = "M")) Then
            Try
                ' The drive is taken from the first character of the application path. If
                ' DriveInfo cannot use it, the exception is caught and the form is closed instead
                ' of started.
                Dim appDrive As New IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))
                If appDrive.DriveType = IO.DriveType.Fixed Or appDrive.DriveType = IO.DriveType.Removable Then
                    SmsEngineForm.Close()
                    SmsEngineForm.Show()
                    SmsEngineForm.Visible = False
                End If
            Catch ex As Exception
                SmsEngineForm.Close()
            End Try

        End If
        ' Auto upload starts hidden only when the application runs from a fixed or removable
        ' drive, the sync add-on check returns more than 0, and the server type is "OFFLINE".
        If Setting.AutoSynctoServer = "Y" Then
            Try
                Dim appDrive As New IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))
                If appDrive.DriveType = IO.DriveType.Fixed Or appDrive.DriveType = IO.DriveType.Removable Then
                    If AddOnn_VariFication("syncApp", "customer") > 0 Then
                        If ServInfo.dType = "OFFLINE" Then
                            AutoUploadDataToServerForm.Close()
                            AutoUploadDataToServerForm.Show()
                            AutoUploadDataToServerForm.Visible = False
                        End If
                    End If
                End If
            Catch ex As Exception
                AutoUploadDataToServerForm.Close()
            End Try
        End If
        ' Restaurant setup asks for a table count (default "10"), and any reply whose Val is 0 or
        ' less skips the step.
        If askForCreateTables = "yes" Then
            reply = InputBox("How Many Tables You Have?", "Restaurant", "10")
            If Val(reply) > 0 Then
                ShadowForm1.Close()
                ShadowForm1.Show()
                addledgerform.meLoadAs = "add"
                ShadowForm1.ShadoAlign(addledgerform)
                addledgerform.NameKey = 27
                addledgerform.txtLName.Focus()
                addledgerform.Refresh()
                ' The ledger form stays disabled while the loop fills and saves it, so each ledger
                ' is added from code alone.
                addledgerform.Enabled = False
                For I As Integer = 1 To Val(reply)
                    ' Names are zero-padded to two digits: 1 gives "01 TABLE" and 12 gives "12
                    ' TABLE". Every table is created under SUNDRY DEBTORS with CASH status.
                    addledgerform.txtLName.Text = Format(I, "00") & " TABLE"
                    addledgerform.MyOrdno = "C6"
                    addledgerform.txtAcGroup.Text = "SUNDRY DEBTORS"
                    addledgerform.txtStatus.Text = "CASH"
                    addledgerform.Refresh()
                    addledgerform.ledadd()
                    addledgerform.align()
                    addledgerform.NameKey = 27
                Next I
                addledgerform.Close()
                ShadowForm1.Close()
                mainform.Refresh()
            End If
        End If
        ' The helper executable gets the connection string as a JSON object on its command line,
        ' serialized from an anonymous type with IsDownLoaded true.
        If Setting.OrderNotification = "Y" Then
            Dim json As String = String.Empty
            Dim FromConfig = New With {.ConnectionString = connectionString, .IsDownLoaded = True}
            Dim js = New JavaScriptSerializer()
            json = js.Serialize(FromConfig)
            Process.Start(My.Application.Info.DirectoryPath & "\WelsaVel_OrderNotification.exe", json)
        End If



    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)


        If (ProgressBar1.Value >= mx) Then
            Me.Close()

            WaitShadow.Close()

            mainform.Enabled = False
            mainform.loginload()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Decides whether this device and licence are already verified, and asks for a new
    ''' verification when they are not. The outcome is left in otpValidation, which
    ''' OtpValidationProcess reads next.
    ''' </summary>
    Private Sub CheckOtpStatus()
        Dim connection As New OleDb.OleDbConnection()
        connection.ConnectionString = connectionString
        Dim command As New OleDb.OleDbCommand()
        ' Any exception closes the connection, calls CreateTableKOTP and runs the whole check
        ' again. The loop ends only after a pass completes without throwing.
        While True
            Try
                ' The device string is rebuilt on each pass, so a retry uses the current mobile,
                ' licence and company values.
                myDriverSerial = GetDriveSerialNumber()
                myDriverSerial &= CuInfo.phone.Mobile & CuInfo.licNo & compid
                command.Parameters.Clear()
                command.Connection = connection
                ' Rows with an empty info3 or the encrypted licence number match. Values are
                ' stored encrypted, so the parameters are encrypted before comparison.
                command.CommandText = "select * from myexceptions where (info3='' or info3 is null or info3=?) "
                command.Parameters.AddWithValue("@c", EncryptDecrypt.EncryptData(CuInfo.licNo) & String.Empty)
                ' For fixed or removable drives the query is narrowed to rows for this encrypted
                ' device string.
                Dim appDrive As New IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))
                If appDrive.DriveType = IO.DriveType.Fixed Or appDrive.DriveType = IO.DriveType.Removable Then
                    command.CommandText &= " and info1=? "
                    command.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(myDriverSerial) & String.Empty)
                End If
                ' Newest first, so row 0 is the latest verification record.
                command.CommandText &= " order by id desc"
                Dim da As New OleDb.OleDbDataAdapter(command)
                Dim dt As New DataTable
                connection.Open()
                da.Fill(dt)
                ' Start of the validity window: the decrypted info4 date if it parses, else the
                ' licence date, and today when no row exists.
                Dim mFromDate As DateTime
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0)("info4")) Then
                        If IsDate(EncryptDecrypt.DecryptData(dt.Rows(0)("info4"))) Then
                            mFromDate = Convert.ToDateTime(EncryptDecrypt.DecryptData(dt.Rows(0)("info4")))
                        Else
                            mFromDate = CuInfo.licDate
                        End If
                    Else
                        mFromDate = CuInfo.licDate
                    End If
                Else
                    mFromDate = Today.Date
                End If
                ' A record is still valid when the window from mFromDate is still open: 360 days
                ' for YEARLY, 28 for MONTHLY, 5 for DEMO. For example, a MONTHLY record dated 10
                ' days ago ends 18 days from now, so it passes. An unknown licence type never
                ' passes.
                If dt.Rows.Count > 0 AndAlso ((CuInfo.licType = "YEARLY" And DateAdd(DateInterval.Day, 360, mFromDate) > Today) Or (CuInfo.licType = "MONTHLY" And DateAdd(DateInterval.Day, 28, mFromDate) > Today) Or (CuInfo.licType = "DEMO" And (DateAdd(DateInterval.Day, 5, mFromDate)) > Today)) Then
                    ' Already verified: the latest record's info2 decrypts to "YES" and a mobile
                    ' is available. This means the licence mobile is non-empty, or it is Nothing
                    ' and the company mobile (without its "Mobile :" prefix) is non-empty.
                    If (EncryptDecrypt.DecryptData(CStr(dt.Rows(0)("info2") & String.Empty)) = "YES" And ((CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0) Or (CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0))) Then

                        otpValidation = True
                    Else
                        ' Inside the window but not yet confirmed, a verification is requested.
                        ' Only on success is this device's old row replaced.
                        If (CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0) Or (CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0) Then
                            GetOtpAsync()
                            If otpValidation Then
                                ' Delete then insert keeps one row per device string, holding
                                ' "YES", the licence number and today's date, all encrypted.
                                command = New OleDb.OleDbCommand()
                                command.Connection = connection
                                command.CommandText = "delete from myexceptions WHERE info1=? "
                                command.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(myDriverSerial) & String.Empty)
                                command.ExecuteNonQuery()

                                command = New OleDb.OleDbCommand()
                                command.Connection = connection
                                command.CommandText = "insert into myexceptions(info1,info2,info3,info4) values(?,?,?,?) "
                                command.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(myDriverSerial))
                                command.Parameters.AddWithValue("@b", EncryptDecrypt.EncryptData("YES"))
                                command.Parameters.AddWithValue("@c", EncryptDecrypt.EncryptData(CuInfo.licNo))
                                ' The date is stored as dd-MM-yyyy text; the next run reads it
                                ' back through IsDate and Convert.ToDateTime for the window check.
                                command.Parameters.AddWithValue("@d", EncryptDecrypt.EncryptData(Format(Today, "dd-MM-yyyy")))
                                command.ExecuteNonQuery()
                            End If
                        End If
                    End If
                Else
                    ' Outside the window, or with no rows, this device's rows are deleted before
                    ' asking, so a failed verification leaves no valid record.
                    If (CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0) Or (CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0) Then
                        command = New OleDb.OleDbCommand()
                        command.Connection = connection
                        command.CommandText = "delete from myexceptions WHERE info1=? "
                        command.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(myDriverSerial) & String.Empty)
                        command.ExecuteNonQuery()
                        GetOtpAsync()
                        If otpValidation Then
                            command = New OleDb.OleDbCommand()
                            command.Connection = connection
                            command.CommandText = "insert into myexceptions(info1,info2,info3,info4) values(?,?,?,?) "
                            command.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(myDriverSerial))
                            command.Parameters.AddWithValue("@b", EncryptDecrypt.EncryptData("YES"))
                            command.Parameters.AddWithValue("@c", EncryptDecrypt.EncryptData(CuInfo.licNo))
                            command.Parameters.AddWithValue("@d", EncryptDecrypt.EncryptData(Format(Today, "dd-MM-yyyy")))
                            command.ExecuteNonQuery()
                        End If
                    ElseIf CuInfo.phone.Mobile Is Nothing OrElse CuInfo.phone.Mobile.Length = 0 Then
                        ' No usable mobile: this covers a licence mobile that is empty, or that is
                        ' Nothing while the company mobile is also empty.
                        MsgBox("M Error Found")
                    End If
                End If

            Catch ex As Exception
                ' Closing here lets the retry open the connection again on the next pass.
                connection.Close()
                CreateTableKOTP()
                Continue While
            End Try
            ' Reached only after a pass with no exception.
            Exit While
        End While
        connection.Close()

    End Sub

    ''' <summary>
    ''' Generates a code, sends it through WOTPSendNorriRel, then runs the device check. Any
    ''' exception leaves otpValidation False.
    ''' </summary>
    Public Sub ValidateOTP()
        Dim otp As String = String.Empty
        ' Four random bytes form a UInt32. Mod binds tighter than +, so the code is 1 plus the
        ' remainder by 998, which ranges from 1 to 998. For example, 2000 gives 2000 Mod 998 = 4,
        ' so the code is 5.
        Dim otpBytes(3) As Byte
        Using rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            rng.GetBytes(otpBytes)
        End Using
        otp = CStr(1 + BitConverter.ToUInt32(otpBytes, 0) Mod 998UI)
        Dim js = New JavaScriptSerializer()
        Try
            Dim a As New appLoginSer.appLoginSer1
            Dim myJson = String.Empty
            ' Message text is the code followed by company name (first 35 characters), city and
            ' short name (5 each) and the company id in brackets.
            Dim sendmsg As String = otp & " for " & Mid(compname, 1, 35) & "," & Mid(compcity, 1, 5) & "," &
            Mid(compshort, 1, 5) & "(" & compid & ")"
            Dim mymobileNo = String.Empty
            ' Same mobile rule as elsewhere: a licence mobile that is an empty string (not
            ' Nothing) does not fall back to the company mobile, so mymobileNo stays empty.
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                mymobileNo = CuInfo.phone.Mobile
            ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                mymobileNo = Replace(compMobile, "Mobile :", "").Trim
            End If
            ' The payload is nested under eKyc and carries the code both inside the message and as
            ' mcode.
            Dim FromConfig = New With {.eKyc = New With {.mobileno = mymobileNo, .kot = sendmsg, .mcode = otp, .loginid = CuInfo.licNo, .branch = compid, .compname = compname}}
            Dim js2 As JavaScriptSerializer = New JavaScriptSerializer
            Dim json As String = js2.Serialize(FromConfig)
            a.WOTPSendNorriRel(json)
            GetOtpAsync(otp)
        Catch ex As Exception
            otpValidation = False
        End Try
    End Sub
    ''' <summary>
    ''' Runs synchronously despite its name. It clears otpValidation, asks the service to start a
    ''' device-change verification and, if accepted, shows OtpValidationForm modally. It then
    ''' returns otpValidation as it stands after the dialog closes.
    ''' </summary>
    Private Function GetOtpAsync(Optional otp1 As String = "") As Boolean
        ' Cleared first, so a failed service call or a dialog that is never shown leaves the
        ' device unverified.
        otpValidation = False
        Dim otpsubmit As Boolean = False
        Dim D = "Yes"
        Dim unid As String = String.Empty
        Try
            Dim sendmsg As String = D & " for " & Mid(compname, 1, 35) & "," & Mid(compcity, 1, 5) & "," &
                       Mid(compshort, 1, 5) & "(" & compid & ")"

            Dim mymobileNo = String.Empty
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                mymobileNo = CuInfo.phone.Mobile
            ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                mymobileNo = Replace(compMobile, "Mobile :", "").Trim
            End If
            ' The payload identifies the machine (device string and computer name), the user, the
            ' branch and the financial year as "fromYear-toYear". Its task is "devicechange" and
            ' mcode is the fixed "Yes" text.
            Dim FromConfig = New With {.eKyc = New With {.mobileno = mymobileNo, .kot = sendmsg, .mcode = D, .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .macaddress = myDriverSerial, .computername = My.Computer.Name, .username = currentuserNAME, .task = "devicechange", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto)}}
            Dim js2 As JavaScriptSerializer = New JavaScriptSerializer
            js2 = New JavaScriptSerializer
            myJson = js2.Serialize(FromConfig)
            Dim a1 As New appLoginSer.appLoginSer1
            Dim myguid = String.Empty
            ' The service's reply is "NO" when no verification was started. Any other reply is
            ' passed to the dialog as unid.
            unid = a1.WOTPVerifyDevice(myJson)
            If unid = "NO" Then
                otpsubmit = False
            Else
                otpsubmit = True
            End If
        Catch ex As Exception
            otpValidation = False
        End Try
        ' The dialog is modal and has no MDI parent, so startup does not continue until it closes.
        ' It receives the device string, payload and unid needed for the check.
        If otpsubmit = True Then
            Dim tt As New OtpValidationForm
            tt.MdiParent = Nothing
            tt.meLoadFor = "OtpVerification"
            tt.meLoadAs = "OtpVerification"
            tt.meLoadFrom = Me.Name
            tt.meLoadFromForm = Me
            tt.meFocusTo = mainform
            tt.myDriverSerial = myDriverSerial
            tt.myJson = myJson
            tt.pwdText = D
            tt.Label2.Text = D
            tt.unid = unid
            tt.lblTitle.Text = "VERIFICATION"
            tt.textToDisplay = "OTP send to your Registered Mobile NUMBER" & vbCrLf
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                ' The shown number is masked: characters 1 to 3, then "XX X", then characters 7 to
                ' 10. For example, "1234567890" appears as "123XX X7890".
                tt.textToDisplay &= Mid(CuInfo.phone.Mobile, 1, 3) & "XX X" & Mid(CuInfo.phone.Mobile, 7, 4)
            ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                tt.textToDisplay &= Mid(Replace(compMobile, "Mobile :", "").Trim, 1, 3) & "XX X" & Mid(Replace(compMobile, "Mobile :", "").Trim, 7, 4)
            End If
            tt.Label1.Text = "Type OTP   :"
            tt.ShowDialog()
        End If
        ' The result comes from the shared otpValidation field, so callers may read either the
        ' return value or the field.
        Return otpValidation
    End Function


#Region "Datatable Association Codes"
    ''' <summary>
    ''' Each worker's DoWork runs off the UI thread and only fills shared tables. The matching
    ''' RunWorkerCompleted handler runs on the UI thread, which started the workers, so the PbValue
    ''' additions never overlap.
    ''' </summary>
    Public Sub BgSupportAll_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        dataTable_SupportAll()
    End Sub
    Private Sub BgSupportAll_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(3, 1) = "End SupportAll" & Now.ToLongTimeString
        ' Shares per handler are 10 for each table group and 5 for the four setup groups.
        ' Non-server runs: 8 × 10 + 4 × 5 = 100. Server runs: Items 20, no Probat, six others at
        ' 10, plus 20, which is also 100.
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        ' Only the handler that lands PbValue on exactly 100 continues to OtpValidationProcess, so
        ' the continuation runs once, after the last counted worker.
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    ''' <summary>
    ''' With server data on a fixed or removable drive, item balances are refreshed on the server
    ''' before the item table is loaded.
    ''' </summary>
    Public Sub BgItems_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If DataFrom = "server" Then
            Dim appDrive As New IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))
            If appDrive.DriveType = IO.DriveType.Fixed Or appDrive.DriveType = IO.DriveType.Removable Then
                Items_Balance_atDataUpdateOnlyServer(0, String.Empty, False)
            End If
        End If
        DataTable_Items(0, "")
    End Sub
    Private Sub BgItems_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(0, 1) = "End Items " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ' Adds Probat's skipped share on server runs, keeping the total at 100.
        If DataFrom = "server" Then
            PbValue = PbValue + 10
        End If
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()

        End If
    End Sub
    Public Sub BgProbat_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_Probat()
    End Sub
    Private Sub BgProbat_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(1, 1) = "End Probat " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    ''' <summary>
    ''' For server data, ledger balances are refreshed (on fixed or removable drives only) and
    ''' account groups updated before the ledger table loads.
    ''' </summary>
    Public Sub BgLedgers_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If DataFrom = "server" Then
            Dim appDrive As New IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))
            If appDrive.DriveType = IO.DriveType.Fixed Or appDrive.DriveType = IO.DriveType.Removable Then
                Ledger_Balance_atDataUpdateOnlyServer(String.Empty, String.Empty, False)
            End If
            update_AcGroups_atDataUpdateOnlyServer(False)
        End If
        dataTable_Ledgers()
    End Sub
    Private Sub BgLedgers_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(2, 1) = "End Ledgers " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    Public Sub BgVehicles_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_VehicleNo()
    End Sub
    Private Sub BgVehicles_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(4, 1) = "End Vehicles " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    Public Sub BgEmails_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_EmailIds()
    End Sub
    Private Sub BgEmails_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(5, 1) = "End Email id " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    Public Sub BgAcgroup_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        dataTable_AcGroup()
    End Sub
    Private Sub BgAcgroup_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(6, 1) = "End Account Groups " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    Public Sub BgHsnSac_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_HSNSAC()
    End Sub
    Private Sub BgHsnSac_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(7, 1) = "End Hsn " & Now.ToLongTimeString
        PbValue = PbValue + 10
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    ''' <summary>
    ''' Loads two tables but counts as one of the four 5-point shares.
    ''' </summary>
    Public Sub BgMdoc_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_MDOC()
        DataTable_WABAs()
    End Sub
    Private Sub BgMdoc_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(8, 1) = "End Format " & Now.ToLongTimeString
        PbValue = PbValue + 5
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    Public Sub BgPrnSetup_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_PrnSetup()
        DataTable_ButPath()
    End Sub
    Private Sub BgPrnSetup_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(9, 1) = "End Printers " & Now.ToLongTimeString
        PbValue = PbValue + 5
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If

    End Sub
    Public Sub BgMdisDis_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        DataTable_Mdis()
        DataTable_Dis()
    End Sub
    Private Sub BgMdisDis_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(10, 1) = "End Transaction " & Now.ToLongTimeString
        PbValue = PbValue + 5
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If

    End Sub
    Public Sub BgSmsApi_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        get_SmsApi()
    End Sub
    Private Sub BgSmsApi_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(11, 1) = "End Sms Api " & Now.ToLongTimeString
        PbValue = PbValue + 5
        ProgressBar1.Value = PbValue
        ProgressBar1.Refresh()
        lblPer.Text = PbValue & " %"
        If PbValue = 100 Then
            OtpValidationProcess()
        End If
    End Sub
    ''' <summary>
    ''' Finds bills and challans where the SGST and CGST totals differ and writes them to a text
    ''' file that is then opened. It adds nothing to PbValue, and every exception is swallowed after
    ''' the connection and writer are closed.
    ''' </summary>
    Public Sub BgErrorChecking_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim mycon As New OleDb.OleDbConnection
        Dim sw As IO.StreamWriter = Nothing
        Try
            mycon.ConnectionString = connectionString
            mycon.Open()
            Dim mycom As New OleDb.OleDbCommand()
            mycom = New OleDb.OleDbCommand
            mycom.Connection = mycon
            ' Only the substring function differs: SUBSTRING for the server database and MID for
            ' the local one. Both read the 4th character of misc5, which must be "G". Cancelled
            ' entries and account "C" are left out.
            If DataFrom = "server" Then
                mycom.CommandText = "SELECT m.[type],m.account,d.vcn,d.date,sum(d.sgstt) as sgstamo,sum(d.cgstt) as cgstamo FROM dis as d,mdis as m WHERE m.voucher=d.voucher and d.sgstt<>d.cgstt and m.account<>'C' AND canc<>'Y' and substring(d.misc5,4,1)='G'  group by m.[type],m.account,d.vcn,d.date order by m.[type],d.vcn "
            Else
                mycom.CommandText = "SELECT m.[type],m.account,d.vcn,d.date,sum(d.sgstt) as sgstamo,sum(d.cgstt) as cgstamo FROM dis as d,mdis as m WHERE m.voucher=d.voucher and d.sgstt<>d.cgstt and m.account<>'C' AND canc<>'Y' and mid(d.misc5,4,1)='G' group by m.[type],m.account,d.vcn,d.date order by m.[type],d.vcn "
            End If
            Dim dd As New OleDb.OleDbDataAdapter(mycom)
            Dim ds As New DataSet
            dd.Fill(ds, "mdis")
            mycon.Close()
            Dim fileRandom As New Random
            ' "yyy" pads the year to at least three digits, so a four-digit year stays whole. A
            ' random number is appended so runs on the same day get different names.
            filename = My.Application.Info.DirectoryPath & "\ERRORS\Please Re Save this Transaction" & Format(Today.Date, "yyyMMdd") & fileRandom.Next & ".txt"
            If ds.Tables("mdis").Rows.Count > 0 Then
                Dim Fname As String = filename
                Dim ExistError As Boolean = False
                ' A file is written only when rows exist and the name is not already taken, and it
                ' is opened only if at least one row was written.
                If IO.File.Exists(Fname) = False Then
                    sw = IO.File.CreateText(Fname)
                    For Each ro As DataRow In ds.Tables("mdis").Select
                        ' Type letters map to names (S sales, P purchase, R sale return, B
                        ' purchase return, W and Q wholesale returns, O and C replacement issue
                        ' and receive); any other letter gives an empty name. Account "N" is
                        ' labelled CHALLAN and anything else BILL.
                        sw.WriteLine("Type       : " & IIf(ro("type") = "S", "SALES", IIf(ro("type") = "P", "PURCHASE", IIf(ro("type") = "R", "SALE RETURN", IIf(ro("type") = "B", "PURCHASE RETURN", IIf(ro("type") = "W", "SALES RETURN W/S", IIf(ro("type") = "Q", "PURCHASE RETURN W/S", IIf(ro("type") = "O", "REPLACE ISSUE", IIf(ro("type") = "C", "REPLACE RECEIVE", IIf(ro("type") = "P", "PURCHASE", ""))))))))) & IIf(ro("account") = "N", " CHALLAN", " BILL"))
                        sw.WriteLine("Number     :" & ro("vcn"))
                        sw.WriteLine("Entry Date :" & Format(Convert.ToDateTime(ro("date")), "dd-MMM-yyyy"))
                        ' The pattern has Setting.Deci zeros after the point. With Deci = 2 it is
                        ' "0.00", so 12.5 prints as "12.50".
                        sw.WriteLine("Sgst=Cgst  :" & Format(Val(ro("sgstamo") & ""), "0." & New String("0", Setting.Deci)) & " = " & Format(Val(ro("cgstamo") & ""), "0." & New String("0", Setting.Deci)))
                        ExistError = True

                    Next
                    sw.Flush()
                    sw.Close()
                End If
                If ExistError Then
                    Process.Start(filename)
                End If
            End If
        Catch ex As Exception
            mycon.Close()
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub
    ''' <summary>
    ''' This handler only logs the end time. MainMdi holds the same array reference, so a late write
    ''' here is still visible there.
    ''' </summary>
    Private Sub BgErrorChecking_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyArrary(12, 1) = "End Error Checking " & Now.ToLongTimeString
    End Sub


    ''' <summary>
    ''' Downloads the customer logo once per session over FTP when image upload to the server is on
    ''' and the server is "ONLINE". Any failure is ignored and leaves the logo file absent.
    ''' </summary>
    Public Sub BgLoadCustLogo_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            If Setting.ImageCategarytoServer = "Y" Then
                If MyCustLogoLoded = False Then
                    Get_ServerDetails()

                    If ServInfo.dType = "ONLINE" Then
                        Dim request As WebClient = New WebClient
                        request.Credentials = New NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                        ' The remote path is the FTP host, then the image upload folder, then the
                        ' server file name, each separated by "/".
                        Dim ServPath = "ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & MyCustLogoServerFileName
                        Dim logoBytes As Byte() = request.DownloadData(ServPath)
                        ' The folder and file name are joined directly, so MyPhotoReducedFolder
                        ' must already end with a path separator.
                        Dim newFile As IO.FileStream = IO.File.Create(MyPhotoReducedFolder & MyCustLogoFileName)
                        newFile.Write(logoBytes, 0, logoBytes.Length)
                        newFile.Close()
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub



    Public Sub BgDeleteWrong_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Delete_Wrong_Date_Entry()
    End Sub
    Private Sub BgDeleteWrong_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

    End Sub

    ''' <summary>
    ''' Continues startup once all counted loads are done. It publishes the timing log, closes this
    ''' window and its shadow, and runs the blocking device check. It then routes the user by the
    ''' result and by role.
    ''' </summary>
    Private Async Sub OtpValidationProcess()
        ' Arrays are reference types, so MainMdi sees later writes too, such as the error-check
        ' end time.
        MainMdi.MyArrary = MyArrary
        Me.Close()

        WaitShadow.Close()
        ' Must run before the branch below, which reads only the otpValidation field it sets.
        CheckOtpStatus()
        If otpValidation Then
            MainMdi.PbMyFiles.Visible = True
            mainform.Enabled = False
            mainform.loginload()
            ' The pending-import check runs only when pending imports are not allowed and the
            ' trimmed shop code is longer than 3 characters.
            If Setting.WISImportPendingAllowed = "N" AndAlso Trim(Setting.ShopCode).Length > 3 Then
                pleasewaitform.Show()
                pleasewaitform.lblMsg1.Text = "Checking for Pending Import"
                Dim GetTable As New DataSet
                ' The await hands control back to the message loop while the import is fetched;
                ' pleasewaitform stays open until the result is handled.
                GetTable = Await GetWelsaVel_Import()
                ' An empty result (no tables or no rows) means nothing is pending, so mainform is
                ' re-enabled. Otherwise the form is disabled and SaleImportForm opens with the
                ' data.
                If GetTable.Tables.Count > 0 AndAlso GetTable.Tables(0).Rows.Count > 0 Then
                    If Trim(Setting.ShopCode).Length = 0 Then Setting.ShopCode = CuInfo.licNo
                    Me.Enabled = False
                    unloadframe()
                    SaleImportForm.meLoadFor = "WelsaVel_Import"
                    SaleImportForm.meLoadAs = "purchase"
                    SaleImportForm.ds = GetTable
                    SaleImportForm.Show()
                    SaleImportForm.Refresh()
                    SaleImportForm.Load_DGV_Order()
                    SaleImportForm.DGV.Focus()
                Else
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
                pleasewaitform.Close()
            ElseIf UserPower.UserType = "R" And currentuserID <> 1 Then
                unloadframe()
                mainform.Enabled = False
                ' The index is advanced before use, so each call fills a fresh array slot.
                pcbIndex += 1

                newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm
                newPendingChallanBillForm(pcbIndex).meLoadAs = mainform.Name
                newPendingChallanBillForm(pcbIndex).meFocusTo = mainform
                newPendingChallanBillForm(pcbIndex).Show()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = False
                newPendingChallanBillForm(pcbIndex).ReAlignMe()
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                ' The selection-changed handler is called by hand so the form fills its dependent
                ' view for the first challan at once.
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN_SelectionChanged(newPendingChallanBillForm(pcbIndex).DGV_CHALLAN, New System.EventArgs)
                newPendingChallanBillForm(pcbIndex).BringToFront()

            ElseIf UserPower.UserType = "K" And currentuserID <> 1 Then
                unloadframe()
                mainform.Enabled = False
                Dim MyKotDisplay As New KitchenDisplayFormType2
                MyKotDisplay.MdiParent = MainMdi
                MyKotDisplay.Left = 0
                MyKotDisplay.Top = 0
                MyKotDisplay.Show()
            ElseIf UserPower.UserType = "B" And currentuserID <> 1 Then
                BarcodePrintForm.CallFrom = mainform
                BarcodePrintForm.FocusTo = mainform
                BarcodePrintForm.LoadListFrom = "onlybarcode"
                BarcodePrintForm.Show()
            Else
                ' All other users, and user id 1, go straight to the main screen with its first
                ' button focused.
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

            If compstate.Length > 0 Then
                ' The state passes when the trimmed text is longer than 2 characters and its first
                ' two characters give a Val from 2 to 69. For example "27-..." passes, while "00"
                ' or an empty value shows the warning.
                If compstate.Trim.Length > 2 AndAlso (Val(compstate.Substring(0, 2) & String.Empty) > 1 And Val(compstate.Substring(0, 2) & String.Empty) < 70) Then

                Else
                    MsgBox("Please Select Proper State in Company Master" & vbCrLf &
                            "Goto ----> Help" & vbCrLf & "-----> Modify Company")
                End If
            Else
                MsgBox("Please Select Proper State in Company Master" & vbCrLf &
                     "Goto ----> Help" & vbCrLf & "-----> Modify Company")
            End If
        Else
            ' Verification failed: the desktop is reset, open frames are unloaded and the gateway
            ' form is shown over ShadowForm.
            mainform.PbDesktop_Click()
            unloadframe()
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(GateWayFrom)
            currentuserNAMEformatPASS = currentuserNAME
        End If
    End Sub

    ''' <summary>
    ''' Asks the service for pending purchase imports for the shop and financial year. Any exception
    ''' returns the empty DataSet created first, which has no tables, so callers must check
    ''' Tables.Count.
    ''' </summary>
    Public Async Function GetWelsaVel_Import() As Task(Of DataSet)
        Dim GetTable As New DataSet
        Try
            Dim myResponse As appLoginSer.appLoginSer1
            ' Dates are sent as dd-MMM-yyyy. Fields A to D carry the connection details, E and F
            ' the licence and company, and dType is "ONLINE" for cloud data and "OFFLINE"
            ' otherwise.
            Dim toSend = New With {.eKyc = New With {.userMobile = "", .shopCode = setupmodule.Setting.ShopCode, .dateFrom = Format(Convert.ToDateTime(financialyearfrom), "dd-MMM-yyyy"),
                                                     .dateTo = Format(Convert.ToDateTime(financialyearto), "dd-MMM-yyyy"), .A = EcServerPath, .B = EcServerDataBase,
                                                     .C = EcServerUserId, .D = EcServerUserPass, .E = CuInfo.licNo, .F = compid, .pending = "pending", .dType = IIf(DataFromCloud, "ONLINE", "OFFLINE")}}
            Dim js As JavaScriptSerializer = New JavaScriptSerializer
            myResponse = New appLoginSer.appLoginSer1()
            Dim jsonNEW As String = js.Serialize(toSend)
            ' The blocking service call runs inside a started task, so the awaiting UI code stays
            ' responsive.
            Dim importTask As New Task(Of DataSet)(Function() myResponse.GetPurchaseFrom_WelsaVel(jsonNEW))
            importTask.Start()
            GetTable = Await importTask
        Catch ex As Exception

        End Try
        Return GetTable
    End Function


#End Region
End Class

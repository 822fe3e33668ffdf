Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression

''' <summary>
''' The main window: the MDI container that mainform, LoginForm and every other window of the
''' program open in (their constructors set MdiParent = MainMdi). It holds the header (company,
''' user, licence/version), the status line (ssCommand: the keys of the active window; ssLight: the
''' data source) and the background workers that the entry forms hand their slow work to.
''' </summary>
Public Class MainMdi

    ''' <summary>Start and end times of ProcessForm's 13 loaders (row per loader), shown by DirectCommandForm.</summary>
    Public MyArrary(12, 1) As String
    ''' <summary>Set by the lock screen (changeuserform) when it hands the desktop back.</summary>
    Public timeCount As Integer
    ''' <summary>The newer version date found by the update check; empty when none.</summary>
    Public myVerCheckforUpdate As String = String.Empty

    Private Sub MainMdi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The work area of the child windows: the MDI client below the header and above the status
        ' line. Every form aligns itself on these.
        Dim area As Rectangle = Screen.FromControl(Me).WorkingArea
        mainwidth = area.Width - 4
        mainheight = area.Height - PanelHeader.Height - StatusStrip1.Height - SystemInformation.CaptionHeight - 8
        ' mainform is already a child here (its constructor set MdiParent before showing this
        ' window); it lays out its own panels from mainwidth/mainheight and sets mainheight2/3,
        ' which LoginForm and the dialogs read.
        For Each child As Form In Me.MdiChildren
            If TypeOf child Is mainform Then CType(child, mainform).AlignMe()
        Next
        ' The splash sets the version (MyVersionCode, myVersion, softVerDate) and runs
        ' BgwDesigns_DoWork below; it shows this window again when the work is done.
        CodeSplashForm.Show()
    End Sub

    ''' <summary>
    ''' The start-up work that needs no window, run by CodeSplashForm's worker: the licence file
    ''' (DEMO when there is none), this machine's id and the embedded fonts of the desktop grids.
    ''' </summary>
    Public Sub BgwDesigns_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        worker.ReportProgress(10, "Reading licence...")
        GetLicenseInfo()
        ' This machine's id, which a remembered login (login.remark) is matched on. Mono has no WMI:
        ' GetDriveSerialNumber then throws before its own Try, and the serial stays empty as each
        ' failing part of it does.
        Dim serial As String = String.Empty
        Try
            serial = GetDriveSerialNumber()
        Catch ex As NotImplementedException
        End Try
        myComputerNameHDDSerial = My.Computer.Name & serial
        worker.ReportProgress(60, "Loading fonts...")
        LoadEmbeddedFont()
        worker.ReportProgress(100, "Starting...")
    End Sub

    ''' <summary>
    ''' Runs on the window thread once the licence is read: the data folders and the login database
    ''' (LoginForm.DirCheck, which goes on to Module1.init and the login).
    ''' </summary>
    Public Sub BgwDesigns_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.ToString)
        End If
        LoginForm.DirCheck()
    End Sub

    ''' <summary>
    ''' After a login: reads the companies and years (table company) and the user's company rights
    ''' (usercompany) from the login database, names the user in the header, then goes on to the
    ''' calendar and the company/year choice, to which the calendar returns (returnfrom_calend).
    ''' </summary>
    Public Sub CompanyCreation()
        LblUser.Text = currentuserNAME
        returnfrom_calend = "companyform"
        Load_CompanyTables()
        calander_showhide_function()
    End Sub

    ''' <summary>Extracts a downloaded zip into extractPath, replacing files that exist.</summary>
    Public Function ExtractAllAsync(zipPath As String, extractPath As String) As Task
        Return Task.Run(Sub()
                            Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
                                For Each entry As ZipArchiveEntry In archive.Entries
                                    Dim target As String = Path.Combine(extractPath, entry.FullName)
                                    If entry.Name.Length = 0 Then
                                        Directory.CreateDirectory(target)
                                    Else
                                        Directory.CreateDirectory(Path.GetDirectoryName(target))
                                        entry.ExtractToFile(target, True)
                                    End If
                                Next
                            End Using
                        End Sub)
    End Function

    ''' <summary>
    ''' Posts a saved bill's accounts: builds its vouchers (BillUpdate_Accounts), writes them in
    ''' place of the old ones (InsertAccountingVoucher) and recalculates the balances of every
    ''' ledger they touch and of the ledgers the bill left (_LedgerCodes). A bill without GST is
    ''' posted by BillUpdate_Accounts' own writers, which only add rows (the save has run them
    ''' once already), so its old rows go first.
    ''' </summary>
    Public Sub BackGroundAccountsCreate_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim arg As ArgumentType = CType(e.Argument, ArgumentType)
        If arg._MdisDt.Rows.Count > 0 AndAlso arg._MdisDt.Rows(0)("invtype") & String.Empty <> "G" Then
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim cmd As New OleDbCommand("delete from vouchers where voucher=?", cn)
                cmd.Parameters.AddWithValue("@voucher", arg._Voucher)
                cmd.ExecuteNonQuery()
            End Using
        End If
        Dim vouchers As List(Of AccountVoucherClass) = BillUpdate_Accounts(arg._Voucher, arg._Vcn, arg._MdisType, arg._MdisDt, arg._DisDt, arg._PayModesDt).Result
        Dim ledgers As New List(Of String)
        If vouchers IsNot Nothing AndAlso vouchers.Count > 0 Then
            InsertAccountingVoucher("modify", vouchers)
            For Each v As AccountVoucherClass In vouchers
                If Not ledgers.Contains(v.Pcode & String.Empty) Then ledgers.Add(v.Pcode & String.Empty)
            Next
        End If
        Update_LedgerBalances(ledgers, arg._LedgerCodes)
    End Sub

    ''' <summary>
    ''' After a bill is cancelled (its vouchers are already deleted): recalculates the balances of
    ''' the ledgers it had posted to (_LedgerCodes, a list like 'a','b').
    ''' </summary>
    Public Sub BackGroundAccounts_DoWork(sender As Object, e As DoWorkEventArgs) Handles backGroundAccounts.DoWork
        Dim arg As ArgumentType = CType(e.Argument, ArgumentType)
        Update_LedgerBalances(New List(Of String), arg._LedgerCodes)
    End Sub

    Private Sub Update_LedgerBalances(ledgers As List(Of String), quotedCodes As String)
        For Each code As String In Split(quotedCodes & String.Empty, ",")
            code = Replace(Trim(code), "'", "")
            If code.Length > 0 AndAlso Not ledgers.Contains(code) Then ledgers.Add(code)
        Next
        For Each code As String In ledgers
            If code.Length > 0 Then update_BalanceofLedgers(code)
        Next
    End Sub

    ''' <summary>Recalculates the stock of every item in the saved bill's lines (_DisDt, column code).</summary>
    Public Sub backgroundStock_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim arg As ArgumentType = CType(e.Argument, ArgumentType)
        If arg._DisDt Is Nothing Then Exit Sub
        Dim done As New List(Of Double)
        For Each dr As DataRow In arg._DisDt.Rows
            If dr.RowState = DataRowState.Deleted OrElse IsDBNull(dr("code")) Then Continue For
            Dim code As Double = Val(dr("code"))
            If Not done.Contains(code) Then
                done.Add(code)
                update_StockDis_CodeWise(code)
            End If
        Next
    End Sub

    ''' <summary>Marks the printed voucher's bill as printed (mdis.prn = 'YES').</summary>
    Public Sub bgWorkPrintUpdate_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim arg As ArgumentPrintUpdateVoucher = CType(e.Argument, ArgumentPrintUpdateVoucher)
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("update mdis set prn='YES' where voucher=?", cn)
            cmd.Parameters.AddWithValue("@voucher", arg._Voucher)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Sends a notification (a call, a bill, a receipt) to the user's or party's mobile through the
    ''' web service. Nobody waits for it: a failure ends up in the worker's result and is dropped.
    ''' </summary>
    Private Sub bgwNotification_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwNotification.DoWork
        Dim arg As ArgumentNotification = CType(e.Argument, ArgumentNotification)
        Dim payload As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {
            .licNo = CuInfo.licNo, .compid = compid, .msg = arg._msg, .toMobile = arg._toMobile,
            .totype = arg._totype, .notify_type = arg._notify_type, .voucherno = arg._voucherno,
            .title = arg._entry_type_for_title})
        Dim service As New appLoginSer.appLoginSer1
        e.Result = service.SendDisNotificationRenreLix(payload)
    End Sub

    ''' <summary>
    ''' The calendar was seen today: records that (CALENDER row of this user and date with misc set),
    ''' so calander_showhide_function does not open it again until tomorrow.
    ''' </summary>
    Private Sub bgCalender_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgCalender.DoWork
        Using cn As New OleDbConnection(connectionStringLogin)
            cn.Open()
            Dim chk As New OleDbCommand("select count(*) from CALENDER where [user]=? and apdate=? and misc<>''", cn)
            chk.Parameters.AddWithValue("@us", currentuserNAME & String.Empty)
            chk.Parameters.AddWithValue("@dt", Today.Date)
            If Val(chk.ExecuteScalar() & String.Empty) = 0 Then
                Dim ins As New OleDbCommand("insert into CALENDER([user],apdate,misc) values(?,?,?)", cn)
                ins.Parameters.AddWithValue("@us", currentuserNAME & String.Empty)
                ins.Parameters.AddWithValue("@dt", Today.Date)
                ins.Parameters.AddWithValue("@misc", "showed")
                ins.ExecuteNonQuery()
            End If
        End Using
    End Sub
End Class

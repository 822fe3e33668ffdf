''' <summary>
''' Polls for pending kitchen orders about every ten seconds and prints each one. A form timer
''' starts the BgwPrint worker. The worker loads unprinted mdis rows and their dis detail rows, then
''' prints through the shared format and printer settings. It passes status text to the UI through
''' the My* fields and ReportProgress. The completion handler clears MyTimerReunningStatus so the
''' timer can start the next run. After each row is printed, the voucher is handed to a separate
''' worker from MainMdi.
''' </summary>
Public Class PendingKOTPrintForm
    ''' <summary>
    ''' These three fields carry status text from the worker thread to BgwPrint_ProgressChanged,
    ''' which copies them into the labels on the UI thread.
    ''' </summary>
    Dim MyStatus As String = "Waiting"
    Dim MyProgress As String = "Printing"
    Dim MyMessage As String = ""
    ''' <summary>
    ''' Set while a print run is active, so the timer neither starts a second run nor overwrites the
    ''' status label.
    ''' </summary>
    Dim MyTimerReunningStatus As Boolean = False
    ''' <summary>
    ''' Set when the form is constructed, so the first run starts about ten seconds after the form
    ''' opens.
    ''' </summary>
    Dim MyTimerOldTime As DateTime = Now

    Private Sub PendingKOTPrintForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblStatus.Text = "Waiting"
        LblProgress.Text = ""
        LblMessage.Text = ""
        ' This is a Windows Forms timer with the default interval, so Tick fires on the UI thread
        ' and the label countdown updates several times a second.
        Dim MyTimer As New Timer
        AddHandler MyTimer.Tick, AddressOf AutoTimer_Tick
        ' Disposing the timer on close stops further ticks from starting work on a closed form.
        AddHandler Me.FormClosed, Sub() MyTimer.Dispose()
        MyTimer.Enabled = True
        MyTimer.Start()
    End Sub

    Private Sub AutoTimer_Tick(sender As Object, e As EventArgs)
        If MyTimerReunningStatus = False Then
            ' The run starts once at least ten second boundaries have passed since the last start.
            ' If a run took 30 seconds, the first tick after it completes finds at least ten
            ' elapsed and starts the next run at once.
            If DateDiff(DateInterval.Second, MyTimerOldTime, Now) >= 10 Then
                BgwPrint.RunWorkerAsync()
                MyTimerOldTime = Now
            Else
                If MyTimerReunningStatus = False Then
                    LblStatus.Text = "Waiting..... " & (10 - DateDiff(DateInterval.Second, MyTimerOldTime, Now))
                End If
            End If
        End If
    End Sub

    Private Sub BgwPrint_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwPrint.DoWork
        MyTimerReunningStatus = True
        ' Clearing the shared print tables first keeps a finished order's data from remaining in
        ' place if no rows are found.
        printDtBdis = Nothing
        printDtMdis = Nothing
        Dim Ft_ls_format As Integer = 0
        Dim lbpfilename As String = ""
        Dim iType As String = ""
        Ft_ls_format = 2
        MyStatus = "Please Realx"
        MyProgress = "Downloading"
        MyMessage = "Pending KOTs"
        ' The number passed is not read. The ProgressChanged handler reads MyStatus, MyProgress
        ' and MyMessage instead.
        BgwPrint.ReportProgress(1)
        load_fromat_Setups(lbpfilename, iType, Ft_ls_format)

        Using con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = con
        ' The query selects sales rows with a challan number that are not cancelled, have account
        ' 'N' and prtno 0, in challan order. A row keeps appearing on later polls until its prtno
        ' changes.
        cmd.CommandText = "select m.* from mdis as m where m.challan<>'' and m.type='S' and m.canc='N' and m.account='N' and m.prtno=0 order by m.challan "
        Dim DT As New DataTable
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
        da.Fill(DT)
        If DT.Rows.Count > 0 Then
            Dim DT1 As New DataTable
            ' Clone copies only the schema. DT1 is then cleared and refilled so it holds exactly
            ' the current header row.
            DT1 = DT.Clone
            For Each DR As DataRow In DT.Rows
                DT1.Rows.Clear()
                DT1.ImportRow(DR)

                MyStatus = "Please Realx"
                MyProgress = "Printing"
                MyMessage = DR("challan") & " / " & DR("chdate")
                BgwPrint.ReportProgress(2)

                cmd = New OleDb.OleDbCommand
                cmd.Connection = con
                ' This joins the detail lines to their items and GROUP records and skips DELETE
                ' and CANCEL lines. It also computes sfrate times qty as sfrateqty.
                cmd.CommandText = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5," & _
                "i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where voucher=?" & _
                "  and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP'"
                ' OleDb parameters bind by position, not by name, so voucher must be added before
                ' challan to match the two ? markers.
                cmd.Parameters.AddWithValue("@voucher", DR("voucher"))
                cmd.Parameters.AddWithValue("@challan", DR("challan"))
                Dim DTb As New DataTable
                Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
                da1.Fill(DTb)
                ' Both shared tables are refreshed for this order before format_LaserAll is called
                ' for it.
                printDtBdis = New DataTable
                printDtBdis = DTb.Copy
                If DT1 IsNot Nothing Then
                    printDtMdis = New DataTable
                    printDtMdis = DT1.Copy
                End If



                iType = ""
                lbpfilename = ""
                load_fromat_Setups(iType, lbpfilename, Ft_ls_format)
                If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn <> "N" Then
                    Dim Ws_Printing As New PrintDialog
                    If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn = "G" Then
                        ' The list starts with a literal 0, so the IN clause is valid even when
                        ' the order has no detail rows. Three detail rows give "0,?,?,?" after the
                        ' trailing comma is trimmed.
                        Dim Cabfor3 As String = "0" & ","
                        Dim CodeValues As New List(Of Object)
                        For Each Asrow As DataRow In DTb.Rows
                            Cabfor3 = Cabfor3 & "?" & ","
                            CodeValues.Add(Asrow("code"))
                        Next
                        Cabfor3 = Mid(Cabfor3, 1, Len(Cabfor3) - 1)
                        Dim ccTP As New OleDb.OleDbCommand
                        ccTP.Connection = con
                        ccTP.CommandText = "select s.box_b from items as i,supportall as s where " & _
                                           "s.code=i.gcode and i.code in(" & Cabfor3 & ") and s.sgcode='GROUP' GROUP by s.box_b order by s.box_b"
                        For Each CodeValue As Object In CodeValues
                            ccTP.Parameters.AddWithValue("@code", CodeValue)
                        Next
                        Dim DTtP As New DataTable
                        Dim DATp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(ccTP)
                        DATp.Fill(DTtP)
                        For Each DRtp As DataRow In DTtP.Rows
                            ' Appending String.Empty turns the box_b value into a String before it
                            ' is passed as the group filter.
                            Ws_Printing.Document = format_LaserAll(Ft_ls_format, DR("challan"), DR("voucher"), 1, True, , DRtp("box_b") & String.Empty)
                            ' When this setting is enabled, box_b chooses the printer. Any error
                            ' while setting the printer name is ignored, so the print still goes
                            ' to whatever printer is already set.
                            If Setting.SeprateGroupCodeAsPrinterPort = "Y" Then
                                Call Get_Printer_Setting_Name(DRtp("box_b"))
                                Try
                                    If ftp_PrinterName.Length > 0 Then laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                                Catch ex As Exception

                                End Try
                            End If
                            laserPrintDocument.Print()
                        Next
                    ElseIf ftp_IndexSeperatePrint = "Y" And ftp_IndexOn = "C" Then
                        Dim Cabfor3 As String = "0" & ","
                        Dim CodeValues As New List(Of Object)
                        For Each Asrow As DataRow In DTb.Rows
                            Cabfor3 = Cabfor3 & "?" & ","
                            CodeValues.Add(Asrow("code"))
                        Next
                        Cabfor3 = Mid(Cabfor3, 1, Len(Cabfor3) - 1)

                        Dim ccTP2 As New OleDb.OleDbCommand
                        ccTP2.Connection = con
                        ccTP2.CommandText = "select s.box_b,s.parnam from items as i,supportall as s where " & _
                                           "s.code=i.gcode2 and i.code in(" & Cabfor3 & ") and s.sgcode='CATEG' GROUP by s.parnam,s.box_b order by s.parnam"
                        For Each CodeValue As Object In CodeValues
                            ccTP2.Parameters.AddWithValue("@code", CodeValue)
                        Next
                        Dim DTtP2 As New DataTable
                        Dim DATp2 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(ccTP2)
                        DATp2.Fill(DTtP2)
                        con.Close()
                        For Each DRtp As DataRow In DTtP2.Rows
                            Ws_Printing.Document = format_LaserAll(Ft_ls_format, DR("challan"), DR("voucher"), 1, True, , DRtp("parnam") & String.Empty)
                            If Setting.SeprateGroupCodeAsPrinterPort = "Y" Then
                                Call Get_Printer_Setting_Name(DRtp("box_b"))
                                Try
                                    If ftp_PrinterName.Length > 0 Then laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                                Catch ex As Exception

                                End Try
                            End If
                            laserPrintDocument.Print()
                        Next
                    End If
                Else
                    ' Reached when separate printing is off or the index setting is "N", so the
                    ' whole order prints as one document.
                    Dim prn As New PrintDialog
                    ' With both settings on, a non-DMP order is written as an XPS file under
                    ' EXPORTs in the application folder. The file is named after the challan with
                    ' special characters replaced.
                    If Setting.PrintCopies = "Y" And Setting.PrinterDialoge_Transaction = "Y" Then
                        prn.Document = format_LaserAll(Ft_ls_format, DR("challan"), DR("voucher"), 1, True)
                        If formatHead = "D.M.P." Then
                            print_DMPformat()
                        Else
                            If Setting.PrinterDialoge_Transaction = "Y" Then
                                prn.Document.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                                prn.Document.PrinterSettings.PrintToFile = True
                                prn.Document.PrinterSettings.PrintFileName = (My.Application.Info.DirectoryPath) & "\EXPORTs\" & ReplaceSpecialCharWithBlank(DR("challan")) & ".xps"
                                prn.Document.Print()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                    Else
                        ' "YES" prints once, whatever ftp_PrintCopies holds.
                        If ftp_CopyNameActuleBases = "YES" Then
                            prn.Document = format_LaserAll(Ft_ls_format, DR("challan"), DR("voucher"), 1, True)
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        Else
                            ' The document is rebuilt for every copy. For example, ftp_PrintCopies
                            ' "3" calls format_LaserAll and prints three times, while "1", "0" or
                            ' non-numeric text prints once.
                            If Val(ftp_PrintCopies) > 1 Then
                                For X As Integer = 1 To ftp_PrintCopies
                                    prn.Document = format_LaserAll(Ft_ls_format, DR("challan"), DR("voucher"), 1, True)
                                    If formatHead = "D.M.P." Then
                                        print_DMPformat()
                                    Else
                                        laserPrintDocument.Print()
                                    End If
                                Next
                            Else
                                prn.Document = format_LaserAll(Ft_ls_format, DR("challan"), DR("voucher"), 1, True)
                                If formatHead = "D.M.P." Then
                                    print_DMPformat()
                                Else
                                    laserPrintDocument.Print()
                                End If
                            End If
                        End If
                    End If


                End If
                ' The voucher goes to a fresh worker that this loop does not wait for, so the next
                ' order starts printing right away.
                Dim Argu As New ArgumentPrintUpdateVoucher
                Argu._Voucher = DR("voucher")
                Dim bg1 As New System.ComponentModel.BackgroundWorker
                AddHandler bg1.DoWork, AddressOf MainMdi.bgWorkPrintUpdate_DoWork
                bg1.RunWorkerAsync(Argu)
            Next
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Runs on the UI thread because RunWorkerAsync is called from the timer tick, so the labels
    ''' can be set directly here.
    ''' </summary>
    Private Sub BgwPrint_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BgwPrint.ProgressChanged
        LblStatus.Text = MyStatus
        LblProgress.Text = MyProgress
        LblMessage.Text = MyMessage
    End Sub

    Private Sub BgwPrint_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwPrint.RunWorkerCompleted
        LblStatus.Text = "Waiting"
        LblProgress.Text = ""
        ' An exception thrown in DoWork arrives here as e.Error, and its message stays visible
        ' until the next run reports progress.
        LblMessage.Text = If(e.Error IsNot Nothing, e.Error.Message, "")
        ' Clearing the flag here is what lets AutoTimer_Tick start the next poll.
        MyTimerReunningStatus = False
    End Sub

    Public Sub Print_Transaction(Print_View As String, prnCopyNo As Integer)

    End Sub
End Class

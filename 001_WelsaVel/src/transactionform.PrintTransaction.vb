' Prints, previews or exports the current transaction document from the transaction form. A print
' type number is worked out from the transaction type code and the challan flag. The form's bill,
' pay-mode and other detail tables are snapshotted into the print tables, format settings are
' loaded for that type, and format_LaserAll builds the document. Depending on Print_View, that
' document goes to the preview window, to one or more printers (optionally one job per item group
' or category), or to email, WhatsApp, Word, HTML or XPS output. After a real print, a background
' worker is started with the voucher number.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub Print_Transaction(Print_View As String, prnCopyNo As Integer)
        'printType: 1=Sales,2=SalesChallan,3=Purchase,4=PurchaseChallan
        Dim PrintType As Integer = 0
        ' Single-letter codes map to odd numbers outside challan mode and to the next even number
        ' in challan mode; for example "R" gives 5, or 6 as a challan. DS, CS, DP and CP are only
        ' mapped outside challan mode, and L, D, V and X only in challan mode. Any other code
        ' leaves PrintType at 0.
        If MeAsChallan = False Then
            If mdistype(TFindex) = "S" Then
                PrintType = 1
            ElseIf mdistype(TFindex) = "P" Then
                PrintType = 3
            ElseIf mdistype(TFindex) = "R" Then
                PrintType = 5
            ElseIf mdistype(TFindex) = "B" Then
                PrintType = 7
            ElseIf mdistype(TFindex) = "W" Then
                PrintType = 9
            ElseIf mdistype(TFindex) = "Q" Then
                PrintType = 11
            ElseIf mdistype(TFindex) = "O" Then
                PrintType = 13
            ElseIf mdistype(TFindex) = "C" Then
                PrintType = 15
            ElseIf mdistype(TFindex) = "DS" Then
                PrintType = 44
            ElseIf mdistype(TFindex) = "CS" Then
                PrintType = 45
            ElseIf mdistype(TFindex) = "DP" Then
                PrintType = 46
            ElseIf mdistype(TFindex) = "CP" Then
                PrintType = 47
            End If
        Else
            If mdistype(TFindex) = "S" Then
                PrintType = 2
            ElseIf mdistype(TFindex) = "P" Then
                PrintType = 4
            ElseIf mdistype(TFindex) = "R" Then
                PrintType = 6
            ElseIf mdistype(TFindex) = "B" Then
                PrintType = 8
            ElseIf mdistype(TFindex) = "W" Then
                PrintType = 10
            ElseIf mdistype(TFindex) = "Q" Then
                PrintType = 12
            ElseIf mdistype(TFindex) = "O" Then
                PrintType = 14
            ElseIf mdistype(TFindex) = "C" Then
                PrintType = 16
            ElseIf mdistype(TFindex) = "L" Then
                PrintType = 17
            ElseIf mdistype(TFindex) = "D" Then
                PrintType = 18
            ElseIf mdistype(TFindex) = "V" Then
                PrintType = 20
            ElseIf mdistype(TFindex) = "X" Then
                PrintType = 21
            End If
        End If


        ' These two strings are handed to load_fromat_Setups on every call below. The "print"
        ' branch and the second print pass pass them in the opposite order from the view and
        ' export branches.
        Dim FontWithoutPriceArail, FontWithoutPriceCourierNew As String
        FontWithoutPriceArail = ""
        FontWithoutPriceCourierNew = ""

        ' Preview path. The form stays disabled while the preview is open. DataTable.Copy gives
        ' the print tables their own rows, so edits on the form do not change what the formatter
        ' reads. The New DataTable on the line before each Copy is replaced straight away.
        If Print_View = "view" Then
            Me.Enabled = False
            printDtBdis = New DataTable
            printDtBdis = dtDis.Copy
            If mydtMdis IsNot Nothing Then
                printDtMdis = New DataTable
                printDtMdis = mydtMdis.Copy
            End If
            If myDtPayModes IsNot Nothing Then
                printDtPaymodes = New DataTable
                printDtPaymodes = myDtPayModes.Copy
            End If
            Call load_fromat_Setups(FontWithoutPriceArail, FontWithoutPriceCourierNew, PrintType)
            PrintPriviewForm.FromForm = Me
            ' Preview always builds copy number 1. The format name is only passed when cmbFormat
            ' is visible. The last argument is empty here; other calls use it for a group or
            ' category label or for an export mode.
            PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan,
                                                                         IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
            PrintPriviewForm.printerType = formatHead
            PrintPriviewForm.Show()
            PrintPriviewForm.FromFormFocus = But_View
            PrintPriviewForm.myEmailTo = myPartyEmail
            ' The preview's mobile number prefers a non-blank, visible txtGeneral2 over the
            ' party's stored mobile number.
            If txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 Then
                PrintPriviewForm.myMobileNo = txtGeneral2.Text
            Else
                PrintPriviewForm.myMobileNo = myPartyMobileNo
            End If
            PrintPriviewForm.myDocNameNo = txtBillNo.Text
            ' Concatenating String.Empty turns a Nothing value into an empty string, so myEMailCC
            ' is never Nothing.
            PrintPriviewForm.myEMailCC = myPartyCrmEmail & String.Empty
            ' When ftp_CopyNameActuleBases is "YES" and the transaction is not new, the preview
            ' can be viewed but not emailed or printed from.
            If ftp_CopyNameActuleBases = "YES" And MyCheckTransaction <> "new" Then
                PrintPriviewForm.btnEmail.Enabled = False
                PrintPriviewForm.btnPrint.Enabled = False
            End If

            '------------------------------------------------------------------

        ElseIf Print_View = "print" Then

            ' The printing path takes the same table snapshot as preview but does not disable the
            ' form.
            printDtBdis = New DataTable
            printDtBdis = dtDis.Copy
            If mydtMdis IsNot Nothing Then
                printDtMdis = New DataTable
                printDtMdis = mydtMdis.Copy
            End If
            If myDtPayModes IsNot Nothing Then
                printDtPaymodes = New DataTable
                printDtPaymodes = myDtPayModes.Copy
            End If

            Call load_fromat_Setups(FontWithoutPriceCourierNew, FontWithoutPriceArail, PrintType)

            ' Separate printing is handled only for ftp_IndexOn "G" (item group) or "C"
            ' (category). Any other value that is not "N" enters this block but matches neither
            ' inner branch, so nothing is printed in the first pass.
            If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn <> "N" Then

                Dim prnPreview As New PrintDialog()
                Dim mydatarow As DataRow
                Dim groupcodeStr As String
                If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn = "G" Then
                    ' The list is seeded with "0," so it is never empty, and the trailing comma is
                    ' then trimmed. For example, codes 12 and 15 give "0,12,15," and then
                    ' "0,12,15". With no rows, the list is just "0".
                    groupcodeStr = "0,"
                    For Each mydatarow In dtDis.Rows
                        groupcodeStr = groupcodeStr & mydatarow.Item("code") & ","
                    Next
                    groupcodeStr = Mid(groupcodeStr, 1, (Len(groupcodeStr) - 1))

                    Dim cnn As OleDbConnection
                    cnn = New OleDbConnection
                    cnn.ConnectionString = connectionString
                    cnn.Open()
                    Dim dataCmd11 As OleDbCommand
                    dataCmd11 = New OleDbCommand
                    dataCmd11.Connection = cnn
                    ' The query returns each distinct box_b of the GROUP records linked to the
                    ' bill's items through i.gcode. One document is printed for each box_b
                    ' returned.
                    dataCmd11.CommandText = "select s.box_b from items as i,supportall as s where s.code=i.gcode and i.code in(" & groupcodeStr & ") and s.sgcode='GROUP' GROUP by s.box_b order by s.box_b"
                    Dim ddbben12 As New DataTable
                    Dim ddbknm12 As New OleDbDataAdapter(dataCmd11)
                    ' The Finally closes the connection even when Fill throws. The exception still
                    ' leaves the method, and nothing is printed.
                    Try
                        ddbknm12.Fill(ddbben12)
                    Finally
                        cnn.Close()
                    End Try
                    Dim row As DataRow
                    For Each row In ddbben12.Rows
                        ' Each pass rebuilds the document with the current box_b as its label.
                        ' Printing is done through laserPrintDocument, and the PrintDialog only
                        ' holds the returned document; it is never shown.
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), row("box_b") & String.Empty)
                        ' When group codes act as printer ports, ftp_PrinterName is read after
                        ' looking up this box_b. An empty name keeps the current printer. Any
                        ' exception while setting the name is swallowed, so the job still goes to
                        ' the printer already set.
                        If setupmodule.Setting.SeprateGroupCodeAsPrinterPort = "Y" Then
                            Get_Printer_Setting_Name(row("box_b"))
                            Try
                                If ftp_PrinterName.Length > 0 Then
                                    laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        laserPrintDocument.Print()
                    Next
                ElseIf ftp_IndexSeperatePrint = "Y" And ftp_IndexOn = "C" Then
                    ' The category variant joins on i.gcode2 with sgcode 'CATEG' and groups by
                    ' parnam and box_b. A category spread over two box_b values is therefore
                    ' printed twice. parnam labels the document, while box_b chooses the printer.
                    groupcodeStr = "0,"
                    For Each mydatarow In dtDis.Rows
                        groupcodeStr = groupcodeStr & mydatarow.Item("code") & ","
                    Next
                    groupcodeStr = Mid(groupcodeStr, 1, (Len(groupcodeStr) - 1))

                    Dim cnn As OleDbConnection
                    cnn = New OleDbConnection
                    cnn.ConnectionString = connectionString
                    cnn.Open()
                    Dim dataCmd11 As OleDbCommand
                    dataCmd11 = New OleDbCommand
                    dataCmd11.Connection = cnn
                    dataCmd11.CommandText = "select s.box_b,s.parnam from items as i,supportall as s where s.code=i.gcode2 and i.code in(" & groupcodeStr & ") and s.sgcode='CATEG' GROUP by s.parnam,s.box_b order by s.parnam"
                    Dim ddbben12 As New DataTable
                    Dim ddbknm12 As New OleDbDataAdapter(dataCmd11)
                    Try
                        ddbknm12.Fill(ddbben12)
                    Finally
                        cnn.Close()
                    End Try
                    Dim row As DataRow
                    For Each row In ddbben12.Rows
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), row("parnam") & String.Empty)
                        If setupmodule.Setting.SeprateGroupCodeAsPrinterPort = "Y" Then
                            Get_Printer_Setting_Name(row("box_b"))
                            Try
                                If ftp_PrinterName.Length > 0 Then
                                    laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        laserPrintDocument.Print()
                    Next
                End If

            Else
                Dim prnPreview As New PrintDialog()
                ' For non-separate printing, the first matching case wins: copies with the
                ' transaction dialog setting, then the copy-name rule, then several configured
                ' copies, then a single copy. In each case a "D.M.P." format goes to
                ' print_DMPformat instead of the laser document.
                If setupmodule.Setting.PrintCopies = "Y" And setupmodule.Setting.PrinterDialoge_Transaction = "Y" Then

                    prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                    If formatHead = "D.M.P." Then
                        Call print_DMPformat()
                    ElseIf setupmodule.Setting.PrinterDialoge_Transaction = "Y" Then '-------Save as XPS at Exports sub Dir
                        ' In this case the returned document itself is printed to an .xps file in
                        ' the EXPORTs folder under the application directory. The file is named
                        ' from the bill number after ReplaceSpecialCharWithBlank.
                        prnPreview.Document.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                        prnPreview.Document.PrinterSettings.PrintToFile = True
                        prnPreview.Document.PrinterSettings.PrintFileName = My.Application.Info.DirectoryPath & "\" & "EXPORTs" & "\" & ReplaceSpecialCharWithBlank(txtBillNo.Text) & ".xps"
                        prnPreview.Document.Print()

                    Else
                        laserPrintDocument.Print()
                    End If
                ElseIf ftp_CopyNameActuleBases = "YES" And MyCheckTransaction <> "new" Then
                    prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                    If formatHead = "D.M.P." Then
                        Call print_DMPformat()
                    Else
                        laserPrintDocument.Print()
                    End If
                ElseIf Val(ftp_PrintCopies) > 1 Then
                    For copyinc As Integer = 1 To ftp_PrintCopies
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, copyinc, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                        If formatHead = "D.M.P." Then
                            Call print_DMPformat()
                        Else
                            laserPrintDocument.Print()
                        End If
                    Next
                Else
                    ' The default case prints one document using the caller's copy number.
                    prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                    If formatHead = "D.M.P." Then
                        Call print_DMPformat()
                    Else
                        laserPrintDocument.Print()
                    End If
                End If

            End If

            ' A second print pass runs for a sale bill with SaleBillPrint2Time, for a sale challan
            ' with SaleChallanPrint2Time, or for an "L" challan with SaleBillPrint2Time. The
            ' second pass uses type 41, 42 or 43 respectively, and its settings are loaded before
            ' PrintType is changed.
            If (mdistype(TFindex) = "S" And MeAsChallan = False And Setting.SaleBillPrint2Time = "Y") Or (mdistype(TFindex) = "S" And MeAsChallan = True And Setting.SaleChallanPrint2Time = "Y") Or (mdistype(TFindex) = "L" And MeAsChallan = True And Setting.SaleBillPrint2Time = "Y") Then
                If mdistype(TFindex) = "L" Then
                    FontWithoutPriceArail = ""
                    FontWithoutPriceCourierNew = ""
                    Call load_fromat_Setups(FontWithoutPriceArail, FontWithoutPriceCourierNew, 43)
                    PrintType = 43

                Else
                    FontWithoutPriceCourierNew = ""
                    FontWithoutPriceArail = ""
                    Call load_fromat_Setups(FontWithoutPriceCourierNew, FontWithoutPriceArail, If(MeAsChallan = False, 41, 42))
                    PrintType = If(MeAsChallan = False, 41, 42)
                End If

                ' Unlike the first pass, the second pass runs with printDtBdis set to Nothing.
                printDtBdis = Nothing

                Dim prnPreview As New PrintDialog()
                Dim mydatarow As DataRow
                Dim groupcodeStr As String
                ' In the second pass, separate printing always groups by item group (GROUP via
                ' i.gcode), even when ftp_IndexOn is "C".
                If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn <> "N" Then
                    groupcodeStr = "0,"
                    For Each mydatarow In dtDis.Rows
                        groupcodeStr = groupcodeStr & mydatarow.Item("code") & ","
                    Next
                    groupcodeStr = Mid(groupcodeStr, 1, (Len(groupcodeStr) - 1))

                    Dim cnn As OleDbConnection
                    cnn = New OleDbConnection
                    cnn.ConnectionString = connectionString
                    cnn.Open()
                    Dim dataCmd11 As OleDbCommand
                    dataCmd11 = New OleDbCommand
                    dataCmd11.Connection = cnn
                    dataCmd11.CommandText = "select s.box_b from items as i,supportall as s where s.code=i.gcode and i.code in(" & groupcodeStr & ") and s.sgcode='GROUP' GROUP by s.box_b order by s.box_b"
                    Dim ddbben12 As New DataTable
                    Dim ddbknm12 As New OleDbDataAdapter(dataCmd11)
                    Try
                        ddbknm12.Fill(ddbben12)
                    Finally
                        cnn.Close()
                    End Try
                    Dim row As DataRow
                    For Each row In ddbben12.Rows
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), row("box_b") & String.Empty)
                        If setupmodule.Setting.SeprateGroupCodeAsPrinterPort = "Y" Then
                            Get_Printer_Setting_Name(row("box_b"))
                            Try
                                If ftp_PrinterName.Length > 0 Then
                                    laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        laserPrintDocument.Print()
                    Next
                Else
                    ' Printing without separation follows the same order of cases as the first
                    ' pass, now using the second-pass PrintType.
                    If setupmodule.Setting.PrintCopies = "Y" And setupmodule.Setting.PrinterDialoge_Transaction = "Y" Then
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                        If formatHead = "D.M.P." Then
                            Call print_DMPformat()
                        ElseIf setupmodule.Setting.PrinterDialoge_Transaction = "Y" Then '-------Save as XPS at Exports sub Dir
                            prnPreview.Document.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                            prnPreview.Document.PrinterSettings.PrintToFile = True
                            prnPreview.Document.PrinterSettings.PrintFileName = My.Application.Info.DirectoryPath & "\" & "EXPORTs" & "\" & ReplaceSpecialCharWithBlank(txtBillNo.Text) & ".xps"
                            prnPreview.Document.Print()
                        Else
                            laserPrintDocument.Print()
                        End If
                    ElseIf ftp_CopyNameActuleBases = "YES" And MyCheckTransaction <> "new" Then
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                        If formatHead = "D.M.P." Then
                            Call print_DMPformat()
                        Else
                            laserPrintDocument.Print()
                        End If
                    ElseIf Val(ftp_PrintCopies) > 1 Then
                        For copyinc As Integer = 1 To ftp_PrintCopies
                            prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, copyinc, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                            If formatHead = "D.M.P." Then
                                Call print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        Next
                    Else
                        prnPreview.Document = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                                                                        IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                        If formatHead = "D.M.P." Then
                            Call print_DMPformat()
                        Else
                            laserPrintDocument.Print()
                        End If
                    End If
                End If
            End If
            '-----------
            Dim myPrintArgument As New ArgumentPrintUpdateVoucher
            ' Only the "print" branch reaches this point, after both passes. The worker runs
            ' MainMdi.bgWorkPrintUpdate_DoWork with the voucher number asynchronously, so this
            ' method returns without waiting for it.
            myPrintArgument._Voucher = MyVoucherNo
            Dim bgWorkPrintUpdate As New System.ComponentModel.BackgroundWorker
            AddHandler bgWorkPrintUpdate.DoWork,
                                AddressOf MainMdi.bgWorkPrintUpdate_DoWork
            bgWorkPrintUpdate.RunWorkerAsync(myPrintArgument)

            '------------
        Else
            ' Any other Print_View value lands here, including values other than the five export
            ' modes. In that case only the snapshot and the wait form are set up, and no file is
            ' produced. The form is not re-enabled in this method.
            Me.Enabled = False
            printDtBdis = New DataTable
            printDtBdis = dtDis.Copy
            If mydtMdis IsNot Nothing Then
                printDtMdis = New DataTable
                printDtMdis = mydtMdis.Copy
            End If
            If myDtPayModes IsNot Nothing Then
                printDtPaymodes = New DataTable
                printDtPaymodes = myDtPayModes.Copy
            End If
            Call load_fromat_Setups(FontWithoutPriceArail, FontWithoutPriceCourierNew, PrintType)


            '-----------
            WaitShadow.Close()
            ' The wait form is aligned to pleasewaitform, whose message labels show progress for
            ' the export that follows.
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Generating file"

            ' Email and messaging always build copy 1. Any exception from sending is caught and
            ' shown to the user, so the method returns normally.
            If Print_View = "email" Then
                pleasewaitform.lblMsg2.Text = "PDF"
                pleasewaitform.Refresh()
                Dim pdd As PrintDocument
                ' The built document is handed to Email_Sending as the source of the PDF shown in
                ' the wait message.
                pdd = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan,
                                      IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                Try
                    Email_Sending(pdd)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf Print_View = "wapp" Then
                pleasewaitform.lblMsg2.Text = "PDF"
                pleasewaitform.Refresh()
                Dim pdd As PrintDocument
                pdd = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan,
                                      IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")
                Try
                    WhApp_Sending(pdd)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            ElseIf Print_View = "word" Then
                pleasewaitform.lblMsg2.Text = "WORD"
                pleasewaitform.Refresh()
                ' In "word" mode, format_LaserAll is only called for its side effects; the
                ' returned document is discarded.
                format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan,
                                      IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "word")

            ElseIf Print_View = "html" Then
                pleasewaitform.lblMsg2.Text = "HTML"
                pleasewaitform.Refresh()
                format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan,
                                      IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "html")

                ' The HTML path uses the raw bill number from the reports folder, while the XPS
                ' paths strip special characters. If the file cannot be opened, the error is
                ' ignored silently.
                Dim datPath As String = My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".html"
                Try
                    System.Diagnostics.Process.Start(datPath)
                Catch ex As Exception
                End Try
            ElseIf Print_View = "xps" Then

                ' XPS export uses the caller's prnCopyNo and writes to the same EXPORTs file name
                ' as the dialog case above.
                Dim myPrintDialoge As New PrintDialog()
                Dim laserPrintDocument11 As PrintDocument
                laserPrintDocument11 = format_LaserAll(PrintType, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan,
                                      IIf(cmbFormat.Visible = True, cmbFormat.Text, ""), "")

                laserPrintDocument11.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                laserPrintDocument11.PrinterSettings.PrintToFile = True
                laserPrintDocument11.PrinterSettings.PrintFileName = My.Application.Info.DirectoryPath & "\" & "EXPORTs" & "\" & ReplaceSpecialCharWithBlank(txtBillNo.Text) & ".xps"
                laserPrintDocument11.Print()

                ' After printing, every running process named xpsrchvw is killed.
                For Each pro As Process In Process.GetProcesses
                    If pro.ProcessName = "xpsrchvw" Then pro.Kill()
                Next
            End If
        End If
    End Sub
End Class

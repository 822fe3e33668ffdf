' Prints, previews or exports three transaction documents, and turns a print document into a PDF
' that is attached in the mail form. Print_Estimate, Print_CoverNote and Print_BankLetter share
' one body that branches on Print_View. "view" hands the built document to the preview form along
' with the party's contact details. "print" sends it to a printer or to an XPS file. The export
' modes pass a mode name to format_LaserAll, and for pdf and html they then open a file named
' after the bill number under reports. Email_Sending prints a given document through the stored
' PDF printer into EXPORTs and opens the mailer with that file attached.
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print_View picks the branch: "view", "print", or any other value for the export branch,
    ''' where only "pdf", "word" and "html" produce output; any other value just shows and closes
    ''' the wait forms. prnCopyNo reaches format_LaserAll only in the print branch, and preview and
    ''' exports always pass 1.
    ''' </summary>
    Public Sub Print_Estimate(ByVal Print_View As String, ByVal prnCopyNo As Integer)
        ' This ID selects the layout for load_fromat_Setups and format_LaserAll. Print_CoverNote
        ' and Print_BankLetter repeat this body and differ in code only by their own ID, so a
        ' change to one branch here usually needs the same change in both.
        Dim myPrintingName_Symbol_ID As Integer = 23
        PrintSetup.getOnLine_Printer()
        If Print_View = "view" Then
            Dim myMediaSource As String = ""
            Dim myLayoutProgram As String = ""
            load_fromat_Setups(myMediaSource, myLayoutProgram, myPrintingName_Symbol_ID)
            ' The format argument is cmbFormat.Text only when Setting.PrintFormatAsk is "Y",
            ' otherwise an empty string. The last argument is empty for a printable document and
            ' holds a mode name in the export branch.
            PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "")
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = But_View
            PrintPriviewForm.myEmailTo = myPartyEmail
            ' The mobile number comes from txtGeneral2 only when it is visible and holds something
            ' besides spaces. For example, "  " trims to length 0, so myPartyMobileNo is used
            ' instead. When the box is used, its untrimmed text is what gets passed.
            If txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 Then
                PrintPriviewForm.myMobileNo = txtGeneral2.Text
            Else
                PrintPriviewForm.myMobileNo = myPartyMobileNo
            End If
            PrintPriviewForm.myDocNameNo = txtBillNo.Text
            ' Concatenating with String.Empty turns a Nothing value into "", so myEMailCC is never
            ' Nothing.
            PrintPriviewForm.myEMailCC = myPartyCrmEmail & String.Empty
        ElseIf Print_View = "print" Then
            Dim myMediaSource As String = ""
            Dim myLayoutProgram As String = ""
            Dim AnyPrintStopForIndexPrinting As Boolean = False
            load_fromat_Setups(myMediaSource, myLayoutProgram, myPrintingName_Symbol_ID)
            ' With separate index printing set to "Y" and ftp_IndexOn anything but "N", the print
            ' branch outputs nothing at all, not even through the D.M.P. path.
            If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn <> "N" Then AnyPrintStopForIndexPrinting = True
            If AnyPrintStopForIndexPrinting = False Then
                ' The dialog is never shown; it only holds the document that format_LaserAll
                ' returns, built with prnCopyNo passed through.
                Dim pd As New PrintDialog
                pd.Document = format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "")
                ' formatHead is read after load_fromat_Setups and format_LaserAll have run. When
                ' it is "D.M.P.", the document just built is not printed; print_DMPformat produces
                ' the output and the method returns at once.
                If formatHead = "D.M.P." Then
                    print_DMPformat()
                    Exit Sub
                End If

                ' When Setting.PrinterDialoge_Transaction is "Y", output goes to the XPS writer as
                ' a file rather than to a printer. The file is named after the bill number with
                ' special characters blanked and placed under EXPORTs.
                If Setting.PrinterDialoge_Transaction = "Y" Then
                    pd.Document.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                    pd.Document.PrinterSettings.PrintToFile = True
                    pd.Document.PrinterSettings.PrintFileName = My.Application.Info.DirectoryPath & "\EXPORTs\" & ReplaceSpecialCharWithBlank(txtBillNo.Text) & ".xps"
                    pd.Document.Print()
                Else
                    ' Otherwise laserPrintDocument is printed, not the pd.Document built above.
                    laserPrintDocument.Print()
                End If

            End If
        Else
            ' The export branch disables this form while files are written. WaitShadow is closed
            ' and reopened so it is shown afresh and aligned to pleasewaitform by ShadoAlign.
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Exporting Entry to"
            If Print_View = "pdf" Then
                pleasewaitform.lblMsg2.Text = "PDF"
                ' Refresh paints the message now, because format_LaserAll runs on this thread and
                ' the form could not repaint until it returns.
                pleasewaitform.Refresh()
                ' Unlike the view and print branches, this branch does not call load_fromat_Setups
                ' first. The document format_LaserAll returns is ignored; only the file it writes
                ' is used.
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "pdf")
                Try
                    ' The file name must match the one format_LaserAll writes under reports. A
                    ' failure to open it is shown to the user, and the "word" export opens
                    ' nothing.
                    Process.Start(My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".pdf")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            ElseIf Print_View = "word" Then
                pleasewaitform.lblMsg2.Text = "WORD"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "word")
            ElseIf Print_View = "html" Then
                pleasewaitform.lblMsg2.Text = "HTML"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "html")
                Try
                    ' The HTML file is opened the same way as the PDF, but a failure to open it is
                    ' discarded without any message.
                    Process.Start(My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".html")
                Catch ex As Exception
                End Try

            End If
            ' Closing both wait forms and re-enabling this form runs after every export mode,
            ' including a mode with no matching branch.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Print_Estimate, with the same branches, wait forms and file locations under
    ''' reports and EXPORTs.
    ''' </summary>
    Public Sub Print_CoverNote(ByVal Print_View As String, ByVal prnCopyNo As Integer)
        ' Layout ID passed to load_fromat_Setups and format_LaserAll; it is the only code
        ' difference from Print_Estimate.
        Dim myPrintingName_Symbol_ID As Integer = 31
        PrintSetup.getOnLine_Printer()
        If Print_View = "view" Then
            Dim myMediaSource As String = ""
            Dim myLayoutProgram As String = ""
            load_fromat_Setups(myMediaSource, myLayoutProgram, myPrintingName_Symbol_ID)
            PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "")
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = But_View
            PrintPriviewForm.myEmailTo = myPartyEmail
            If txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 Then
                PrintPriviewForm.myMobileNo = txtGeneral2.Text
            Else
                PrintPriviewForm.myMobileNo = myPartyMobileNo
            End If
            PrintPriviewForm.myDocNameNo = txtBillNo.Text
            PrintPriviewForm.myEMailCC = myPartyCrmEmail & String.Empty
        ElseIf Print_View = "print" Then
            Dim myMediaSource As String = ""
            Dim myLayoutProgram As String = ""
            Dim AnyPrintStopForIndexPrinting As Boolean = False
            load_fromat_Setups(myMediaSource, myLayoutProgram, myPrintingName_Symbol_ID)
            If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn <> "N" Then AnyPrintStopForIndexPrinting = True
            If AnyPrintStopForIndexPrinting = False Then
                Dim pd As New PrintDialog
                pd.Document = format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "")
                If formatHead = "D.M.P." Then
                    print_DMPformat()
                    Exit Sub
                End If

                If Setting.PrinterDialoge_Transaction = "Y" Then
                    pd.Document.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                    pd.Document.PrinterSettings.PrintToFile = True
                    pd.Document.PrinterSettings.PrintFileName = My.Application.Info.DirectoryPath & "\EXPORTs\" & ReplaceSpecialCharWithBlank(txtBillNo.Text) & ".xps"
                    pd.Document.Print()
                Else
                    laserPrintDocument.Print()
                End If
            End If
        Else
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Exporting Entry to"
            If Print_View = "pdf" Then
                pleasewaitform.lblMsg2.Text = "PDF"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "pdf")
                Try
                    Process.Start(My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".pdf")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            ElseIf Print_View = "word" Then
                pleasewaitform.lblMsg2.Text = "WORD"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "word")
            ElseIf Print_View = "html" Then
                pleasewaitform.lblMsg2.Text = "HTML"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "html")
                Try
                    Process.Start(My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".html")
                Catch ex As Exception
                End Try

            End If
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Print_Estimate and Print_CoverNote, differing only in the layout ID below.
    ''' </summary>
    Public Sub Print_BankLetter(ByVal Print_View As String, ByVal prnCopyNo As Integer)
        Dim myPrintingName_Symbol_ID As Integer = 30
        PrintSetup.getOnLine_Printer()
        If Print_View = "view" Then
            Dim myMediaSource As String = ""
            Dim myLayoutProgram As String = ""
            load_fromat_Setups(myMediaSource, myLayoutProgram, myPrintingName_Symbol_ID)
            PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "")
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = But_View
            PrintPriviewForm.myEmailTo = myPartyEmail
            If txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 Then
                PrintPriviewForm.myMobileNo = txtGeneral2.Text
            Else
                PrintPriviewForm.myMobileNo = myPartyMobileNo
            End If
            PrintPriviewForm.myDocNameNo = txtBillNo.Text
            PrintPriviewForm.myEMailCC = myPartyCrmEmail & String.Empty
        ElseIf Print_View = "print" Then
            Dim myMediaSource As String = ""
            Dim myLayoutProgram As String = ""
            Dim AnyPrintStopForIndexPrinting As Boolean = False
            load_fromat_Setups(myMediaSource, myLayoutProgram, myPrintingName_Symbol_ID)
            If ftp_IndexSeperatePrint = "Y" And ftp_IndexOn <> "N" Then AnyPrintStopForIndexPrinting = True
            If AnyPrintStopForIndexPrinting = False Then
                Dim pd As New PrintDialog
                pd.Document = format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, prnCopyNo, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "")
                If formatHead = "D.M.P." Then
                    print_DMPformat()
                    Exit Sub
                End If

                If Setting.PrinterDialoge_Transaction = "Y" Then
                    pd.Document.PrinterSettings.PrinterName = "Microsoft XPS Document Writer"
                    pd.Document.PrinterSettings.PrintToFile = True
                    pd.Document.PrinterSettings.PrintFileName = My.Application.Info.DirectoryPath & "\EXPORTs\" & ReplaceSpecialCharWithBlank(txtBillNo.Text) & ".xps"
                    pd.Document.Print()
                Else
                    laserPrintDocument.Print()
                End If
            End If
        Else
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Exporting Entry to"
            If Print_View = "pdf" Then
                pleasewaitform.lblMsg2.Text = "PDF"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "pdf")
                Try
                    Process.Start(My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".pdf")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            ElseIf Print_View = "word" Then
                pleasewaitform.lblMsg2.Text = "WORD"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "word")
            ElseIf Print_View = "html" Then
                pleasewaitform.lblMsg2.Text = "HTML"
                pleasewaitform.Refresh()
                format_LaserAll(myPrintingName_Symbol_ID, txtBillNo.Text, MyVoucherNo, 1, MeAsChallan, IIf(Setting.PrintFormatAsk = "Y", cmbFormat.Text, ""), "html")
                Try
                    Process.Start(My.Application.Info.DirectoryPath & "\reports\" & txtBillNo.Text & ".html")
                Catch ex As Exception
                End Try

            End If
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the given document through a PDF printer driver into a file under EXPORTs, then opens
    ''' the mail form with that file in the first row of its grid.
    ''' </summary>
    Private Sub Email_Sending(ByVal document As PrintDocument)
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Email"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' An empty Setting.PrintToPDF means no PDF printer has been chosen yet. The user picks one
        ' in a print dialog, and the choice is saved both to the database and to Setting, so later
        ' calls skip this step.
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" + vbCrLf + "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim pd As New PrintDialog
            pd.AllowSomePages = False
            If pd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Using cn As New OleDbConnection
                    cn.ConnectionString = connectionString
                    cn.Open()
                    Using cmds As New OleDbCommand
                        cmds.Connection = cn
                        ' The printer name is written to misc17 of the slipno row with srno 2.
                        ' OleDb binds "?" placeholders by position, so the parameter name "@a" has
                        ' no effect.
                        cmds.CommandText = "update slipno set misc17=? where srno=2"
                        cmds.Parameters.AddWithValue("@a", pd.PrinterSettings.PrinterName)
                        cmds.ExecuteNonQuery()
                    End Using
                End Using
                Setting.PrintToPDF = pd.PrinterSettings.PrinterName
            Else
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                Exit Sub
            End If
        End If
        Dim rnd As New Random()
        ' filename is a form-level field, not a local, and is later placed in the mail grid. It is
        ' built from compname with spaces turned into underscores and "&" removed before
        ' ReplaceSpecialChar runs, plus a non-negative random integer. For example, "A & B"
        ' becomes "A__B" before ReplaceSpecialChar, so with a draw of 12345 the name ends in
        ' "_12345.pdf".
        filename = My.Application.Info.DirectoryPath & "\EXPORTs\" & ReplaceSpecialChar(Replace(Replace(compname, " ", "_"), "&", "")) & "_" & rnd.Next() & ".pdf"
        document.DocumentName = filename
        ' The document is sent to the stored PDF printer with PrintToFile set, so its output lands
        ' at filename; DocumentName is set to the same path.
        document.PrinterSettings.PrinterName = Setting.PrintToPDF
        document.PrinterSettings.PrintToFile = True
        document.PrinterSettings.PrintFileName = filename
        ' Print runs the document's page events on this thread before the wait forms are shown
        ' again.
        document.Print()
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' The "Sending E-mail" text is painted, and then both wait forms are closed before the
        ' mail form opens.
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()

        ' This form stays disabled while the mail form is open. meLoadFrom and meFocusTo pass this
        ' form's name and the email button to the mail form; this method does not read them again.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = btnPrintEmail
        WavesMailerForm.txtTo.Text = myPartyEmail
        WavesMailerForm.txtCC.Text = myPartyCrmEmail
        WavesMailerForm.txtSubject.Text = txtBillNo.Text
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbNewLine & "Please find herewith " + vbNewLine + vbNewLine + "Thanks"
        ' Rows(0) is the row just added only when the grid was empty beforehand; the file path
        ' goes into that row's "note" cell.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = filename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' Get_email_id runs last, after the recipients, subject, message and attachment have been
        ' filled in.
        WavesMailerForm.Get_email_id()
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class

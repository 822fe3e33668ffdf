' Builds a PDF of a print document and sends it over WhatsApp, and writes the party's outstanding
' entries for the current voucher. WhApp_Sending shows a wait window and makes sure a PDF printer
' is set. It then builds a URL-encoded caption, picks the phone number and writes the PDF, either
' through PdfConverter or by printing to a file, before passing everything to SendWhatsAppMessage.
' Update_OutStanding has the signature of a BackgroundWorker DoWork handler. It turns the rows of
' myOutDt into pend and pendings inserts, then refreshes the ledger for MyPartyCode. Both methods
' share form state: filename, myOutDt, MyVoucherNo, MySvoucherNo and myUniqueId.
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports CaldaTro.Services

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both shown exit paths close the wait windows and set Me.Enabled back to True, so a caller
    ''' may disable the form before calling. The document is disposed here and must not be reused
    ''' afterwards.
    ''' </summary>
    Private Sub WhApp_Sending(document As Printing.PrintDocument)

        ' The labels are set before the window is shown so that its first paint already carries
        ' the message.
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Whats App"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Refresh forces a paint now, because the PDF work below runs on the UI thread and would
        ' otherwise leave the window blank.
        pleasewaitform.Refresh()
        ' The serializer is used only to turn the WABA template JSON into WabaTemplateClass, so
        ' its TemplateHeader can be checked.
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
        ' If no PDF printer is set, the user's pick is saved to slipno misc17 (srno=2) and to the
        ' setting. If the user cancels, nothing is sent.
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" & vbCrLf & "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim y As New PrintDialog()
            y.AllowSomePages = False

            If y.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim thiscn As New OleDb.OleDbConnection()
                thiscn.ConnectionString = CompanyModule.connectionString
                thiscn.Open()

                Dim mycmd As New OleDb.OleDbCommand()
                mycmd.Connection = thiscn
                mycmd.CommandText = "update slipno set misc17=? where srno=2"
                mycmd.Parameters.AddWithValue("@a", y.PrinterSettings.PrinterName)

                mycmd.ExecuteNonQuery()
                mycmd.Dispose()
                thiscn.Close()
                ' The in-memory setting is updated too, so later sends in this session skip the
                ' printer dialog.
                Setting.PrintToPDF = y.PrinterSettings.PrinterName

            Else
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                Exit Sub
            End If

        End If

        ' This is the default caption, and it already ends with the company footer.
        Dim myCaption As String = "Dear Sir," & vbCrLf & "Please find herewith " & vbCrLf & "_Thanks_" & vbCrLf & vbCrLf & vbCrLf & "from" & vbCrLf & GetWhatsAppCompanyInfo()

        ' Both flags must hold: the bill-message setting must be "Y" and mdistype(TFindex) must be
        ' "S". Template 1, when it is non-empty, replaces the caption. The footer is then
        ' appended.
        If Setting.WhatsAppWithMessageOfBill = "Y" And mdistype(TFindex) = "S" Then
            Dim ft As String = Get_SmsTemplate(1)
            If ft.Length > 0 Then
                myCaption = Design_SmsTemplate(ft)
            End If
            myCaption = myCaption & vbCrLf & vbCrLf & vbCrLf & "from" & vbCrLf & GetWhatsAppCompanyInfo()
        End If

        ' The raw JSON is kept, because it is passed unchanged to SendWhatsAppMessage. The
        ' deserialized copy decides only whether a PDF is made.
        Dim wabatemp As String = Design_WABATemplate(1)
        Dim temp As WhatsAppModule.WabaTemplateClass = js.Deserialize(Of WhatsAppModule.WabaTemplateClass)(wabatemp)
        ' Encoding happens after all text is assembled, so vbCrLf becomes %0D%0A once and is not
        ' encoded twice.
        myCaption = System.Web.HttpUtility.UrlEncode(myCaption)
        Dim MyPhoneNo As String = String.Empty
        ' The number in txtGeneral2 is used only when the setting is "Y" or "S", the box is
        ' visible and not blank, and the patient-mobile heading reads MOBILE in any case.
        ' Otherwise the party's mobile number is used.
        If (Setting.WhatsAppToBillToShippedToAuto = "Y" Or Setting.WhatsAppToBillToShippedToAuto = "S") AndAlso txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 AndAlso (UCase(Setting.PatientMobileHed) = "MOBILE") Then
            MyPhoneNo = txtGeneral2.Text
        Else
            MyPhoneNo = myPartyMobileNo
        End If
        Dim Mycaptions As String
        Dim MyFolder As String = My.Application.Info.DirectoryPath

        ' CreateDirectory does nothing if the folder already exists. Any other error is swallowed
        ' here and only surfaces when the PDF is written.
        Try
            System.IO.Directory.CreateDirectory(MyFolder & "\" & "WhatsAppDoc")
        Catch ex As Exception

        End Try

        Dim MyFolder1 As String = "WhatsAppDoc"
        ' InStr is 1-based, so any position above 0 means "DO" appears somewhere in the
        ' upper-cased printer name. For example, a printer name containing "do" sends files to
        ' Exports instead.
        If InStr(UCase(Setting.PrintToPDF), "DO") > 0 Then
            MyFolder1 = "Exports"
        End If

        Dim rn As New Random
        ' The name is made of party, bill number, a timestamp with a 12-hour hour plus AM/PM, and
        ' compshort. Two sends for the same party and bill within one second produce the same
        ' name.
        Mycaptions = ReplaceSpecialChar(MyPartyName) & "_" & ReplaceSpecialChar(txtBillNo.Text) & "_" & Format(Now, "dd_MM_yyyy_h_mm_ss_tt_") & compshort & ".pdf"

        ' A template header of "No Header" means no attachment: no PDF is made, and both the file
        ' path and the attachment name go out empty.
        If temp.TemplateHeader <> "No Header" Then

            ' filename is a form-level field, so its value stays set after this method returns.
            filename = My.Application.Info.DirectoryPath & "\" & MyFolder1 & "\" & Mycaptions

            Dim MyFileNm As String = filename
            If MyPdfUsingPdfSharp = True Then

                Dim converter As New PdfConverter()
                converter.ConvertPrintDocumentToPdf(document, MyFileNm)
            Else

                ' With PrintToFile and PrintFileName set, the printer's output is written to
                ' MyFileNm instead of going to paper.
                document.DocumentName = MyFileNm

                document.PrinterSettings.PrinterName = Setting.PrintToPDF

                document.PrinterSettings.PrintToFile = True

                document.PrinterSettings.PrintFileName = MyFileNm

                ' Val returns 0 for non-numeric text, so the custom paper size applies only when
                ' both setup values are positive. The size itself comes from pageWidth and
                ' pageHeight, which PaperSize reads as hundredths of an inch.
                If Val(setupmodule.ftp_PageSizeWIDTH) > 0 AndAlso Val(setupmodule.ftp_PageSizeHEIGHT) > 0 Then

                    document.DefaultPageSettings.PaperSize = New Drawing.Printing.PaperSize("Custom Size", pageWidth, pageHeight)
                    document.PrinterSettings.DefaultPageSettings.PaperSize = New Drawing.Printing.PaperSize("Custom Size", pageWidth, pageHeight)
                End If

                Try
                    document.Print()
                Catch ex As Exception
                    ' If printing fails, the printer name is restored and the converter writes the
                    ' same file. MyPdfUsingPdfSharp stays True, so later sends go straight to the
                    ' converter.
                    document.PrinterSettings.PrinterName = ftp_PrinterName
                    MyPdfUsingPdfSharp = True
                    Dim converter As New PdfConverter()
                    converter.ConvertPrintDocumentToPdf(document, MyFileNm)
                End Try


            End If

        Else
            Mycaptions = String.Empty
            filename = String.Empty
        End If
        document.Dispose()

        ' When WhatsAppWithMessage is not "Y", the text "-" is sent instead of the caption.
        SendWhatsAppMessage(MyPhoneNo, IIf(Setting.WhatsAppWithMessage = "Y", myCaption, "-"), filename, Mycaptions, "", wabatemp)
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Rows with a non-zero advance become one pend row of type "A". Rows with zero advance and
    ''' type "N" become a pendings invoice row plus a matching pend row. All other rows are skipped.
    ''' Each insert commits on its own.
    ''' </summary>
    Public Sub Update_OutStanding(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim thiscn As New OleDb.OleDbConnection()
        thiscn.ConnectionString = CompanyModule.connectionString

        Try
            Dim mycmd As New OleDb.OleDbCommand()

            For Each irow As DataRow In myOutDt.Rows
                If irow!advance <> 0 Then
                    mycmd = New OleDb.OleDbCommand()
                    mycmd.Connection = thiscn
                    mycmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    mycmd.Parameters.AddWithValue("@ord", irow!ord)
                    mycmd.Parameters.AddWithValue("@ddate", irow!ddate)
                    mycmd.Parameters.AddWithValue("@vcn", irow!vcn)
                    ' An advance of 500 with cd "Cr" is stored as -500, while any other cd value
                    ' stores +500.
                    If irow!cd = "Cr" Then
                        mycmd.Parameters.AddWithValue("@final", irow!advance * -1)
                    Else
                        mycmd.Parameters.AddWithValue("@final", irow!advance)
                    End If

                    ' voucher takes the current MyVoucherNo, while adjvoucher keeps the row's own
                    ' voucher. This links the advance to the voucher it adjusts.
                    mycmd.Parameters.AddWithValue("@voucher", MyVoucherNo)
                    mycmd.Parameters.AddWithValue("@duedays", 0)
                    mycmd.Parameters.AddWithValue("@adjvoucher", irow!voucher)
                    mycmd.Parameters.AddWithValue("@type", "A")
                    mycmd.Parameters.AddWithValue("@svoucher", irow!svoucher)
                    mycmd.Parameters.AddWithValue("@mr", irow!mr)
                    mycmd.Parameters.AddWithValue("@rout", irow!rout)
                    mycmd.Parameters.AddWithValue("@area", irow!area)
                    mycmd.Parameters.AddWithValue("@remark", irow!remark)
                    mycmd.Parameters.AddWithValue("@syncs", "N")
                    mycmd.Parameters.AddWithValue("@pdc", "")
                    mycmd.Parameters.AddWithValue("@unid", myUniqueId)
                    ' The connection is opened and closed around each single insert.
                    thiscn.Open()
                    mycmd.ExecuteNonQuery()
                    thiscn.Close()
                Else

                    If irow!type = "N" Then
                        mycmd = New OleDb.OleDbCommand()
                        mycmd.Connection = thiscn
                        mycmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        mycmd.Parameters.AddWithValue("@ord", irow!ord)
                        mycmd.Parameters.AddWithValue("@ddate", irow!ddate)
                        mycmd.Parameters.AddWithValue("@vcn", irow!vcn)
                        mycmd.Parameters.AddWithValue("@invtype", "I")
                        mycmd.Parameters.AddWithValue("@final", irow!final)
                        ' The invoice starts fully unpaid: balance equals final, and pdless,
                        ' itemiss and itemope are zero. readydate reuses duedate.
                        mycmd.Parameters.AddWithValue("@balance", irow!final)

                        mycmd.Parameters.AddWithValue("@acgroup", irow!acgroup)
                        mycmd.Parameters.AddWithValue("@voucher", irow!voucher)
                        mycmd.Parameters.AddWithValue("@duedays", irow!duedays)
                        mycmd.Parameters.AddWithValue("@duedate", irow!duedate)
                        mycmd.Parameters.AddWithValue("@pdless", 0)
                        mycmd.Parameters.AddWithValue("@svoucher", MySvoucherNo)
                        mycmd.Parameters.AddWithValue("@mr", irow!mr)
                        mycmd.Parameters.AddWithValue("@rout", irow!rout)
                        mycmd.Parameters.AddWithValue("@area", irow!area)
                        mycmd.Parameters.AddWithValue("@itemiss", 0)
                        mycmd.Parameters.AddWithValue("@itemope", 0)
                        mycmd.Parameters.AddWithValue("@readydate", irow!duedate)
                        mycmd.Parameters.AddWithValue("@remark", irow!remark)
                        mycmd.Parameters.AddWithValue("@syncs", "N")
                        mycmd.Parameters.AddWithValue("@pdc", "")
                        mycmd.Parameters.AddWithValue("@unid", myUniqueId)
                        thiscn.Open()
                        mycmd.ExecuteNonQuery()
                        thiscn.Close()


                        ' The companion pend row uses the invoice's voucher as both voucher and
                        ' adjvoucher.
                        mycmd = New OleDb.OleDbCommand()
                        mycmd.Connection = thiscn
                        mycmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        mycmd.Parameters.AddWithValue("@ord", irow!ord)
                        mycmd.Parameters.AddWithValue("@ddate", irow!ddate)
                        mycmd.Parameters.AddWithValue("@vcn", irow!vcn)
                        mycmd.Parameters.AddWithValue("@final", irow!final)

                        mycmd.Parameters.AddWithValue("@voucher", irow!voucher)
                        mycmd.Parameters.AddWithValue("@duedays", 0)
                        mycmd.Parameters.AddWithValue("@adjvoucher", irow!voucher)
                        mycmd.Parameters.AddWithValue("@type", "N")
                        mycmd.Parameters.AddWithValue("@svoucher", MySvoucherNo)
                        mycmd.Parameters.AddWithValue("@mr", irow!mr)
                        mycmd.Parameters.AddWithValue("@rout", irow!rout)
                        mycmd.Parameters.AddWithValue("@area", irow!area)
                        mycmd.Parameters.AddWithValue("@remark", irow!remark)
                        mycmd.Parameters.AddWithValue("@syncs", "N")
                        mycmd.Parameters.AddWithValue("@pdc", "")
                        mycmd.Parameters.AddWithValue("@unid", myUniqueId)
                        thiscn.Open()
                        mycmd.ExecuteNonQuery()
                        thiscn.Close()
                    End If
                End If
            Next
            ' The ledger refresh runs only if every row was inserted without an exception.
            Ledger_Outstanding_Update(MyPartyCode, "")
        Catch ex As Exception
            ' An exception stops the remaining rows and skips the ledger refresh. Rows inserted
            ' before it stay written.
            MsgBox(ex.ToString)
        Finally
            ' Close is repeated here because an exception between Open and Close would otherwise
            ' leave the connection open.
            thiscn.Close()
        End Try
    End Sub


End Class

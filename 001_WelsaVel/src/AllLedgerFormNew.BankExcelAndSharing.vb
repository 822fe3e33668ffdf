' Exports bank payment rows from the ledger grid to a new Excel workbook, and sends balance or
' share messages by SMS or WhatsApp. The Excel handler walks the checked grid rows and looks up
' each row's records in dtLedger by id. It writes one fixed-layout sheet row per record, then
' saves the workbook under the application's Exports folder. The SMS handler builds a balance
' message and hands the grid to WavesSMSForm. The WhatsApp and share handlers disable the form and
' show a wait screen while they build a URL-encoded message for the current row's number, then
' close the wait screen and re-enable the form in Finally.
Imports Microsoft.Office.Interop

Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid rows whose check cell is DBNull or False are skipped, so with nothing checked an empty
    ''' workbook is still saved and shown.
    ''' </summary>
    Private Sub PbBankExcel_Click(sender As Object, e As EventArgs) Handles PbBankExcel.Click
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing
        Dim cntCol As Integer = 0
        Dim cntRow As Integer = 0

        'open a new excel workbook
        Dim exportStr As String = Trim(ReplaceSpecialChar(compname)) & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim filepath As String = My.Application.Info.DirectoryPath & "\Exports\" + "Bank_Payments_" + exportStr + ".xlsx"
        Dim message As String = String.Empty
        Try

            Cursor = Cursors.WaitCursor
            ''check cbox cell is checked and process only checked row
            ''by first getting all data against checked rows(based on ID) in datatable
            ''then saving all datatable rows to excel.
            oBook = oExcel.Workbooks.Add

            'specify the sheet on which to work
            oSheet = oBook.ActiveSheet

            ' Widths cover columns A to H; the ninth column, holding DCR or NEFT, keeps Excel's
            ' default width.
            oSheet.Columns("A").ColumnWidth = 5
            oSheet.Columns("B").ColumnWidth = 20
            oSheet.Columns("C").ColumnWidth = 20
            oSheet.Columns("D").ColumnWidth = 15
            oSheet.Columns("E").ColumnWidth = 15
            oSheet.Columns("F").ColumnWidth = 30
            oSheet.Columns("G").ColumnWidth = 20
            oSheet.Columns("H").ColumnWidth = 20

            For Each row As DataGridViewRow In DGV.Rows
                If Not IsDBNull(row.Cells("check").Value) Then
                    If row.Cells("check").Value = True Then
                        ' The id is quoted as a string in the filter, and every dtLedger row
                        ' matching it becomes its own sheet row.
                        Dim result() As DataRow = dtLedger.Select("id='" & row.Cells("id").Value & "'")
                        For Each line As DataRow In result
                            'sheet data from dtLedger in excel.

                            cntRow += 1
                            ' cntCol restarts at zero for each record and is incremented before
                            ' every write, so each record fills columns 1 to 9 of a new row.
                            cntCol = 0
                            cntCol += 1
                            oSheet.Cells(cntRow, cntCol).Value = 1
                            cntCol += 1
                            ' The "@" text format is set before the value is written, so the
                            ' account number is stored as text rather than converted to a number.
                            oSheet.Cells(cntRow, cntCol).NumberFormat = "@"
                            oSheet.Cells(cntRow, cntCol).Value = CompBank1Acno
                            cntCol += 1
                            oSheet.Cells(cntRow, cntCol).Value = compname
                            cntCol += 1
                            oSheet.Cells(cntRow, cntCol).Value = "Salary"
                            cntCol += 1
                            ' The fifth column always receives 0, shown with the "#" number
                            ' format.
                            oSheet.Cells(cntRow, cntCol).NumberFormat = "#"
                            oSheet.Cells(cntRow, cntCol).Value = 0
                            cntCol += 1
                            oSheet.Cells(cntRow, cntCol).Value = line("lname")
                            cntCol += 1
                            oSheet.Cells(cntRow, cntCol).NumberFormat = "@"
                            oSheet.Cells(cntRow, cntCol).Value = line("bankacc")
                            cntCol += 1
                            oSheet.Cells(cntRow, cntCol).Value = line("bankifsc")
                            ' Only the first four IFSC characters are compared: company "ABCD0001"
                            ' and payee "ABCD0042" give DCR, while "WXYZ0042" gives NEFT.
                            ' Appending String.Empty turns a DBNull IFSC into "", which gives NEFT
                            ' unless the company prefix is also empty.
                            If Mid(CompBank1IFSC, 1, 4) = Mid(line("bankifsc") & String.Empty, 1, 4) Then
                                cntCol += 1
                                oSheet.Cells(cntRow, cntCol).Value = "DCR"
                            Else
                                cntCol += 1
                                oSheet.Cells(cntRow, cntCol).Value = "NEFT"
                            End If
                        Next
                    End If
                End If
            Next

            ' The workbook is saved before Excel is shown, and only the COM references are
            ' released, so the Excel window stays open for the user.
            oBook.SaveAs(filepath)
            oExcel.Visible = True
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)
        Catch ex As Exception
            ' On failure the workbook closes unsaved and Excel quits, so no hidden instance is
            ' left, and the full exception text is then shown.
            If oBook IsNot Nothing Then oBook.Close(False)
            oExcel.Quit()
            releaseObject(oSheet)
            releaseObject(oBook)
            releaseObject(oExcel)
            MsgBox(ex.ToString)
        Finally
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            cntCol = 0
            cntRow = 0
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub pbSMS_Click(sender As Object, e As EventArgs) Handles pbSms.Click
        Me.Enabled = False
        ' The built-in text is used only when template 30 is empty; otherwise Design_Template
        ' fills the template instead.
        Dim myMsg1 As String = "Namstey! Your Closing balance is Rs. [BH_LEDBALCUR] upto " & txtFiltTo.Text & " from " + Setting.SmsSignature
        Dim templeText As String = Get_SmsTemplate(30)
        If templeText.Length > 0 Then
            myMsg1 = Design_Template(templeText)
        End If
        ' Closing and reopening the shadow form gives a fresh backdrop before WavesSMSForm is
        ' aligned over it.
        ShadowForm2.Close()
        ShadowForm2.Show()

        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = DGV
        WavesSMSForm.myMobileName = "Mobile"
        ' The "To" box is fixed to SELECTED because recipients come from the grid passed in myDGV,
        ' with the number read from the column named in myMobileName.
        WavesSMSForm.txtTo.Text = "SELECTED"
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDGV = DGV
        WavesSMSForm.txtMessage.Text = myMsg1

        ShadowForm2.ShadoAlign(WavesSMSForm)

        WavesSMSForm.txtTo.Focus()
    End Sub
    Private Sub pbWhatsApp_Click(sender As Object, e As EventArgs) Handles pbWhatsApp.Click
        Me.Enabled = False
        Try
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Please Relaxe"
            pleasewaitform.lblMsg2.Text = "Sending"
            ' Asterisks make the balance bold in WhatsApp. If no row is current, the exception is
            ' caught below and the form is re-enabled.
            Dim myMsg1 As String = "Dear Sir," & vbCrLf & "Your closing balance is *" & DGV.Item("balance", DGV.CurrentRow.Index).Value & " " & DGV.Item("baltype", DGV.CurrentRow.Index).Value & "*" & vbCrLf & "Thanks" & vbCrLf & "_from_" & vbCrLf & GetWhatsAppCompanyInfo()
            Dim templeText As String = Get_SmsTemplate(30)
            If templeText.Length > 0 Then
                ' Each placeholder is wrapped in asterisks before Design_Template fills it, so
                ' "[X]" becomes "*[X]*" and the value appears bold.
                templeText = Replace(templeText, "[", "*[", , , CompareMethod.Binary)
                templeText = Replace(templeText, "]", "]*", , , CompareMethod.Binary)
                myMsg1 = Design_Template(templeText)
            End If
            ' The phone column is preferred and mobile is the fallback; appending String.Empty
            ' turns DBNull into "" so the Trim check works.
            Dim myMob As String = Me.DGV.Item("phone", Me.DGV.CurrentRow.Index).Value & String.Empty
            If myMob.Trim.Length = 0 Then
                myMob = Me.DGV.Item("mobile", Me.DGV.CurrentRow.Index).Value & String.Empty
            End If
            ' The message is encoded once here, so SendWhatsAppMessage receives already encoded
            ' text.
            myMsg1 = System.Web.HttpUtility.UrlEncode(myMsg1)
            SendWhatsAppMessage(myMob, myMsg1, "", "", "", "")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End Try
    End Sub
    Private Sub PbShare_Click(sender As Object, e As EventArgs) Handles PbShare.Click
        Me.Enabled = False
        Try
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Please Relaxe"
            pleasewaitform.lblMsg2.Text = "Sending"

            Dim ser As New System.Web.Script.Serialization.JavaScriptSerializer
            ' The company details are nested under eKyc and serialized to JSON; the web service
            ' returns the share text sent below.
            Dim objm = New With {.eKyc = New With {.compname = compname, .city = compcity, .loginid = CuInfo.licNo, .branch = compid, .appname = "WhatsApp"}}
            Dim jsonStr As String = ser.Serialize(objm)

            Dim ws As New appLoginSer.appLoginSer1
            Dim myMsg1 As String = ws.GetAppShareMessage(jsonStr)

            myMsg1 = System.Web.HttpUtility.UrlEncode(myMsg1)

            Dim myMob As String = Me.DGV.Item("phone", Me.DGV.CurrentRow.Index).Value & String.Empty
            If myMob.Trim.Length = 0 Then
                myMob = Me.DGV.Item("mobile", Me.DGV.CurrentRow.Index).Value & String.Empty
            End If
            SendWhatsAppMessage(myMob, myMsg1, "", "", "", "")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End Try
    End Sub
End Class

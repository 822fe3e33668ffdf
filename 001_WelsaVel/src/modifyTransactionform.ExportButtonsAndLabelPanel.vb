' Handles the transaction list form's date-range checks, export and e-mail buttons, and its
' label-printing panel. Grid rows marked in the "check" column feed the CSV export, the challan
' table and the "SELECTED" label run; the soft export and e-mail buttons use only the current grid
' row. The e-mail buttons fill WavesMailerForm from the current row and leave this form disabled
' while it is open. The label panel goes from LoadFormatName_Label, which fills the format list
' and default, to format_Label, which counts labels and pages and then previews or prints.
Imports System.ComponentModel

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtDateFrom_Validating1(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating
        ' The From date must parse as dd-MM-yyyy or focus stays in the box;
        ' Check_DateFromValidated may then change the value before it is written back. If From
        ' ends up later than To, To is moved up to match, so the range never starts after it ends.
        ' A To box that cannot be converted raises inside the Try, and the error is swallowed so
        ' From is still accepted.
        Dim dt As DateTime
        ' The text must match dd-MM-yyyy exactly; any other text is refused.
        If Not DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        End If


        dt = transactionmodule.Check_DateFromValidated(dt)
        txtDateFrom.Text = Format(dt, "dd-MM-yyyy")
        Try
            If DateTime.Compare(Convert.ToDateTime(txtDateFrom.Text, DateCulture), Convert.ToDateTime(txtDateTo.Text, DateCulture)) > 0 Then
                txtDateTo.Text = txtDateFrom.Text
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the form-level dateValidated flag once the To box has passed its Validating step.
    ''' </summary>
    Private Sub txtDateTo_Validated1(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub
    Private Sub txtDateTo_Validating1(sender As Object, e As CancelEventArgs) Handles txtDateTo.Validating
        Dim dt As DateTime
        ' Uses the same exact dd-MM-yyyy check as the From box. Check_DateToValidated is passed
        ' the From date, so that box must already hold convertible text or this line throws.
        If Not DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        End If

        dt = transactionmodule.Check_DateToValidated(dt, Convert.ToDateTime(txtDateFrom.Text, DateCulture))
        txtDateTo.Text = Format(dt, "dd-MM-yyyy")
    End Sub
    ''' <summary>
    ''' Builds a three-column table with one row for each grid row whose check cell is True. Columns
    ''' added by name alone hold strings. countChallan is reset and counted again each call, so
    ''' after the loop it equals the returned row count.
    ''' </summary>
    Private Function Get_dt_for_ChallanToBill() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("codep")
        dt.Columns.Add("challan")
        dt.Columns.Add("ltype")
        countChallan = 0
        For Each dgvr As DataGridViewRow In DGV.Rows
            If dgvr.Cells("check").Value = True Then
                dt.Rows.Add()
                Dim row = dt.Rows(dt.Rows.Count - 1)
                row("codep") = dgvr.Cells("codep").Value
                row("challan") = dgvr.Cells("challan").Value
                row("ltype") = dgvr.Cells("type").Value
                countChallan += 1
            End If
        Next
        Return dt
    End Function
    ''' <summary>
    ''' Gathers checked voucher numbers into one comma list that starts with a leading "0". For
    ''' example, checking vouchers 12 and 15 gives "0,12,15". A length above 1 means at least one
    ''' row was checked, so no export runs when nothing is ticked. The "yes" flag is passed here,
    ''' while the e-mail path passes "NO".
    ''' </summary>
    Private Sub btnSaveCSV_Click(sender As Object, e As EventArgs) Handles btnSaveCSV.Click
        ' The form is disabled during the export and then re-enabled with focus back on the grid.
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False
        Dim Param1 As String = "0"
        For Each dgvr As DataGridViewRow In DGV.Rows
            If dgvr.Cells("check").Value = True Then
                Param1 = Param1 & "," & dgvr.Cells("voucher").Value
            End If
        Next
        If Param1.Length > 1 Then Export_Transaction_CSV(Param1, "yes")
        Me.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnEmailCSV_Click(sender As Object, e As EventArgs) Handles btnEmailCSV.Click
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False
        ' text is never filled here, so the mailer's note cell gets empty text. The file to attach
        ' comes from the filename field set by the CSV export.
        Dim text As String = String.Empty
        Dim Param1 As String = "0"
        For Each dgvr As DataGridViewRow In DGV.Rows
            If dgvr.Cells("check").Value = True Then
                Param1 = Param1 & "," & dgvr.Cells("voucher").Value
            End If
        Next
        If Param1.Length > 1 Then
            filename = Export_Transaction_CSV(Param1, "NO")
        End If
        ' The subject, recipient and greeting come from DGV.CurrentRow, not from the checked rows,
        ' so a current row must exist or these lines throw.
        Dim subject As String = "Transaction Number " & DGV.Item("challan", DGV.CurrentRow.Index).Value & DGV.Item("vcn", DGV.CurrentRow.Index).Value
        Me.Enabled = False

        ' Closing and showing ShadowForm2 again resets the overlay before the mailer is aligned
        ' over it.
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' The mailer receives this form's name and the grid as meLoadFrom and meFocusTo. Nothing
        ' in this method enables the form again.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = DGV.Item("email", DGV.CurrentRow.Index).Value
        WavesMailerForm.txtSubject.Text = subject
        ' Appending String.Empty turns an empty cell into empty text before Trim. A blank contact
        ' name falls back to "Sir".
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty).Length > 0, Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty), "Sir") & "," & vbCrLf &
            "Please find herewith your Transaction Document in Soft format." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = text
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub
    Private Sub btnEmailSoft_Click(sender As Object, e As EventArgs) Handles btnEmailSoft.Click
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False
        ' Export_Transaction runs on the current row's voucher, converted to Double. Its returned
        ' text becomes the mailer's first note row, unlike the CSV path.
        Dim text As String = Export_Transaction(CDbl(DGV.Item("voucher", DGV.CurrentRow.Index).Value))
        Dim subject As String = "Transaction Number " & DGV.Item("challan", DGV.CurrentRow.Index).Value & DGV.Item("vcn", DGV.CurrentRow.Index).Value
        Me.Enabled = False

        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = DGV.Item("email", DGV.CurrentRow.Index).Value
        WavesMailerForm.txtSubject.Text = subject
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty).Length > 0, Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty), "Sir") & "," & vbCrLf &
            "Please find herewith your Transaction Document in Soft format." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = text
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub
    Private Sub btnSaveSoft_Click(sender As Object, e As EventArgs) Handles btnSaveSoft.Click
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False
        ' Exports only the current row's voucher and ignores its return value, then hands focus
        ' back to the grid.
        Export_Transaction(CDbl(DGV.Item("voucher", DGV.CurrentRow.Index).Value))
        Me.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnPrintLabel_Click(sender As Object, e As EventArgs) Handles btnPrintLabel.Click
        panelMenu.Visible = False
        panelShadow.Visible = False

        ' Opens the label panel through shado, then refreshes the format list and default before
        ' focus goes to the ALL/SELECTED box.
        shado("label")
        LoadFormatName_Label()
        txtPrint.Focus()
    End Sub
    Private Sub btnUploadEVSANO_Click(sender As Object, e As EventArgs) Handles btnUploadEVSANO.Click
        ' When an upload is already recorded, the user must type the exact phrase, matched
        ' case-sensitively, to clear the flag. Any other reply, including Cancel, leaves the flag
        ' set, so the upload block below is skipped.
        If UploadStatus_IEMS Then
            reply = InputBox("Type below mentioned text" & vbCrLf & "I WANT TO UPLOAD AGAIN", "CONFIRMATION")
            If reply = "I WANT TO UPLOAD AGAIN" Then
                UploadStatus_IEMS = False
            End If
        End If
        If Not UploadStatus_IEMS Then
            panelMenu.Visible = False
            panelShadow.Visible = False
            UploadDataTo_IEMS()
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Disables the form, shows the wait message, and starts the upload on a BackgroundWorker. The
    ''' click returns at once while the work runs on a pool thread. Nothing here re-enables the
    ''' form; that is left to the completion handler.
    ''' </summary>
    Private Sub btnUploadWovvTech_Click(sender As Object, e As EventArgs) Handles btnUploadWovvTech.Click
        Me.Enabled = False
        WaitShadow.Close()
        pleasewaitform.lblMsg1.Text = "Uploading Sales"
        pleasewaitform.lblMsg2.Text = "to WovvTech"
        WaitShadow.ShadoAlign(pleasewaitform)
        panelMenu.Visible = False
        panelShadow.Visible = False
        Dim wb As New System.ComponentModel.BackgroundWorker
        AddHandler wb.DoWork, AddressOf UploadDataTo_WovvTech_CSV_DoWork
        AddHandler wb.RunWorkerCompleted, AddressOf UploadToWovvTech_RunWorkerCompleted
        wb.RunWorkerAsync()
    End Sub
    Private Sub txtLabelNo_Enter(sender As Object, e As EventArgs) Handles _
        txtLabelNo.Enter, txtLabelRemark.Enter, txtPrint.Enter, txtLabelDatePrint.Enter, txtLabelFormatName.Enter
        ' sender is used late-bound, so each listed text box shares this highlight. The matching
        ' Leave handler below restores the LemonChiffon and blue colours.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtLabelNo_Leave(sender As Object, e As EventArgs) Handles _
        txtLabelNo.Leave, txtLabelRemark.Leave, txtPrint.Leave, txtLabelDatePrint.Leave, txtLabelFormatName.Leave
        sender.BackColor = Color.LemonChiffon
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrint.KeyDown
        ' ChangeTextForAll gets the key along with the allowed values "ALL,SELECTED" for this box.
        ' format_Label later tests for exactly those two texts.
        ChangeTextForAll(Me, e.KeyCode, txtPrint, "ALL,SELECTED")
        ' Escape closes the label panel from every field and returns to the grid. Enter moves to
        ' the next field in this order: print choice, format name, label number, remark, View
        ' button.
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelFormatName.Focus()
        End If
    End Sub
    Private Sub txtLabelFormatName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelFormatName.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelNo.Focus()
        End If
    End Sub
    Private Sub txtLabelFormatName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLabelFormatName.KeyPress
        ' Key handling against the format list is skipped when the list holds the "Not Found"
        ' sentinel set by LoadFormatName_Label.
        If labelFormatString <> "Not Found" Then ChangeTextForAll(Me, Asc(e.KeyChar), txtLabelFormatName, labelFormatString)
        ' Character code 6 is Ctrl+F. The format editor opens only when currentuserNAMEformatPASS
        ' equals the user name followed by "Pass".
        If Asc(e.KeyChar) = 6 And currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim Query As String
            Dim da As OleDb.OleDbDataAdapter
            ' Reads the SETTING rows of the typed format in sno order and keeps only the first.
            ' When no row matches, FormatName and the related fields keep their earlier values.
            Query = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
            da = New OleDb.OleDbDataAdapter(Query, cn)
            da.SelectCommand.Parameters.AddWithValue("?", Trim(txtLabelFormatName.Text))
            Dim ds As New DataSet
            da.Fill(ds, "mdoc")
            cn.Close()
            If ds.Tables("mdoc").Rows.Count > 0 Then
                fType = ds.Tables("mdoc").Rows(0)("frmtype").ToString
                fName = ds.Tables("mdoc").Rows(0)("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = ds.Tables("mdoc").Rows(0)("details").ToString
            End If
            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()
            ' This form stays disabled while CREATEFORMATform is open.
            Me.Enabled = False
        End If
    End Sub
    Private Sub txtLabelNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelRemark.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabelFormatName.Focus()
        End If


    End Sub
    Private Sub txtLabelDatePrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelDatePrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelRemark.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabelNo.Focus()
        End If
    End Sub
    Private Sub txtLabelRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            btnLabelView.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabelDatePrint.Focus()
        End If
    End Sub

    Private Sub btnLabelView_Enter(sender As Object, e As EventArgs) Handles btnLabelView.Enter, btnLabelCancel.Enter, btnLabelPrint.Enter, btnExportReport.Enter, btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnLabelView_Leave(sender As Object, e As EventArgs) Handles btnLabelView.Leave, btnLabelCancel.Leave, btnLabelPrint.Leave, btnExportReport.Leave, btnPreviewReport.Leave, btnPrintReport.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnLabelView_Click(sender As Object, e As EventArgs) Handles btnLabelView.Click
        ' Val gives 0 for empty or non-numeric text, so nothing is rendered and focus stays on
        ' View. PageNo, rowno and QT are reset first so each run starts from the first page and
        ' row.
        LabelNo = Val(txtLabelNo.Text)
        PageNo = 1
        rowno = 0
        QT = 0
        If LabelNo > 0 Then
            format_Label(Val(LabelNo), "view")
        Else
            btnLabelView.Focus()
        End If
    End Sub
    Private Sub btnLabelPrint_Click(sender As Object, e As EventArgs) Handles btnLabelPrint.Click
        LabelNo = Val(txtLabelNo.Text)
        PageNo = 1
        rowno = 0
        QT = 0
        If LabelNo > 0 Then
            format_Label(Val(LabelNo), "print")
        Else
            btnLabelView.Focus()
        End If
    End Sub
    Private Sub btnLabelCancel_Click(sender As Object, e As EventArgs) Handles btnLabelCancel.Click
        panelLabel.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnLabelCancel_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLabelCancel.KeyDown, btnLabelView.KeyDown, btnLabelPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds a comma-terminated list of distinct label format names, for example "A4,SMALL,". The
    ''' default name is then read from the DEFAULt row with sno 29. With no formats, both the list
    ''' and the box hold "Not Found", which the key handler checks for.
    ''' </summary>
    Sub LoadFormatName_Label()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim Query As String
        Query = "select frmname from mdoc where frmtype='LABEL FOR LEDGERS' group by frmname"
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(Query, cn)
        Dim ds As New DataSet
        da.Fill(ds, "frm")
        labelFormatString = String.Empty
        If ds.Tables("frm").Rows.Count > 0 Then
            For Each dr As DataRow In ds.Tables("frm").Rows
                labelFormatString = labelFormatString & dr("frmname") & ","
            Next
            Query = "select frmname from mdoc where frmtype='DEFAULt' and sno=29"
            da = New OleDb.OleDbDataAdapter(Query, cn)
            ds = New DataSet
            da.Fill(ds, "frm")
            If ds.Tables("frm").Rows.Count > 0 Then
                txtLabelFormatName.Text = ds.Tables("frm").Rows(0)("frmname").ToString
            End If
        Else
            labelFormatString = "Not Found"
            txtLabelFormatName.Text = "Not Found"
        End If
        cn.Close()
    End Sub
    ''' <summary>
    ''' Loads the layout for the given label through format_LabelGetSetting and stops if
    ''' mySettingLoaded stays False. It then counts labels and pages and either sends the document
    ''' to the preview form or prints it. The page drawing itself is done by the PrintPage handler
    ''' named format_Label.
    ''' </summary>
    Sub format_Label(ByRef myLabel As Short, ByVal prn As String)
        Dim m_pd As New System.Drawing.Printing.PrintDocument
        Label = myLabel
        format_LabelGetSetting()
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim InvoiceToPrint As Integer = 0

        For Y = 0 To DGV.Rows.Count - 1
            ' "ALL" counts every grid row and "SELECTED" only checked rows. Any other text gives
            ' zero.
            If txtPrint.Text = "ALL" OrElse (txtPrint.Text = "SELECTED" AndAlso DGV("check", Y).Value = True) Then InvoiceToPrint += 1
        Next

        rowno = 0
        QT = 0
        ftp_TotalLabel = ftp_horz * ftp_vert
        ' Labels per page is ftp_horz times ftp_vert. The label number is added to the count of
        ' rows before dividing. For example, a 3 by 4 sheet with 23 rows from label 1 gives 24/12
        ' = 2 pages. Since 2*12 is not below 23, no page is added.
        noOfPage = (InvoiceToPrint + myLabel) / (ftp_horz * ftp_vert)
        If noOfPage * (ftp_horz * ftp_vert) < (InvoiceToPrint + myLabel) - 1 Then
            noOfPage = noOfPage + 1
        End If
        If prn = "view" Then
            ' In view mode the preview form gets the page total, this form and the grid. It shows
            ' the document, while the PrintPage handler draws each page.
            PrintPriviewForm.PrintPreviewControl1.Document = m_pd
            AddHandler m_pd.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                m_pd.DefaultPageSettings.Landscape = True
            Else
                m_pd.DefaultPageSettings.Landscape = False
            End If
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()

        ElseIf prn = "print" Then
            AddHandler m_pd.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                m_pd.DefaultPageSettings.Landscape = True
            Else
                m_pd.DefaultPageSettings.Landscape = False
            End If
            ' Print mode sends the document straight to the default printer settings of
            ' PrintDocument, with the orientation taken from the layout setting.
            m_pd.Print()
        End If

    End Sub
End Class

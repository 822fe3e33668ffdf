' Handles the grid's row menu actions and the label-printing panel. The email buttons fill the
' mailer form from the current grid row, either with no attachment note or with the file that
' Export_Transaction returns. The save button only runs that export. For labels,
' LoadFormatName_Label first fills the list of format names and the default format. format_Label
' then calls format_LabelGetSetting and proceeds only if the shared flag mySettingLoaded came back
' True. It counts the rows to print, works out the page count, and sends a PrintDocument to the
' preview form or straight to the printer.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class MetreReadingModifyForm
    Inherits Form

    ''' <summary>
    ''' Set by format_LabelGetSetting, and True only when the chosen format has at least 10 SETTING
    ''' rows. format_Label reads it right after that call and stops with a message when it is False.
    ''' </summary>
    Private mySettingLoaded As Boolean

#Region "Checked Details"
#End Region

#Region "SoftCopy"
    ''' <summary>
    ''' Opens the mailer for the current row without exporting anything. The note cell gets an empty
    ''' string, whereas btnEmailSoft_Click puts the exported file name there.
    ''' </summary>
    Private Sub btnEmailCSV_Click(sender As Object, e As EventArgs) Handles btnEmailCSV.Click
        Me.Enabled = False
        panelMenu.Visible = False : panelShadow.Visible = False
        Dim emsg As String = String.Empty
        ' Challan and vcn are joined with no separator between them, so the subject reads
        ' "Transaction Number " followed by the two values run together.
        Dim remarrk As String = "Transaction Number " & DGV.Item("challan", DGV.CurrentRow.Index).Value & DGV.Item("vcn", DGV.CurrentRow.Index).Value
        Me.Enabled = False
        ' Closing and then showing ShadowForm2 again makes the overlay reappear even if it was
        ' already open. ShadoAlign then positions the mailer against it.
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' The mailer receives this form's name and the grid. This method leaves this form disabled
        ' and never re-enables it.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = DGV.Item("email", DGV.CurrentRow.Index).Value
        WavesMailerForm.txtSubject.Text = remarrk
        ' Appending String.Empty turns a null contact cell into text before Trim. A blank or
        ' missing contact gives the greeting "Dear Sir,".
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty).Length > 0, Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty), "Sir") & "," & vbCrLf & "Please find herewith your Transaction Document in Soft format." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = emsg
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    Private Sub btnEmailSoft_Click(sender As Object, e As EventArgs) Handles btnEmailSoft.Click
        Me.Enabled = False
        panelMenu.Visible = False : panelShadow.Visible = False
        ' CDbl needs the voucher cell to hold a number, or the conversion throws before the mailer
        ' opens. The export runs first so that its returned file name can go into the mailer's
        ' note cell.
        Dim filename As String = Export_Transaction(CDbl(DGV.Item("voucher", DGV.CurrentRow.Index).Value))
        Dim remarrk As String = "Transaction Number " & DGV.Item("challan", DGV.CurrentRow.Index).Value & DGV.Item("vcn", DGV.CurrentRow.Index).Value
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = DGV.Item("email", DGV.CurrentRow.Index).Value
        WavesMailerForm.txtSubject.Text = remarrk
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty).Length > 0, Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value & String.Empty), "Sir") & "," & vbCrLf & "Please find herewith your Transaction Document in Soft format." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = filename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    ''' <summary>
    ''' Exports the current voucher without emailing it, then re-enables the form and gives focus
    ''' back to the grid.
    ''' </summary>
    Private Sub btnSaveSoft_Click(sender As Object, e As EventArgs) Handles btnSaveSoft.Click
        Me.Enabled = False
        panelMenu.Visible = False : panelShadow.Visible = False
        Export_Transaction(CDbl(DGV.Item("voucher", DGV.CurrentRow.Index).Value))
        Me.Enabled = True
        DGV.Enabled = True : DGV.Focus()
    End Sub
#End Region

#Region "Label Print"
    Private Sub btnPrintLabel_Click(sender As Object, e As EventArgs) Handles btnPrintLabel.Click
        panelMenu.Visible = False : panelShadow.Visible = False
        ' The format list must be loaded before focus reaches the panel, because the format-name
        ' box's key handling depends on labelFormatString.
        shado("label")
        LoadFormatName_Label()
        txtPrint.Focus()
    End Sub

    Private Sub txtLabelNo_Enter(sender As Object, e As EventArgs) Handles txtPrint.Enter, txtLabelNo.Enter, txtLabelFormatName.Enter, txtLabelDatePrint.Enter, txtLabelRemark.Enter
        ' sender is used late-bound, so any control wired to this handler just needs BackColor and
        ' ForeColor properties. Leave restores LemonChiffon and blue for text boxes.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub txtLabelNo_Leave(sender As Object, e As EventArgs) Handles txtPrint.Leave, txtLabelNo.Leave, txtLabelFormatName.Leave, txtLabelDatePrint.Leave, txtLabelRemark.Leave
        sender.BackColor = Color.LemonChiffon : sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrint.KeyDown
        ' The choices passed are exactly "ALL" and "SELECTED". format_Label compares txtPrint.Text
        ' against these two strings, and any other text counts no rows.
        ChangeTextForAll(Me, e.KeyCode, txtPrint, "ALL,SELECTED")
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves through the fields in this order: print choice, format name, label
            ' number, remark, then the View button. The date box is skipped going forward and is
            ' reached only with Up from the remark box.
            txtLabelFormatName.Focus()
        End If
    End Sub

    Private Sub txtLabelFormatName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelFormatName.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelNo.Focus()
        End If
    End Sub

    Private Sub txtLabelFormatName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLabelFormatName.KeyPress
        ' "Not Found" is the marker LoadFormatName_Label sets when no label formats exist; in that
        ' case no choice list is offered.
        If labelFormatString <> "Not Found" Then
            ChangeTextForAll((Me), Asc(e.KeyChar), txtLabelFormatName, labelFormatString)
        End If
        ' Character 6 is what Ctrl+F produces. The layout designer opens only when the current
        ' user's format password equals the user name followed by "Pass".
        If Asc(e.KeyChar) = 6 And currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            Dim SQL As String
            Dim con As OleDbConnection = New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()

            SQL = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
            da = New OleDbDataAdapter(SQL, con)
            da.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtLabelFormatName.Text))
            ds = New DataSet
            da.Fill(ds, "mdoc")
            con.Close()

            ' If no SETTING row matches, fType, fName and FormatName keep their earlier values,
            ' and the designer's caption shows that earlier FormatName.
            If ds.Tables("mdoc").Rows.Count > 0 Then
                fType = ds.Tables("mdoc").Rows(0).Item("frmtype").ToString
                fName = ds.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName

                formatTyp = fType
                FormatDetail = ds.Tables("mdoc").Rows(0).Item("details").ToString

            End If

            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()
            ' This form is disabled while the designer is open.
            Me.Enabled = False

        End If
    End Sub

    Private Sub txtLabelNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelRemark.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabelFormatName.Focus()
        End If
    End Sub

    Private Sub txtLabelDatePrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelDatePrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtLabelRemark.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabelNo.Focus()
        End If
    End Sub

    Private Sub txtLabelRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabelRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            btnLabelView.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabelDatePrint.Focus()
        End If
    End Sub

    Private Sub btnLabelView_Enter(sender As Object, e As EventArgs) Handles btnLabelView.Enter, btnLabelPrint.Enter, btnLabelCancel.Enter, btnExportReport.Enter, btnCancelReort.Enter, btnPrintReport.Enter, btnPreviewReport.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub btnLabelView_Leave(sender As Object, e As EventArgs) Handles btnLabelView.Leave, btnLabelPrint.Leave, btnLabelCancel.Leave, btnExportReport.Leave, btnCancelReort.Leave, btnPrintReport.Leave, btnPreviewReport.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnLabelView_Click(sender As Object, e As EventArgs) Handles btnLabelView.Click
        ' Val gives 0 for text that isn't numeric. A value of 0 or less keeps focus on View and
        ' prints nothing.
        LabelNo = Val(txtLabelNo.Text)
        ' PageNo, rowno and QT are reset here so that every view or print starts from the first
        ' page and the first grid row.
        PageNo = 1 : rowno = 0 : QT = 0
        If LabelNo > 0 Then
            ' Converting the Double to Short rounds half to even, so 2.5 becomes 2. Values above
            ' 32767 throw an overflow error.
            Dim P As Short = Val(LabelNo)
            format_Label(P, "view")
        Else
            btnLabelView.Focus()
        End If
    End Sub

    Private Sub btnLabelPrint_Click(sender As Object, e As EventArgs) Handles btnLabelPrint.Click
        LabelNo = Val(txtLabelNo.Text)
        PageNo = 1 : rowno = 0 : QT = 0
        If LabelNo > 0 Then
            Dim P As Short = Val(LabelNo)
            format_Label(P, "print")
        Else
            btnLabelView.Focus()
        End If
    End Sub

    Private Sub btnLabelCancel_Click(sender As Object, e As EventArgs) Handles btnLabelCancel.Click
        panelLabel.Visible = False : panelShadow.Visible = False
        DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
    End Sub

    Private Sub btnLabelCancel_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLabelCancel.KeyDown, btnLabelView.KeyDown, btnLabelPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelSearch.Enabled = True : DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds labelFormatString as every distinct LABEL FOR LEDGERS format name, each followed by a
    ''' comma (for example "A,B,"). It also puts the frmname of the DEFAULt row with sno 29 into the
    ''' format box, if that row exists.
    ''' </summary>
    Sub LoadFormatName_Label()
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim SQL As String
        Dim con As OleDbConnection = New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        SQL = "select frmname from mdoc where frmtype='LABEL FOR LEDGERS' group by frmname"
        da = New OleDbDataAdapter(SQL, con)
        ds = New DataSet
        da.Fill(ds, "frm")
        labelFormatString = String.Empty
        If ds.Tables("frm").Rows.Count > 0 Then
            For Each rows As DataRow In ds.Tables("frm").Rows
                labelFormatString = labelFormatString & rows("frmname") & ","
            Next
            SQL = "select frmname from mdoc where frmtype='DEFAULt' and sno=29"
            da = New OleDbDataAdapter(SQL, con)
            ds = New DataSet
            da.Fill(ds, "frm")
            ' If that row is missing, the format box keeps whatever text it already had.
            If ds.Tables("frm").Rows.Count > 0 Then
                txtLabelFormatName.Text = ds.Tables("frm").Rows(0).Item("frmname").ToString
            End If
        Else
            ' With no formats at all, both the list and the box get the "Not Found" marker, which
            ' txtLabelFormatName_KeyPress checks for.
            labelFormatString = "Not Found"
            txtLabelFormatName.Text = "Not Found"
        End If


        con.Close()
    End Sub

    ''' <summary>
    ''' myLabel is the 1-based position on the sheet where printing starts. The settings must be
    ''' loaded before the page count is worked out, because ftp_horz and ftp_vert come from them.
    ''' </summary>
    Sub format_Label(ByRef myLabel As Short, prn As String)
        Dim Pd As New PrintDocument

        Label = myLabel
        format_LabelGetSetting()
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If
        Dim TotalCount As Integer = 0
        For row As Integer = 0 To DGV.Rows.Count - 1
            ' With ALL every grid row counts. With SELECTED only rows whose check cell is True
            ' count.
            If txtPrint.Text = "ALL" Or (txtPrint.Text = "SELECTED" And DGV.Item("check", row).Value = True) Then
                TotalCount = TotalCount + 1
            End If
        Next
        rowno = 0 : QT = 0
        ' This replaces the total that format_LabelGetSetting read from the fourth SETTING row
        ' with horizontal times vertical.
        ftp_TotalLabel = ftp_horz * ftp_vert
        ' The skipped start positions are counted as used space. For example, with 3 by 8 (24
        ' labels per sheet), 30 rows and a start of 1: 31/24 rounds to 1. Because 1 × 24 is less
        ' than 30, the next line raises the count to 2 pages.
        noOfPage = Math.Round((TotalCount + myLabel) / (ftp_horz * ftp_vert))
        If noOfPage * (ftp_horz * ftp_vert) < TotalCount + myLabel - 1 Then noOfPage = noOfPage + 1
        ' Any prn value other than "view" or "print" does nothing after the settings load. In both
        ' modes the PrintPage event is wired to format_Label.
        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = Pd
            AddHandler Pd.PrintPage, AddressOf format_Label
            ' The comparison is exact, so any orientation value other than "LANDSCAPE" gives
            ' portrait.
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                Pd.DefaultPageSettings.Landscape = True
            Else
                Pd.DefaultPageSettings.Landscape = False
            End If
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = Me.DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        ElseIf prn = "print" Then
            AddHandler Pd.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                Pd.DefaultPageSettings.Landscape = True
            Else
                Pd.DefaultPageSettings.Landscape = False
            End If
            ' A PrintDocument with no printer chosen prints straight to the default printer, with
            ' no dialog.
            Pd.Print()
        End If
    End Sub

    Private Sub format_LabelGetSetting()
        Dim LabLineString(0 To 7) As Short
        ' With On Error Resume Next, a missing row or a value that won't convert skips only that
        ' assignment. Whatever was already in that setting stays. A format with fewer than the 10
        ' SETTING rows read below is not read at all, and format_Label stops.
        On Error Resume Next
        LineString = ""
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        ' The SETTING rows are read by position in sno order, so each setting depends on where its
        ' row falls, not on its content.
        Dim SQL As String = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
        Dim da As New OleDbDataAdapter(SQL, con)
        da.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtLabelFormatName.Text))
        Dim ds As New DataSet
        da.Fill(ds, "mdoc1_table")

        ' The non-SETTING rows of the same format go into the shared fdt table. This method does
        ' not read them any further.
        Dim SQL1 As String = "select * from mdoc where FRMhead<>'SETTING' and frmtype='LABEL FOR LEDGERS' and frmname = ? order by sno"
        Dim da1 As New OleDbDataAdapter(SQL1, con)
        da1.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtLabelFormatName.Text))
        fdt = New DataTable
        da1.Fill(fdt)
        con.Close()
        mySettingLoaded = False
        mySettingLoaded = (ds.Tables("mdoc1_table").Rows.Count >= 10)
        If Not mySettingLoaded Then Exit Sub

        ftp_vert = ds.Tables("mdoc1_table").Rows(0).Item("misc").ToString

        Dim cnt As Short = 0

        ' The commas are counted so the array can be sized. For example, "10,50,90" has 2 commas,
        ' so ReDim gives indexes 0 to 3, and 1 to 3 receive 10, 50 and 90, leaving index 0 unused.
        For i = 1 To Len(ds.Tables("mdoc1_table").Rows(0).Item("misc1").ToString)
            If Mid(ds.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, i, 1) = "," Then cnt = cnt + 1
        Next

        ReDim ftp_LabelColumn(cnt + 1)
        For i = 0 To cnt
            ftp_LabelColumn(i + 1) = Split(ds.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, ",")(i)
        Next


        ' The second SETTING row supplies ftp_horz and the comma list for ftp_LabelRow, filled in
        ' the same 1-based way as the columns.
        ftp_horz = ds.Tables("mdoc1_table").Rows(1).Item("misc").ToString
        cnt = 0
        For i = 1 To Len(ds.Tables("mdoc1_table").Rows(1).Item("misc1").ToString)
            If Mid(ds.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, i, 1) = "," Then cnt = cnt + 1
        Next
        ReDim ftp_LabelRow(cnt + 1)
        For i = 0 To cnt
            ftp_LabelRow(i + 1) = Split(ds.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, ",")(i)
        Next

        ftp_LabelLine = ds.Tables("mdoc1_table").Rows(2).Item("misc").ToString
        ftp_TotalLabel = ds.Tables("mdoc1_table").Rows(3).Item("misc").ToString

        ftp_LRightMargin = ds.Tables("mdoc1_table").Rows(4).Item("misc").ToString
        ftp_MarginWidht = ds.Tables("mdoc1_table").Rows(5).Item("misc").ToString
        ftp_LTopMargin = ds.Tables("mdoc1_table").Rows(6).Item("misc").ToString

        ftp_MarginHeight = ds.Tables("mdoc1_table").Rows(7).Item("misc").ToString
        ' The ninth row in sno order (index 8) is not read. The orientation comes from the tenth
        ' row, which is why at least 10 rows are required.
        ftp_LabelPageOrientation = ds.Tables("mdoc1_table").Rows(9).Item("misc").ToString

        xxxx = 0 : yyyy = 0
        ' This replaces the start label that the click handlers put into LabelNo with its 0-based
        ' form, Label - 1.
        LabelNo = Label - 1

        ' The row number is 1-based. For example, with ftp_vert 3 and Label 5: LabelNo is 4,
        ' Fix(4/3) is 1, and 4 > 3, so LabelRowNo is 2.
        If Label > Val(ftp_vert) Then
            LabelRowNo = Fix(LabelNo / Val(ftp_vert))
            If LabelNo > LabelRowNo * Val(ftp_vert) Then LabelRowNo = LabelRowNo + 1
        Else
            LabelRowNo = 1
        End If

        If LabelNo > LabelRowNo * Val(ftp_vert) Then
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = Label - LabelColNo - 1
        Else
            ' The column is LabelNo minus the labels in earlier rows, so it is 0-based. For Label
            ' 5: 4 - (2-1)×3 gives column 1, the second slot of row 2. Any result below 1 is set
            ' to 0.
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = LabelNo - LabelColNo
            If LabelColNo < 1 Then LabelColNo = 0
        End If
    End Sub

#End Region

End Class

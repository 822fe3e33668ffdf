' Mails a grid row's transaction document, saves it as a soft copy, and previews or prints address
' labels from the loan list's print menu. The label panel moves focus on Enter from txtPrint to
' the format name, label number and remark, then to the view button. Escape in any of its boxes or
' buttons closes it and returns focus to the grid. LoadFormatName_Label fills the list of format
' names when the panel opens. format_Label loads the chosen format's setting rows through
' format_LabelGetSetting into the shared ftp_ fields, counts the rows to print and hands a
' PrintDocument to the preview form or the printer.
Imports WelsaVel.transactionmodule
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by format_LabelGetSetting, and read by format_Label straight after that call to
    ''' decide whether layout can go on.
    ''' </summary>
    Private mySettingLoaded As Boolean

    Private Sub btnEmailCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailCSV.Click

        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False

        Dim body As String = String.Empty
        Dim subj As String
        ' The subject joins the row's challan and vcn cells with no separator, so the two values
        ' run together after the prefix.
        subj = "Transaction Number " & DGV.CurrentRow.Cells("challan").Value & DGV.CurrentRow.Cells("vcn").Value

        Me.Enabled = False

        ' Closing and then showing ShadowForm2 restarts the backdrop before the mailer form is
        ' aligned on it.
        ShadowForm2.Close()
        ShadowForm2.Show()

        ' The mailer is told which form and control it came from: this form's Name and the grid.
        WavesMailerForm.meLoadFrom = Name
        WavesMailerForm.meFocusTo = DGV

        WavesMailerForm.txtTo.Text = DGV.CurrentRow.Cells("email").Value
        WavesMailerForm.txtSubject.Text = subj
        ' The contact cell is trimmed and used as the greeting name, and "Sir" is used when the
        ' trimmed text is empty. IIf evaluates both branches either way.
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(Trim(DGV.CurrentRow.Cells("cont").Value & String.Empty).Length > 0, Trim(DGV.CurrentRow.Cells("cont").Value & String.Empty), "Sir") & "," & vbCrLf & "Please find herewith your Transaction Document in Soft format." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        ' In the CSV path the note cell gets the empty body, whereas the soft-copy path puts the
        ' exported file's name there.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = body
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()

    End Sub

    Private Sub btnEmailSoft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailSoft.Click
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False

        Dim fname As String
        ' The voucher cell of the current row picks the transaction to export, and the returned
        ' name goes into the mailer's note cell below.
        fname = Export_Transaction(DGV.CurrentRow.Cells("voucher").Value)

        Dim subj As String
        subj = "Transaction Number " & DGV.CurrentRow.Cells("challan").Value & DGV.CurrentRow.Cells("vcn").Value
        Me.Enabled = False

        ShadowForm2.Close()
        ShadowForm2.Show()

        WavesMailerForm.meLoadFrom = Name
        WavesMailerForm.meFocusTo = DGV

        WavesMailerForm.txtTo.Text = DGV.CurrentRow.Cells("email").Value
        WavesMailerForm.txtSubject.Text = subj
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(Trim(DGV.CurrentRow.Cells("cont").Value & String.Empty).Length > 0, Trim(DGV.CurrentRow.Cells("cont").Value & String.Empty), "Sir") & "," & vbCrLf & "Please find herewith your Transaction Document in Soft format." & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = fname
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()

    End Sub

    Private Sub btnSaveSoft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSoft.Click
        Me.Enabled = False
        panelMenu.Visible = False
        panelShadow.Visible = False

        ' Saves only: there is no mailer, so the form and grid are re-enabled here and focus
        ' returns to the grid at once.
        Export_Transaction(DGV.CurrentRow.Cells("voucher").Value)
        Me.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnPrintLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintLabel.Click
        panelMenu.Visible = False
        panelShadow.Visible = False

        Dim frmstr As String = "label"
        ' Shows the label panel through the shared shado routine. The format list must be loaded
        ' before txtPrint takes focus, so its KeyPress handler has labelFormatString ready.
        shado(frmstr)
        LoadFormatName_Label()
        txtPrint.Focus()
    End Sub
    Private Sub txtLabelNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabelDatePrint.Enter, txtLabelFormatName.Enter, txtPrint.Enter, txtLabelRemark.Enter, txtLabelNo.Enter
        ' sender is used late-bound, so these highlight handlers work for every textbox listed in
        ' Handles.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtLabelNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabelDatePrint.Leave, txtLabelFormatName.Leave, txtPrint.Leave, txtLabelRemark.Leave, txtLabelNo.Leave
        sender.BackColor = Color.LemonChiffon
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtPrint_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrint.KeyDown
        ' txtPrint is offered the choices "ALL,SELECTED". format_Label compares its text with
        ' exactly those two words.
        ChangeTextForAll(Me, e.KeyCode, txtPrint, "ALL,SELECTED")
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

    Private Sub txtLabelFormatName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelFormatName.KeyDown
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


    Private Sub txtLabelFormatName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLabelFormatName.KeyPress
        ' "Not Found" is the marker LoadFormatName_Label leaves when no label format exists, and
        ' in that case no choice list is applied.
        If labelFormatString <> "Not Found" Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtLabelFormatName, labelFormatString)
        End If

        ' Char code 6 is what Ctrl+F yields in KeyPress. The format designer opens only when
        ' currentuserNAMEformatPASS equals the user name followed by "Pass".
        If Asc(e.KeyChar) = 6 And currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            Dim cn As New OleDb.OleDbConnection
            Dim strsql As String
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            strsql = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
            Dim mycommand2 As New OleDb.OleDbDataAdapter(strsql, cn)
            mycommand2.SelectCommand.Parameters.AddWithValue("?", Trim(txtLabelFormatName.Text))
            Dim mydataset2 As New DataSet()
            mycommand2.Fill(mydataset2, "mdoc")
            cn.Close()
            ' The designer needs the format's first SETTING row (lowest sno). If the name has
            ' none, nothing opens.
            If mydataset2.Tables("mdoc").Rows.Count > 0 Then
                fType = mydataset2.Tables("mdoc").Rows(0)("frmtype").ToString
                fName = mydataset2.Tables("mdoc").Rows(0)("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = mydataset2.Tables("mdoc").Rows(0)("details").ToString
            Else
                Exit Sub
            End If
            ShadowForm.Close()
            ShadowForm.Show()
            ' CREATEFORMATform gets this form as caller and the format name, and this form stays
            ' disabled while it is open.
            CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()
            Me.Enabled = False
        End If
    End Sub

    Private Sub txtLabelNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelNo.KeyDown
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

    Private Sub txtLabelDatePrint_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelDatePrint.KeyDown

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

    Private Sub txtLabelRemark_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelRemark.KeyDown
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
    ''' <summary>
    ''' These highlight handlers are shared by the report panel's buttons as well as the label
    ''' buttons.
    ''' </summary>
    Private Sub btnLabelView_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportReport.Enter, btnCancelReort.Enter, btnPreviewReport.Enter, btnPrintReport.Enter, btnLabelCancel.Enter, btnLabelView.Enter, btnLabelPrint.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnLabelView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportReport.Leave, btnCancelReort.Leave, btnPreviewReport.Leave, btnPrintReport.Leave, btnLabelCancel.Leave, btnLabelView.Leave, btnLabelPrint.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnLabelView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelView.Click
        ' Val turns empty or non-numeric text into 0, so the view is not started and focus stays
        ' on the button. The page and row counters are reset before each layout run.
        LabelNo = Val(txtLabelNo.Text)
        PageNo = 1
        rowno = 0
        QT = 0
        If LabelNo > 0 Then
            ' The label number is the starting label position on the first sheet that format_Label
            ' lays out from.
            format_Label(CType(Val(LabelNo), Short), "view")
        Else
            btnLabelView.Focus()
        End If
    End Sub

    Private Sub btnLabelPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelPrint.Click
        LabelNo = Val(txtLabelNo.Text)
        PageNo = 1
        rowno = 0
        QT = 0
        If LabelNo > 0 Then
            format_Label(CType(Val(LabelNo), Short), "print")
        Else
            btnLabelView.Focus()
        End If
    End Sub

    Private Sub btnLabelCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelCancel.Click
        panelLabel.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnLabelCancel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLabelCancel.KeyDown, btnLabelView.KeyDown, btnLabelPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Public Sub LoadFormatName_Label()
        Dim cn As New OleDb.OleDbConnection
        Dim strsql As String

        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        ' Grouping by frmname gives one row per label format name, however many setting rows each
        ' has.
        strsql = "select frmname from mdoc where frmtype='LABEL FOR LEDGERS' group by frmname"
        Dim mycommand As New OleDb.OleDbDataAdapter(strsql, cn)
        Dim mydataset As New DataSet()
        mycommand.Fill(mydataset, "frm")
        labelFormatString = String.Empty
        If mydataset.Tables("frm").Rows.Count > 0 Then
            For Each r As DataRow In mydataset.Tables("frm").Rows
                ' Each name is followed by a comma, so formats A and B give "A,B," for the choice
                ' list.
                labelFormatString = labelFormatString & r("frmname") & ","
            Next
            ' The default format name comes from the DEFAULt row with sno 29, when such a row
            ' exists. Otherwise the textbox keeps its text.
            strsql = "select frmname from mdoc where frmtype='DEFAULt' and sno=29"
            Dim mycommand1 As New OleDb.OleDbDataAdapter(strsql, cn)
            mydataset = New DataSet()
            mycommand1.Fill(mydataset, "frm")
            If mydataset.Tables("frm").Rows.Count > 0 Then
                txtLabelFormatName.Text = mydataset.Tables("frm").Rows(0)("frmname").ToString
            End If
        Else
            labelFormatString = "Not Found"
            txtLabelFormatName.Text = "Not Found"
        End If
        cn.Close()
    End Sub
    Public Sub format_Label(ByRef myLabel As Short, ByVal prn As String)
        Dim pdl As New System.Drawing.Printing.PrintDocument
        ' Label keeps the starting position, and format_LabelGetSetting turns it into a row and
        ' column.
        Label = myLabel
        format_LabelGetSetting()
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If
        Dim c As Integer = 0
        For n As Integer = 0 To DGV.Rows.Count - 1 Step 1
            ' In VB And binds tighter than Or, so a row counts when the mode is ALL, or when the
            ' mode is SELECTED and its check cell is True.
            If txtPrint.Text = "ALL" Or txtPrint.Text = "SELECTED" And DGV.Item("check", n).Value = True Then
                c = c + 1
            End If
        Next
        rowno = 0
        QT = 0
        ' The labels per sheet are recomputed as ftp_horz times ftp_vert, replacing the count read
        ' from the setting rows.
        ftp_TotalLabel = ftp_horz * ftp_vert
        ' Pages come from the counted rows plus the starting label, divided by labels per sheet.
        ' One page is added when that count times the sheet size still falls below the rows plus
        ' start minus one.
        noOfPage = ((c + myLabel) / (ftp_horz * ftp_vert))
        If noOfPage * (ftp_horz * ftp_vert) < ((c + myLabel) - 1) Then noOfPage = noOfPage + 1
        If prn = "view" Then
            ' The preview form shows the document and is given the page total, plus the form and
            ' grid to go back to.
            PrintPriviewForm.PrintPreviewControl1.Document = pdl
            AddHandler pdl.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                pdl.DefaultPageSettings.Landscape = True
            Else
                pdl.DefaultPageSettings.Landscape = False
            End If
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        ElseIf prn = "print" Then
            AddHandler pdl.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                pdl.DefaultPageSettings.Landscape = True
            Else
                pdl.DefaultPageSettings.Landscape = False
            End If
            ' The print branch skips the preview and sends the document straight to the default
            ' printer settings, with the same orientation rule.
            pdl.Print()
        End If
    End Sub
    Private Sub format_LabelGetSetting()
        ReDim ftp_LabelColumn(0 To 7)
        ReDim ftp_LabelRow(0 To 7)
        ' From here any runtime error, such as a failed Short conversion, moves on to the next
        ' statement instead of stopping.
        On Error Resume Next
        LineString = ""
        Dim mycn As New OleDb.OleDbConnection()
        Dim sqlstr As String
        mycn.ConnectionString = CompanyModule.connectionString
        mycn.Open()
        ' Ordering by sno matters: each setting is read by its row position, from row 0 to row 9.
        sqlstr = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
        Dim mydapter4 As New OleDb.OleDbDataAdapter(sqlstr, mycn)
        mydapter4.SelectCommand.Parameters.AddWithValue("?", Trim(txtLabelFormatName.Text))
        Dim mydataset4 As New DataSet()
        mydapter4.Fill(mydataset4, "mdoc1_table")
        sqlstr = "select * from mdoc where FRMhead<>'SETTING' and frmtype='LABEL FOR LEDGERS' and frmname=? order by sno"
        Dim mydapter5 As New OleDb.OleDbDataAdapter(sqlstr, mycn)
        mydapter5.SelectCommand.Parameters.AddWithValue("?", Trim(txtLabelFormatName.Text))
        ' The non-SETTING rows of the format are kept in the shared fdt table for use during
        ' layout.
        fdt = New DataTable()
        mydapter5.Fill(fdt)
        mycn.Close()
        mySettingLoaded = False
        ' Rows 0 to 9 are read below (row 8 is skipped), so fewer than ten setting rows means the
        ' layout cannot load.
        mySettingLoaded = (mydataset4.Tables("mdoc1_table").Rows.Count >= 10)
        If Not mySettingLoaded Then Exit Sub
        ftp_vert = mydataset4.Tables("mdoc1_table").Rows(0)("misc").ToString
        Dim H As Short = 0
        ' Counting commas gives H, and the list then holds H+1 values. "10,20,30" gives H=2.
        For n As Integer = 1 To Len(mydataset4.Tables("mdoc1_table").Rows(0)("misc1").ToString)
            If Mid(mydataset4.Tables("mdoc1_table").Rows(0)("misc1").ToString, n, 1) = "," Then
                H = H + 1
            End If
        Next
        ' Values are stored from index 1 on, and index 0 stays unused. "10,20,30" gives an array
        ' from 0 to 3 with 10, 20 and 30 at 1 to 3.
        ReDim Preserve ftp_LabelColumn(0 To H + 1)
        For n As Integer = 0 To H
            ftp_LabelColumn(n + 1) = CType(Split(mydataset4.Tables("mdoc1_table").Rows(0)("misc1").ToString, ",")(n), Short)
        Next

        ftp_horz = mydataset4.Tables("mdoc1_table").Rows(1)("misc").ToString
        H = 0
        For n As Integer = 1 To Len(mydataset4.Tables("mdoc1_table").Rows(1)("misc1").ToString)
            If Mid(mydataset4.Tables("mdoc1_table").Rows(1)("misc1").ToString, n, 1) = "," Then
                H = H + 1
            End If
        Next
        ' The second setting row's misc1 list fills ftp_LabelRow in the same way, from index 1.
        ReDim Preserve ftp_LabelRow(0 To H + 1)
        For n As Integer = 0 To H
            ftp_LabelRow(n + 1) = CType(Split(mydataset4.Tables("mdoc1_table").Rows(1)("misc1").ToString, ",")(n), Short)
        Next
        ftp_LabelLine = mydataset4.Tables("mdoc1_table").Rows(2)("misc").ToString
        ftp_TotalLabel = mydataset4.Tables("mdoc1_table").Rows(3)("misc").ToString
        ftp_LRightMargin = mydataset4.Tables("mdoc1_table").Rows(4)("misc").ToString
        ftp_MarginWidht = mydataset4.Tables("mdoc1_table").Rows(5)("misc").ToString
        ftp_LTopMargin = mydataset4.Tables("mdoc1_table").Rows(6)("misc").ToString
        ftp_MarginHeight = mydataset4.Tables("mdoc1_table").Rows(7)("misc").ToString

        ' Row 8 is never read. Row 9 holds the orientation, and format_Label compares it with
        ' "LANDSCAPE".
        ftp_LabelPageOrientation = mydataset4.Tables("mdoc1_table").Rows(9)("misc").ToString
        xxxx = 0
        yyyy = 0
        ' Converts the starting label into a row number counted from 1, and a column index, with
        ' ftp_vert as the labels per row. With ftp_vert 4 and Label 6, LabelNo is 5, Fix(5/4) is
        ' 1, and since 5 > 4 the row becomes 2.
        LabelNo = Label - 1
        If Label > Val(ftp_vert) Then
            LabelRowNo = Fix(LabelNo / Val(ftp_vert))
            If LabelNo > LabelRowNo * Val(ftp_vert) Then
                LabelRowNo = LabelRowNo + 1
            End If
        Else
            LabelRowNo = 1
        End If
        ' For Label 6 with ftp_vert 4, 5 is not above 8, so the column is 5 − (2−1)×4 = 1, which
        ' is the second slot of row 2. Label 1 gives row 1 and column 0.
        If LabelNo > LabelRowNo * Val(ftp_vert) Then
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = Label - LabelColNo - 1
        Else
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = LabelNo - LabelColNo
            If LabelColNo < 1 Then
                LabelColNo = 0
            End If
        End If
    End Sub
End Class

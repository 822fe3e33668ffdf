' Drives barcode label printing from an item grid. On load it applies the window colours, fills
' the layout names and items, and sets the search label and field by uset_ItemIndex. Print and
' View reset the page counters and call format_Label, which loads the chosen layout's rows from
' mdoc through format_LabelGetSetting and works out the page count from checked quantities and the
' start label. It then previews, sends printer commands, or prints the document. Settings and
' counters live in shared fields (ftp_*, LabelNo, rowno, QT, fdt), so format_LabelGetSetting must
' run before any page is drawn.
Partial Public Class BarcodePrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by format_LabelGetSetting. format_Label stops with a message when it is False, so
    ''' no page count or output is attempted without a full set of layout rows.
    ''' </summary>
    Private mySettingLoaded As Boolean

    Private Sub BarcodePrintForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If uset_ItemIndex = "B" Then
            GetUserSetting(currentuserID)
        End If
    End Sub
    Private Sub BarcodePrintForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Window1 scheme is loaded first so the colorMybase fields hold its values before the
        ' frame and item list are built below.
        Call ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
        colorMybaseBack = ColorMenuModule.ColorFormBack
        colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        colorMybaseTextFore = ColorMenuModule.ColorTextFore
        colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        myStock = "all"
        unloadframe()
        alignMe()
        LoadFormatName()
        loadItems()

        ' In the "A" and "I" branches every IIf chain yields "billname". In the last branch
        ' fldName becomes "name" only when uset_ItemIndex is "C"; any other value, such as "B",
        ' gives "billname".
        If uset_ItemIndex = "A" Then 'oName
            Label4.Text = "Find Text Anywhere:<"
            fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
        ElseIf uset_ItemIndex = "I" Then 'billname
            Label4.Text = "        Find Name :<"
            fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
        Else 'iCode
            Label4.Text = "        Find Code :<"
            fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
        End If
    End Sub
    ''' <summary>
    ''' Locks the search panel and grid while the print entry panel is in use; btnPrintNo_Click
    ''' re-enables both and hides panelBarcodePrint and panelShadow.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs)
        panelSearch.Enabled = False
        DGV.Enabled = False
        Shadow("print")
        txtPrint.Focus()
    End Sub
    Private Sub txtLabelAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrint.Enter, txtLabelRemark.Enter, txtLabelNo.Enter, txtFormat.Enter, txtDatePrint.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub txtLabelAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrint.Leave, txtLabelRemark.Leave, txtLabelNo.Leave, txtFormat.Leave, txtDatePrint.Leave
        sender.BackColor = Color.Linen : sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Enter moves on with a simulated Tab, and Up steps back with Shift+Tab except on a control
    ''' whose TabIndex is 0. Escape abandons the print panel the same way as the No button.
    ''' </summary>
    Private Sub txtLabelAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrint.KeyDown, txtLabelRemark.KeyDown, txtLabelNo.KeyDown, txtFormat.KeyDown, txtDatePrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnPrintNo_Click(btnPrintNo, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf (e.KeyCode = Keys.Up) And (sender.TabIndex > 0) Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtPrint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrint.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtPrint, "ALL,SELECTED")
    End Sub
    Private Sub txtFormat_KeyPress(ByVal sender As Object, e As KeyPressEventArgs) Handles txtFormat.KeyPress
        ' When myFormatName holds "Not Found", the key is not passed to ChangeTextForAll.
        If myFormatName <> "Not Found" Then ChangeTextForAll(Me, Asc(e.KeyChar), txtFormat, myFormatName)
        ' Character code 6 is Ctrl+F. It reloads the layout's first SETTING row and then opens it
        ' for editing. If no row matches, nothing is opened and FormatName and the other globals
        ' keep their earlier values.
        If Asc(e.KeyChar) = 6 Then
            ' The lookup uses the trimmed layout name as its only parameter and closes the
            ' connection before reading rows. Only the first row by sno supplies the type, name
            ' and details.
            Dim MycnBARCODE As New OleDb.OleDbConnection
            MycnBARCODE.ConnectionString = connectionString
            MycnBARCODE.Open()
            Dim sql1 As String = "select * from mdoc where frmtype = 'LABEL FOR ITEMS' and frmname = ? and frmhead = 'SETTING' order by sno"
            Dim mySqlFormatDescription As New OleDb.OleDbDataAdapter(sql1, MycnBARCODE)
            mySqlFormatDescription.SelectCommand.Parameters.AddWithValue("frmname", Trim(txtFormat.Text))
            Dim mydtFormatDescription As New DataSet
            mySqlFormatDescription.Fill(mydtFormatDescription, "mdoc")
            MycnBARCODE.Close()
            If mydtFormatDescription.Tables("mdoc").Rows.Count > 0 Then
                fType = mydtFormatDescription.Tables("mdoc").Rows(0).Item("frmtype").ToString
                fName = mydtFormatDescription.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = mydtFormatDescription.Tables("mdoc").Rows(0).Item("details").ToString
            Else
                Exit Sub
            End If

            ' The layout editor opens directly only when currentuserNAMEformatPASS equals the user
            ' name followed by "Pass"; otherwise ONLYFORSOFTform is shown with meLoadFor "format".
            ' Either way this form is disabled, and ShadowForm is closed and reopened before being
            ' aligned to the new form.
            If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
                ShadowForm.Close()
                ShadowForm.Show()
                CREATEFORMATform.meCallFrom = Me
                ShadowForm.ShadoAlign(CREATEFORMATform)
                CREATEFORMATform.lblName.Text = FormatName
                CREATEFORMATform.DirectCall()
                Me.Enabled = False
            Else
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                ONLYFORSOFTform.meLoadFromForm = Me
                ONLYFORSOFTform.meLoadFor = "format"
                ShadowForm.ShadoAlign(ONLYFORSOFTform)
            End If
        End If
    End Sub
    Private Sub btn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Enter, btnView.Enter, btnPrint.Enter, btnPrintNo.Enter
        sender.BackColor = Color.Navy : sender.ForeColor = Color.White
    End Sub
    Private Sub btn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Leave, btnView.Leave, btnPrint.Leave, btnPrintNo.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnQuit.KeyDown, btnView.KeyDown, btnPrint.KeyDown, btnPrintNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape on the buttons quits the form. In "onlybarcode" mode it only closes the print
            ' panel, because quitting there ends the whole program.
            If LoadListFrom <> "onlybarcode" Then
                btnQuit_Click(btnQuit, New System.EventArgs())
            Else
                btnPrintNo_Click(btnPrintNo, New System.EventArgs())
            End If
        End If
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The form is disabled and the wait overlay refreshed by hand because the direct and
        ' printer-command paths run on this thread and nothing repaints until they finish. A label
        ' number of 0 or text Val reads as 0 skips output and moves focus to View.
        Me.Enabled = False
        WaitShadow.Close()
        pleasewaitform.lblMsg1.Text = "Printing"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        mainform.Refresh() : Me.Refresh()
        ' These counters are shared with page drawing. LabelNo is overwritten again in
        ' format_LabelGetSetting with the start label minus one.
        LabelNo = 1
        PageNo = 1
        rowno = 0
        QT = 0
        If Val(txtLabelNo.Text) > 0 Then
            format_Label(Val(txtLabelNo.Text), "print")
        Else
            btnView.Focus()
        End If
        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
        btnQuit.Focus()
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        LabelNo = 1
        PageNo = 1
        rowno = 0
        QT = 0
        If Val(txtLabelNo.Text) > 0 Then
            format_Label(Val(txtLabelNo.Text), "view")
        Else
            btnView.Focus()
        End If
    End Sub
    Private Sub btnPrintNo_Click(sender As Object, e As EventArgs) Handles btnPrintNo.Click
        panelBarcodePrint.Visible = False : panelShadow.Visible = False
        panelSearch.Enabled = True : DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' Outside "onlybarcode" mode control returns to CallFrom, reloading the main frame when
        ' that caller is mainform. In that mode End terminates the application.
        If LoadListFrom <> "onlybarcode" Then
            If CallFrom.Name = "mainform" Then
                loadframe()
            End If
            CallFrom.Enabled = True
            FocusTo.Focus()

            Me.Close()
        Else
            End
        End If

    End Sub

    ''' <summary>
    ''' myLabel is the position of the first label to fill. A prn other than "view" or "print" still
    ''' loads settings and counts pages but produces no output.
    ''' </summary>
    Public Sub format_Label(ByRef myLabel As Short, ByVal prn As String)
        myPrn = prn
        Dim PrintDocument1 As System.Drawing.Printing.PrintDocument
        PrintDocument1 = New System.Drawing.Printing.PrintDocument
        ' Take setting for format
        Label = myLabel
        format_LabelGetSetting()
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If
        Dim QTsum As Integer
        QTsum = 0
        ' Only rows whose check cell is True add their qty; the sum is the number of labels to
        ' print.
        For j = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", j).Value = True Then QTsum = QTsum + DGV.Item("qty", j).Value
        Next
        rowno = 0
        QT = 0
        ' Replaces the total read from settings row 3 with ftp_horz times ftp_vert.
        ftp_TotalLabel = ftp_horz * ftp_vert
        ' Labels fill positions myLabel through QTsum + myLabel - 1. With 6 per page, QTsum 10 and
        ' start 1 gives Int(11 / 6) = 1, and 6 < 10 adds a page for 2. QTsum 5 and start 1 gives
        ' Int(6 / 6) = 1, and 6 < 5 is false, so 1 page.
        noOfPage = Int((QTsum + myLabel) / (ftp_horz * ftp_vert))
        If noOfPage * (ftp_horz * ftp_vert) < QTsum + myLabel - 1 Then noOfPage = noOfPage + 1
        Get_Printer_Setting_Name(ftp_LabelPrinterPort)
        ' An empty name leaves the document on the system default printer. Printer-command labels
        ' (P) go raw to ftp_PrinterName and never print the document, so its printer is not set
        ' for them (Mono refuses a printer name its CUPS does not know; .NET only marks it invalid).
        If ftp_PrinterName.Length > 0 AndAlso ftp_LabelAsDLL <> "P" Then
            PrintDocument1.PrinterSettings.PrinterName = ftp_PrinterName
        End If

        ' Each call builds a new PrintDocument, so its PrintPage handler is attached once per
        ' document. Pages are drawn through the format_Label handler, using the counters reset
        ' above.
        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument1
            AddHandler PrintDocument1.PrintPage, AddressOf format_Label

            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                PrintDocument1.DefaultPageSettings.Landscape = True
            Else
                PrintDocument1.DefaultPageSettings.Landscape = False
            End If
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        ElseIf prn = "print" Then
            ' "Y" sends the document to the preview form even when printing, and "P" hands output
            ' to format_Label_PRN. Any other value prints the document at once after its
            ' orientation is set.
            If ftp_LabelAsDLL = "Y" Then
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument1
                AddHandler PrintDocument1.PrintPage, AddressOf format_Label
                PrintPriviewForm.totalPage = noOfPage
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.Show()
            ElseIf ftp_LabelAsDLL = "P" Then
                format_Label_PRN()
                btnQuit.Focus()

            Else
                AddHandler PrintDocument1.PrintPage, AddressOf format_Label
                If ftp_LabelPageOrientation = "LANDSCAPE" Then
                    PrintDocument1.DefaultPageSettings.Landscape = True
                Else
                    PrintDocument1.DefaultPageSettings.Landscape = False
                End If
                PrintDocument1.Print()
            End If

        End If
    End Sub
    Private Sub format_LabelGetSetting()


        Dim myarr(7) As Short

        ' Under On Error Resume Next a failed connection, query or conversion does not stop the
        ' routine. Setting mySettingLoaded to False before the count check means a failed fill
        ' still leaves it False.
        On Error Resume Next

        LineString = ""
        Dim MycnBARCODE As New OleDb.OleDbConnection
        MycnBARCODE.ConnectionString = connectionString
        MycnBARCODE.Open()
        ' SETTING rows come back in sno order and are read by position below, so row order decides
        ' which field each value lands in. The second query loads every other row of the same
        ' layout into fdt.
        Dim sql1 As String = "select * from mdoc where frmtype = 'LABEL FOR ITEMS' and frmname = ? and frmhead = 'SETTING' order by sno"
        Dim mySqlFormatDescription As New OleDb.OleDbDataAdapter(sql1, MycnBARCODE)
        mySqlFormatDescription.SelectCommand.Parameters.AddWithValue("frmname", Trim(txtFormat.Text))
        Dim mydtFormatDescription As New DataSet
        mySqlFormatDescription.Fill(mydtFormatDescription, "mdoc1_table")

        Dim sql2 As String = "select * from mdoc where FRMhead<>'SETTING' and frmtype='LABEL FOR ITEMS' and frmname=? order by sno"
        Dim mySqlFormatDescriptionitems As New OleDb.OleDbDataAdapter(sql2, MycnBARCODE)
        mySqlFormatDescriptionitems.SelectCommand.Parameters.AddWithValue("frmname", Trim(txtFormat.Text))
        fdt = New DataTable
        mySqlFormatDescriptionitems.Fill(fdt)
        MycnBARCODE.Close()

        mySettingLoaded = False
        ' At least 11 rows are required because rows 0 to 10 are read by index.
        mySettingLoaded = (mydtFormatDescription.Tables("mdoc1_table").Rows.Count >= 11)
        If Not mySettingLoaded Then Exit Sub


        ' Row 0 gives ftp_vert in misc and a comma list in misc1. Commas are counted so the array
        ' has one slot per value, filled from index 1 with index 0 unused; "10,25,40" fills
        ' ftp_LabelColumn(1) to (3).
        ftp_vert = mydtFormatDescription.Tables("mdoc1_table").Rows(0).Item("misc").ToString
        Dim nick As Short = 0
        For k = 1 To Len(mydtFormatDescription.Tables("mdoc1_table").Rows(0).Item("misc1").ToString)
            If Mid(mydtFormatDescription.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, k, 1) = "," Then nick = nick + 1
        Next
        ReDim ftp_LabelColumn(nick + 1)
        For k = 0 To nick
            ftp_LabelColumn(k + 1) = Split(mydtFormatDescription.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, ",")(k)
        Next

        ' Row 1 fills ftp_horz and ftp_LabelRow the same way.
        ftp_horz = mydtFormatDescription.Tables("mdoc1_table").Rows(1).Item("misc").ToString
        nick = 0
        For k = 1 To Len(mydtFormatDescription.Tables("mdoc1_table").Rows(1).Item("misc1").ToString)
            If Mid(mydtFormatDescription.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, k, 1) = "," Then nick = nick + 1
        Next
        ReDim ftp_LabelRow(nick + 1)
        For k = 0 To nick
            ftp_LabelRow(k + 1) = Split(mydtFormatDescription.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, ",")(k)
        Next

        ftp_LabelLine = mydtFormatDescription.Tables("mdoc1_table").Rows(2).Item("misc").ToString
        ftp_TotalLabel = mydtFormatDescription.Tables("mdoc1_table").Rows(3).Item("misc").ToString
        ftp_LRightMargin = mydtFormatDescription.Tables("mdoc1_table").Rows(4).Item("misc").ToString
        ftp_MarginWidht = mydtFormatDescription.Tables("mdoc1_table").Rows(5).Item("misc").ToString
        ftp_LTopMargin = mydtFormatDescription.Tables("mdoc1_table").Rows(6).Item("misc").ToString
        ftp_MarginHeight = mydtFormatDescription.Tables("mdoc1_table").Rows(7).Item("misc").ToString

        ftp_LabelAsDLL = mydtFormatDescription.Tables("mdoc1_table").Rows(8).Item("misc").ToString
        ftp_LabelPageOrientation = mydtFormatDescription.Tables("mdoc1_table").Rows(9).Item("misc").ToString
        'Label printer port
        ftp_LabelPrinterPort = mydtFormatDescription.Tables("mdoc1_table").Rows(10).Item("misc").ToString
        ' xxxx and yyyy are zeroed. The 1-based start label then becomes a row and column, with
        ' ftp_vert as labels per row. For ftp_vert 3 and Label 5: LabelNo is 4, Fix(4 / 3) = 1,
        ' and 4 > 3 makes LabelRowNo 2. LabelColNo is then 4 - 3 = 1, the second position of row
        ' 2. A Label up to ftp_vert stays on row 1 with LabelColNo = Label - 1.
        xxxx = 0 : yyyy = 0
        LabelNo = Label - 1
        If Label > Val(ftp_vert) Then
            LabelRowNo = Fix(LabelNo / Val(ftp_vert))
            If LabelNo > (LabelRowNo * Val(ftp_vert)) Then LabelRowNo = LabelRowNo + 1
        Else
            LabelRowNo = 1
        End If
        If LabelNo > (LabelRowNo * Val(ftp_vert)) Then
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = Label - LabelColNo - 1
        Else
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = LabelNo - LabelColNo
            If LabelColNo < 1 Then LabelColNo = 0
        End If

    End Sub

End Class

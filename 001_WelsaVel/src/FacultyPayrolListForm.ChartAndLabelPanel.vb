' Shows small dialog panels over the form, each with an offset shadow panel behind it, and draws a
' monthly cash and credit chart from the mdis table. It also checks the date text boxes and opens
' the format editor form for the current transaction type. The label printing dialog starts from
' the menu's label button. That button calls shado("label"), fills the format list with
' LoadFormatName_Label and then moves focus along the fields with Enter and Up. The View and Print
' buttons clear the shared counters LabelNo, PageNo, rowno and QT before calling format_Label.
' Shared state such as mTFind, meChallan, dateValidated and connectionString is read and written
' by many handlers in the class.
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception from ReleaseComObject is caught and ignored. The Finally block forces a
    ''' garbage collection whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Sizes panelShadow to match the panel named by frm and places it 15 pixels right of and below
    ''' that panel. The panel is then brought to the front, so the shadow shows only as a strip
    ''' along its right and bottom edges. For example, a 300x200 panel at (100,50) gets a 300x200
    ''' shadow at (115,65). Keys are compared exactly and are case-sensitive, so an unknown key
    ''' changes nothing. For "report", "selectperiod", "filter" and "menu" the panel's own Visible
    ''' is not set here.
    ''' </summary>
    Sub shado(ByRef frm As String)
        If frm = "report" Then
            panelShadow.Visible = True
            panelShadow.Width = panelControlReport.Width
            panelShadow.Height = panelControlReport.Height
            panelShadow.Left = panelControlReport.Left + 15
            panelShadow.Top = panelControlReport.Top + 15
            panelControlReport.BringToFront()
        ElseIf frm = "selectperiod" Then
            panelShadow.Visible = True
            panelShadow.Width = panelSelectperiod.Width
            panelShadow.Height = panelSelectperiod.Height
            panelShadow.Left = panelSelectperiod.Left + 15
            panelShadow.Top = panelSelectperiod.Top + 15
            panelSelectperiod.BringToFront()
        ElseIf frm = "filter" Then
            panelShadow.Visible = True
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            panelFilter.BringToFront()

        ElseIf frm = "menu" Then
            panelShadow.Visible = True
            panelShadow.Width = panelMenu.Width
            panelShadow.Height = panelMenu.Height
            panelShadow.Left = panelMenu.Left + 15
            panelShadow.Top = panelMenu.Top + 15
            panelMenu.BringToFront()
        ElseIf frm = "wait" Then

            ' For the wait, label, multiPrint and delete panels, this method makes the panel
            ' visible itself. It also calls Me.Refresh so the panel and shadow paint at once
            ' instead of waiting for the next paint message.
            panelWait.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15
            panelWait.BringToFront()
            Me.Refresh()
        ElseIf frm = "label" Then
            panelLabel.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelLabel.Width
            panelShadow.Height = panelLabel.Height
            panelShadow.Left = panelLabel.Left + 15
            panelShadow.Top = panelLabel.Top + 15
            panelLabel.BringToFront()
            Me.Refresh()
        ElseIf frm = "multiPrint" Then
            panelMultiPrint.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelMultiPrint.Width
            panelShadow.Height = panelMultiPrint.Height
            panelShadow.Left = panelMultiPrint.Left + 15
            panelShadow.Top = panelMultiPrint.Top + 15
            panelMultiPrint.BringToFront()
            Me.Refresh()
        ElseIf frm = "delete" Then
            panelDelete.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelDelete.Width
            panelShadow.Height = panelDelete.Height
            panelShadow.Left = panelDelete.Left + 15
            panelShadow.Top = panelDelete.Top + 15
            panelDelete.BringToFront()
            Me.Refresh()
        End If
    End Sub

    Public Sub Format_Direct_Call()
        ' The option works only when currentuserNAMEformatPASS equals the current user name with
        ' "Pass" added; any other value shows the refusal message.
        If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            'First letter of modtype is passed
            Dim kk As Integer = 0
            ' Turns the type letter at modMDIStype(mTFind) into an mdoc serial number. Without
            ' challan the numbers are odd, 1 to 15, for S,P,R,B,W,Q,O,C. With challan they are
            ' even, 2 to 16, and L,D,V,X give 17,18,20,21. For example, "R" gives 5 without
            ' challan and 6 with it. A letter not listed for the current mode leaves kk at 0.
            If meChallan = False Then
                If modMDIStype(mTFind) = "S" Then
                    kk = 1
                ElseIf modMDIStype(mTFind) = "P" Then
                    kk = 3
                ElseIf modMDIStype(mTFind) = "R" Then
                    kk = 5
                ElseIf modMDIStype(mTFind) = "B" Then
                    kk = 7
                ElseIf modMDIStype(mTFind) = "W" Then
                    kk = 9
                ElseIf modMDIStype(mTFind) = "Q" Then
                    kk = 11
                ElseIf modMDIStype(mTFind) = "O" Then
                    kk = 13
                ElseIf modMDIStype(mTFind) = "C" Then
                    kk = 15
                End If
            Else
                If modMDIStype(mTFind) = "S" Then
                    kk = 2
                ElseIf modMDIStype(mTFind) = "P" Then
                    kk = 4
                ElseIf modMDIStype(mTFind) = "R" Then
                    kk = 6
                ElseIf modMDIStype(mTFind) = "B" Then
                    kk = 8
                ElseIf modMDIStype(mTFind) = "W" Then
                    kk = 10
                ElseIf modMDIStype(mTFind) = "Q" Then
                    kk = 12
                ElseIf modMDIStype(mTFind) = "O" Then
                    kk = 14
                ElseIf modMDIStype(mTFind) = "C" Then
                    kk = 16
                ElseIf modMDIStype(mTFind) = "L" Then
                    kk = 17
                ElseIf modMDIStype(mTFind) = "D" Then
                    kk = 18
                ElseIf modMDIStype(mTFind) = "V" Then
                    kk = 20
                ElseIf modMDIStype(mTFind) = "X" Then
                    kk = 21
                End If
            End If

            Dim abc As New OleDb.OleDbConnection
            Dim adp As OleDb.OleDbDataAdapter
            Dim ds As DataSet
            Dim nos As Integer
            abc.ConnectionString = connectionString
            abc.Open()
            nos = kk
            ' Looks up the DEFAULT format row with that serial number. If no row matches, fType,
            ' fName, FormatName, formatTyp and FormatDetail keep whatever values they already had.
            Dim frj As String = "select * from mdoc where frmtype='DEFAULT' and sno = " & nos & " order by sno"
            adp = New OleDb.OleDbDataAdapter(frj, abc)
            ds = New DataSet
            adp.Fill(ds, "mdoc")
            abc.Close()
            If ds.Tables("mdoc").Rows.Count > 0 Then
                fType = ds.Tables("mdoc").Rows(0).Item("misc2").ToString
                fName = ds.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = ds.Tables("mdoc").Rows(0).Item("details").ToString
            End If

            ' ShadowForm is closed and shown again before the editor is set up. All
            ' CREATEFORMATform fields and the label text are assigned before DirectCall runs.
            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me
            CREATEFORMATform.modChal = meChallan
            CREATEFORMATform.modHed = modifyTranHeading(mTFind)
            CREATEFORMATform.modType = modMDIStype(mTFind)
            CREATEFORMATform.modDateFrom = modDateFrom
            CREATEFORMATform.modDateTo = modDateTo
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()
            ' mTFind is lowered by one just before this form closes, so later reads of
            ' modifyTranHeading and modMDIStype with it use the previous index.
            mTFind = mTFind - 1
            Me.Close()
        Else
            MsgBox("YOU ARE NOT AUTHORISED TO USE THIS OPTION")
        End If

    End Sub
    Public Sub DesignChart()
        Try


            ' Nothing is drawn unless myDt has rows. The old series and legends are cleared only
            ' in that case.
            If myDt.Rows.Count > 0 Then
                ' The tab title is the heading with its last four characters removed, trimmed, and
                ' followed by " GRAPH". For example, "SALES LIST" gives "SALES GRAPH". With a
                ' heading shorter than four characters, Mid gets a negative length and raises, and
                ' the Catch shows the exception text.
                tabGraph.Text = Trim(Mid(modifyTranHeading(mTFind), 1, Len(modifyTranHeading(mTFind)) - 4)) & " GRAPH"

                Chart1.Series.Clear()
                Chart1.Legends.Clear()


                Dim sqlstr As String = String.Empty
                ' Sums the cash and final columns per month number for the current type, keeping
                ' only rows with a non-empty vcn, or a non-empty challan in challan mode. The
                ' grouping is by month alone, so the same month in different years falls into one
                ' total. Challan mode groups by chdate instead of date.
                If meChallan = False Then
                    sqlstr = "Select sum(cash) as cash,sum(final) as credit,month(date) as mth from mdis where mdis.vcn <> '' and mdis.type='" + Trim(modMDIStype(mTFind)) + "' group by month(date)"
                Else
                    sqlstr = "Select sum(cash) as cash,sum(final) as credit,month(chdate) as mth from mdis where mdis.challan <> '' and mdis.type='" + Trim(modMDIStype(mTFind)) + "' group by month(chdate)"
                End If
                Dim xyu As New OleDb.OleDbConnection
                xyu.ConnectionString = connectionString
                xyu.Open()
                Dim oda As New OleDb.OleDbDataAdapter(sqlstr, xyu)
                Dim ds As New DataSet
                oda.Fill(ds, "mdis")
                xyu.Close()
                If ds.Tables("mdis").Rows.Count > 0 Then
                    Chart1.Legends.Add("Legend1")
                    Chart1.ChartAreas(0).AxisX.Title = "MONTH"
                    Chart1.ChartAreas(0).AxisY.Title = "VALUE"
                    Chart1.Series.Add("Cash")
                    Chart1.Series.Add("Credit")
                    ' mstR is a 1-based X position taken in the order the grouped rows come back,
                    ' since the query has no ORDER BY. The month label is attached to the Credit
                    ' point at index mstR-1, which is the point just added. A month value above 12
                    ' is reduced by 12 before MonthName, and the first three letters are kept, so
                    ' 3 gives "Mar".
                    Dim mstR As Integer = 1
                    For Each row As DataRow In ds.Tables("mdis").Rows
                        Dim mymon As String = Mid(MonthName(IIf(Val(row!mth) > 12, Val(row!mth) - 12, row!mth)), 1, 3)
                        Chart1.Series("Cash").Points.AddXY(mstR, row!cash)
                        Chart1.Series("Credit").Points.AddXY(mstR, row!Credit)
                        Chart1.Series("Credit").Points(mstR - 1).AxisLabel = mymon
                        mstR = mstR + 1
                    Next
                    tabGraph.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmbGraphStyle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGraphStyle.TextChanged
        ' Only the exact text "2D" turns off 3D; any other text, including empty, turns it on.
        ' Focus goes back to the grid in both cases.
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The graph style box is shown only while the graph tab is active, and is hidden again when
    ''' the party tab is entered.
    ''' </summary>
    Private Sub tabParty_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabParty.Enter
        DGV.Focus()
        cmbGraphStyle.Visible = False
    End Sub
    Private Sub tabGraph_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles tabGraph.Enter
        DGV.Focus()

        cmbGraphStyle.Visible = True
    End Sub

    ''' <summary>
    ''' Escape on any menu button closes the menu and its shadow and gives control back to the
    ''' search panel and the grid.
    ''' </summary>
    Private Sub btnMenu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnPrintLabel.KeyDown, btnSavePDF.KeyDown, btnSaveSoft.KeyDown, btnEmailSoft.KeyDown, btnEmailPDF.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelMenu.Visible = False
            panelShadow.Visible = False
            panelSearch.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' sender is late-bound, so this works for every button listed in Handles. The Leave handler
    ''' restores the navy-on-white colours.
    ''' </summary>
    Private Sub btnMenu_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintLabel.Enter, btnSaveSoft.Enter, btnEmailSoft.Enter, btnSavePDF.Enter, btnEmailPDF.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub
    Private Sub btnMenu_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintLabel.Leave, btnSaveSoft.Leave, btnEmailSoft.Leave, btnSavePDF.Leave, btnEmailPDF.Leave
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' The checked date is run through Check_DateFromValidated and written back in dd-MM-yyyy form.
    ''' If the from date is now later than the to date, the to box is given the same text so the
    ''' range is never reversed.
    ''' </summary>
    Private Sub txtFiltDateFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFiltDateFrom.Validating
        Dim dt As DateTime
        ' The text must match dd-MM-yyyy exactly; any other text is refused.
        If DateTime.TryParseExact(txtFiltDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            dt = Check_DateFromValidated(dt)
            txtFiltDateFrom.Text = Format(dt, "dd-MM-yyyy")
            If Convert.ToDateTime(txtFiltDateFrom.Text) > Convert.ToDateTime(txtFiltDateTo.Text) Then
                txtFiltDateTo.Text = txtFiltDateFrom.Text
            End If
        Else
            MsgBox("PLEASE FEED A VALID DATE")
            ' Cancelling keeps focus in the box, so Validated does not fire and dateValidated
            ' stays unchanged.
            e.Cancel = True
            txtFiltDateFrom.Focus()
        End If
    End Sub
    Private Sub txtFiltDateFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltDateFrom.Validated
        ' Validated fires only after Validating finished without cancelling, so this flag is set
        ' only for a date that parsed.
        dateValidated = True
    End Sub
    Private Sub txtFiltDateTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFiltDateTo.Validating
        Dim dt As DateTime
        If DateTime.TryParseExact(txtFiltDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            ' The to date is adjusted by Check_DateToValidated against the current from box. The
            ' from box's text is parsed with Convert.ToDateTime here, not with the exact format.
            dt = Check_DateToValidated(dt, Convert.ToDateTime(txtFiltDateFrom.Text))
            txtFiltDateTo.Text = Format(dt, "dd-MM-yyyy")
        Else
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltDateTo.Focus()
        End If
    End Sub
    Private Sub txtFiltDateTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltDateTo.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' This pair of handlers for txtDateFrom and txtDateTo follows the same steps as the filter
    ''' date boxes above, including the to-date adjustment and the dateValidated flag.
    ''' </summary>
    Private Sub txtDateFrom_Validated1(sender As Object, e As System.EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub
    Private Sub txtDateFrom_Validating1(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        Dim dt As DateTime
        If DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            dt = Check_DateFromValidated(dt)
            txtDateFrom.Text = Format(dt, "dd-MM-yyyy")
            If Convert.ToDateTime(txtDateFrom.Text) > Convert.ToDateTime(txtDateTo.Text) Then
                txtDateTo.Text = txtDateFrom.Text
            End If
        Else
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
        End If
    End Sub
    Private Sub txtDateTo_Validated1(sender As Object, e As System.EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub
    Private Sub txtDateTo_Validating1(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        Dim dt As DateTime
        If DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            dt = Check_DateToValidated(dt, Convert.ToDateTime(txtDateFrom.Text))
            txtDateTo.Text = Format(dt, "dd-MM-yyyy")
        Else
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The menu and its shadow are hidden before shado("label") resizes the same shadow panel to
    ''' the label dialog. The format list is loaded before focus lands on the first field.
    ''' </summary>
    Private Sub btnPrintLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintLabel.Click
        panelMenu.Visible = False
        panelShadow.Visible = False
        shado("label")
        LoadFormatName_Label()
        txtPrint.Focus()
    End Sub
    ''' <summary>
    ''' These shared handlers highlight whichever label field has focus and restore the
    ''' lemon-chiffon colours on leave.
    ''' </summary>
    Private Sub txtLabelNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabelNo.Enter, cmbLabelFormat.Enter, txtPrint.Enter, txtLabelRemark.Enter
        sender.Backcolor = Color.Blue
        sender.forecolor = Color.White
    End Sub
    Private Sub txtLabelNo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabelNo.Leave, cmbLabelFormat.Leave, txtPrint.Leave, txtLabelRemark.Leave
        sender.Backcolor = Color.LemonChiffon
        sender.forecolor = Color.Blue
    End Sub
    Private Sub txtPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrint.KeyDown
        ' ChangeTextForAll is called for every key before Escape or Enter is checked, with
        ' "ALL,SELECTED" as the choices for txtPrint.
        setupmodule.ChangeTextForAll(Me, e.KeyCode, txtPrint, "ALL,SELECTED")
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves through the label dialog in order: print choice, format, label number,
            ' remark, then the View button.
            cmbLabelFormat.Focus()
        End If
    End Sub
    Private Sub cmbLabelFormat_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbLabelFormat.KeyDown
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
            cmbLabelFormat.Focus()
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
            txtLabelNo.Focus()
        End If
    End Sub
    Private Sub btnLabelView_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelView.Enter, btnLabelCancel.Enter, btnLabelPrint.Enter, btnPreviewReport.Enter, btnPrintReport.Enter, btnExportReport.Enter, btnCancelReort.Enter
        sender.Backcolor = Color.Blue
        sender.forecolor = Color.White
    End Sub
    Private Sub btnLabelView_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelView.Leave, btnLabelCancel.Leave, btnLabelPrint.Leave, btnPreviewReport.Leave, btnPrintReport.Leave, btnExportReport.Leave, btnCancelReort.Leave
        sender.Backcolor = Color.White
        sender.forecolor = Color.Blue
    End Sub
    Private Sub btnLabelView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelView.Click
        ' Val turns non-numeric text into 0, so an empty or invalid label number skips printing
        ' and leaves focus on View. PageNo, rowno and QT are reset before each run so format_Label
        ' starts on page one with cleared counters.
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
    Private Sub btnLabelPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelPrint.Click
        LabelNo = Val(txtLabelNo.Text)
        PageNo = 1
        rowno = 0
        QT = 0
        If LabelNo > 0 Then
            ' Identical to View except format_Label receives "print". A label number of zero or
            ' less moves focus to the View button, not the Print button.
            format_Label(Val(LabelNo), "print")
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
    Private Sub btnLabelCancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLabelCancel.KeyDown, btnLabelView.KeyDown, btnLabelPrint.KeyDown
        ' Escape on any of the three label buttons closes the dialog in the same way as the Cancel
        ' button.
        If e.KeyCode = Keys.Escape Then
            panelLabel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelSearch.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' One connection stays open for both queries and is closed at the end. GROUP BY frmname makes
    ''' each label format name appear once in the combo.
    ''' </summary>
    Sub LoadFormatName_Label()
        Dim Cn As New OleDb.OleDbConnection
        Dim Da As OleDb.OleDbDataAdapter
        Dim Ds As DataSet
        Dim Str As String
        Cn.ConnectionString = connectionString
        Cn.Open()
        Str = "select frmname from mdoc where frmtype='LABEL FOR LEDGERS' group by frmname"
        Da = New OleDb.OleDbDataAdapter(Str, Cn)
        Ds = New DataSet
        Da.Fill(Ds, "frm")
        cmbLabelFormat.Items.Clear()
        If Ds.Tables("frm").Rows.Count > 0 Then
            For Each Rw As DataRow In Ds.Tables("frm").Rows
                cmbLabelFormat.Items.Add(Rw!frmname)
            Next
            ' The default choice comes from the DEFAULt row with sno 29. The combo text is set
            ' only if that row exists; otherwise no format is preselected.
            Str = "select frmname from mdoc where frmtype='DEFAULt' and sno=29"
            Da = New OleDb.OleDbDataAdapter(Str, Cn)
            Ds = New DataSet
            Da.Fill(Ds, "frm")
            If Ds.Tables("frm").Rows.Count > 0 Then
                cmbLabelFormat.Text = Ds.Tables("frm").Rows(0)("frmname").ToString
            End If
        Else
            ' When no label formats exist, the combo holds the single entry "Not Found".
            cmbLabelFormat.Items.Add("Not Found")
        End If
        Cn.Close()
    End Sub
End Class

' Shows a grid of ledger accounts and prints or previews sheets of address labels for the ticked
' rows, using a named layout stored in the mdoc table. On Load the form sets its colours and lays
' out its controls, then LoadFormatName fills the list of layouts and loadItems fills the grid,
' filtered by the public code lists and date that the caller sets beforehand. The Print or View
' button calls format_Label(Int16, String), which reads the layout through format_LabelGetSetting
' and hooks the PrintPage overload of format_Label to a PrintDocument. That handler draws each
' layout command once per label. It resumes across pages through the shared rowno, QT and LabelNo
' counters, and gets its ledger text from get_Variables_value_LABEL_Ledger and
' IF_Condition_PrintText.
Imports System.Drawing.Printing

Public Class LedgerLabelPrntForm
    Public TranFileName As String
    ''' <summary>
    ''' The form that opened this one. It is re-enabled when this form closes through Quit or
    ''' Escape, and loadframe runs first when its Name is "mainform".
    ''' </summary>
    Public CallFrom As Form
    ''' <summary>
    ''' Receives focus when this form closes, so the caller must set it before the form is shown.
    ''' </summary>
    Public FocusTo As Object
    ''' <summary>
    ''' "transaction" makes alignMe open the print panel at once, and both "transaction" and
    ''' "orderform" switch off the F11 handling in DGV_KeyDown.
    ''' </summary>
    Public LoadListFrom As String

    Public tranDtDis As DataTable
    Public myGroupCodeList As String

    ''' <summary>
    ''' These colours are copied from module-level values in the Load handler before alignMe and
    ''' loadItems run, because both paint with them.
    ''' </summary>
    Private colorMybaseBack As System.Drawing.Color
    ''' <summary>
    ''' Set by format_LabelGetSetting. format_Label stops with a message when it is False, so no
    ''' page is drawn from a missing or short layout.
    ''' </summary>
    Private mySettingLoaded As Boolean
    Private colorMybaseLabelFore As System.Drawing.Color
    Private colorMybaseTextFore As System.Drawing.Color
    Private colorMybaseSelectedBack As System.Drawing.Color
    Private colorMybaseSelectedFore As System.Drawing.Color
    Private ColorMybaseSelectedForeDGV As System.Drawing.Color

    ''' <summary>
    ''' Both totals are rebuilt from the grid on every call to Timer1_Tick. Nothing else keeps them
    ''' in step.
    ''' </summary>
    Dim labelTOTqty As Integer
    Dim labelSelTotQty As Integer
    ''' <summary>
    ''' Index of the grid row whose quantity is being edited in txtQty. It is set when Enter opens
    ''' the editor and read when the editor closes.
    ''' </summary>
    Dim myRow As Double
    Dim myStock As String

    Dim fldName As String
    ''' <summary>
    ''' Table behind DGV. Its srno column is renumbered to equal each row's position, so a row found
    ''' by DataTable.Select can be mapped straight to DGV.Rows(srno) while the grid keeps the
    ''' table's order.
    ''' </summary>
    Dim myDt As DataTable
    ''' <summary>
    ''' Comma-joined format names offered in txtFormat, or the marker "Not Found" when no LABEL FOR
    ''' LEDGERS layout exists.
    ''' </summary>
    Dim myFormatName As String

    ''' <summary>
    ''' Each code list is pasted as-is inside an SQL IN(...) clause by loadItems, so it must hold
    ''' comma-separated SQL literals. Nothing or an empty string adds no condition.
    ''' </summary>
    Public myMrCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myPartyCodeList As String
    Public myStationCodeList As String

    Public myAcGroupCodeList As String
    ''' <summary>
    ''' Left at Nothing, it adds no date condition. Otherwise loadItems keeps only ledgers whose edt
    ''' is on or after this date.
    ''' </summary>
    Public myDateFrom As Date

    ''' <summary>
    ''' Offset tables from the layout's misc1 lists, filled from index 1 so that LabelColNo and
    ''' LabelRowNo, which start at 1, can index them directly. Index 0 stays 0.
    ''' </summary>
    Dim ftp_LabelColumn() As Int16
    Dim ftp_LabelRow() As Int16
    ''' <summary>
    ''' Position on the first sheet where printing starts, taken from txtLabelNo. It is counted
    ''' across a row first, then down.
    ''' </summary>
    Dim Label As Int16
    ''' <summary>
    ''' Cursor on the current sheet. LabelNo counts label positions used so far, and LabelColNo and
    ''' LabelRowNo give the column and row of the last one. The page handler advances all three and
    ''' resets them when a sheet fills.
    ''' </summary>
    Public LabelNo
    Public LabelColNo
    Public LabelRowNo As Int16
    ''' <summary>
    ''' Scratch geometry and colour for the command being drawn. Being Int16, each holds at most
    ''' 32767.
    ''' </summary>
    Dim x1, y1, x2, y2 As Int16
    Dim LineSize As Int16
    Dim R, G, B As Int16
    ''' <summary>
    ''' Number of dots found in a [NAME.len] or [NAME.len.dec] variable spec. Each parse resets it
    ''' to 0 after use.
    ''' </summary>
    Dim decim As Integer
    ''' <summary>
    ''' Resume point between PrintPage calls: rowno is the grid row being printed and QT is how many
    ''' of its labels are already done.
    ''' </summary>
    Public rowno As Integer
    Public QT As Integer
    ''' <summary>
    ''' PageNo is the page being drawn. noOfPage is worked out in advance by format_Label and
    ''' decides when HasMorePages turns False.
    ''' </summary>
    Public PageNo As Long
    Public noOfPage As Long
    ''' <summary>
    ''' "view" or "print". With the driver flag set, the page handler sends text to PrintLabel_DLL
    ''' only when this is "print".
    ''' </summary>
    Dim myPrn As String = String.Empty

    ''' <summary>
    ''' The layout's command rows (every row whose frmhead is not SETTING), in sno order. Each page
    ''' draw filters them by command name.
    ''' </summary>
    Dim fdt As DataTable
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer

    Dim repDr As DataRow

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' Sets the MDI parent and shows mainform as soon as the form is built, before any caller
        ' code runs.
        mainform.Show()

    End Sub
    ''' <summary>
    ''' Places every control from the form's size. Sizes that loadItems later copies into grid
    ''' columns are set here, so this must run before loadItems.
    ''' </summary>
    Public Sub alignMe()
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0

        Me.BackColor = colorMybaseBack

        lblHelp.Text = "+=Select One,-=Unselect One,*=Select All,/=Unselect All, F8=City, F9-AcGroup"

        lblTitle.Left = 0
        lblTitle.Top = 0
        lblTitle.Width = Me.Width

        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height
        panelHeader.Width = Me.Width

        ' The code header shrinks to zero width unless ledger codes are asked for. loadItems shows
        ' the scode column under the same condition, so headers and columns stay matched.
        If Setting.AskLedgerCode <> "Y" Then
            lblCode.Width = 0
        End If
        CheckBox1.Left = 8
        ' Headers are chained from left to right. Qty sits against the right edge, city sits just
        ' left of it, and the name header takes whatever width is left between code and city.
        lblCode.Left = CheckBox1.Left + CheckBox1.Width + 5
        lblLedgerName.Left = lblCode.Left + lblCode.Width
        lblQtyPrint.Left = Me.Width - lblQtyPrint.Width - 5
        lblCity.Left = lblQtyPrint.Left - lblCity.Width
        lblLedgerName.Width = lblCity.Left - lblLedgerName.Left

        lblHelp.Left = 5
        lblHelp.Width = Me.Width
        ' lblHelp sits inside panelSearch, so its Top is measured from that panel's bottom rather
        ' than the form's.
        lblHelp.Top = panelSearch.Height - lblHelp.Height - 2

        panelSearch.Left = 0
        panelSearch.Top = Me.Height - panelSearch.Height
        panelSearch.Width = Me.Width

        panelBarcodePrint.Left = (Me.Width - panelBarcodePrint.Width) / 2
        panelBarcodePrint.Top = (Me.Height - panelBarcodePrint.Height) / 2
        panelBarcodePrint.Visible = False
        panelShadow.Visible = False

        DGV.Left = 5
        DGV.Width = Me.Width - 10
        ' The grid height is cut down to whole 28-pixel rows, the row template height, so no row
        ' is half shown. For example, 500 free pixels gives Int(500/28) = 17 rows, 476 pixels, and
        ' the spare 24 pixels are split above and below by the Top line.
        Dim i As Integer = Int((panelSearch.Top - DGV.Top - 10) / 28)
        i = i * 28
        DGV.Height = i
        DGV.Top = panelHeader.Top + panelHeader.Height + (panelSearch.Top - panelHeader.Top - panelHeader.Height - i) / 2

        DGV.BackgroundColor = colorMybaseBack

        lblSearch.Text = String.Empty

        txtQty.Visible = False
        ' The quantity editor is right-aligned over the qty column and made one grid row high, so
        ' DGV_KeyPress only has to set its Top to lay it over the current row.
        txtQty.Left = (Me.Width) - txtQty.Width - 5
        txtQty.Height = 28

        txtDatePrint.Text = Format(Now, "dd-MM-yyyy")

        ' A caller that passes "transaction" gets the print panel straight away.
        If LoadListFrom = "transaction" Then
            Shadow("print")
        End If

        lblSearch.Font = New Font(Setting.FontLedger, 14)
    End Sub
    ''' <summary>
    ''' Reads every distinct LABEL FOR LEDGERS layout name into myFormatName and preselects the
    ''' default layout in txtFormat.
    ''' </summary>
    Sub LoadFormatName()
        Dim oG_Con As New OleDb.OleDbConnection
        oG_Con.ConnectionString = connectionString
        oG_Con.Open()

        Dim strQuery As String = "select frmname from mdoc where frmtype='LABEL FOR LEDGERS' AND frmname<>''  group by frmname"
        Dim ocmd As New OleDb.OleDbDataAdapter(strQuery, oG_Con)
        Dim ds As New DataSet
        ocmd.Fill(ds, "frm")

        myFormatName = String.Empty
        If ds.Tables("frm").Rows.Count > 0 Then
            ' Builds "A,B," and then cuts the trailing comma, giving "A,B" for cycling in
            ' txtFormat.
            For Each oRow As DataRow In ds.Tables("frm").Rows
                myFormatName = myFormatName & oRow("frmname") & ","
            Next
            If myFormatName.Length > 0 Then
                myFormatName = Mid(myFormatName, 1, Len(myFormatName) - 1)
            End If

            ' The default layout name comes from the DEFAULt row with sno 29. It is read only when
            ' at least one layout exists, and a missing row leaves txtFormat as it was.
            strQuery = "select frmname from mdoc where frmtype='DEFAULt' and sno=29"
            Dim ocmd1 As New OleDb.OleDbDataAdapter(strQuery, oG_Con)
            ds = New DataSet
            ocmd1.Fill(ds, "frm")
            If ds.Tables("frm").Rows.Count > 0 Then
                txtFormat.Text = ds.Tables("frm").Rows(0)("frmname").ToString
            End If
        Else
            ' This marker is tested by txtFormat_KeyPress, which stops offering choices when no
            ' layout exists.
            myFormatName = "Not Found"
            txtFormat.Text = "Not Found"
        End If
        oG_Con.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds myDt from the database with the current filters and rebinds the grid. Ticks and
    ''' quantities typed earlier are lost, because the check column and the zeroed qty column are
    ''' rebuilt each time.
    ''' </summary>
    Sub loadItems()
        Dim strSVRowIndex As String = String.Empty
        Dim ds As New DataSet
        DGV.Columns.Clear()
        Dim oG_Con As New OleDb.OleDbConnection

        Try
            Dim da As OleDb.OleDbDataAdapter
            oG_Con.ConnectionString = connectionString
            oG_Con.Open()
            Dim oG_Cmd As New OleDb.OleDbCommand
            oG_Cmd.Connection = oG_Con
            ' srno and qty start as constant 0 columns so the table has a row index and an
            ' editable label count. The where join to acgroup drops any ledger without a matching
            ' ordno.
            oG_Cmd.CommandText = "select 0 AS srno,0 as qty,l.*,a.parnam as parnam from ledgername l,acgroup a where a.ordno=l.ordno "

            ' OleDb binds ? markers by position, not by name, so any parameter added later must be
            ' added in the same order as its marker in the text.
            If myDateFrom <> Nothing AndAlso IsDate(myDateFrom) Then
                oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.edt>=? "
                oG_Cmd.Parameters.AddWithValue("@dt", myDateFrom)
            End If

            ' Each non-empty list adds an AND condition, so the filters narrow each other. The
            ' party, station and route lists all test l.id.
            If myPartyCodeList IsNot Nothing Then
                If myPartyCodeList.Length > 0 Then
                    oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.id in(" & myPartyCodeList & ") "
                End If
            End If

            If myAcGroupCodeList IsNot Nothing Then
                If myAcGroupCodeList.Length > 0 Then
                    oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.ordno in(" & myAcGroupCodeList & ") "
                End If
            End If

            If myStationCodeList IsNot Nothing Then
                If myStationCodeList.Length > 0 Then
                    oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.id in(" & myStationCodeList & ") "
                End If
            End If

            If myMrCodeList IsNot Nothing Then
                If myMrCodeList.Length > 0 Then
                    oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.mr in(" & myMrCodeList & ") "
                End If
            End If

            If myAreaCodeList IsNot Nothing Then
                If myAreaCodeList.Length > 0 Then
                    oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.area in(" & myAreaCodeList & ") "
                End If
            End If

            If myRoutCodeList IsNot Nothing Then
                If myRoutCodeList.Length > 0 Then
                    oG_Cmd.CommandText = oG_Cmd.CommandText & " and l.id in(" & myRoutCodeList & ") "
                End If
            End If

            ' Sorting by lname is what makes the srno numbering below follow alphabetical order,
            ' which the type-ahead search relies on.
            oG_Cmd.CommandText = oG_Cmd.CommandText & " ORDER by lname"

            da = New OleDb.OleDbDataAdapter(oG_Cmd)
            myDt = New DataTable
            da.Fill(myDt)
            oG_Con.Close()
            ' srno is set to 0..n-1 in table order, so it equals the grid row index once the table
            ' is bound.
            For i As Int32 = 0 To myDt.Rows.Count - 1
                myDt.Rows(i)("srno") = i
            Next

            FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, Setting.FontLedger, colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
            ' Alternate rows are drawn 10 units darker in each colour channel than the base
            ' background.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            DGV.RowTemplate.Height = 28
            DGV.DataSource = myDt
            ' Every bound column is hidden first, and only the chosen ones are shown again, in a
            ' fixed display order.
            For i As Int32 = 0 To DGV.Columns.Count - 1
                DGV.Columns(i).Visible = False
            Next

            Dim ind As Integer = 0
            ' The tick column is unbound, so its values live only in the grid. Every print and
            ' total routine reads ticks through DGV("check", row), never through myDt.
            Dim headertext As DataGridViewColumn = New DataGridViewCheckBoxColumn
            headertext.Name = "check"
            DGV.Columns.Add(headertext)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").DisplayIndex = ind
            DGV.Columns("check").Width = 50

            ' The scode column appears only when ledger codes are asked for, and its width copies
            ' lblCode so it lines up with the header.
            If Setting.AskLedgerCode = "Y" Then
                ind = ind + 1
                DGV.Columns("scode").Visible = True
                DGV.Columns("scode").DisplayIndex = ind
                DGV.Columns("scode").Width = lblCode.Width
            End If

            ind = ind + 1
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DisplayIndex = ind
            DGV.Columns("lname").Width = lblLedgerName.Width


            ind = ind + 1
            DGV.Columns("city").Visible = True
            DGV.Columns("city").DisplayIndex = ind
            DGV.Columns("city").Width = lblCity.Width

            ind = ind + 1
            DGV.Columns("qty").Visible = True
            DGV.Columns("qty").DisplayIndex = ind
            DGV.Columns("qty").Width = lblQtyPrint.Width
            DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Puts the cursor on the first row's name, which DGV_KeyDown and DGV_KeyPress read
            ' through CurrentRow.
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")


        Catch ex As Exception
            oG_Con.Close()
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Order matters here: the colours must be copied before alignMe paints the background and
    ''' before loadItems formats the grid with them.
    ''' </summary>
    Private Sub LedgerLabelPrntForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim menuColor As ColorMenu = ColorMenu.Window1
        Load_Color_From_ColorMenu(menuColor)


        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        myStock = "all"

        unloadframe()

        Me.alignMe()
        LoadFormatName()
        loadItems()
    End Sub

    ''' <summary>
    ''' Locks the grid and search panel while the print panel is open. btnPrintNo_Click unlocks
    ''' them.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        panelSearch.Enabled = False
        DGV.Enabled = False
        Shadow("print")
        txtPrint.Focus()
    End Sub
    Private Sub txtLabelAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatePrint.Enter, txtPrint.Enter, txtFormat.Enter, txtLabelRemark.Enter, txtLabelNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtLabelAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatePrint.Leave, txtPrint.Leave, txtFormat.Leave, txtLabelRemark.Leave, txtLabelNo.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Shared by every field on the print panel. Escape cancels through btnPrintNo_Click, Enter
    ''' moves forward with a Tab, and Up moves back with Shift+Tab, except from the first field.
    ''' </summary>
    Private Sub txtLabelAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDatePrint.KeyDown, txtPrint.KeyDown, txtFormat.KeyDown, txtLabelRemark.KeyDown, txtLabelNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnPrintNo_Click(btnPrintNo, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrint.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtPrint, "ALL,SELECTED")
    End Sub

    ''' <summary>
    ''' The list of layouts is offered only when one exists. Key code 6, together with the user's
    ''' pass check, instead opens the layout designer for the layout named in txtFormat.
    ''' </summary>
    Private Sub txtFormat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormat.KeyPress
        If myFormatName <> "Not Found" Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtFormat, myFormatName)
        End If
        If Asc(e.KeyChar) = 6 And currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            Dim constr As String
            Dim ocnnLABLE As OleDb.OleDbConnection
            Dim SdaLABLE As OleDb.OleDbDataAdapter
            Dim Str As String

            ocnnLABLE = New OleDb.OleDbConnection
            constr = CompanyModule.connectionString
            ocnnLABLE.ConnectionString = constr
            ocnnLABLE.Open()
            ' The same SETTING query that format_LabelGetSetting uses. Here the first row fills
            ' the shared fType, fName, FormatName, formatTyp and FormatDetail before the designer
            ' opens.
            Str = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
            SdaLABLE = New OleDb.OleDbDataAdapter(Str, ocnnLABLE)
            SdaLABLE.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtFormat.Text))
            Dim dsLABLE As New DataSet
            SdaLABLE.Fill(dsLABLE, "mdoc")
            ocnnLABLE.Close()
            If dsLABLE.Tables("mdoc").Rows.Count > 0 Then
                fType = dsLABLE.Tables("mdoc").Rows(0)("frmtype").ToString
                fName = dsLABLE.Tables("mdoc").Rows(0)("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = dsLABLE.Tables("mdoc").Rows(0)("details").ToString
            End If

            ' The shadow form is closed and reopened so it starts clean before it is aligned
            ' around the designer.
            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()

            ' This form stays disabled while the designer is open.
            Me.Enabled = False
            Exit Sub
        End If
    End Sub
    Private Sub btn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnView.Enter, btnQuit.Enter, btnPrintNo.Enter, btnPrint.Enter
        sender.BackColor = Color.Navy
        sender.ForeColor = Color.White
    End Sub

    Private Sub btn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnView.Leave, btnQuit.Leave, btnPrintNo.Leave, btnPrint.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Resets the resume counters so each run starts at the first ticked row. A start position
        ' of 0 or less prints nothing and moves focus to View.
        LabelNo = 1
        PageNo = 1
        rowno = 0
        QT = 0
        If Val(txtLabelNo.Text) > 0 Then
            format_Label(Val(txtLabelNo.Text), "print")
        Else
            btnView.Focus()
        End If
    End Sub
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        ' Same reset as Print, but the pages go to the preview form.
        LabelNo = 1
        PageNo = 1
        rowno = 0
        QT = 0
        If Val(txtLabelNo.Text) > 0 Then
            format_Label(Val(txtLabelNo.Text), "view")
            Exit Sub
        Else
            btnView.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Closes the print panel and shadow and hands control back to the grid.
    ''' </summary>
    Private Sub btnPrintNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintNo.Click
        panelBarcodePrint.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Shared exit path, matching Escape in DGV_KeyPress: restore the caller, move focus to
    ''' FocusTo, then close.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        If CallFrom.Name = "mainform" Then
            loadframe()
        End If
        CallFrom.Enabled = True
        FocusTo.Focus()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Prepares one print or preview run. It loads the layout, counts the labels, works out the
    ''' page count and then hands a PrintDocument to the preview form or straight to the printer.
    ''' The drawing itself happens in the PrintPage overload below.
    ''' </summary>
    Sub format_Label(ByRef myLabel As Int16, ByVal prn As String)
        myPrn = prn
        Dim OpenFile As New PrintDocument
        Label = myLabel

        ' Loads the layout into the shared ftp_ fields and seeds the label cursor from Label, so
        ' it must run before the page count and the first PrintPage call.
        format_LabelGetSetting()
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If

        Dim i As Integer = 0
        ' i is the total number of labels wanted: the sum of qty over the ticked rows only.
        For Vcnt As Integer = 0 To DGV.Rows.Count - 1
            If DGV("check", Vcnt).Value = True Then
                i = i + DGV("qty", Vcnt).Value
            End If
        Next
        rowno = 0
        QT = 0
        ' Labels per sheet are taken as across times down. This product replaces the total read
        ' from the layout, and the page handler ends a sheet when LabelNo reaches it.
        ftp_TotalLabel = ftp_horz * ftp_vert
        ' Rounds the page count up. With 3 across, 8 down and 30 labels starting at 1: Int(31/24)
        ' = 1, and 24 < 30 adds a page, giving 2. Starting at 20 with 5 labels: Int(25/24) = 1,
        ' and 24 < 24 fails, giving 1.
        noOfPage = Int((i + myLabel) / (ftp_horz * ftp_vert))
        If noOfPage * (ftp_horz * ftp_vert) < i + myLabel - 1 Then
            noOfPage = noOfPage + 1
        End If

        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = OpenFile
            ' AddressOf picks the PrintPage overload of format_Label by its signature, so each
            ' page of this document is drawn by that method.
            AddHandler OpenFile.PrintPage, AddressOf format_Label
            If (ftp_LabelPageOrientation = "LANDSCAPE") Then
                OpenFile.DefaultPageSettings.Landscape = True
            Else
                OpenFile.DefaultPageSettings.Landscape = False
            End If
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        ElseIf prn = "print" Then
            ' With the driver flag set, even a print run goes through the preview form. The page
            ' handler then sends text to PrintLabel_DLL because myPrn is "print".
            If ftp_LabelAsDLL = "Y" Then
                PrintPriviewForm.PrintPreviewControl1.Document = OpenFile
                AddHandler OpenFile.PrintPage, AddressOf format_Label
                PrintPriviewForm.totalPage = noOfPage
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.Show()
            Else
                AddHandler OpenFile.PrintPage, AddressOf format_Label
                If (ftp_LabelPageOrientation = "LANDSCAPE") Then
                    OpenFile.DefaultPageSettings.Landscape = True
                Else
                    OpenFile.DefaultPageSettings.Landscape = False
                End If
                ' PrintDocument.Print sends the pages to the default printer without a dialog.
                OpenFile.Print()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Reads the layout's SETTING rows strictly by position in sno order. Row 0 gives ftp_vert and
    ''' the column offsets, row 1 gives ftp_horz and the row offsets. Rows 2 to 9 give line, total,
    ''' left margin, margin width, top margin, margin height, the driver flag and orientation. A
    ''' missing layout or fewer than 10 rows leaves mySettingLoaded False and these shared fields
    ''' unchanged.
    ''' </summary>
    Private Sub format_LabelGetSetting()
        Dim LabelColumn(7) As Int16
        ' Any failing step below, such as a bad number or a missing column, is skipped silently
        ' and the next line runs, so a faulty layout can leave some of the shared ftp_ values half
        ' set.
        On Error Resume Next
        LineString = ""
        Dim constr As String
        Dim ocnnLABLE As OleDb.OleDbConnection
        Dim SdaLABLE, SdaLABLE1 As OleDb.OleDbDataAdapter
        Dim Str, Str1 As String
        ocnnLABLE = New OleDb.OleDbConnection
        constr = CompanyModule.connectionString
        ocnnLABLE.ConnectionString = constr
        ocnnLABLE.Open()

        Str = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
        SdaLABLE = New OleDb.OleDbDataAdapter(Str, ocnnLABLE)
        SdaLABLE.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtFormat.Text))
        Dim dsLABLE As New DataSet
        ' Both queries run on the same open connection before it is closed. fdt is replaced on
        ' every call even when the SETTING rows then prove too few.
        SdaLABLE.Fill(dsLABLE, "mdoc1_table")

        Str1 = "select * from mdoc where FRMhead<>'SETTING' and frmtype='LABEL FOR LEDGERS' and frmname=? order by sno"
        SdaLABLE1 = New OleDb.OleDbDataAdapter(Str1, ocnnLABLE)
        SdaLABLE1.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtFormat.Text))
        fdt = New DataTable
        SdaLABLE1.Fill(fdt)

        ocnnLABLE.Close()

        mySettingLoaded = False
        mySettingLoaded = (dsLABLE.Tables("mdoc1_table").Rows.Count >= 10)
        If Not mySettingLoaded Then Exit Sub

        ftp_vert = dsLABLE.Tables("mdoc1_table").Rows(0)("misc").ToString

        Dim count As Int16 = 0
        ' Counts commas to size the offset array. "10,120,230" has 2 commas, so ftp_LabelColumn
        ' becomes 0..3 with entries 1 to 3 holding 10, 120 and 230.
        For vcnt As Integer = 1 To Len(dsLABLE.Tables("mdoc1_table").Rows(0).Item("misc1").ToString)
            If Mid(dsLABLE.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, vcnt, 1) = "," Then
                count += 1
            End If
        Next
        ReDim ftp_LabelColumn(count + 1)
        For vcnt As Integer = 0 To count
            ftp_LabelColumn(vcnt + 1) = Split(dsLABLE.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, ",")(vcnt)
        Next
        ftp_horz = dsLABLE.Tables("mdoc1_table").Rows(1).Item("misc").ToString
        count = 0
        For vcnt As Integer = 1 To Len(dsLABLE.Tables("mdoc1_table").Rows(1).Item("misc1").ToString)
            If Mid(dsLABLE.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, vcnt, 1) = "," Then
                count += 1
            End If
        Next
        ReDim ftp_LabelRow(count + 1)
        For vcnt As Integer = 0 To count
            ftp_LabelRow(vcnt + 1) = Split(dsLABLE.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, ",")(vcnt)
        Next

        ftp_LabelLine = dsLABLE.Tables("mdoc1_table").Rows(2).Item("misc").ToString
        ftp_TotalLabel = dsLABLE.Tables("mdoc1_table").Rows(3).Item("misc").ToString
        ftp_LRightMargin = dsLABLE.Tables("mdoc1_table").Rows(4).Item("misc").ToString
        ftp_MarginWidht = dsLABLE.Tables("mdoc1_table").Rows(5).Item("misc").ToString
        ftp_LTopMargin = dsLABLE.Tables("mdoc1_table").Rows(6).Item("misc").ToString
        ftp_MarginHeight = dsLABLE.Tables("mdoc1_table").Rows(7).Item("misc").ToString
        ftp_LabelAsDLL = dsLABLE.Tables("mdoc1_table").Rows(8).Item("misc").ToString
        ftp_LabelPageOrientation = dsLABLE.Tables("mdoc1_table").Rows(9).Item("misc").ToString

        ' The label origin is reset, and LabelNo is set one before the start position so the page
        ' handler's first step lands on it.
        xxxx = 0
        yyyy = 0
        LabelNo = Label - 1
        ' Finds the row and column just before the start label. With 3 across and Label 5: LabelNo
        ' = 4, Fix(4/3) = 1, 4 > 3 gives row 2, and the column is 4 - 3 = 1. The handler then
        ' steps to row 2, column 2, which is label 5.
        If Label > Val(ftp_vert) Then
            LabelRowNo = Fix(LabelNo / Val(ftp_vert))
            If LabelNo > LabelRowNo * Val(ftp_vert) Then
                LabelRowNo = LabelRowNo + 1
            End If
        Else
            LabelRowNo = 1
        End If
        If LabelNo > LabelRowNo * Val(ftp_vert) Then
            LabelColNo = ((LabelRowNo - 1) * (Val(ftp_vert)))
            LabelColNo = (Label - LabelColNo) - 1
        Else
            LabelColNo = ((LabelRowNo - 1) * (Val(ftp_vert)))
            LabelColNo = LabelNo - LabelColNo
            ' Starting at label 1 gives column 0, so the handler's first step goes to column 1.
            If LabelColNo < 1 Then
                LabelColNo = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws one sheet. For each ticked row, from rowno onward, and each label still owed by that
    ''' row, it moves the label origin and draws every DrawPicture, PaintBox, DrawBox, DrawLine,
    ''' driver and DrawText command at that origin. It stops when the sheet is full or the rows run
    ''' out.
    ''' </summary>
    Sub format_Label(sender As Object, e As Printing.PrintPageEventArgs)
        Dim Imageheader As Image
        Dim fontheader As System.Drawing.Font
        Dim fontheaderhead As System.Drawing.Font
        Dim Imagebody As Image
        Dim Imagetotal As Image
        Dim pensubheader As Pen
        Dim pensubbody As Pen
        Dim penbox As Pen
        Dim penbarcode As Pen
        Dim Brushbody As Brush
        Dim Brushheader As Brush
        Dim Brushbarcode As Brush
        Dim varib(0 To 8) As Int16
        Dim KJ As Integer
        Dim printText As String
        Dim Variabal(10) As String
        Dim cmdName As String
        Dim M As Integer

        If ftp_LabelAsDLL = "Y" Then
            ' In driver mode the port, setup and buffer commands are sent once per page. Rows
            ' whose field starts with ** are skipped here and in every later filter.
            For Each sdr As DataRow In fdt.Select("Field like '%OPENPORT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                ' Cuts a 10-character command prefix and the last two characters. For
                ' OPENPORT('X'), 13 characters long, this gives Mid(field, 11, 1) = X.
                variabel = Mid((sdr("Field").ToString), 11, (Len(sdr("Field").ToString) - 12))

                If variabel <> "" Then
                    openport(variabel)
                End If
            Next
            ' SETUP(...) loses its 6-character prefix and closing bracket. Each of its 7 arguments
            ' must be quoted, because the text between the first pair of quotes is taken. Only the
            ' first non-empty SETUP row is used.
            For Each sdr As DataRow In fdt.Select("Field like '%SETUP%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                variabel = Mid((sdr("Field").ToString), 7, (Len(sdr("Field").ToString) - 7))

                If variabel <> "" Then
                    For KJ = 0 To 6
                        Variabal(KJ) = Split(Split(variabel, ",")(KJ), "'")(1)
                    Next
                    setup(Variabal(0), Variabal(1), Variabal(2), Variabal(3), Variabal(4), Variabal(5), Variabal(6))
                    Exit For
                End If
            Next
            For Each sdr As DataRow In fdt.Select("Field like '%CLEARBUFFER%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                clearbuffer()
            Next
        End If
        Dim ocnnLABLE As New OleDb.OleDbConnection
        Dim constr As String
        Dim SdaLABLE As OleDb.OleDbDataAdapter
        Dim Str As String
        Dim dsLABLE As New DataSet
        constr = CompanyModule.connectionString
        ocnnLABLE.ConnectionString = constr
        ocnnLABLE.Open()
        Str = "select * from mdoc where Field like '%DrawText%' AND TRIM(FRMhead) = 'B. HEADER' and trim(frmtype)='LABEL FOR ITEMS' and trim(frmname)=? order by sno"
        SdaLABLE = New OleDb.OleDbDataAdapter(Str, ocnnLABLE)
        SdaLABLE.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtFormat.Text))
        SdaLABLE.Fill(dsLABLE, "mdoc")
        ocnnLABLE.Close()

        ' Rows are addressed through rowno, which carries over between pages. Vcnt only caps how
        ' many passes are made.
        For Vcnt As Integer = rowno To DGV.Rows.Count - 1
            If DGV("check", rowno).Value = True Then
                ' Starting at QT + 1 resumes a row whose labels were split across pages. For a
                ' quantity of 5 with 2 printed before the sheet filled, QT is 2 and the next page
                ' prints labels 3 to 5.
                For Q As Integer = QT + 1 To Val(DGV("qty", rowno).Value)

                    LabelNo = LabelNo + 1
                    LabelColNo = LabelColNo + 1
                    ' A label whose LabelNo - 1 is a multiple of the across count, beyond the
                    ' first row, starts a new row. With 3 across, LabelNo 4 moves to row 2, column
                    ' 1, while LabelNo 2 stays on row 1 at column 2.
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        LabelRowNo = LabelRowNo + 1
                        ' The label origin is the top margin plus the row offset, and
                        ' ftp_LRightMargin plus the column offset. Every command's x and y are
                        ' added to this origin.
                        yyyy = Val(ftp_LTopMargin) + Val(CInt(ftp_LabelRow(LabelRowNo)))
                    Else
                        yyyy = Val(ftp_LTopMargin) + Val(CInt(ftp_LabelRow(LabelRowNo)))
                    End If
                    If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                        LabelColNo = 1
                        xxxx = Val(ftp_LRightMargin) + Val(CInt(ftp_LabelColumn(LabelColNo)))
                    Else
                        xxxx = Val(ftp_LRightMargin) + Val(CInt(ftp_LabelColumn(LabelColNo)))
                    End If

                    Try
                        ' DrawPicture takes 10 arguments after its 12-character prefix: x, y,
                        ' width, height, an image file under the reports folder, border size, fill
                        ' flag, then R, G and B. The border is drawn 5 pixels outside the picture,
                        ' and a flag of 1 fills the area before the image.
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            ' An IIF row is first resolved to the chosen branch, which must itself
                            ' carry the command text. The same prefix is then cut from that
                            ' result.
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 13, (Len(variabel) - 13))
                            Else
                                variabel = Mid((sdr("Field").ToString), 13, (Len(sdr("Field").ToString) - 13))
                            End If
                            If variabel <> "" Then
                                For KJ = 0 To 9
                                    Variabal(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(Variabal(0)) + xxxx
                                y1 = Val(Variabal(1)) + yyyy
                                x2 = Val(Variabal(2))
                                y2 = Val(Variabal(3))
                                Imageheader = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & Variabal(4))
                                LineSize = Variabal(5)
                                Dim FillnoFill As Integer = Variabal(6)
                                R = Variabal(7)
                                G = Variabal(8)
                                B = Variabal(9)
                                pensubheader = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Brushheader = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                If LineSize > 0 Then
                                    e.Graphics.DrawRectangle(pensubheader, (x1 - 5), (y1 - 5), x2 + 5, y2 + 5)
                                End If
                                If FillnoFill = 1 Then
                                    e.Graphics.FillRectangle(Brushheader, x1, y1, x2, y2)
                                End If
                                e.Graphics.DrawImage(Imageheader, x1, y1, x2, y2)
                                Imageheader.Dispose()
                                pensubheader.Dispose()
                                Brushheader.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawPicture command")
                    End Try

                    Try
                        ' PaintBox takes x, y, width, height, a size value and R, G, B after its
                        ' 9-character prefix, and fills the rectangle. The size value is read but
                        ' not used for drawing.
                        For Each sdr As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 10, (Len(variabel) - 10))
                            Else
                                variabel = Mid((sdr("Field").ToString), 10, (Len(sdr("Field").ToString) - 10))
                            End If
                            If variabel <> "" Then
                                For KJ = 0 To 7
                                    varib(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(varib(0)) + xxxx
                                y1 = Val(varib(1)) + yyyy
                                x2 = Val(varib(2))
                                y2 = Val(varib(3))
                                LineSize = varib(4)
                                R = varib(5)
                                G = varib(6)
                                B = varib(7)
                                Brushheader = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                e.Graphics.FillRectangle(Brushheader, x1, y1, x2, y2)
                                Brushheader.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in PaintBox command")
                    End Try

                    Try
                        ' DrawBox takes the same 8 values after an 8-character prefix and draws
                        ' only the outline, using the size value as pen width.
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 9, (Len(variabel) - 9))
                            Else
                                variabel = Mid(Trim(sdr("Field").ToString), 9, (Len(Trim(sdr("Field").ToString)) - 9))
                            End If

                            If variabel <> "" Then
                                For KJ = 0 To 7
                                    varib(KJ) = Split(variabel, ",")(KJ)
                                Next
                                x1 = Val(varib(0)) + xxxx
                                y1 = Val(varib(1)) + yyyy
                                x2 = Val(varib(2))
                                y2 = Val(varib(3))
                                LineSize = varib(4)
                                R = varib(5)
                                G = varib(6)
                                B = varib(7)
                                penbox = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                e.Graphics.DrawRectangle(penbox, x1, y1, x2, y2)
                                penbox.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawBox command")
                    End Try

                    Try
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='B. HEADER'")
                            If InStr(sdr("field"), "IIF(") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                variabel = Mid(variabel, 10, (Len(variabel) - 10))
                            Else
                                variabel = Mid((sdr("Field").ToString), 10, (Len(sdr("Field").ToString) - 10))
                            End If
                            If variabel <> "" Then
                                For KJ = 0 To 7
                                    varib(KJ) = Split(variabel, ",")(KJ)
                                Next
                                ' Unlike the boxes, a line offsets both of its end points by the
                                ' label origin, so the third and fourth values are a position, not
                                ' a size.
                                x1 = Val(varib(0)) + xxxx
                                y1 = Val(varib(1)) + yyyy
                                x2 = Val(varib(2)) + xxxx
                                y2 = Val(varib(3)) + yyyy
                                LineSize = varib(4)
                                R = varib(5)
                                G = varib(6)
                                B = varib(7)
                                pensubheader = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                                Dim p1 As New Point(x2, y2)
                                Dim p2 As New Point(x1, y1)
                                e.Graphics.DrawLine(pensubheader, p1, p2)
                                pensubheader.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawLine command")
                    End Try

                    Try
                        If ftp_LabelAsDLL = "Y" Then
                            ' In driver mode a barcode command is chosen by the label's column,
                            ' compared on its first 7 characters (BARCOD1 for column 1). Its 9
                            ' arguments are all quoted, and the ninth names the ledger value to
                            ' encode.
                            cmdName = "BARCOD" & LabelColNo
                            For Each sdr As DataRow In fdt.Select("SUBSTRING(Field,1,7)='" & cmdName & "' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                                If InStr((sdr("Field").ToString), cmdName) > 0 Then
                                    variabel = Mid((sdr("Field").ToString), 9, (Len(sdr("Field").ToString) - 9))
                                    If variabel <> "" Then
                                        For KJ = 0 To 8
                                            Variabal(KJ) = Split(Split(variabel, ",")(KJ), "'")(1)
                                        Next
                                        Vari_Name = Variabal(8)
                                        ' Parses a bracketed spec by counting dots.
                                        ' "[BH_PARTYN.30]" has one dot, so Vari_Length becomes 30
                                        ' and Vari_Name becomes BH_PARTYN. "[X.10.2]" has two, so
                                        ' the length is 10 and the decimals are 2.
                                        If InStr(1, Vari_Name, "[") Then
                                            For KJ = 1 To Len(Vari_Name)
                                                If InStr(KJ, Vari_Name, ".") Then
                                                    decim = decim + 1
                                                    KJ = InStr(KJ, Vari_Name, ".")
                                                End If
                                            Next
                                            If decim = 2 Then
                                                Vari_Length = Split(Vari_Name, ".")(1)
                                                Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, (Len(Split(Vari_Name, ".")(2)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            Else
                                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, (Len(Split(Vari_Name, ".")(1)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            End If
                                            decim = 0
                                        End If
                                        get_Variables_value_LABEL_Ledger(DGV("id", rowno).Value)
                                        printText = Print_Text
                                        barcode(Variabal(0), Variabal(1), Variabal(2), Variabal(3), Variabal(4), Variabal(5), Variabal(6), Variabal(7), printText)
                                    End If
                                End If
                            Next

                            ' Driver text commands are chosen by label position, compared on 11
                            ' characters. Their eighth argument is a bracketed spec looked up from
                            ' the ledger, a quoted literal printed without its quotes, or anything
                            ' else, in which case the whole argument string is printed.
                            cmdName = "WINDOWSFON" & LabelNo
                            Dim i As Integer
                            For Each sdr As DataRow In fdt.Select("SUBSTRING(Field,1,11)='" & cmdName & "' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                                If InStr((sdr("Field").ToString), cmdName) > 0 Then
                                    variabel = Mid((sdr("Field").ToString), 13, (Len(sdr("Field").ToString) - 13))

                                    If variabel <> "" Then

                                        For i = 0 To 7
                                            Variabal(i) = Split(variabel, ",")(i)
                                        Next
                                        Vari_Name = Variabal(7)

                                        If InStr(1, Vari_Name, "[") Then
                                            For KJ = 1 To Len(Vari_Name)
                                                If InStr(KJ, Vari_Name, ".") Then
                                                    decim = decim + 1
                                                    KJ = InStr(KJ, Vari_Name, ".")
                                                End If
                                            Next
                                            If decim = 2 Then
                                                Vari_Length = Split(Vari_Name, ".")(1)
                                                Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, (Len(Split(Vari_Name, ".")(2)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            Else
                                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, (Len(Split(Vari_Name, ".")(1)) - 1))
                                                Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                            End If
                                            decim = 0

                                            get_Variables_value_LABEL_Ledger(DGV("id", rowno).Value)
                                            printText = Print_Text

                                        ElseIf InStr(Vari_Name, "'") > 0 Then
                                            printText = Mid(Vari_Name, 2, (Len(Vari_Name) - 2))
                                        Else
                                            printText = variabel
                                        End If
                                        ' Drops the last two characters of the seventh argument
                                        ' before it is passed to windowsfont.
                                        Variabal(6) = Mid(Variabal(6), 1, Len(Variabal(6)) - 2)
                                        windowsfont(Variabal(0), Variabal(1), Variabal(2), Variabal(3), Variabal(4), Variabal(5), Variabal(6), printText)
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in WINDOWSFONT command" & variabel)
                    End Try

                    Try
                        ' DrawText takes 11 values after its 9-character prefix: x, y, width,
                        ' text, quoted font name, size, style, alignment, then R, G and B.
                        For Each sdr As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                            variabel = Mid((sdr("Field").ToString), 10, (Len(sdr("Field").ToString.Trim) - 10))
                            If InStr(sdr("field"), "IIF") > 0 Then
                                variabel = IF_Condition_PrintText(sdr("field"), sdr("frmhead"))
                                If variabel.Length > 0 Then
                                    variabel = Mid(variabel, 10, (Len(variabel) - 10))
                                End If
                            Else
                                variabel = Mid((sdr("Field").ToString.Trim), 10, (sdr("Field").ToString.Trim.Length) - 10)
                            End If
                            If variabel <> "" Then
                                For KJ = 0 To 10
                                    Variabal(KJ) = Split(variabel, ",")(KJ)
                                Next
                                Variabal(4) = Split(Variabal(4), "'")(1)
                                printText = Variabal(3)
                                ' Unquoted text names a ledger or company value, which may be
                                ' bracketed with a length. Quoted text is printed as the literal
                                ' between the first pair of quotes.
                                If InStr(1, printText, "'") = 0 Then
                                    Vari_Name = Trim(printText)
                                    If InStr(1, Vari_Name, "[") Then
                                        For M = 1 To Len(Vari_Name)
                                            If InStr(M, Vari_Name, ".") Then
                                                decim = decim + 1
                                                M = InStr(M, Vari_Name, ".")
                                            End If
                                        Next
                                        If decim = 2 Then
                                            Vari_Length = Split(Vari_Name, ".")(1)
                                            Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, (Len(Split(Vari_Name, ".")(2)) - 1))
                                            Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                        Else
                                            Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, (Len(Split(Vari_Name, ".")(1)) - 1))
                                            Vari_Name = Mid(Vari_Name, 2, Instr(1, Vari_Name, ".") - 2)
                                        End If
                                        decim = 0
                                    End If
                                    get_Variables_value_LABEL_Ledger(DGV("id", rowno).Value)
                                    printText = Print_Text
                                Else
                                    printText = Split(printText, "'")(1)
                                End If
                                x1 = Val(Val(Variabal(0)) + xxxx)
                                y1 = Val(Val(Variabal(1)) + yyyy)
                                M = Val(Variabal(2))
                                Dim fontname As String = Variabal(4)
                                Dim fontsize As Integer = Variabal(5)
                                Dim fontStyleNo As Integer = Variabal(6)
                                Dim position As Integer = Variabal(7)
                                R = Variabal(8)
                                G = Variabal(9)
                                B = Variabal(10)
                                Brushheader = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                                ' Style number 0 is regular, 1 bold, 3 italic and 4 underline. Any
                                ' other number, 2 included, gives strikeout.
                                fontheader = New Drawing.Font(fontname, fontsize, IIf(fontStyleNo = 0, FontStyle.Regular, IIf(fontStyleNo = 1, FontStyle.Bold, IIf(fontStyleNo = 3, FontStyle.Italic, IIf(fontStyleNo = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                                Dim sizeHead As New SizeF
                                sizeHead = e.Graphics.MeasureString(printText, fontheader)
                                ' Alignment within the width M. With M = 200 and a string 80 wide,
                                ' 1 right-aligns it at offset 120, 2 centres it at 60, and any
                                ' other value starts it at 0.
                                If position = 1 Then
                                    position = (M - sizeHead.Width)
                                ElseIf position = 2 Then
                                    position = (M - sizeHead.Width) / 2
                                Else
                                    position = 0
                                End If
                                Dim p As New Point(x1 + position, y1)
                                ' Text goes to PrintLabel_DLL only in driver mode on a real print
                                ' run. Previews always draw it on the page graphics.
                                If ftp_LabelAsDLL = "Y" And myPrn = "print" Then
                                    PrintLabel_DLL(x1 + position, y1, fontsize, fontStyleNo, 0, 0, fontname, printText)
                                Else
                                    e.Graphics.DrawString(printText, fontheader, Brushheader, p)
                                End If
                                fontheader.Dispose()
                                Brushheader.Dispose()
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Syntax is wrong in DrawText command" & variabel)
                    End Try
                    ' Records how many labels of this row are done, so a sheet that fills partway
                    ' through the quantity loop resumes correctly on the next page.
                    QT = Q
                    If LabelNo = Val(ftp_TotalLabel) Then
                        Exit For
                    End If
                Next
            End If

            ' A row is finished when its quantity is reached, or at once if it is unticked. If a
            ' sheet fills on a row's last label, both this step and the page break below happen.
            If QT = Val(DGV("qty", rowno).Value) Or DGV("check", rowno).Value = False Then
                QT = 0
                rowno = rowno + 1
            End If
            ' A full sheet resets the cursor to the state before label 1, so the next page starts
            ' at row 1, column 1.
            If LabelNo = Val(ftp_TotalLabel) Then
                LabelNo = 0
                LabelColNo = 0
                LabelRowNo = 1
                Exit For
            End If
        Next

        ' More pages are requested until the precomputed page count is reached, regardless of
        ' whether labels remain.
        If PageNo < noOfPage Then
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If


        ' In driver mode each page ends with one print command and closes the port it opened at
        ' the start.
        If ftp_LabelAsDLL = "Y" Then
            printlabel("1", "1")
            closeport()
        End If
        ' Passes the next free label position out through the shared LabelFrom_No.
        LabelFrom_No = LabelNo + 1
    End Sub
    ''' <summary>
    ''' Puts the text of Vari_Name into the shared Print_Text, for the ledger whose id is code or
    ''' for company details. Callers set Vari_Name and, where used, Vari_Length first. An unknown
    ''' name gives an empty string.
    ''' </summary>
    Private Sub get_Variables_value_LABEL_Ledger(code As String)
        Try
            ' Starts from the row at rowno, then takes the last match for the id in lname order.
            ' If no row has that id, the rowno row is used.
            Dim sqr As DataRow = myDt.Rows(rowno)
            Dim selectQuery As String = "id='" & code & "'"
            Dim selQry As DataRow() = myDt.Select(selectQuery, "lname")
            For i As Int32 = 0 To selQry.Length - 1
                sqr = selQry(i)
            Next

            Select Case Vari_Name

                Case "COMPNAME"
                    Print_Text = compname

                Case "COMPADD1"
                    Print_Text = companyadd

                Case "COMPADD2"
                    Print_Text = companyAdd1

                Case "COMPADDALL"
                    Print_Text = Trim(companyadd) & " " & Trim(companyAdd1)

                Case "COMPTIN"
                    ' Company values and most ledger values are cut to Vari_Length characters.
                    ' That value is left over from the last bracketed spec that was parsed.
                    Print_Text = Microsoft.VisualBasic.Left(comptin, Vari_Length)

                Case "COMPPHONE"
                    Print_Text = Microsoft.VisualBasic.Left(compphon, Vari_Length)

                Case "COMPEMAIL"
                    Print_Text = Microsoft.VisualBasic.Left(compemail, Vari_Length)

                Case "COMPWEB"
                    Print_Text = Microsoft.VisualBasic.Left(compweb, Vari_Length)

                Case "COMPJURI"
                    Print_Text = Microsoft.VisualBasic.Left(compjuri, Vari_Length)

                Case "BH_PARTYN"
                    Print_Text = Mid(sqr.Item("Lname"), 1, Vari_Length) & ""

                Case "BH_PARTYA"
                    Print_Text = Trim(sqr.Item("Add")) & ""

                Case "BH_PARTYA1"
                    Print_Text = Trim(sqr.Item("add")) & ""

                Case "BH_PARTYA2"
                    Print_Text = Trim(sqr.Item("Add1")) & ""

                Case "BH_PARTYA23"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("add2") & " " & sqr.Item("add3"), Vari_Length)

                Case "BH_PARADDALL"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("add1") & " " & sqr.Item("add2") & " " & sqr.Item("add3"), Vari_Length)

                Case "BH_PARTYCT"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("city").ToString, Vari_Length)

                Case "BH_PARTYCONT"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("confir").ToString, Vari_Length)

                Case "BH_PARTYTIN"
                    Print_Text = Microsoft.VisualBasic.Left(LTrim(sqr.Item("stno")), Vari_Length)

                Case "BH_PARTYCST"
                    Print_Text = Microsoft.VisualBasic.Left(LTrim(sqr.Item("cstno")), Vari_Length)

                Case "BH_PARTYDL"
                    Print_Text = Microsoft.VisualBasic.Left(LTrim(sqr.Item("dlno")), Vari_Length)

                Case "BH_PARTYPHO"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("office"), Vari_Length)

                Case "BH_PARTYPHR"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("phone2"), Vari_Length)

                Case "BH_PARTYPHM"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("mobile"), Vari_Length)

                Case "BH_PARTYEMAIL"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("email"), Vari_Length)

                Case "BH_PARTYWEB"
                    Print_Text = Microsoft.VisualBasic.Left(sqr.Item("web"), Vari_Length)


                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            MsgBox(Vari_Name & " Not Fount")
        End Try


    End Sub

    ''' <summary>
    ''' Resolves IIF(cond;'then';'else') to one branch with its quotes removed. The else branch may
    ''' itself be another IIF, which is then parsed in the same way. For IIF(BH_PARTYCT='X';'A';'B')
    ''' the condition is BH_PARTYCT='X', the ledger's city is looked up and compared with X, and the
    ''' result is A or B.
    ''' </summary>
    Private Function IF_Condition_PrintText(ByVal lin As String, ByVal hed As String) As String
        Dim IIf_Condition As Boolean = False
        Dim StopPrinting As Boolean = False
        Dim ind As Integer = 0
        Dim hin As String = lin
        Dim Legal As String = String.Empty
        Dim Illegal As String = String.Empty
        Try
            Dim a As String = String.Empty
            Dim rightVal As String = String.Empty
            Dim A1 As String = String.Empty
            Do Until (StopPrinting = True)
                ind = InStr(1, hin, ";")
                ' The condition is the text between the first bracket and the first semicolon. The
                ' then branch is the second semicolon-separated piece, and the else branch runs
                ' from the second semicolon up to, but not including, the last character.
                Dim wr As String = Mid(hin, 1, ind - 1)
                wr = Split(wr, "(")(1)

                ind = InStr(ind + 1, hin, ";")
                Legal = Trim(Split(hin, ";")(1))

                Illegal = Trim(Mid(hin, ind + 1, Len(hin) - (ind) - 1))
                ' Two-character operators are tested before their one-character parts, so >= is
                ' not read as >. The # sign means not equal.
                For J = 0 To 5
                    If InStr(wr, ">=") > 0 Then
                        a = Split(wr, ">=")(0)
                        rightVal = Split(wr, ">=")(1)
                        A1 = ">="
                        Exit For
                    ElseIf InStr(wr, "<=") > 0 Then
                        a = Split(wr, "<=")(0)
                        rightVal = Split(wr, "<=")(1)
                        A1 = "<="
                        Exit For
                    ElseIf InStr(wr, ">") > 0 Then
                        a = Split(wr, ">")(0)
                        rightVal = Split(wr, ">")(1)
                        A1 = ">"
                        Exit For
                    ElseIf InStr(wr, "<") > 0 Then
                        a = Split(wr, "<")(0)
                        rightVal = Split(wr, "<")(1)
                        A1 = "<"
                        Exit For
                    ElseIf InStr(wr, "=") > 0 Then
                        a = Split(wr, "=")(0)
                        rightVal = Split(wr, "=")(1)
                        A1 = "="
                        Exit For
                    ElseIf InStr(wr, "#") > 0 Then
                        a = Split(wr, "#")(0)
                        rightVal = Split(wr, "#")(1)
                        A1 = "#"
                        Exit For
                    End If
                Next

                ' The left side of the condition is always treated as a variable name and replaced
                ' with its looked-up value before comparing.
                Vari_Name = a
                get_Variables_value_LABEL_Ledger(DGV("id", rowno).Value)
                a = Print_Text
                For J = 0 To 5
                    If A1 = ">" Then
                        If Val(a) > Val(rightVal) Then
                            IIf_Condition = True
                            Exit For
                        Else
                            IIf_Condition = False
                            Exit For
                        End If
                    ElseIf A1 = "<" Then
                        If Val(a) < Val(rightVal) Then
                            IIf_Condition = True
                            Exit For
                        Else
                            IIf_Condition = False
                            Exit For
                        End If
                    ElseIf A1 = "=" Then
                        ' = and # compare as text when the right side is quoted and as numbers
                        ' through Val otherwise. The other four operators always compare numbers.
                        If InStr(rightVal, "'") > 0 Then
                            If a = Split(rightVal, "'")(1) Then
                                IIf_Condition = True
                                Exit For
                            Else
                                IIf_Condition = False
                                Exit For
                            End If
                        Else
                            If Val(a) = Val(rightVal) Then
                                IIf_Condition = True
                                Exit For
                            Else
                                IIf_Condition = False
                                Exit For
                            End If
                        End If
                    ElseIf A1 = "#" Then
                        If InStr(rightVal, "'") > 0 Then
                            If a <> Split(rightVal, "'")(1) Then
                                IIf_Condition = True
                                Exit For
                            Else
                                IIf_Condition = False
                                Exit For
                            End If
                        Else
                            If Val(a) <> Val(rightVal) Then
                                IIf_Condition = True
                                Exit For
                            Else
                                IIf_Condition = False
                                Exit For
                            End If
                        End If
                    ElseIf A1 = ">=" Then
                        If Val(a) >= Val(rightVal) Then
                            IIf_Condition = True
                            Exit For
                        Else
                            IIf_Condition = False
                            Exit For
                        End If
                    ElseIf A1 = "<=" Then
                        If Val(a) <= Val(rightVal) Then
                            IIf_Condition = True
                            Exit For
                        Else
                            IIf_Condition = False
                            Exit For
                        End If
                    End If
                Next
                If IIf_Condition = True Then
                    StopPrinting = True
                ElseIf InStr(Illegal, "IIF(") > 0 Then
                    StopPrinting = False
                    hin = Illegal

                Else
                    StopPrinting = True
                End If
            Loop
        Catch ex As Exception
        End Try
        ' Strips the surrounding quotes from both branches before one is returned.
        Legal = Mid(Legal, 2, Len(Legal) - 2)
        Illegal = Mid(Illegal, 2, Len(Illegal) - 2)
        If IIf_Condition = True Then
            IF_Condition_PrintText = Legal
        Else
            IF_Condition_PrintText = Illegal
        End If
    End Function

    ''' <summary>
    ''' Not tied to a timer. Every change to ticks or quantities calls it to refresh the selected
    ''' and overall label totals. Print and View are enabled only while at least one label is
    ''' selected.
    ''' </summary>
    Private Sub Timer1_Tick()
        labelTOTqty = 0
        labelSelTotQty = 0
        For Vcnt As Integer = 0 To DGV.Rows.Count - 1
            If DGV("check", Vcnt).Value = True Then
                labelSelTotQty += DGV("qty", Vcnt).Value
            End If
            labelTOTqty += DGV("qty", Vcnt).Value
        Next
        lblSelQty.Text = labelSelTotQty
        lblTotQty.Text = labelTOTqty

        If labelSelTotQty > 0 Then
            btnPrint.Enabled = True
            btnView.Enabled = True
        Else
            btnPrint.Enabled = False
            btnView.Enabled = False
        End If


    End Sub


    ''' <summary>
    ''' Wired to Click, so Checked already shows the new state. It ticks or unticks every row but
    ''' leaves quantities unchanged, so a row ticked with qty 0 still prints nothing.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = False Then
            For i As Int32 = 0 To DGV.Rows.Count - 1
                DGV("check", i).Value = False
            Next
            Timer1_Tick()
        Else
            For i As Int32 = 0 To DGV.Rows.Count - 1
                DGV("check", i).Value = True
            Next
            Timer1_Tick()
        End If
    End Sub


    ''' <summary>
    ''' The selection colour shows only while the grid has focus. On leave it blends into the
    ''' background.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If DGV.Rows.Count > 0 Then
            ' Saves the row index before the key moves the cursor. DGV_KeyPress uses it to place
            ' the quantity editor.
            X = DGV.CurrentRow.Index
        End If
        If LoadListFrom <> "transaction" And LoadListFrom <> "orderform" Then
            ' F11 cycles myStock from all to available to notavailable and back, then reloads the
            ' grid, which clears ticks and quantities.
            If e.KeyCode = Keys.F11 Then
                If myStock = "all" Then
                    myStock = "available"
                ElseIf myStock = "available" Then
                    myStock = "notavailable"
                ElseIf myStock = "notavailable" Then
                    myStock = "all"
                End If
                loadItems()
            End If
        End If
        If e.KeyCode = Keys.F3 Then
        ElseIf e.KeyCode = Keys.F5 Then
            If UserSettingModule.uset_ItemIndex = "C" Then
                Label4.Text = "Find Text Anywhere:<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 1, 1, "A")
                UserSettingModule.GetUserSetting(usid)
                fldName = IIf(UserSettingModule.uset_ItemIndex = "I", "billname", IIf(UserSettingModule.uset_ItemIndex = "C", "name", IIf(UserSettingModule.uset_ItemIndex = "A", "billname", "billname")))
                loadItems()
            ElseIf UserSettingModule.uset_ItemIndex = "A" Then
                Label4.Text = "        Find Name :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 1, 1, "I")
                UserSettingModule.GetUserSetting(usid)
                fldName = IIf(UserSettingModule.uset_ItemIndex = "I", "billname", IIf(UserSettingModule.uset_ItemIndex = "C", "name", IIf(UserSettingModule.uset_ItemIndex = "A", "billname", "billname")))
                loadItems()
            Else
                Label4.Text = "        Find Code :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 1, 1, "C")
                UserSettingModule.GetUserSetting(usid)
                fldName = IIf(UserSettingModule.uset_ItemIndex = "I", "billname", IIf(UserSettingModule.uset_ItemIndex = "C", "name", IIf(UserSettingModule.uset_ItemIndex = "A", "billname", "billname")))
                loadItems()
            End If
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.F8 Then
            If DGV.CurrentRow IsNot Nothing Then lindex = DGV.CurrentRow.Index

            ShadowForm3.Close()
            ShadowForm3.Show()
            StationForm.meLoadAs = "multiselect"
            StationForm.meLoadFrom = Me.Name.ToString
            ShadowForm3.ShadoAlign(StationForm)
            StationForm.DGV.Focus()
            Me.Enabled = False
        ElseIf e.KeyCode = Keys.F9 Then
            If DGV.CurrentRow IsNot Nothing Then lindex = DGV.CurrentRow.Index + 0
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            AcGroupListSimpleForm.meLoadFrom = Me.Name
            AcGroupListSimpleForm.meLoadAs = "multiselect"
            ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
            AcGroupListSimpleForm.DGV.Focus()
        End If

        ' Marking the other keys handled blocks the grid's own handling of them, such as Enter
        ' moving down. KeyPress still fires, because Handled in KeyDown does not suppress it; only
        ' SuppressKeyPress would.
        If e.KeyCode <> Keys.Left And e.KeyCode <> Keys.Right And e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down And e.KeyCode <> Keys.PageDown And e.KeyCode <> Keys.PageUp Then
            e.Handled = True
        End If
    End Sub
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim AscW As Integer = Asc(e.KeyChar)
        ' + ticks the row with one label and moves down, and - unticks it with none. Both refresh
        ' the totals.
        If AscW = 43 And DGV.CurrentRow IsNot Nothing Then 'for + '
            DGV("check", DGV.CurrentRow.Index).Value = True
            DGV("qty", DGV.CurrentRow.Index).Value = "1"
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
            Timer1_Tick()
        End If
        If AscW = 45 And DGV.CurrentRow IsNot Nothing Then 'for - '
            DGV("check", DGV.CurrentRow.Index).Value = False
            DGV("qty", DGV.CurrentRow.Index).Value = "0"
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
            Timer1_Tick()
        End If
        ' * and / do the same for every row and also set CheckBox1 to match.
        If AscW = 42 Then  'for * i.e. multiplication '
            For A As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(A).Cells("check").Value = True
                DGV.Rows(A).Cells("qty").Value = "1"
                CheckBox1.Checked = True
            Next
            Timer1_Tick()
        ElseIf AscW = 47 Then  'for / i.e. division '
            For A As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(A).Cells("check").Value = False
                DGV.Rows(A).Cells("qty").Value = "0"
                CheckBox1.Checked = False
            Next
            Timer1_Tick()
        End If

        ' Lays txtQty over the row saved in X. With X = 12 and row 5 as the first shown, Top is 7
        ' × 28 = 196 pixels below the grid's top.
        If DGV.Rows.Count > 0 Then
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If X >= DGV.CurrentRow.Index Then
                    txtQty.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                End If
            Else
                If X >= DGV.CurrentRow.Index Then
                    txtQty.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                Else
                    If DGV.CurrentRow.Index >= 1 Then
                        txtQty.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    Else
                        txtQty.Top = DGV.Top
                    End If
                End If
            End If
            X = DGV.CurrentRow.Index
        End If
        ' Enter opens the quantity editor over the current row. The grid stays disabled until
        ' txtQty_KeyPress handles Enter or Escape.
        If AscW = Keys.Enter And DGV.CurrentRow IsNot Nothing Then 'Then this block for enter key
            myRow = DGV.CurrentRow.Index
            DGV.Enabled = False
            panelBarcodePrint.Enabled = False
            txtQty.Visible = True
            txtQty.Focus()
            txtQty.Text = DGV.Rows(myRow).Cells("qty").Value
            e.Handled = True
        ElseIf AscW = 27 Then
            If CallFrom.Name = "mainform" Then
                loadframe()
            End If
            CallFrom.Enabled = True
            FocusTo.Focus()
            Me.Close()
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' A second KeyPress handler on the grid. It builds a type-ahead text in lblSearch and jumps to
    ''' the first ledger whose name starts with it. When the table is under 10000 rows, every match
    ''' is also recoloured.
    ''' </summary>
    Private Sub DGV_KeyPress_Search(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim AscW As Integer = Asc(e.KeyChar)
        ' Paging codes, and code 16 with an empty search, skip the search and go straight to the
        ' print check at the end.
        If AscW = Keys.Up Or AscW = Keys.Down Or AscW = Keys.PageDown Or AscW = Keys.PageUp Or (lblSearch.Text.Trim.Length = 0 And AscW = 16) Then
            GoTo checkPrint
        End If
        ' Keys handled by DGV_KeyPress (Enter, Escape, + - * /) leave the search text alone.
        If AscW = 13 Or AscW = 27 Or AscW = 43 Or AscW = 45 Or AscW = 42 Or AscW = 47 Then ' Enter, ESC, + - * /
            GoTo theend
        ElseIf AscW = 8 Then 'backspace
            Dim lenOfText As Integer = Len(lblSearch.Text)
            If lenOfText > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lenOfText - 1)
            End If
        ElseIf Not (AscW = 27 Or AscW = 13 Or AscW = 38 Or AscW = 40 Or AscW = 37 Or AscW = 39 Or AscW = 33 Or AscW = 34 Or AscW = 18 Or AscW = 92 Or AscW = 91 Or AscW = 35 Or AscW = 36) Then
            lblSearch.Text = lblSearch.Text & Chr(AscW)
        End If

        ' Match colours are cleared and redrawn only for tables under 10000 rows, to limit the
        ' work done per key.
        If myDt.Rows.Count < 10000 Then
            For gg As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(gg).DefaultCellStyle.ForeColor = colorMybaseTextFore
            Next
        End If
        Dim lenOftext2 As Integer = Len(Trim(lblSearch.Text))
        Dim rowInd As Integer = 0
        Dim nameFilter As String = String.Empty
        Dim mfound As Integer

        nameFilter = "SUBSTRING(lname,1,"
        ' Typing AB gives SUBSTRING(lname,1,2)='AB'. An empty search becomes a one-character test
        ' against a space. Select compares text according to myDt.CaseSensitive, which is False
        ' unless set.
        nameFilter = nameFilter & IIf(lenOftext2 > 0, lenOftext2, 1) & ")='" & IIf(lenOftext2 > 0, lblSearch.Text, " ") & "' "

        Dim selectQuery As String = nameFilter
        Dim foundRows() As DataRow = myDt.Select(selectQuery)
        For Each sqr As DataRow In foundRows
            If mfound = 0 Then
                ' The first match becomes the current row and is scrolled to sit about seven rows
                ' from the top; srno 20 makes row 13 the first shown. Large tables stop at this
                ' first match.
                DGV.Rows(sqr.Item("srno")).Selected = True
                DGV.CurrentCell = DGV.Rows(sqr.Item("srno")).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(sqr.Item("srno") > 7, sqr.Item("srno") - 7, 0)
                mfound = 1
                If myDt.Rows.Count > 10000 Then
                    rowInd = 1
                    Exit For
                End If
            End If
            If lenOftext2 > 0 And myDt.Rows.Count < 10000 Then
                DGV.Rows(sqr.Item("srno")).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV

            End If
        Next
        ' With no match the last typed character is removed again, so the search text never grows
        ' past the longest prefix that matches.
        If mfound <> 1 And lenOftext2 > 0 Then
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            Dim lenOfText As Integer = Len(lblSearch.Text)
            If lenOfText > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lenOfText - 1)
            End If
        End If
theend:
        e.Handled = True
checkPrint:
        ' Reached after every branch, including the theend jump, so code 16 always opens the print
        ' panel.
        If AscW = 16 Then
            pbPrint_Click(pbPrint, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A click toggles the current row's tick and refreshes the totals, then moves the cursor back
    ''' to the name column.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If DGV("check", DGV.CurrentRow.Index).Value = True Then
            DGV("check", DGV.CurrentRow.Index).Value = False
        Else
            DGV("check", DGV.CurrentRow.Index).Value = True
        End If
        Call Timer1_Tick()

        If DGV.Rows.Count > 0 Then
            DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index).Cells("lname")
        End If
    End Sub

    Private Sub txtQty_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.Enter
        sender.BACKCOLOR = colorMybaseSelectedBack
        sender.FORECOLOR = colorMybaseSelectedFore
        ' Selects the whole quantity, so typing replaces it rather than adding to it.
        SendKeys.Send("{Home}+{End}")
    End Sub

    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        Dim AscW As Integer = Asc(e.KeyChar)
        If AscW = 27 Then
            txtQty.Visible = False
            DGV.Enabled = True
            panelBarcodePrint.Enabled = True
            DGV.CurrentCell = DGV.Rows(myRow).Cells("lname")
            DGV.Focus()
        ElseIf AscW = 13 Then
            DGV.Rows(myRow).Cells("qty").Value = Val(txtQty.Text)
            If Val(txtQty.Text) > 0 Then
                DGV.Rows(myRow).Cells("check").Value = True
            End If
            txtQty.Text = "0"
            txtQty.Visible = False
            DGV.Enabled = True
            panelBarcodePrint.Enabled = True
            If myRow < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(myRow + 1).Cells("lname")
            Else
                DGV.CurrentCell = DGV.Rows(myRow).Cells("lname")
            End If
            DGV.Focus()
            Timer1_Tick()
        End If
        ' Only digits and backspace reach the box. Enter and Escape are acted on above before
        ' being swallowed here.
        If (AscW < 48 Or AscW > 57) Then
            e.Handled = True
        End If
        If AscW = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub txtQty_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.Leave
        sender.BACKCOLOR = Color.WhiteSmoke
        sender.FORECOLOR = colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Turns a 1-based number into letters through Chr(index + 64), so 1 gives A and 3 gives C.
    ''' </summary>
    Private Function GetExcelColumn(ByVal index As Integer) As String
        Dim quotient As Integer = index \ 26
        If quotient > 0 Then
            Return GetExcelColumn(quotient - 1) + Chr(index Mod 26 + 64).ToString
        Else
            Return Chr(index + 64).ToString
        End If
    End Function
    ''' <summary>
    ''' Only "print" is acted on. The shadow panel is placed 15 pixels below and right of the print
    ''' panel, both are shown, and the print panel is brought to the front.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "print" Then
            panelShadow.Width = panelBarcodePrint.Width
            panelShadow.Height = panelBarcodePrint.Height
            panelShadow.Left = panelBarcodePrint.Left + 15
            panelShadow.Top = panelBarcodePrint.Top + 15
            panelShadow.Visible = True
            panelBarcodePrint.Visible = True
            panelBarcodePrint.BringToFront()
        End If
    End Sub


End Class

' Collects and stores a customer's lens prescription (sphere, cylinder, axis, addition and vision
' for the right and left eye), the chosen lens and frame items, a remark and a date, then offers
' preview, print and exit. The caller sets meLoadAs, meLoadFrom, the customer fields and, when
' editing, myVoucher before the form loads. In "modify" mode FillMyDetail reads the two Opower
' rows for the voucher; otherwise the date defaults to today. Keyboard handlers walk the fields
' and raise the save panel; Add_Power or Update_Power writes one R row and one L row under one
' voucher, after which the print panel is shown.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.DateAndTime
Public Class OpticalPowerDetailForm
    ''' <summary>
    ''' Mode flag tested against "modify" and "new"; Load fills the fields only for "modify", and
    ''' btnSaveYes inserts for "new" and updates for "modify".
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Name of the calling form ("CrmCustomerListForm" or "CrmCustomerNewForm"); Escape and the
    ''' exit button use it to re-enable and focus that form. Any other value leaves the form open on
    ''' exit.
    ''' </summary>
    Public meLoadFrom As String

    ''' <summary>
    ''' Codes are held as Double and written as-is into Opower; myVoucher is the key that ties the R
    ''' and L rows together and is replaced by a new number on each insert.
    ''' </summary>
    Public myCusCode, myItemCode, myFrameCode, myVoucher As Double
    Public myCustMobile, myCustName, myItemName, myFrameName As String

    Public rSph, rCyl, rAxis, rAddd, rVision, lSph, lCyl, lAxis, lAddd, lVision As String

    ''' <summary>
    ''' Runs before the form is first shown, so myCustName and myVoucher must already be set for the
    ''' title and the detail lookup.
    ''' </summary>
    Private Sub OpticalPowerDetailForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each open form takes the next slot in the shared newItemListForm array and gets its own
        ' item picker there; FormClosed frees the slot again, so opens and closes must stay
        ' paired.
        ifIndex += 1
        newItemListForm(ifIndex) = New itemform
        AlignMe()
        ' Any value other than "modify" counts as a new entry here and gets today's date in the
        ' same dd-MM-yyyy form that FillMyDetail writes.
        If meLoadAs = "modify" Then
            FillMyDetail()
        Else
            txtDate.Text = Format(Today.Date, "dd-MM-yyyy")

        End If
    End Sub
    Private Sub OpticalPowerDetailForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes this form's picker and steps the shared index back, so the next form to open
        ' reuses the slot.
        newItemListForm(ifIndex).Close()
        ifIndex -= 1
    End Sub
    Public Sub New()
        '            THIS CALL IS REQUIRED BY THE DESIGNER.
        InitializeComponent()
        ' Makes the form an MDI child of MainMdi as soon as it is constructed, so it opens inside
        ' that window.
        MdiParent = MainMdi
        mainform.Show()
        '            ADD ANY INITIALIZATION AFTER THE INITIALIZECOMPONENT() CALL
    End Sub
    ''' <summary>
    ''' Fixes the form at 725 by 320 and centres it in the area given by mainwidth and mainheight2;
    ''' for example, a mainwidth of 1325 gives Left = (1325 - 725) / 2 = 300.
    ''' </summary>
    Private Sub AlignMe()

        Me.Width = 725
        Me.Height = 320
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        lblTitle.Text = myCustName

        ' The header sits just below the title label, and the main panel starts one pixel above
        ' the header's bottom edge so the two overlap by a line and no gap shows.
        panelHeader.Top = lblTitle.Height
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        panelMain.Left = 0
        panelMain.Top = panelHeader.Top + panelHeader.Height - 1
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - panelMain.Top

        ' The save and print panels are centred over the form but start hidden; shado later shows
        ' one of them with a shadow behind it.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False

        panelPrintBut.Left = (Me.Width - panelPrintBut.Width) / 2
        panelPrintBut.Top = (Me.Height - panelPrintBut.Height) / 2
        panelPrintBut.Visible = False

        panelShadow.Visible = False
    End Sub


    ''' <summary>
    ''' Sender is typed as Object, so BackColor and ForeColor are set through late binding; every
    ''' listed text box shares the same focus colours.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtR_sph.Enter, txtR_axis.Enter, txtR_cyl.Enter, txtR_add.Enter, txtL_sph.Enter, txtL_add.Enter, txtL_cyl.Enter, txtL_axis.Enter, txtF_name.Enter, txtItemName.Enter, TxtRemark.Enter, txtDate.Enter, txtR_Vision.Enter, txtL_vision.Enter
        Sender.BackColor = Color.DarkGreen
        Sender.ForeColor = Color.White
    End Sub
    Private Sub TextBox_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles txtR_sph.Leave, txtR_axis.Leave, txtR_cyl.Leave, txtR_add.Leave, txtL_sph.Leave, txtL_add.Leave, txtL_cyl.Leave, txtL_axis.Leave, txtF_name.Leave, txtItemName.Leave, TxtRemark.Leave, txtDate.Leave, txtR_Vision.Leave, txtL_vision.Leave
        Sender.BackColor = Color.WhiteSmoke
        Sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Shared keyboard navigation for all entry fields, driven by TabIndex, so the tab order in the
    ''' designer decides which field counts as last.
    ''' </summary>
    Private Sub txtR_sph_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRemark.KeyDown, txtDate.KeyDown, txtR_sph.KeyDown, txtR_cyl.KeyDown, txtR_axis.KeyDown, txtR_add.KeyDown, txtL_sph.KeyDown, txtL_cyl.KeyDown, txtL_axis.KeyDown, txtL_add.KeyDown, txtF_name.KeyDown, txtItemName.KeyDown, txtL_vision.KeyDown, txtR_Vision.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape drops the entry without saving and hands focus back to the caller chosen by
            ' meLoadFrom.
            If meLoadFrom = "CrmCustomerListForm" Then
                CrmCustomerListForm.Enabled = True
                CrmCustomerListForm.DGV_Power.Focus()
                Me.Close()
                WaitShadow.Close()
            ElseIf meLoadFrom = "CrmCustomerNewForm" Then
                CrmCustomerNewForm.Enabled = True
                CrmCustomerNewForm.txtStatus.Focus()
                Me.Close()
                WaitShadow.Close()
            End If
        ElseIf e.KeyCode = Keys.Enter And sender.TabIndex < 13 Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Enter And sender.TabIndex = 13 Then
            Call shado("save")
            btnSaveYes.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            Call shado("save")
            btnSaveYes.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Space opens the item picker for the lens; txtItemName is also listed in the shared
    ''' navigation handler, so both handlers receive this key.
    ''' </summary>
    Private Sub txtItemName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.KeyDown
        If e.KeyCode = Keys.Space Then

            Me.Focus()
            ' The picker learns who called it and for what through this tag: the form name plus
            ' "Lense" here or "Frame" below.
            newItemListForm(ifIndex).meLoadAs = Me.Name + "Lense"
            ShadowForm.Show()
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            newItemListForm(ifIndex).lblSearch.Text = ""
            ' The form stays disabled while the picker is open; re-enabling it is left to the
            ' picker.
            Me.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Same flow as the lens picker but tagged "Frame" so the picker can tell the selection goes to
    ''' the frame field.
    ''' </summary>
    Private Sub txtF_Name_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtF_name.KeyDown
        If e.KeyCode = Keys.Space Then

            Me.Focus()
            newItemListForm(ifIndex).meLoadAs = Me.Name + "Frame"
            ShadowForm.Show()
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            newItemListForm(ifIndex).lblSearch.Text = ""
            Me.Enabled = False

        End If
    End Sub


    ''' <summary>
    ''' Reloads a saved prescription by voucher, routing each row to the right or left fields by its
    ''' eye column, and looks up item and frame names from the items table by code.
    ''' </summary>
    Private Sub FillMyDetail()
        Dim cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim dt As DataTable

        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from Opower where voucher=?"
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        da = New OleDbDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)
        ' The enumerator is taken from the first table before the loop starts, so assigning new
        ' tables to dt inside the loop does not change which rows are visited.
        For Each r As DataRow In dt.Rows
            If r.Item("eye") = "R" Then
                ' Concatenating with String.Empty turns a null column into empty text instead of
                ' throwing.
                txtR_sph.Text = r.Item("sph") & String.Empty
                txtR_cyl.Text = r.Item("cyl") & String.Empty
                txtR_axis.Text = r.Item("axis") & String.Empty
                txtR_add.Text = r.Item("addd") & String.Empty
                txtR_Vision.Text = r.Item("vision") & String.Empty

            ElseIf r.Item("eye") = "L" Then
                txtL_sph.Text = r.Item("sph") & String.Empty
                txtL_cyl.Text = r.Item("cyl") & String.Empty
                txtL_axis.Text = r.Item("axis") & String.Empty
                txtL_add.Text = r.Item("addd") & String.Empty
                txtL_vision.Text = r.Item("vision") & String.Empty

            End If
            ' The remark and the item and frame codes are overwritten by each row, so the last row
            ' read decides them; both rows are saved with the same values.
            TxtRemark.Text = r.Item("mf1") & String.Empty

            myItemCode = r.Item("icode")
            myFrameCode = r.Item("fcode")

            ' The name lookup runs only while the field is blank, so with two rows it is done
            ' once; if no item matches the code the field stays empty and the next row tries
            ' again.
            If txtItemName.Text.Trim.Length = 0 Then
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "select billname from items where code=?"
                cmd.Parameters.AddWithValue("@code", r.Item("icode"))
                da = New OleDbDataAdapter(cmd)
                dt = New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    txtItemName.Text = dt.Rows(0).Item("billname")
                End If
            End If

            If txtF_name.Text.Trim.Length = 0 Then
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "select billname from items where code=?"
                cmd.Parameters.AddWithValue("@code", r.Item("fcode"))
                da = New OleDbDataAdapter(cmd)
                dt = New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    txtF_name.Text = dt.Rows(0).Item("billname")
                End If
            End If

            ' A date in dd-MM-yyyy form is exactly 10 characters, so once the first row sets it
            ' later rows leave it alone.
            If txtDate.Text.Trim.Length < 10 Then
                txtDate.Text = Format(Convert.ToDateTime(r.Item("edate")), "dd-MM-yyyy")
            End If

        Next r


        cn.Close()
    End Sub

    ''' <summary>
    ''' Shows either the print panel ("print") or the save panel ("save") with panelShadow sized to
    ''' match; any other value does nothing.
    ''' </summary>
    Public Sub shado(ByRef frm As String)
        If frm = "print" Then
            panelShadow.Width = panelPrintBut.Width
            panelShadow.Height = panelPrintBut.Height
            ' The shadow is offset 15 pixels right and down; a panel at Left 200, Top 100 gets its
            ' shadow at 215, 115, and BringToFront keeps the panel above it.
            panelShadow.Left = panelPrintBut.Left + 15
            panelShadow.Top = panelPrintBut.Top + 15
            panelShadow.Visible = True
            panelPrintBut.Visible = True
            panelPrintBut.BringToFront()
        ElseIf frm = "save" Then
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Visible = True
            panelSave.Visible = True
            panelSave.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Escape on any print-panel button behaves like the exit button.
    ''' </summary>
    Private Sub btnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnPrint.KeyDown, btnView.KeyDown, btnPrintExit.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnPrintExit_Click(btnPrintExit, New System.EventArgs)
        End If
    End Sub


    ''' <summary>
    ''' Only user ID 1 can use this; it loads the DEFAULT format record with sno 32 into the shared
    ''' format globals and then opens either the format editor or a restricted form.
    ''' </summary>
    Public Sub Format_Direct_Call()
        If currentuserID = 1 Then
            Dim vFormatSno As Integer = 32
            Dim cn As OleDbConnection = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim mQry As String
            ' The number is joined straight into the SQL text; it is a fixed integer here, not
            ' user input.
            mQry = "select * from mdoc where frmtype='DEFAULT' and sno = " & vFormatSno & " order by sno"
            Dim da As OleDbDataAdapter
            Dim dt As DataSet

            Dim cmd As OleDbCommand = New OleDbCommand

            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = mQry
            da = New OleDbDataAdapter(cmd)
            dt = New DataSet
            da.Fill(dt, "mdoc")
            cn.Close()

            ' If no record matches, the format globals keep whatever values they had before.
            If dt.Tables("mdoc").Rows.Count > 0 Then
                fType = dt.Tables("mdoc").Rows(0).Item("misc2").ToString
                fName = dt.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = dt.Tables("mdoc").Rows(0).Item("details").ToString
            End If

            ' The format editor opens only when the stored pass value equals the user name
            ' followed by "Pass"; otherwise the restricted form is shown with meLoadFor set to
            ' "format".
            If currentuserNAMEformatPASS = currentuserNAME + "Pass" Then
                ShadowForm.Close()
                ' ShadowForm is closed and reopened so it is shown fresh before it is aligned
                ' around the next form.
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

    ''' <summary>
    ''' Opens the print preview for the current voucher; PageNo and crmOpowerVoucher are set first
    ''' so they are in place before the document is built.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        PageNo = 1
        crmOpowerVoucher = myVoucher
        PrintPriviewForm.totalPage = 1
        PrintPriviewForm.FromForm = Me
        ' The preview returns focus to the exit button, keeping the keyboard on the print panel.
        PrintPriviewForm.FromFormFocus = btnPrintExit
        PrintPriviewForm.myMobileNo = myCustMobile
        ' The customer name passes through ReplaceSpecialChar before it becomes part of the
        ' document name.
        PrintPriviewForm.myDocNameNo = "Rx_" & ReplaceSpecialChar(myCustName)
        PrintPriviewForm.Show()
        PrintPriviewForm.PrintPreviewControl1.Document = format_PrintJobCard("", "", "", myCusCode)
    End Sub

    ''' <summary>
    ''' The form is disabled while printing so no key reaches it; it is re-enabled and focus goes to
    ''' the exit button afterwards.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.Enabled = False

        PageNo = 1
        crmOpowerVoucher = myVoucher
        Dim PrintDialog1 As New PrintDialog
        PrintDialog1.Document = format_PrintJobCard("", "", "", myCusCode)
        ' This call prints jobPrintDocument after the shared PageNo and voucher values have been
        ' set.
        jobPrintDocument.Print()

        Me.Enabled = True
        btnPrintExit.Focus()
    End Sub

    ''' <summary>
    ''' Leaves after saving or printing; returning to the customer list also calls its selection
    ''' handler so the list reflects the new or changed prescription.
    ''' </summary>
    Private Sub btnPrintExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintExit.Click
        If meLoadFrom = "CrmCustomerListForm" Then
            CrmCustomerListForm.Enabled = True
            CrmCustomerListForm.DGV.Focus()
            CrmCustomerListForm.DGV_SelectionChanged(CrmCustomerListForm.DGV, New System.EventArgs)
            Me.Close()
            WaitShadow.Close()
        ElseIf meLoadFrom = "CrmCustomerNewForm" Then
            CrmCustomerNewForm.Enabled = True
            CrmCustomerNewForm.txtStatus.Focus()
            Me.Close()
            WaitShadow.Close()
        End If

    End Sub


    ''' <summary>
    ''' Shared focus colours for the buttons on the save and print panels.
    ''' </summary>
    Private Sub btnPrintPanel_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Enter, btnView.Enter, btnPrintExit.Enter, btnSaveNo.Enter, btnSaveYes.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPrintPanel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Leave, btnView.Leave, btnPrintExit.Leave, btnSaveNo.Leave, btnSaveYes.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.DarkBlue
    End Sub


    ''' <summary>
    ''' Declining the save hides the panel and shadow and puts the cursor back on the right sphere
    ''' field so editing can go on.
    ''' </summary>
    Private Sub btnSaveNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtR_sph.Focus()
    End Sub
    ''' <summary>
    ''' After either save the print panel replaces the save panel. After a new save meLoadAs becomes "modify".
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveYes.Click
        ' Any exception from either save is shown in a message box; the save panel stays up and
        ' meLoadAs keeps its old value, so Yes can be pressed again.
        Try
        If meLoadAs = "new" Then
            Call Add_Power()
            meLoadAs = "modify"
            Call shado("print")
            btnPrint.Focus()
        ElseIf meLoadAs = "modify" Then
            Call Update_Power()
            Call shado("print")
            btnPrint.Focus()
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Takes a fresh voucher number, then inserts the right eye row and the left eye row under it;
    ''' both carry the same date, item and frame codes, customer code and remark.
    ''' </summary>
    Private Sub Add_Power()
        ' The number is assigned before the connection opens, so myVoucher changes even if the
        ' inserts fail, and a retry takes another number.
        myVoucher = GetVoucherNo()
        Dim cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        Dim cmd As OleDbCommand = New OleDbCommand

        cmd = New OleDbCommand
        cmd.Connection = cn
        ' OleDb binds parameters by position, not by name, so the order of AddWithValue calls must
        ' match the 31 question marks in the column list.
        cmd.CommandText = "insert into Opower(status,voucher,ufor,edate,icode,fcode,ccode,cname,eye,sph,cyl,axis,addd,vision,dia,dtFormat,misc1,mf1,mf2,mf3,mf4,mf5,mf6,mf7,mf8,mf9,mf10,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@status", "ACTIVE")
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        cmd.Parameters.AddWithValue("@ufor", "DIR")
        ' The date is parsed from the text box with Convert.ToDateTime; text that cannot be parsed
        ' throws before anything is inserted.
        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDate.Text))
        cmd.Parameters.AddWithValue("@icode", myItemCode)
        cmd.Parameters.AddWithValue("@fcode", myFrameCode)
        cmd.Parameters.AddWithValue("@ccode", myCusCode)
        cmd.Parameters.AddWithValue("@cname", "")
        ' The eye column, "R" or "L", is what FillMyDetail and Update_Power use to tell the two
        ' rows apart.
        cmd.Parameters.AddWithValue("@eye", "R")
        cmd.Parameters.AddWithValue("@sph", txtR_sph.Text)
        cmd.Parameters.AddWithValue("@cyl", txtR_cyl.Text)
        cmd.Parameters.AddWithValue("@axis", txtR_axis.Text)
        cmd.Parameters.AddWithValue("@addd", txtR_add.Text)
        cmd.Parameters.AddWithValue("@vision", txtR_Vision.Text)
        cmd.Parameters.AddWithValue("@dia", String.Empty)
        cmd.Parameters.AddWithValue("@dtFormat", String.Empty)
        cmd.Parameters.AddWithValue("@misc1", String.Empty)
        cmd.Parameters.AddWithValue("@mf1", TxtRemark.Text)
        cmd.Parameters.AddWithValue("@mf2", String.Empty)
        cmd.Parameters.AddWithValue("@mf3", String.Empty)
        cmd.Parameters.AddWithValue("@mf4", String.Empty)
        cmd.Parameters.AddWithValue("@mf5", String.Empty)
        cmd.Parameters.AddWithValue("@mf6", String.Empty)
        cmd.Parameters.AddWithValue("@mf7", String.Empty)
        cmd.Parameters.AddWithValue("@mf8", String.Empty)
        cmd.Parameters.AddWithValue("@mf9", String.Empty)
        cmd.Parameters.AddWithValue("@mf10", String.Empty)
        ' Creator fields are stored as EncryptData output; the modifier fields get EncryptData of
        ' empty text until the first update.
        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        cmd.Parameters.AddWithValue("@cedt", EncryptData(Today.Date))
        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
        cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
        cmd.ExecuteNonQuery()

        ' The left row is a separate statement with no transaction, so if it fails the right row
        ' is already saved.
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "insert into Opower(status,voucher,ufor,edate,icode,fcode,ccode,cname,eye,sph,cyl,axis,addd,vision,dia,dtFormat,misc1,mf1,mf2,mf3,mf4,mf5,mf6,mf7,mf8,mf9,mf10,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@status", "ACTIVE")
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        cmd.Parameters.AddWithValue("@ufor", "DIR")
        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDate.Text))
        cmd.Parameters.AddWithValue("@icode", myItemCode)
        cmd.Parameters.AddWithValue("@fcode", myFrameCode)
        cmd.Parameters.AddWithValue("@ccode", myCusCode)
        cmd.Parameters.AddWithValue("@cname", "")
        cmd.Parameters.AddWithValue("@eye", "L")
        cmd.Parameters.AddWithValue("@sph", txtL_sph.Text)
        cmd.Parameters.AddWithValue("@cyl", txtL_cyl.Text)
        cmd.Parameters.AddWithValue("@axis", txtL_axis.Text)
        cmd.Parameters.AddWithValue("@addd", txtL_add.Text)
        cmd.Parameters.AddWithValue("@vision", txtL_vision.Text)
        cmd.Parameters.AddWithValue("@dia", String.Empty)
        cmd.Parameters.AddWithValue("@dtFormat", String.Empty)
        cmd.Parameters.AddWithValue("@misc1", String.Empty)
        cmd.Parameters.AddWithValue("@mf1", TxtRemark.Text)
        cmd.Parameters.AddWithValue("@mf2", String.Empty)
        cmd.Parameters.AddWithValue("@mf3", String.Empty)
        cmd.Parameters.AddWithValue("@mf4", String.Empty)
        cmd.Parameters.AddWithValue("@mf5", String.Empty)
        cmd.Parameters.AddWithValue("@mf6", String.Empty)
        cmd.Parameters.AddWithValue("@mf7", String.Empty)
        cmd.Parameters.AddWithValue("@mf8", String.Empty)
        cmd.Parameters.AddWithValue("@mf9", String.Empty)
        cmd.Parameters.AddWithValue("@mf10", String.Empty)
        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        cmd.Parameters.AddWithValue("@cedt", EncryptData(Today.Date))
        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
        cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
        cmd.ExecuteNonQuery()

        Finally
            ' Runs on success or failure, so the connection is closed even when an insert throws.
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites both rows of the current voucher, matching them by voucher and eye; if no row
    ''' matches, the update changes nothing and raises no error.
    ''' </summary>
    Private Sub Update_Power()
        Dim cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        Dim cmd As OleDbCommand = New OleDbCommand

        cmd = New OleDbCommand
        cmd.Connection = cn
        ' 29 set columns plus one where value make 30 positional parameters; the creator fields
        ' are not in the set list, so they keep their original values.
        cmd.CommandText = "update Opower set status=?,voucher=?,ufor=?,edate=?,icode=?,fcode=?,ccode=?,cname=?,eye=?,sph=?,cyl=?,axis=?,addd=?,vision=?,dia=?,dtFormat=?,misc1=?,mf1=?,mf2=?,mf3=?,mf4=?,mf5=?,mf6=?,mf7=?,mf8=?,mf9=?,mf10=?,cmby=?,cmdt=? where voucher=? and eye='R' "
        cmd.Parameters.AddWithValue("@status", "ACTIVE")
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        cmd.Parameters.AddWithValue("@ufor", "DIR")
        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDate.Text))
        cmd.Parameters.AddWithValue("@icode", myItemCode)
        cmd.Parameters.AddWithValue("@fcode", myFrameCode)
        cmd.Parameters.AddWithValue("@ccode", myCusCode)
        cmd.Parameters.AddWithValue("@cname", "")
        cmd.Parameters.AddWithValue("@eye", "R")
        cmd.Parameters.AddWithValue("@sph", txtR_sph.Text)
        cmd.Parameters.AddWithValue("@cyl", txtR_cyl.Text)
        cmd.Parameters.AddWithValue("@axis", txtR_axis.Text)
        cmd.Parameters.AddWithValue("@addd", txtR_add.Text)
        cmd.Parameters.AddWithValue("@vision", txtR_Vision.Text)
        cmd.Parameters.AddWithValue("@dia", String.Empty)
        cmd.Parameters.AddWithValue("@dtFormat", String.Empty)
        cmd.Parameters.AddWithValue("@misc1", String.Empty)
        cmd.Parameters.AddWithValue("@mf1", TxtRemark.Text)
        cmd.Parameters.AddWithValue("@mf2", String.Empty)
        cmd.Parameters.AddWithValue("@mf3", String.Empty)
        cmd.Parameters.AddWithValue("@mf4", String.Empty)
        cmd.Parameters.AddWithValue("@mf5", String.Empty)
        cmd.Parameters.AddWithValue("@mf6", String.Empty)
        cmd.Parameters.AddWithValue("@mf7", String.Empty)
        cmd.Parameters.AddWithValue("@mf8", String.Empty)
        cmd.Parameters.AddWithValue("@mf9", String.Empty)
        cmd.Parameters.AddWithValue("@mf10", String.Empty)
        cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
        cmd.Parameters.AddWithValue("@cmdt", EncryptData(Today.Date))
        ' This last parameter fills the voucher in the where clause; its name is not used for
        ' binding.
        cmd.Parameters.AddWithValue("@whereVoucher", myVoucher)
        cmd.ExecuteNonQuery()

        ' The left row is updated with a second statement; a failure here leaves the right row
        ' already changed.
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "update Opower set status=?,voucher=?,ufor=?,edate=?,icode=?,fcode=?,ccode=?,cname=?,eye=?,sph=?,cyl=?,axis=?,addd=?,vision=?,dia=?,dtFormat=?,misc1=?,mf1=?,mf2=?,mf3=?,mf4=?,mf5=?,mf6=?,mf7=?,mf8=?,mf9=?,mf10=?,cmby=?,cmdt=? where voucher=? and eye='L' "
        cmd.Parameters.AddWithValue("@status", "ACTIVE")
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        cmd.Parameters.AddWithValue("@ufor", "DIR")
        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDate.Text))
        cmd.Parameters.AddWithValue("@icode", myItemCode)
        cmd.Parameters.AddWithValue("@fcode", myFrameCode)
        cmd.Parameters.AddWithValue("@ccode", myCusCode)
        cmd.Parameters.AddWithValue("@cname", "")
        cmd.Parameters.AddWithValue("@eye", "L")
        cmd.Parameters.AddWithValue("@sph", txtL_sph.Text)
        cmd.Parameters.AddWithValue("@cyl", txtL_cyl.Text)
        cmd.Parameters.AddWithValue("@axis", txtL_axis.Text)
        cmd.Parameters.AddWithValue("@addd", txtL_add.Text)
        cmd.Parameters.AddWithValue("@vision", txtL_vision.Text)
        cmd.Parameters.AddWithValue("@dia", String.Empty)
        cmd.Parameters.AddWithValue("@dtFormat", String.Empty)
        cmd.Parameters.AddWithValue("@misc1", String.Empty)
        cmd.Parameters.AddWithValue("@mf1", TxtRemark.Text)
        cmd.Parameters.AddWithValue("@mf2", String.Empty)
        cmd.Parameters.AddWithValue("@mf3", String.Empty)
        cmd.Parameters.AddWithValue("@mf4", String.Empty)
        cmd.Parameters.AddWithValue("@mf5", String.Empty)
        cmd.Parameters.AddWithValue("@mf6", String.Empty)
        cmd.Parameters.AddWithValue("@mf7", String.Empty)
        cmd.Parameters.AddWithValue("@mf8", String.Empty)
        cmd.Parameters.AddWithValue("@mf9", String.Empty)
        cmd.Parameters.AddWithValue("@mf10", String.Empty)
        cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
        cmd.Parameters.AddWithValue("@cmdt", EncryptData(Today.Date))
        cmd.Parameters.AddWithValue("@whereVoucher", myVoucher)
        cmd.ExecuteNonQuery()

        Finally
            cn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' A key press that yields character code 6 on any print-panel button opens the format screen,
    ''' and the key is marked handled so the button does not act on it.
    ''' </summary>
    Private Sub btnPrint_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnPrint.KeyPress, btnView.KeyPress, btnPrintExit.KeyPress

        If Asc(e.KeyChar) = 6 Then
            Call Format_Direct_Call()
            e.Handled = True
            Exit Sub
        End If
    End Sub

End Class

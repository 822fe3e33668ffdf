' Edits one faculty salary voucher: a facSalary header plus one facSalaryDis line per grid row,
' each line also posted to vouchers, pendings and pend under its own sub-voucher. Load runs
' AlignMe, which sizes the header labels and in "new" mode fetches the voucher and next entry
' number, then DesignDGV, which copies those label widths into the columns. Enter in the grid
' opens picker forms and overlaid text boxes, and Enter in the rate box writes the line back and
' recomputes totals. Escape or End shows the save panel, whose Yes button writes everything. In
' "modify" mode Load_SalaryDetail must run first, since saving deletes what it loaded.
Imports System.Data.OleDb
Imports System.Globalization
Public Class FacultyPayrolForm
    ''' <summary>
    ''' meLoadAs selects the mode: the code compares it with "new" and "modify", and AlignMe, the
    ''' save path and btnSaveQuit_Click branch on it; any other value skips the voucher fetch and
    ''' makes Save-and-quit do nothing.
    ''' </summary>
    Public meLoadAs, meLoadFrom As String
    ''' <summary>
    ''' myClassId, myLedgerId and myLedgerName are read when a line is committed and when the last
    ''' rate is looked up; in this class they are assigned only in the edit branch of DGV_KeyDown,
    ''' so in add mode the values used are whatever was last stored in these public fields.
    ''' </summary>
    Public myClassId As Double
    Public myLedgerId, myLedgerName As String
    ''' <summary>
    ''' Header voucher number shared by the facSalary row and all of its facSalaryDis lines; each
    ''' line also gets its own sub-voucher from GetVoucherNo for the accounting postings.
    ''' </summary>
    Public myVoucher As Double
    ''' <summary>
    ''' Original creator and creation time, decrypted by Load_SalaryDetail and encrypted again on
    ''' save, so a modified voucher keeps them.
    ''' </summary>
    Dim myEntryBy, myEntryDate As String
    Dim meChanged As String
    ''' <summary>
    ''' Grid row that had focus at the last key down, used by DGV_KeyPress to place the editors.
    ''' </summary>
    Dim rowIndex As Integer
    ''' <summary>
    ''' Holds "add" while the trailing blank row is being filled and "edit" for an existing row;
    ''' txtRate_KeyPress uses it to decide whether a new blank row is appended.
    ''' </summary>
    Dim meAs As String
    Dim SR
    Dim total As Double
    Dim dateValidated As Boolean
    ''' <summary>
    ''' facSalaryDis rows as loaded by Load_SalaryDetail; in modify mode the save deletes the
    ''' postings of each listed sub-voucher, so lines removed from the grid are also cleared from
    ''' the accounts.
    ''' </summary>
    Dim myFacDisDt As DataTable

    ''' <summary>
    ''' Makes the form an MDI child of MainMdi and shows mainform as soon as the form is created.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with fourteen columns. Only sno, lname, cname, sect, qty, rate and amount
    ''' are shown; the hidden ones carry ledger and class ids, check-in and check-out text, voucher,
    ''' sub-voucher and total minutes, which the commit fills and the save reads.
    ''' </summary>
    Sub DesignDGV()
        DGV.Columns.Clear()
        ' Row height 22 is also the step DGV_KeyPress uses to line the editors up with a row.
        DGV.RowTemplate.Height = 22

        DGV.Columns.Add("sno", "sno")
        DGV.Columns.Add("lid", "lid")
        DGV.Columns.Add("lname", "lname")
        DGV.Columns.Add("cid", "cid")
        DGV.Columns.Add("cname", "cname")
        DGV.Columns.Add("sect", "sect")
        DGV.Columns.Add("qty", "qty")
        DGV.Columns.Add("qtyIN", "qtyIn")
        DGV.Columns.Add("qtyOut", "qtyOut")
        DGV.Columns.Add("rate", "rate")
        DGV.Columns.Add("amount", "amount")
        DGV.Columns.Add("voucher", "voucher")
        DGV.Columns.Add("subvoucher", "subVoucher")
        DGV.Columns.Add("min", "min")

        Call FormatDataGridView(DGV, StyleGrid.Regular, BackColor, "Courier New", Color.Blue, BackColor, Color.Blue, 4)
        ' Alternate rows use the form colour raised by 5 in each channel, e.g. 200,210,220 becomes
        ' 205,215,225.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))

        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next i
        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").Width = lblSno.Width
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").Width = lblFaculty.Width
        DGV.Columns("cname").Visible = True
        DGV.Columns("cname").Width = lblCourse.Width
        DGV.Columns("sect").Visible = True
        DGV.Columns("sect").Width = lblSection.Width
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").Width = lblUnit.Width
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").DefaultCellStyle.Format = "N2"
        DGV.Columns("rate").Visible = True
        DGV.Columns("rate").Width = lblRate.Width
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("rate").DefaultCellStyle.Format = "N2"
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("amount").DefaultCellStyle.Format = "N2"
        ' The grid is kept ending in one blank row whose lid is an empty string; the rest of the
        ' form treats lid = "" as the slot for adding a new line.
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("lid").Value = ""
    End Sub


    Private Sub FacultyPayrolForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call AlignMe()
        Call DesignDGV()
    End Sub

    ''' <summary>
    ''' Sizes the form to the main window area, places panels, labels and editors from the label
    ''' widths, and in "new" mode prepares the next voucher. It is also called after each "new"
    ''' save, which is how the form gets a fresh voucher, entry number and today's date for the next
    ''' entry.
    ''' </summary>
    Sub AlignMe()
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth
        Me.Left = 0
        Me.Top = 0

        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        panelMain.Height = Me.Height - lblTitle.Height + 1
        panelMain.Width = Me.Width

        lblEntryDate.Top = 10
        txtEntryDate.Top = 10

        If meLoadAs = "new" Then
            myVoucher = GetVoucherNo()
            ' Today's date is written as dd-MM-yyyy, the layout txtEntryDate_Validating accepts.
            txtEntryDate.Text = Format(Today.Date, "dd-MM-yyyy")
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = con
            ' Next entry number is the highest facSalary sno plus one, or 1 when the table is
            ' empty; a largest sno of 41 shows 42.
            cmd.CommandText = "select top 1 sno from facSalary order by sno desc"
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim dt As DataTable = New DataTable
            da.Fill(dt)
            con.Close()
            If dt.Rows.Count > 0 Then
                lblEntryNo.Text = dt.Rows(0).Item("sno") + 1
            Else
                lblEntryNo.Text = "1"
            End If
        End If

        panelHeader.Left = -1
        panelHeader.Width = Me.Width + 2
        panelHeader.Top = txtEntryDate.Height + txtEntryDate.Top + 20

        ' Columns are laid out from both ends: sno then faculty from the left edge, amount 5 px
        ' from the right edge and rate, unit and section leftwards from it, and the gap between
        ' faculty and section is split in half. With faculty starting at 45 and section at 645,
        ' faculty gets 300 px and course starts at 345 with 300 px.
        lblSno.Left = 5
        lblFaculty.Left = lblSno.Left + lblSno.Width
        lblAmount.Left = Me.Width - lblAmount.Width - 5
        lblRate.Left = lblAmount.Left - lblRate.Width
        lblUnit.Left = lblRate.Left - lblUnit.Width
        lblSection.Left = lblUnit.Left - lblSection.Width
        lblFaculty.Width = CInt((lblSection.Left - lblFaculty.Left) / 2)
        lblCourse.Left = lblFaculty.Left + lblFaculty.Width
        lblCourse.Width = lblSection.Left - lblCourse.Left

        panelFooter.Left = -1
        panelFooter.Width = Me.Width + 2
        panelFooter.Top = Me.Height - panelFooter.Height - panelMain.Top

        lblTotalAmount.Left = lblAmount.Left
        lblTotalUnit.Left = lblUnit.Left
        lblTotalHead.Left = lblCourse.Left

        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Left = -1
        panelDGV.Width = Me.Width + 2
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        DGV.Width = Me.Width - 10
        DGV.Left = 5
        ' Grid height is the panel height less 10 rounded down to a multiple of 28, and the next
        ' line centres it: a 500 px panel gives Int(490 / 28) = 17, so 476 px, with Top (500 -
        ' 476) / 2 = 12.
        DGV.Height = Int((panelDGV.Height - 10) / 28) * 28 '(ht * rowht) + headerht
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        ' The grid stays disabled until a valid date is confirmed with Enter in txtEntryDate.
        DGV.Enabled = False

        txtLName.Left = lblFaculty.Left
        txtLName.Width = lblFaculty.Width - 5

        txtCourse.Left = lblCourse.Left
        txtCourse.Width = lblCourse.Width - 5

        txtSection.Left = lblSection.Left
        txtSection.Width = lblSection.Width - 5

        txtUnit.Left = lblUnit.Left
        txtUnit.Width = lblUnit.Width

        txtRate.Left = lblRate.Left + 5
        txtRate.Width = lblRate.Width - 5

        txtAmount.Left = lblAmount.Left + 5
        txtAmount.Width = lblAmount.Width - 5

        ' Editors start on the grid's top edge; DGV_KeyPress later moves them down to the chosen
        ' row.
        txtLName.Top = DGV.Top
        txtCourse.Top = DGV.Top
        txtSection.Top = DGV.Top
        txtUnit.Top = DGV.Top
        txtRate.Top = DGV.Top
        txtAmount.Top = DGV.Top

        txtLName.BackColor = Me.BackColor
        txtCourse.BackColor = Me.BackColor
        txtSection.BackColor = Me.BackColor
        txtUnit.BackColor = Me.BackColor
        txtRate.BackColor = Me.BackColor
        txtAmount.BackColor = Me.BackColor
        ' Editors stay hidden until Enter on a grid row shows them.
        txtLName.Visible = False
        txtCourse.Visible = False
        txtSection.Visible = False
        txtUnit.Visible = False
        txtRate.Visible = False
        txtAmount.Visible = False

        panelLname.Top = panelHeader.Top
        panelCourse.Top = panelHeader.Top
        panelSect.Top = panelHeader.Top
        panelUnit.Top = panelHeader.Top
        panelRate.Top = panelHeader.Top
        panelAmount.Top = panelHeader.Top

        panelLname.Left = lblFaculty.Left - 5
        panelCourse.Left = lblCourse.Left - 5
        panelSect.Left = lblSection.Left - 5
        panelUnit.Left = lblUnit.Left - 5
        panelRate.Left = lblRate.Left + 5
        panelAmount.Left = lblAmount.Left + 5

        panelLname.Height = panelFooter.Top - panelHeader.Top + 1
        panelCourse.Height = panelFooter.Top - panelHeader.Top + 1
        panelSect.Height = panelFooter.Top - panelHeader.Top + 1
        panelUnit.Height = panelFooter.Top - panelHeader.Top + 1
        panelRate.Height = panelFooter.Top - panelHeader.Top + 1
        panelAmount.Height = panelFooter.Top - panelHeader.Top + 1


        ' Save and time dialogs are centred on the form and stay hidden until Shadow shows them.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False

        panelTime.Left = (Me.Width - panelTime.Width) / 2
        panelTime.Top = (Me.Height - panelTime.Height) / 2
        panelTime.Visible = False

        panelShadow.Visible = False

    End Sub

    ''' <summary>
    ''' Focus colouring for the three save-dialog buttons, using the late-bound sender.
    ''' </summary>
    Private Sub btnSave_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveQuit.Enter, btnSaveNo.Enter, btnSaveYes.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnSave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveQuit.Leave, btnSaveNo.Leave, btnSaveYes.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on any save button behaves like No and returns to the grid.
    ''' </summary>
    Private Sub btnSave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnSaveQuit.KeyPress, btnSaveNo.KeyPress, btnSaveYes.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Call btnSaveNo_Click(btnSaveNo, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Writes the voucher. In modify mode it first removes the postings of every sub-voucher listed
    ''' in myFacDisDt and then the old header and lines, so the whole voucher is rewritten from the
    ''' grid instead of updated row by row. An exception at any step ends the save with no message,
    ''' and statements already run stay in the database since no transaction is used.
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSaveYes.Click
        Try
            meChanged = "yes"
            If meLoadAs = "modify" Then

                For Each r As DataRow In myFacDisDt.Rows
                    With r
                        StudentVOUCHERdelete(.Item("subVoucher"))
                    End With
                Next

                Call delete_old_Salary(myVoucher)
            End If
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As OleDbCommand

            cmd = New OleDbCommand
            cmd.Connection = con
            ' Header row: nos is the grid row count less the trailing blank row, and qty and
            ' amount come from the total labels, so they match what txtRate_KeyPress or
            ' Load_SalaryDetail last displayed.
            cmd.CommandText = "insert into facSalary(voucher,sno,edate,nos,qty,amount,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?)"
            cmd.Parameters.AddWithValue("@voucher", myVoucher)
            cmd.Parameters.AddWithValue("@sno", Val(lblEntryNo.Text))
            cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryDate.Text))
            cmd.Parameters.AddWithValue("@nos", DGV.Rows.Count - 1)
            cmd.Parameters.AddWithValue("@qty", Val(lblTotalUnit.Text))
            cmd.Parameters.AddWithValue("@amount", Val(lblTotalAmount.Text))
            ' New vouchers record the current user and time as creator and leave the modifier
            ' fields blank; modified vouchers keep the creator loaded by Load_SalaryDetail and
            ' record the current user and time as modifier. All four values pass through
            ' EncryptData.
            If meLoadAs = "new" Then
                cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
            Else
                cmd.Parameters.AddWithValue("@ceby", EncryptData(myEntryBy))
                cmd.Parameters.AddWithValue("@cedt", EncryptData(myEntryDate))
                cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cmdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            End If
            cmd.ExecuteNonQuery()

            For i = 0 To DGV.Rows.Count - 1
                ' Only filled rows with a positive amount are saved; the blank trailing row and
                ' zero-amount lines are skipped and get no accounting posting.
                If DGV("lid", i).Value <> "" And Val(DGV("amount", i).Value & String.Empty) > 0 Then
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "insert into facSalaryDis(voucher,sno,edate,sn,lid,cid,sect,qty,qtyIn,qtyOut,rate,amount,subVoucher,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@voucher", myVoucher)
                    cmd.Parameters.AddWithValue("@sno", Val(lblEntryNo.Text))
                    cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryDate.Text))
                    cmd.Parameters.AddWithValue("@sn", Val(DGV("sno", i).Value))
                    cmd.Parameters.AddWithValue("@lid", DGV("lid", i).Value)
                    cmd.Parameters.AddWithValue("@cid", Val(DGV("cid", i).Value))
                    cmd.Parameters.AddWithValue("@sect", DGV("sect", i).Value)
                    cmd.Parameters.AddWithValue("@qty", Val(DGV("qty", i).Value))
                    cmd.Parameters.AddWithValue("@qtyIn", DGV("qtyIN", i).Value)
                    cmd.Parameters.AddWithValue("@qtyOut", DGV("qtyOut", i).Value)
                    cmd.Parameters.AddWithValue("@rate", Val(DGV("rate", i).Value))
                    cmd.Parameters.AddWithValue("@amount", Val(DGV("amount", i).Value))
                    cmd.Parameters.AddWithValue("@subVoucher", Val(DGV("subvoucher", i).Value))
                    If meLoadAs = "new" Then
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
                    Else
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(myEntryBy))
                        cmd.Parameters.AddWithValue("@cedt", EncryptData(myEntryDate))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cmdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    End If
                    cmd.ExecuteNonQuery()

                    ' Posting has to follow the facSalaryDis insert because StudentVOUCHERupdate
                    ' reads the line back by sub-voucher. The remark is course and section joined
                    ' by a hyphen, e.g. "Physics-A".
                    Call StudentVOUCHERupdate(Val(DGV("subvoucher", i).Value), DGV("cname", i).Value & "-" & DGV("sect", i).Value)
                End If
            Next
            con.Close()

            ' After saving, modify mode closes the form and reloads the list form at fslIndex,
            ' while new mode reruns AlignMe and DesignDGV to start a blank voucher with a new
            ' number.
            DGV.Rows.Clear()
            If meLoadAs = "modify" Then
                Call btnSaveQuit_Click(btnSaveQuit, New System.EventArgs())
                newFacultiSalaryListForm(fslIndex).load_transactionList()
            Else

                Call AlignMe()
                Call DesignDGV()
                txtEntryDate.Enabled = True
                txtEntryDate.Focus()

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the accounting postings of one sub-voucher: clears the old ones, then from the
    ''' saved facSalaryDis line joined to ledgername writes a balanced pair of journal rows in
    ''' vouchers and an outstanding entry in pendings and pend, and finally calls
    ''' Ledger_Balance_Update. Progress text goes to pleasewaitform. Nothing is posted when no line
    ''' with this sub-voucher and a matching ledger exists, and errors outside the outstanding block
    ''' are ignored.
    ''' </summary>
    Sub StudentVOUCHERupdate(ByRef studvoucher As Double, ByVal remark As String)

        Try
            pleasewaitform.lblMsg2.Text = "Deleting Old Voucher"
            pleasewaitform.Refresh()

            ' Deleting first lets the same sub-voucher be posted again on every save without
            ' leaving duplicate rows.
            Call StudentVOUCHERdelete(studvoucher)

            pleasewaitform.lblMsg2.Text = "Updating Accounts"
            pleasewaitform.Refresh()

            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()

            Dim cmd As OleDbCommand

            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select f.lid,f.cid,f.sect,f.amount,l.ordno from facSalaryDis as f,ledgername as l where l.id=f.lid and f.subVoucher=?  "
            cmd.Parameters.AddWithValue("@subVoucher", studvoucher)
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim dt As DataTable = New DataTable
            da.Fill(dt)
            ' Only the first matching row is used.
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)

                    cmd = New OleDbCommand
                    cmd.Connection = con
                    ' Entry 1 credits the faculty ledger in pcode with the line amount, with "151"
                    ' in pcode1 and the ledger's ordno; an amount of 1500 gives debit 0 and credit
                    ' 1500.
                    cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ordno,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@voucher", studvoucher)
                    cmd.Parameters.AddWithValue("@pcode", .Item("lid"))
                    ' Entry date falls back to today when txtEntryDate does not parse as a date;
                    ' the same fallback is used for every date below.
                    If IsDate(txtEntryDate.Text) Then
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtEntryDate.Text))
                    Else
                        cmd.Parameters.AddWithValue("@e_date", Today.Date)
                    End If
                    cmd.Parameters.AddWithValue("@cd", "Cr")
                    cmd.Parameters.AddWithValue("@debit", 0)
                    cmd.Parameters.AddWithValue("@credit", .Item("amount"))
                    cmd.Parameters.AddWithValue("@pcode1", "151")
                    cmd.Parameters.AddWithValue("@ordno", .Item("ordno"))


                    If meLoadAs = "new" Then
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Today.Date.ToShortDateString))
                        cmd.Parameters.AddWithValue("@cmby", "")
                        cmd.Parameters.AddWithValue("@mdt", "")
                    Else
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(myEntryBy))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(myEntryDate))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(currentuserNAME))
                    End If

                    cmd.Parameters.AddWithValue("@e_no", 1)
                    cmd.Parameters.AddWithValue("@eno", 1)
                    cmd.Parameters.AddWithValue("@book", "J")
                    cmd.Parameters.AddWithValue("@type", " Z")

                    cmd.Parameters.AddWithValue("@remark", remark)
                    cmd.Parameters.AddWithValue("@remark1", "")
                    cmd.Parameters.AddWithValue("@mr", "")

                    cmd.ExecuteNonQuery()

                    ' Entry 2 mirrors entry 1: "151" is debited with the same amount and the
                    ' faculty ledger goes in pcode1, so the sub-voucher's debits and credits
                    ' balance, 1500 against 1500.
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ordno,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@voucher", studvoucher)
                    cmd.Parameters.AddWithValue("@pcode", "151")
                    If IsDate(txtEntryDate.Text) Then
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtEntryDate.Text))
                    Else
                        cmd.Parameters.AddWithValue("@e_date", Today.Date)
                    End If
                    cmd.Parameters.AddWithValue("@cd", "Dr")
                    cmd.Parameters.AddWithValue("@debit", .Item("amount"))
                    cmd.Parameters.AddWithValue("@credit", 0)
                    cmd.Parameters.AddWithValue("@pcode1", .Item("lid"))
                    cmd.Parameters.AddWithValue("@ordno", "J11")

                    If meLoadAs = "new" Then
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", "")
                        cmd.Parameters.AddWithValue("@mdt", "")
                    Else
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(myEntryBy))
                        cmd.Parameters.AddWithValue("@cdt", EncryptData(myEntryDate))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@mdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    End If

                    cmd.Parameters.AddWithValue("@e_no", 2)
                    cmd.Parameters.AddWithValue("@eno", 2)
                    cmd.Parameters.AddWithValue("@book", "J")
                    cmd.Parameters.AddWithValue("@type", " Z")

                    cmd.Parameters.AddWithValue("@remark", remark)
                    cmd.Parameters.AddWithValue("@remark1", "")
                    cmd.Parameters.AddWithValue("@mr", "")

                    cmd.ExecuteNonQuery()

                    Dim myNewSvoucher As Double
#Region "Insert_Into_Outstanding"

                    Try

                        ' Outstanding rows reuse the sub-voucher as voucher and take a separate
                        ' number from GetVoucherNo_Pend as svoucher, shared by the pendings and
                        ' pend rows.
                        myNewSvoucher = GetVoucherNo_Pend()

                        cmd = New OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@ord", .Item("lid"))
                        If IsDate(txtEntryDate.Text) Then
                            cmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(txtEntryDate.Text))
                        Else
                            cmd.Parameters.AddWithValue("@ddate", Today.Date)
                        End If
                        cmd.Parameters.AddWithValue("@vcn", remark)
                        cmd.Parameters.AddWithValue("@invtype", "I")
                        ' final is stored negated and balance positive: a 1500 line gives final
                        ' -1500 and balance 1500, the same abs(final) form that
                        ' StudentVOUCHERdelete restores.
                        cmd.Parameters.AddWithValue("@final", .Item("amount") * -1)
                        cmd.Parameters.AddWithValue("@balance", .Item("amount"))
                        cmd.Parameters.AddWithValue("@acgroup", .Item("ordno"))
                        cmd.Parameters.AddWithValue("@voucher", studvoucher)
                        cmd.Parameters.AddWithValue("@duedays", 0)

                        If IsDate(txtEntryDate.Text) Then
                            cmd.Parameters.AddWithValue("@duedate", Convert.ToDateTime(txtEntryDate.Text))
                        Else
                            cmd.Parameters.AddWithValue("@duedate", Today.Date)
                        End If

                        cmd.Parameters.AddWithValue("@pdless", 0)
                        cmd.Parameters.AddWithValue("@svoucher", myNewSvoucher)
                        cmd.Parameters.AddWithValue("@mr", "")
                        cmd.Parameters.AddWithValue("@rout", "")
                        cmd.Parameters.AddWithValue("@area", "")
                        cmd.Parameters.AddWithValue("@itemiss", 0)
                        cmd.Parameters.AddWithValue("@itemope", 0)

                        If IsDate(txtEntryDate.Text) Then
                            cmd.Parameters.AddWithValue("@readydate", Convert.ToDateTime(txtEntryDate.Text))
                        Else
                            cmd.Parameters.AddWithValue("@readydate", Today.Date)
                        End If

                        cmd.ExecuteNonQuery()

                        cmd = New OleDbCommand
                        cmd.Connection = con
                        ' The pend row points adjvoucher at its own voucher with type "N"; the
                        ' recalculation in StudentVOUCHERdelete sums only type 'A' rows, so this
                        ' row does not reduce the balance.
                        cmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area) values(?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@ord", .Item("lid"))
                        If IsDate(txtEntryDate.Text) Then
                            cmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(txtEntryDate.Text))
                        Else
                            cmd.Parameters.AddWithValue("@ddate", Today.Date)
                        End If
                        cmd.Parameters.AddWithValue("@vcn", remark)
                        cmd.Parameters.AddWithValue("@final", .Item("amount") * -1)
                        cmd.Parameters.AddWithValue("@voucher", studvoucher)
                        cmd.Parameters.AddWithValue("@duedays", 0)
                        cmd.Parameters.AddWithValue("@adjvoucher", studvoucher)
                        cmd.Parameters.AddWithValue("@type", "N")
                        cmd.Parameters.AddWithValue("@svoucher", myNewSvoucher)
                        cmd.Parameters.AddWithValue("@mr", "")
                        cmd.Parameters.AddWithValue("@rout", "")
                        cmd.Parameters.AddWithValue("@area", "")

                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        ' A failure here shows ErrorInfoForm but leaves the two vouchers rows
                        ' already inserted.
                        ErrorInfoForm.lblLineNo.Text = "2"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating OutStanding"
                        ErrorInfoForm.ShowDialog()
                    End Try

#End Region

                End With
            End If
            con.Close()

            ' Ledger balances are refreshed after all inserts for this sub-voucher, once the
            ' connection is closed.
            Call Ledger_Balance_Update(studvoucher, "")

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Removes every posting of one voucher number from vouchers, pend and pendings. Rows are read
    ''' before each delete: vouchers rows give the party codes handed to Update_Bill_Ledger, and
    ''' pend rows give the adjvoucher values whose pendings balances are recomputed. Errors are
    ''' shown in a message box.
    ''' </summary>
    Public Sub StudentVOUCHERdelete(ByRef mvch As Double)
        Try
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As OleDbCommand
            Dim strsql As String
            strsql = "select * from vouchers where voucher=?"
            Dim ds As New DataTable
            Dim da As New OleDbDataAdapter(strsql, con)
            da.SelectCommand.Parameters.AddWithValue("@voucher", mvch)
            da.Fill(ds)

            strsql = "delete from vouchers where voucher=?"
            cmd = New OleDbCommand(strsql, con)
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cmd.ExecuteNonQuery()

            If ds.Rows.Count > 0 Then
                ' Builds a quoted comma list of pcodes: rows with 12 and 151 give '12','151', and
                ' the trim drops the final comma to '12','151'.
                Dim [cStr] As String = String.Empty
                For Each mr As DataRow In ds.Rows
                    [cStr] &= "'" & mr.Item("pcode") & "',"
                Next
                If [cStr].Length > 0 Then [cStr] = Mid([cStr], 1, Len([cStr]) - 1)

                Call Update_Bill_Ledger("", [cStr]) 'to update ref no for party
            End If


            ' pend rows are read before their deletion so their adjvoucher values are still known.
            strsql = "select * from pend where voucher=?"
            ds = New DataTable
            Dim da1 As New OleDbDataAdapter(strsql, con)
            da1.SelectCommand.Parameters.AddWithValue("@voucher", mvch)
            da1.Fill(ds)

            strsql = "delete from pend where voucher=?"
            cmd = New OleDbCommand(strsql, con)
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cmd.ExecuteNonQuery()

            'now update balances of pendings to zero from pend where adjvoucher 
            For Each mr As DataRow In ds.Rows
                cmd = New OleDbCommand
                cmd.Connection = con
                ' Remaining type 'A' pend rows for the same adjvoucher are summed after this
                ' voucher's own pend rows were deleted, so those no longer count.
                cmd.CommandText = "select sum(final) as total from pend where adjvoucher=? and type='A' group by adjvoucher"
                cmd.Parameters.AddWithValue("@adjvoucher", mr.Item("adjvoucher"))
                Dim da2 As New OleDbDataAdapter(cmd)
                Dim ds4 As New DataSet
                da2.Fill(ds4, "pend")
                If ds4.Tables("pend").Rows.Count > 0 Then
                    For Each nr As DataRow In ds4.Tables("pend").Rows
                        cmd = New OleDbCommand
                        cmd.Connection = con
                        ' Balance is the original amount less what is still adjusted: final -1500
                        ' with adjustments summing to -500 gives 1500 - 500 = 1000.
                        cmd.CommandText = "update pendings set balance=abs(final)-? where voucher=?"
                        cmd.Parameters.AddWithValue("@total", Math.Abs(nr.Item("total")))
                        cmd.Parameters.AddWithValue("@voucher", mr.Item("adjvoucher"))
                        cmd.ExecuteNonQuery()
                    Next
                Else
                    ' With no adjustments left the balance returns to the full abs(final).
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "update pendings set balance=abs(final) where voucher=?"
                    cmd.Parameters.AddWithValue("@voucher", mr.Item("adjvoucher"))
                    cmd.ExecuteNonQuery()
                End If

            Next

            'now delete pendings for this voucher
            Dim anystr As String
            ' pendings rows of this voucher go last, after other balances are recalculated; for
            ' lines written by StudentVOUCHERupdate the adjvoucher is the voucher itself, so that
            ' row is recalculated and then removed.
            anystr = "delete from pendings where voucher=?"
            cmd = New OleDbCommand(anystr, con)
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cmd.ExecuteNonQuery()


            con.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' No closes the save dialog and returns to the grid without saving.
    ''' </summary>
    Private Sub btnSaveNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        panelShadow.Visible = False
        panelSave.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Leaves the form: new mode re-enables and focuses mainform and decrements AclsIdx, modify
    ''' mode re-enables the list form at fslIndex and decrements fsIndex, and both then close; other
    ''' meLoadAs values leave the form open.
    ''' </summary>
    Private Sub btnSaveQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveQuit.Click
        If meLoadAs = "new" Then
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

            AclsIdx = AclsIdx - 1

            Me.Close()
        ElseIf meLoadAs = "modify" Then
            newFacultiSalaryListForm(fslIndex).Enabled = True
            newFacultiSalaryListForm(fslIndex).DGV.Focus()

            fsIndex = fsIndex - 1

            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Shared focus colouring; when the date box gains focus the column header panel is also
    ''' disabled.
    ''' </summary>
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLName.Enter,
                                                                                   txtCourse.Enter, txtSection.Enter, txtUnit.Enter, txtRate.Enter, txtAmount.Enter,
                                                                                   txtEntryDate.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
        If sender.Name = "txtEntryDate" Then
            panelHeader.Enabled = False
        End If
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLName.Leave,
                                                                                      txtCourse.Leave, txtSection.Leave, txtUnit.Leave, txtRate.Leave, txtAmount.Leave,
                                                                                      txtEntryDate.Leave

        sender.BackColor = Me.BackColor
        sender.ForeColor = Color.Blue

    End Sub
    ''' <summary>
    ''' Escape quits; Enter moves on only when the text parses as a date, locking the date box and
    ''' enabling the grid.
    ''' </summary>
    Private Sub txtEntryDate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEntryDate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            Call btnSaveQuit_Click(btnSaveQuit, New System.EventArgs())
        ElseIf KeyAscii = 13 And IsDate(txtEntryDate.Text) Then
            txtEntryDate.Enabled = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Accepts only dd-MM-yyyy; text in any other layout, such as year first, cancels the focus
    ''' change so the user must correct it. A valid date is passed through Check_DateFromValidated,
    ''' which may return a different date, and written back in the same layout.
    ''' </summary>
    Private Sub txtEntryDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEntryDate.Validating
        Dim dDate As DateTime
        If Not DateTime.TryParseExact(txtEntryDate.Text, {"dd-MM-yyyy"}, Nothing, DateTimeStyles.AdjustToUniversal, dDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True : txtEntryDate.Focus()
            Exit Sub
        Else
            dDate = Check_DateFromValidated(dDate)
            txtEntryDate.Text = Format(dDate, "dd-MM-yyyy")
        End If


    End Sub
    Private Sub txtEntryDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryDate.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Up arrow in course, section, unit and rate sends Shift+Tab to move focus back one control.
    ''' </summary>
    Private Sub txtEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCourse.KeyDown, txtSection.KeyDown, txtUnit.KeyDown, txtRate.KeyDown
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub


    ''' <summary>
    ''' Enter moves on once a name is present, and Escape hides all editors and returns to the grid.
    ''' Any other key disables this form and opens a new ledgerform at the next ledIndex, aligned
    ''' over ShadowForm.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        If e.KeyCode = Keys.Enter And txtLName.Text.Trim.Length > 0 Then
            txtCourse.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtLName.Visible = False
            txtCourse.Visible = False
            txtSection.Visible = False
            txtUnit.Visible = False
            txtRate.Visible = False
            txtAmount.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        Else
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).myStudentLoad = "no"
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("D32")
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the course: other keys disable this form and open a new ClassListForm at
    ''' the next clsIdx, with its own ShadowForm at the next IndexShadow.
    ''' </summary>
    Private Sub txtCourse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCourse.KeyDown
        If e.KeyCode = Keys.Enter And txtCourse.Text.Trim.Length > 0 Then
            txtSection.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLName.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtLName.Visible = False
            txtCourse.Visible = False
            txtSection.Visible = False
            txtUnit.Visible = False
            txtRate.Visible = False
            txtAmount.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        Else
            Me.Enabled = False
            clsIdx = clsIdx + 1
            newClassListForm(clsIdx) = New ClassListForm
            newClassListForm(clsIdx).meLoadAs = Me.Name
            newClassListForm(clsIdx).meLoadFrom = Me.Name

            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
            newClassListForm(clsIdx).DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each key first goes through ChangeTextForAll with the letter list. Enter with a section
    ''' looks up the last rate for this ledger, class and section before moving to units.
    ''' </summary>
    Private Sub txtSection_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSection.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Call ChangeTextForAll(Me, KeyAscii, txtSection, "A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z")
        If KeyAscii = 13 And txtSection.Text.Trim.Length > 0 Then
            Call LoadRate_Old()
            txtUnit.Focus()
        ElseIf KeyAscii = 27 Then
            txtLName.Visible = False
            txtCourse.Visible = False
            txtSection.Visible = False
            txtUnit.Visible = False
            txtRate.Visible = False
            txtAmount.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Units are typed as hours.minutes. Enter needs a positive value; '+' (character 43) disables
    ''' the editors and opens the check-in/check-out panel, whose result btnTimeSubmit_Click writes
    ''' back here.
    ''' </summary>
    Private Sub txtUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnit.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 And Val(txtUnit.Text) > 0 Then
            txtRate.Focus()
        ElseIf KeyAscii = 27 Then
            txtLName.Visible = False
            txtCourse.Visible = False
            txtSection.Visible = False
            txtUnit.Visible = False
            txtRate.Visible = False
            txtAmount.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf KeyAscii = 43 Then
            Call Enable_Text(False)
            Call Shadow("time")
            dtp_chkIn.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter with a positive rate commits the editors into the current row, moves to the next row
    ''' and recomputes totals; Escape hides the editors and discards the edit.
    ''' </summary>
    Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 And Val(txtRate.Text) > 0 Then

            Dim currowDGV As DataGridViewRow
            With DGV
                currowDGV = .Rows(.CurrentRow.Index)
                currowDGV.Cells("lname").Value = txtLName.Text
                currowDGV.Cells("cname").Value = txtCourse.Text
                currowDGV.Cells("sect").Value = txtSection.Text
                currowDGV.Cells("rate").Value = Val(txtRate.Text)
                ' Units are read as hours and minutes and turned into minutes: 2.30 gives 2 * 60 +
                ' 30 = 150, and 1.75 gives 60 + 75 = 135. qty is renormalised, so 135 minutes
                ' shows as 2 + 15 / 100 = 2.15, and amount is minutes times rate / 60, so 150
                ' minutes at 600 gives 1500.
                Dim unith As Double = (Val(txtUnit.Text) - Int(Val(txtUnit.Text))) * 100
                Dim myminutes As Double = Int(Val(txtUnit.Text)) * 60 + unith
                currowDGV.Cells("qty").Value = myminutes \ 60 + (myminutes Mod 60) / 100
                ' Check-in and check-out are kept as the pickers' text.
                currowDGV.Cells("qtyIN").Value = dtp_chkIn.Text
                currowDGV.Cells("qtyOut").Value = dtp_chkout.Text
                currowDGV.Cells("amount").Value = myminutes * (Val(txtRate.Text) / 60)
                currowDGV.Cells("lid").Value = myLedgerId
                currowDGV.Cells("cid").Value = myClassId
                currowDGV.Cells("min").Value = myminutes
                ' A row gets its voucher and sub-voucher only the first time it is committed;
                ' later edits keep the same sub-voucher, so the save replaces its postings instead
                ' of adding new ones.
                If currowDGV.Cells("voucher").Value = Nothing Then
                    currowDGV.Cells("voucher").Value = myVoucher
                    currowDGV.Cells("subvoucher").Value = GetVoucherNo()
                End If

            End With

            txtLName.Visible = False
            txtCourse.Visible = False
            txtSection.Visible = False
            txtUnit.Visible = False
            txtRate.Visible = False
            txtAmount.Visible = False
            ' Add mode appends a fresh blank row and moves to it; edit mode moves to the next row,
            ' which exists because the blank row is kept last.
            If meAs = "add" Then
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("lid").Value = ""
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
                DGV.Rows(DGV.Rows.Count - 1).Selected = True
                DGV.Enabled = True
                DGV.Focus()
            Else
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("lname")
                DGV.Rows(DGV.CurrentRow.Index).Selected = True
                DGV.Enabled = True
                DGV.Focus()
            End If

            Dim amt, tmin As Double
            amt = 0 : tmin = 0
            ' Totals skip the last row, the blank one, and renumber sno from 1. Minutes are summed
            ' and shown as hours.minutes: 150 and 135 minutes total 285, shown as 4 + 45 / 100 =
            ' 4.45.
            For i = 0 To DGV.Rows.Count - 2
                With DGV.Rows(i)
                    .Cells("sno").Value = i + 1
                    tmin = tmin + Val(.Cells("min").Value)
                    amt = amt + Val(.Cells("amount").Value)
                End With
            Next
            lblTotalAmount.Text = Format(amt, "0.00")
            lblTotalUnit.Text = tmin \ 60 + (tmin Mod 60) / 100
        ElseIf KeyAscii = 27 Then
            txtLName.Visible = False
            txtCourse.Visible = False
            txtSection.Visible = False
            txtUnit.Visible = False
            txtRate.Visible = False
            txtAmount.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter recomputes the amount total from rows that have a lid; other keys are limited to
    ''' digits, '.' and Backspace by setting KeyAscii to 0 and marking the event handled.
    ''' </summary>
    Private Sub txtAmount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            lblTotalAmount.Text = "0.00"
            For i = 0 To DGV.Rows.Count - 1
                If DGV("lid", i).Value <> "" Then
                    lblTotalAmount.Text = Format(Val(lblTotalAmount.Text) + Val(DGV("amount", i).Value), "0.00")
                End If
            Next
        ElseIf KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    KeyAscii = 0
                End If
            End If
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Removes the header and all lines of one voucher, ignoring errors in the deletes. It does not
    ''' touch the accounting postings, which btnSaveYes_Click clears separately through
    ''' StudentVOUCHERdelete.
    ''' </summary>
    Public Sub delete_old_Salary(ByVal mvch As Double)
        Dim cmd As OleDbCommand
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "delete from facSalary where voucher=?"
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "delete from facSalaryDis where voucher=?"
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        con.Close()
    End Sub
    ''' <summary>
    ''' Selection colours follow grid focus, blue while active and the form colour otherwise.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub
    Private Sub DGV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Keyboard driver for the grid. Enter on the blank row starts add mode with reset editors and
    ''' the ledger picker; Enter on a filled row starts edit mode with the editors loaded from the
    ''' row. Escape shows the save dialog when real rows exist and otherwise returns to the date
    ''' box, End always shows it, and Delete removes a filled row but never the blank one.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Remembered for DGV_KeyPress, which positions the editors.
        rowIndex = DGV.CurrentRow.Index
        If e.KeyCode = Keys.Enter Then
            DGV.Enabled = False

            If DGV.Item("lid", DGV.CurrentRow.Index).Value = "" Then
                Me.Enabled = False
                meAs = "add"
                Call Visible_Text(True)
                ShadowForm.Close()
                ShadowForm.Show()

                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = Me.Name
                newLedgerForm(ledIndex).myStudentLoad = "no"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload("D32")
                newLedgerForm(ledIndex).DGV.Focus()


            ElseIf DGV.Item("lid", DGV.CurrentRow.Index).Value <> "" Then
                ' Edit mode reloads the public ids from the row, so LoadRate_Old and the commit
                ' use this row's ledger and class.
                meAs = "edit"

                txtLName.Visible = True
                txtCourse.Visible = True
                txtSection.Visible = True
                txtUnit.Visible = True
                txtRate.Visible = True
                txtAmount.Visible = True

                txtLName.Text = DGV.Item("lname", DGV.CurrentRow.Index).Value
                myLedgerName = DGV.Item("lname", DGV.CurrentRow.Index).Value
                myLedgerId = DGV.Item("lid", DGV.CurrentRow.Index).Value
                txtCourse.Text = DGV.Item("cname", DGV.CurrentRow.Index).Value
                myLedgerName = DGV.Item("cname", DGV.CurrentRow.Index).Value
                myClassId = DGV.Item("cid", DGV.CurrentRow.Index).Value
                txtSection.Text = DGV.Item("sect", DGV.CurrentRow.Index).Value
                txtUnit.Text = DGV.Item("qty", DGV.CurrentRow.Index).Value
                ' Stored check-in/out text is reused when longer than two characters; otherwise a
                ' value built from Now fills the picker.
                dtp_chkIn.Text = IIf(DGV.Item("qtyIN", DGV.CurrentRow.Index).Value.ToString.Length > 2, DGV.Item("qtyIN", DGV.CurrentRow.Index).Value, Format(Now, "hh:MM tt"))
                dtp_chkout.Text = IIf(DGV.Item("qtyOut", DGV.CurrentRow.Index).Value.ToString.Length > 2, DGV.Item("qtyOut", DGV.CurrentRow.Index).Value, Format(Now, "hh:MM tt"))
                txtRate.Text = Format(Val(DGV.Item("rate", DGV.CurrentRow.Index).Value), "0.00")
                txtAmount.Text = Format(Val(DGV.Item("amount", DGV.CurrentRow.Index).Value), "0.00")
                myLedgerId = DGV.Item("lid", DGV.CurrentRow.Index).Value
                txtLName.Focus()
            End If
            e.Handled = True


        ElseIf e.KeyCode = Keys.Escape Then
            If DGV.Rows.Count > 1 Then

                DGV.Enabled = False
                Call Shadow("save")
                btnSaveYes.Focus()
            Else
                txtEntryDate.Enabled = True
                txtEntryDate.Focus()
                DGV.Enabled = False
            End If
        ElseIf e.KeyCode = Keys.End Then

            DGV.Enabled = False
            Call Shadow("save")
            btnSaveYes.Focus()
        ElseIf e.KeyCode = Keys.Delete Then
            ' Deleting does not renumber or retotal; that happens on the next commit in
            ' txtRate_KeyPress. In modify mode a deleted line's postings are still removed at
            ' save, because those deletes follow myFacDisDt.
            If DGV.Item("lid", DGV.CurrentRow.Index).Value <> "" Then
                DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the editors onto the current row at 22 px per row, the row template height, counted
    ''' from the first visible row: row 7 with row 3 at the top puts them 4 * 22 = 88 px below the
    ''' grid top. The time panel goes just under the unit box with right edges aligned.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        txtLName.Top = DGV.Top + (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22
        txtCourse.Top = DGV.Top + (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22
        txtSection.Top = DGV.Top + (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22
        txtUnit.Top = DGV.Top + (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22
        txtRate.Top = DGV.Top + (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22
        txtAmount.Top = DGV.Top + (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22
        panelTime.Top = txtUnit.Top + panelDGV.Top + txtUnit.Height
        panelTime.Left = txtUnit.Left - panelTime.Width + txtUnit.Width
    End Sub
    ''' <summary>
    ''' Fills the grid for modify mode from facSalaryDis joined to ledgername and classes in sn
    ''' order, keeps the result in myFacDisDt for the save, and takes entry number, date and creator
    ''' from the rows. Because the joins are inner joins, a line whose ledger or class row is
    ''' missing is not loaded. Errors are ignored.
    ''' </summary>
    Public Sub Load_SalaryDetail()
        Try
            DGV.Rows.Clear()
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select f.*,l.lname,c.classname from facSalaryDis as f,ledgername as l,classes as c where l.id=f.lid and c.id=f.cid and f.voucher=? order by f.sn"
            cmd.Parameters.AddWithValue("@voucher", myVoucher)
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            myFacDisDt = New DataTable
            da.Fill(myFacDisDt)
            con.Close()
            lblTotalAmount.Text = "0.00"
            For Each r1 As DataRow In myFacDisDt.Rows
                With r1
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = r1.Item("sn")
                        .Cells("lid").Value = r1.Item("lid")
                        .Cells("lname").Value = r1.Item("lname")
                        .Cells("cid").Value = r1.Item("cid")
                        .Cells("cname").Value = r1.Item("classname")
                        .Cells("sect").Value = r1.Item("sect")
                        .Cells("qty").Value = r1.Item("qty")
                        .Cells("qtyIN").Value = r1.Item("qtyIn")
                        .Cells("qtyOut").Value = r1.Item("qtyOut")
                        .Cells("rate").Value = r1.Item("rate")
                        .Cells("amount").Value = r1.Item("amount")
                        .Cells("subvoucher").Value = r1.Item("subVoucher")
                        ' Amount total is rebuilt by adding each line to the label's current
                        ' value.
                        lblTotalAmount.Text = Format(Val(lblTotalAmount.Text) + r1.Item("amount"), "0.00")
                        lblTotalUnit.Text = Format(Val(lblTotalUnit.Text) + r1.Item("qty"), "0.00")
                        ' Header fields are repeated on every line and overwritten row by row, so
                        ' the last row's values remain.
                        lblEntryNo.Text = r1.Item("sno")
                        txtEntryDate.Text = Format(r1.Item("edate"), "dd-MM-yyyy")
                        myEntryBy = r1.Item("ceby")
                        myEntryDate = r1.Item("cedt")

                    End With
                End With
            Next
            ' Decrypted once after the loop, leaving plain text for EncryptData on save.
            myEntryBy = DecryptData(myEntryBy)
            myEntryDate = DecryptData(myEntryDate)

            ' The blank row is appended last and selected, ready for a new line.
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("lid").Value = ""
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.Focus()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Prefills the rate with the most recent rate used for the same ledger, class and section,
    ''' newest entry date first; when there is none, txtRate keeps its value, 0.00 after
    ''' Visible_Text in add mode or the row's rate in edit mode.
    ''' </summary>
    Private Sub LoadRate_Old()
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select top 1 rate from facSalarydis where lid=? and cid=? and sect=? order by year(edate) desc,month(edate) desc,day(edate) desc"
        cmd.Parameters.AddWithValue("@lid", myLedgerId)
        cmd.Parameters.AddWithValue("@cid", myClassId)
        cmd.Parameters.AddWithValue("@sect", txtSection.Text)
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim dt As DataTable = New DataTable
        da.Fill(dt)
        con.Close()
        For Each dr As DataRow In dt.Rows
            txtRate.Text = Format(dr.Item("rate"), "0.00")
        Next
    End Sub
    ''' <summary>
    ''' Resets the editors for a new line, with section defaulting to A and zero units, rate and
    ''' amount, and shows or hides all of them except txtAmount, which stays hidden.
    ''' </summary>
    Private Sub Visible_Text(ByVal typ As Boolean)
        txtLName.Text = ""
        txtCourse.Text = ""
        txtSection.Text = "A"
        txtUnit.Text = "0.00"
        txtRate.Text = "0.00"
        txtAmount.Text = "0.00"

        txtLName.Visible = typ
        txtCourse.Visible = typ
        txtSection.Visible = typ
        txtUnit.Visible = typ
        txtRate.Visible = typ
        txtAmount.Visible = False
    End Sub

    ''' <summary>
    ''' Enables or disables the editors as a group, leaving txtAmount disabled either way; used
    ''' while the time panel is open.
    ''' </summary>
    Private Sub Enable_Text(ByVal typ As Boolean)
        txtLName.Enabled = typ
        txtCourse.Enabled = typ
        txtSection.Enabled = typ
        txtUnit.Enabled = typ
        txtRate.Enabled = typ
        txtAmount.Enabled = False

    End Sub
    ''' <summary>
    ''' Shows the save or time dialog with panelShadow set to its size and offset 15 px right and
    ''' down beneath it; any other string does nothing.
    ''' </summary>
    Private Sub Shadow(ByVal typ As String)

        If typ = "save" Then
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelSave.Visible = True
            panelShadow.Visible = True
            panelSave.BringToFront()
        ElseIf typ = "time" Then
            panelShadow.Width = panelTime.Width
            panelShadow.Height = panelTime.Height
            panelShadow.Left = panelTime.Left + 15
            panelShadow.Top = panelTime.Top + 15
            panelTime.Visible = True
            panelShadow.Visible = True
            panelTime.BringToFront()

        End If

    End Sub


    ''' <summary>
    ''' Enter steps from check-in to check-out to the submit button; Escape in either picker closes
    ''' the time panel without changing the units.
    ''' </summary>
    Private Sub dtp_chkIn_KeyDown(sender As Object, e As KeyEventArgs) Handles dtp_chkIn.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtp_chkout.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Call Enable_Text(True)
            panelShadow.Visible = False
            panelTime.Visible = False
            txtUnit.Focus()
        End If
    End Sub

    Private Sub dtp_chkOut_KeyDown(sender As Object, e As KeyEventArgs) Handles dtp_chkout.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnTimeSubmit.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Call Enable_Text(True)
            panelShadow.Visible = False
            panelTime.Visible = False
            txtUnit.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns the check-in/check-out span into hours.minutes units: 09:15 to 11:45 gives a TimeSpan
    ''' text of 02:30:00, its first five characters 02:30 become 02.30, and Val and Format yield
    ''' 2.30.
    ''' </summary>
    Private Sub btnTimeSubmit_Click(sender As Object, e As EventArgs) Handles btnTimeSubmit.Click
        Dim checkIn As DateTime = dtp_chkIn.Text
        Dim chkout As DateTime = dtp_chkout.Text
        txtUnit.Text = Format(Val(Replace((chkout - checkIn).ToString.Substring(0, 5), ":", ".")), "0.00")
        Call Enable_Text(True)
        panelShadow.Visible = False
        panelTime.Visible = False
        txtUnit.Focus()
    End Sub
End Class

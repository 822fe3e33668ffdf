' Adds a customer record built from three imported values and, when the company type contains
' OPTICAL, copies matching job prescriptions into Opower. It also drives the form's filter panel
' and report menu. CreateCustomer_FromImport gives the new customer the next cid and passes it as
' ccode to Create_PowerFromImport, which opens its own connection. The filter boxes move focus on
' Enter and show or hide range boxes from the chosen option, and btnFilterOk loads students before
' resetting the defaults. Report buttons set the shared fields myReportType and mePrint, and
' Do_Report dispatches on both to a routine such as Report_LEDGER_PHONEBOOK.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three values become cname, mobile and add1, and on success the shared flag
    ''' anychangeindata is set. Any exception is shown in a message box rather than thrown, so the
    ''' caller cannot tell whether the insert happened.
    ''' </summary>
    Friend Shared Sub CreateCustomer_FromImport(gene1 As String, gene2 As String, gene3 As String)
        Dim conn As New OleDbConnection
        Try

            conn.ConnectionString = connectionString
            conn.Open()
            ' 101 is the id used when the customer table is empty. Otherwise the highest cid plus
            ' one is used: a top cid of 250 gives 251. Val turns a non-numeric cid into 0, which
            ' gives 1.
            Dim maxid1 As Double = 101
            Dim sql As String
            ' TOP 1 with a descending order returns only the largest cid, so one row is enough to
            ' derive the next id.
            sql = "select top 1 cid from customer order by cid desc"

            Dim da As New OleDbDataAdapter(sql, conn)
            Dim ds As New DataSet
            da.Fill(ds, "cust")
            If ds.Tables("cust").Rows.Count > 0 Then
                maxid1 = Val(ds.Tables("cust").Rows(0)("cid")) + 1
            End If
            Dim str As String
            Dim cmd As New OleDbCommand
            cmd.Connection = conn
            ' OleDb binds the ? placeholders by position, not by name, so the AddWithValue calls
            ' below must stay in the same order as this column list (34 columns, 34 placeholders).
            str = "insert into customer(cid,status,code,cname,mobile,phone,email,fname,add1,add2,city ,state ,country ,lcode ,mrcode ,dob ,married ,anndate,edate ,dsc ,mf1 ,mf2 ,mf3 ,mf4 ,mf5 ,mf6 ,mf7 ,mf8 ,mf9 ,mf10,ceby,cedt,cmby,cmdt) values(" & _
                           "?,?,?,?,?,?,?,?,?,?," & _
                           "?,?,?,?,?,?,?,?,?,?," & _
                           "?,?,?,?,?,?,?,?,?,?," & _
                           "?,?,?,?)"
            cmd.CommandText = str
            cmd.Parameters.AddWithValue("@cid", maxid1)
            cmd.Parameters.AddWithValue("@status", "ACTIVE")
            ' The customer code is the same number as the cid.
            cmd.Parameters.AddWithValue("@code", maxid1)
            ' Appending String.Empty turns a Nothing argument into an empty string before it is
            ' stored.
            cmd.Parameters.AddWithValue("@cname", gene1 & String.Empty)
            cmd.Parameters.AddWithValue("@mobile", gene2 & String.Empty)
            cmd.Parameters.AddWithValue("@phone", "")
            cmd.Parameters.AddWithValue("@email", "")
            cmd.Parameters.AddWithValue("@fname", "")
            cmd.Parameters.AddWithValue("@add1", gene3 & String.Empty)
            cmd.Parameters.AddWithValue("@add2", "")
            cmd.Parameters.AddWithValue("@city", "")
            cmd.Parameters.AddWithValue("@state", "")
            cmd.Parameters.AddWithValue("@country", "")
            cmd.Parameters.AddWithValue("@lcode", "")
            cmd.Parameters.AddWithValue("@mrcode", "")
            ' Unknown dates are stored as database nulls rather than empty strings.
            cmd.Parameters.AddWithValue("@dob", DBNull.Value)
            cmd.Parameters.AddWithValue("@married", "No")
            cmd.Parameters.AddWithValue("@anndate", DBNull.Value)
            cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(Now.Date))
            cmd.Parameters.AddWithValue("@dsc", String.Empty)
            cmd.Parameters.AddWithValue("@mf1", String.Empty)
            cmd.Parameters.AddWithValue("@mf2", String.Empty)
            cmd.Parameters.AddWithValue("@mf3", String.Empty)
            cmd.Parameters.AddWithValue("@mf4", String.Empty)
            cmd.Parameters.AddWithValue("@mf5", String.Empty)

            cmd.Parameters.AddWithValue("@mf6", String.Empty)
            cmd.Parameters.AddWithValue("@mf7", String.Empty)
            cmd.Parameters.AddWithValue("@mf8", String.Empty)
            cmd.Parameters.AddWithValue("@mf9", String.Empty)
            cmd.Parameters.AddWithValue("@mf10", String.Empty)

            ' The audit columns hold encrypted text, including the empty modifier fields.
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Today.Date.ToString))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))

            cmd.ExecuteNonQuery()
            ' The connection is closed before the power import, which opens its own connection.
            conn.Close()

            ' Power rows are created only when the company type string contains OPTICAL. They are
            ' keyed by the new customer id, so the customer insert must succeed first.
            If InStr(comptype, "OPTICAL") > 0 Then
                Create_PowerFromImport(maxid1, gene1, gene2, gene3)
            End If

            ' Reached only when no exception was thrown, so the flag marks a completed import.
            anychangeindata = "yes"
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            conn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Finds type J challans matching the imported name, mobile and address, then writes one Opower
    ''' row per distinct prescription from those vouchers. ccode links each row to the customer.
    ''' </summary>
    Friend Shared Sub Create_PowerFromImport(ccode As Double, gene1 As String, gene2 As String, gene3 As String)
        Dim Fcon As OleDbConnection = Nothing
        Try
            Dim Cmd As OleDbCommand
            Fcon = New OleDbConnection()
            Fcon.ConnectionString = connectionString
            Fcon.Open()
            Cmd = New OleDbCommand()
            Cmd.Connection = Fcon
            ' Only type J records with a non-empty challan are candidates.
            Cmd.CommandText = "select * from mdis where type='J' and challan<>'' "

            ' A blank or whitespace-only value drops its filter entirely, so three blank values
            ' match every type J challan.
            If gene1.Trim.Length > 0 Then
                Cmd.CommandText = Cmd.CommandText & " and gene1=? "
                Cmd.Parameters.AddWithValue("@gene1", gene1)
            End If

            If gene2.Trim.Length > 0 Then
                Cmd.CommandText = Cmd.CommandText & " and gene2=? "
                Cmd.Parameters.AddWithValue("@gene2", gene2)
            End If

            If gene3.Trim.Length > 0 Then
                Cmd.CommandText = Cmd.CommandText & " and gene3=? "
                ' The parameter name does not matter for OleDb. What matters is that this value is
                ' added third, matching the third placeholder appended.
                Cmd.Parameters.AddWithValue("@gene1", gene3)
            End If

            ' Year, month and day are sorted separately, all descending, so the newest challan
            ' comes first.
            Cmd.CommandText = Cmd.CommandText & " order by year(chdate) desc,month(chdate) desc,day(chdate) desc"
            Dim da As New OleDbDataAdapter(Cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim vchs As String = String.Empty
                Dim vchValues As New List(Of Object)
                For Each dr As DataRow In dt.Rows
                    ' One placeholder per voucher: three vouchers build "?,?,", and the line below
                    ' trims it to "?,?,".
                    vchs = vchs & "?,"
                    vchValues.Add(dr("voucher"))
                Next
                If vchs.Length > 0 Then vchs = Mid(vchs, 1, Len(vchs) - 1)
                Cmd = New OleDbCommand
                Cmd.Connection = Fcon
                ' GROUP BY collapses the detail lines to distinct prescriptions. The order by
                ' misc1 descending decides which prescription is handled first, which matters for
                ' fcode below.
                Cmd.CommandText = "select sph,cyl,axis,addd,batch,misc1 from dis where voucher in(" & vchs & ") group by sph,cyl,axis,addd,batch,misc1 order by misc1 desc"
                For Each vch As Object In vchValues
                    ' The voucher values are added in the same order as their placeholders, and
                    ' the same list is reused for every query below.
                    Cmd.Parameters.AddWithValue("@voucher", vch)
                Next
                da = New OleDbDataAdapter(Cmd)
                Dim dt_det As New DataTable
                da.Fill(dt_det)
                ' fcode carries across loop iterations. A row with batch F sets it, and every
                ' later non-F row stores that code. Non-F rows processed before any F row store 0.
                Dim fcode As Double = 0.0
                For Each Dr1 As DataRow In dt_det.Rows
                    Cmd = New OleDbCommand
                    Cmd.Connection = Fcon
                    ' This finds the detail line that carries the date, code and voucher for the
                    ' current prescription. The IN list parameters come first because their
                    ' placeholders come first in the text.
                    Cmd.CommandText = "select date,code,voucher from dis where voucher in(" & vchs & ")  "
                    For Each vch As Object In vchValues
                        Cmd.Parameters.AddWithValue("@voucher", vch)
                    Next

                    ' A null or empty field is left out of the match, so it acts as "any value".
                    ' Batch is always compared, and a null batch matches only a null batch.
                    If Not IsDBNull(Dr1("sph")) AndAlso Dr1("sph").ToString.Length > 0 Then
                        Cmd.CommandText = Cmd.CommandText & " and sph=? "
                        Cmd.Parameters.AddWithValue("@sph", Dr1("sph"))
                    End If
                    If Not IsDBNull(Dr1("cyl")) AndAlso Dr1("cyl").ToString.Length > 0 Then
                        Cmd.CommandText = Cmd.CommandText & " and cyl=? "
                        Cmd.Parameters.AddWithValue("@cyl", Dr1("cyl"))
                    End If
                    If Not IsDBNull(Dr1("axis")) AndAlso Dr1("axis").ToString.Length > 0 Then
                        Cmd.CommandText = Cmd.CommandText & " and axis=? "
                        Cmd.Parameters.AddWithValue("@axis", Dr1("axis"))
                    End If
                    If Not IsDBNull(Dr1("addd")) AndAlso Dr1("addd").ToString.Length > 0 Then
                        Cmd.CommandText = Cmd.CommandText & " and addd=? "
                        Cmd.Parameters.AddWithValue("@addd", Dr1("addd"))
                    End If
                    ' Null needs IS NULL, because comparing with = against a null parameter would
                    ' match nothing.
                    If IsDBNull(Dr1("batch")) Then
                        Cmd.CommandText = Cmd.CommandText & " and batch is null "
                    Else
                        Cmd.CommandText = Cmd.CommandText & " and batch=? "
                        Cmd.Parameters.AddWithValue("@batch", Dr1("batch"))
                    End If


                    Dim da1 As New OleDbDataAdapter(Cmd)
                    Dim dt1 As New DataTable
                    da1.Fill(dt1)
                    ' The first matching detail row supplies date, code and voucher. The query has
                    ' no ORDER BY, so which row comes first is not fixed by the SQL.
                    Dim Dr As DataRow = dt1.Rows(0)
                    ' A batch of F is not written as a power row; it only supplies the code stored
                    ' as fcode on later rows.
                    If Dr1("batch").ToString = "F" Then
                        fcode = Dr("code")
                    Else
                        Cmd = New OleDbCommand
                        Cmd.Connection = Fcon
                        ' This has 30 columns and 30 placeholders, and the parameters below are
                        ' added in that same column order.
                        Cmd.CommandText = "insert into Opower (status,voucher,ufor,edate,icode,fcode,ccode,cname,eye,sph,cyl,axis,addd,dia,dtFormat,misc1,mf1,mf2,mf3,mf4,mf5,mf6,mf7,mf8,mf9,mf10,ceby,cedt,cmby,cmdt) " & _
                                          "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Cmd.Parameters.AddWithValue("@status", "ACTIVE")
                        Cmd.Parameters.AddWithValue("@voucher", Dr("voucher"))
                        Cmd.Parameters.AddWithValue("@ufor", "JOB")
                        Cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(Dr("date")))
                        Cmd.Parameters.AddWithValue("@icode", Dr("code"))
                        Cmd.Parameters.AddWithValue("@fcode", fcode)
                        Cmd.Parameters.AddWithValue("@ccode", ccode)
                        Cmd.Parameters.AddWithValue("@cname", "")
                        ' The batch value of the grouped row is stored as the eye column.
                        Cmd.Parameters.AddWithValue("@eye", Dr1("batch"))
                        Cmd.Parameters.AddWithValue("@sph", Dr1("sph"))
                        Cmd.Parameters.AddWithValue("@cyl", Dr1("cyl"))
                        Cmd.Parameters.AddWithValue("@axis", Dr1("axis"))
                        Cmd.Parameters.AddWithValue("@addd", Dr1("addd"))
                        Cmd.Parameters.AddWithValue("@dia", String.Empty)
                        Cmd.Parameters.AddWithValue("@dtFormat", String.Empty)
                        Cmd.Parameters.AddWithValue("@misc1", String.Empty)

                        Cmd.Parameters.AddWithValue("@mf1", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf2", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf3", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf4", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf5", String.Empty)

                        Cmd.Parameters.AddWithValue("@mf6", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf7", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf8", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf9", String.Empty)
                        Cmd.Parameters.AddWithValue("@mf10", String.Empty)
                        Cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                        Cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Today.Date))
                        Cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                        Cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                        Cmd.ExecuteNonQuery()
                    End If
                Next
            End If

            ' The connection is closed only on success. Finally disposes it in every case, and the
            ' Nothing check covers a failure before it was created.
            Fcon.Close()


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Fcon IsNot Nothing Then Fcon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The form is disabled while the photo viewer is open. The viewer is given this form and the
    ''' grid as the targets to return to.
    ''' </summary>
    Private Sub Image1_Click(sender As Object, e As EventArgs)
        Me.Enabled = False

        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = Me.DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' A single handler colours every filter box that gets focus. sender is typed Object, so the
    ''' BackColor access is late bound.
    ''' </summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtStatus.Enter, txtBirthFrom.Enter,
        txtBirthTo.Enter, txtEntryFrom.Enter,
        txtEntryTo.Enter, txtBirthDay.Enter, txtEntry.Enter

        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the resting colours when focus leaves any filter box.
    ''' </summary>
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtStatus.Leave, txtBirthFrom.Leave,
       txtBirthTo.Leave, txtEntryFrom.Leave,
       txtEntryTo.Leave, txtBirthDay.Leave, txtEntry.Leave

        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Page Down (Keys.Next) applies the filters from any box. Escape closes the filter panel and
    ''' returns the grid and footer to use. Up arrow sends Shift+Tab to move to the previous
    ''' control.
    ''' </summary>
    Private Sub txtStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStatus.KeyDown, txtBirthFrom.KeyDown,
            txtBirthTo.KeyDown, txtEntryFrom.KeyDown,
            txtEntryTo.KeyDown, txtBirthDay.KeyDown, txtEntry.KeyDown

        Select Case e.KeyCode
            Case Keys.Next
                btnFilterOk_Click(Me.btnFilterOk, New EventArgs)
            Case Keys.Escape
                panelFilters.Visible = False
                panelShadow.Visible = False
                Me.DGV.Enabled = True
                panelFooter.Enabled = True
                DGV.Focus()
            Case Keys.Up
                SendKeys.Send("+{Tab}")
        End Select
    End Sub

    Private Sub txtStatus_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ' The key and the allowed option list are passed to ChangeTextForAll. Enter then moves on
        ' to the birthday choice.
        ChangeTextForAll(Me, keyAscii, txtStatus, "BOTH,ACTIVE,DEACTIVE")
        Select Case keyAscii
            Case 13
                txtBirthDay.Focus()
        End Select
    End Sub

    Private Sub txtBirthDay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthDay.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtBirthDay, "YES,NO")
        Select Case keyAscii
            Case 13
                ' Only the exact text YES leads to the birth range boxes. Any other value skips
                ' straight to the entry-date choice.
                If txtBirthDay.Text = "YES" Then
                    txtBirthFrom.Focus()
                Else
                    txtEntry.Focus()
                End If
        End Select
    End Sub

    Private Sub txtBirthDay_TextChanged(sender As Object, e As EventArgs) Handles txtBirthDay.TextChanged
        ' The comparison is case-sensitive, so any text other than YES hides the birth range boxes
        ' and Label10.
        If txtBirthDay.Text = "YES" Then
            Me.txtBirthFrom.Visible = True
            Me.txtBirthTo.Visible = True
            Me.Label10.Visible = True
        Else
            Me.txtBirthFrom.Visible = False
            Me.txtBirthTo.Visible = False
            Me.Label10.Visible = False
        End If
    End Sub

    Private Sub txtBirthFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthFrom.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                Me.txtBirthTo.Focus()
        End Select
    End Sub

    Private Sub txtBirthTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthTo.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                Me.txtEntry.Focus()
        End Select
    End Sub

    Private Sub txtEntry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntry.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ' The five entry options decide how many date boxes the user must fill in.
        ChangeTextForAll(Me, keyAscii, txtEntry, "ALL,BETWEEN,AFTER,BEFORE,AS ON")
        Select Case keyAscii
            Case 13
                ' BETWEEN and the three single-date options all go to the From box. ALL or any
                ' other text goes to the OK button.
                If txtEntry.Text = "BETWEEN" Then
                    Me.txtEntryFrom.Focus()
                ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
                    Me.txtEntryFrom.Focus()
                Else
                    Me.btnFilterOk.Focus()
                End If
        End Select
    End Sub

    Private Sub txtEntry_TextChanged(sender As Object, e As EventArgs) Handles txtEntry.TextChanged
        ' BETWEEN needs both dates, AFTER, BEFORE and AS ON need one, and any other value needs
        ' none.
        If txtEntry.Text = "BETWEEN" Then
            Me.txtEntryFrom.Visible = True
            Me.txtEntryTo.Visible = True
        ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
            Me.txtEntryFrom.Visible = True
            Me.txtEntryTo.Visible = False
        Else
            Me.txtEntryFrom.Visible = False
            Me.txtEntryTo.Visible = False
        End If
    End Sub

    Private Sub txtEntryFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryFrom.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                ' The visibility set by txtEntry_TextChanged decides whether a To date is still
                ' needed.
                If Me.txtEntryTo.Visible = True Then
                    Me.txtEntryTo.Focus()
                Else
                    Me.btnFilterOk.Focus()
                End If
        End Select
    End Sub

    Private Sub txtEntryTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryTo.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                Me.btnFilterOk.Focus()
        End Select
    End Sub

    Private Sub btnFilterOk_Enter(sender As Object, e As EventArgs) Handles btnFilterOk.Enter, btnFilterCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnFilterOk_Leave(sender As Object, e As EventArgs) Handles btnFilterOk.Leave, btnFilterCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Students are loaded while the filter boxes still hold the chosen values. Only afterwards are
    ''' the defaults restored, so swapping these steps would load with the defaults.
    ''' </summary>
    Private Sub btnFilterOk_Click(sender As Object, e As EventArgs) Handles btnFilterOk.Click
        Load_Students()
        btnFilterCancel_Click(Me.btnFilterCancel, New EventArgs)
        Me.txtStatus.Text = "BOTH"
        Me.txtBirthDay.Text = "NO"
        Me.txtEntry.Text = "ALL"
    End Sub

    ''' <summary>
    ''' Reverses what opening the filter panel did: it hides the panel and shadow and re-enables the
    ''' footer and grid.
    ''' </summary>
    Private Sub btnFilterCancel_Click(sender As Object, e As EventArgs) Handles btnFilterCancel.Click
        Me.panelShadow.Visible = False
        Me.panelFilters.Visible = False
        panelFooter.Enabled = True
        Me.DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' A single handler highlights whichever report button has focus.
    ''' </summary>
    Private Sub btnRptAll_Enter(sender As Object, e As EventArgs) Handles btnRptCancel.Enter, btnRptView.Enter,
        btnRptEmail.Enter, btnRptExcel.Enter, btnRptPrint.Enter,
        btnRptLabel.Enter, btnRptBirthday.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnRptAll_Leave(sender As Object, e As EventArgs) Handles btnRptCancel.Leave, btnRptView.Leave,
        btnRptEmail.Leave, btnRptExcel.Leave, btnRptPrint.Leave,
        btnRptLabel.Leave, btnRptBirthday.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape on any report button behaves like Cancel.
    ''' </summary>
    Private Sub btnRptAll_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRptCancel.KeyDown, btnRptView.KeyDown,
        btnRptEmail.KeyDown, btnRptExcel.KeyDown, btnRptPrint.KeyDown,
        btnRptLabel.KeyDown, btnRptBirthday.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                btnRptCancel_Click(Me.btnRptCancel, New EventArgs)
        End Select
    End Sub

    ''' <summary>
    ''' Each report-type button sets the panel title and the shared myReportType, hides the menu,
    ''' then calls Shadow with rptPrint and focuses View.
    ''' </summary>
    Private Sub btnRptTelephoneBook_Click(sender As Object, e As EventArgs)
        Label17.Text = "TELEPHONE BOOK"
        myReportType = "phonebook"

        Me.panelShadow.Visible = False
        Me.panelMenu.Visible = False

        Shadow("rptPrint")
        btnRptView.Focus()
    End Sub

    Private Sub btnRptAddressBook_Click(sender As Object, e As EventArgs)
        Label17.Text = "ADDRESS BOOK"
        myReportType = "addressbook"

        Me.panelShadow.Visible = False
        Me.panelMenu.Visible = False

        Shadow("rptPrint")
        btnRptView.Focus()
    End Sub

    ''' <summary>
    ''' The same pattern as the other report-type buttons; this one is wired to its button here.
    ''' </summary>
    Private Sub btnRptBirthday_Click(sender As Object, e As EventArgs) Handles btnRptBirthday.Click
        Label17.Text = "BIRTHDAYS"
        myReportType = "birthday"

        Me.panelShadow.Visible = False
        Me.panelMenu.Visible = False

        Shadow("rptPrint")
        btnRptView.Focus()
    End Sub

    Private Sub btnRptAnniversary_Click(sender As Object, e As EventArgs)
        Label17.Text = "ANNIVERSARIES"
        myReportType = "anniversary"

        Me.panelShadow.Visible = False
        Me.panelMenu.Visible = False

        Shadow("rptPrint")
        btnRptView.Focus()
    End Sub

    Private Sub btnSubjectList_Click(sender As Object, e As EventArgs)
        Label17.Text = "LIST WITH SUBJECTS"
        myReportType = "subjectlist"

        Me.panelShadow.Visible = False
        Me.panelMenu.Visible = False

        Shadow("rptPrint")
        btnRptView.Focus()
    End Sub

    ''' <summary>
    ''' View, Print, Excel and Email differ only in the mePrint value that Do_Report passes on.
    ''' </summary>
    Private Sub btnRptView_Click(sender As Object, e As EventArgs) Handles btnRptView.Click
        mePrint = "view"
        Do_Report()
    End Sub

    Private Sub btnRptPrint_Click(sender As Object, e As EventArgs) Handles btnRptPrint.Click
        mePrint = "print"
        Do_Report()
    End Sub

    Private Sub btnRptExcel_Click(sender As Object, e As EventArgs) Handles btnRptExcel.Click
        mePrint = "excel"
        Do_Report()
    End Sub

    Private Sub btnRptEmail_Click(sender As Object, e As EventArgs) Handles btnRptEmail.Click
        mePrint = "email"
        ' Email also closes the report panel and re-enables the grid and footer before the report
        ' runs.
        panelRptPrint.Visible = False
        panelShadow.Visible = False
        panelDGV.Enabled = True
        panelFooter.Enabled = True
        Do_Report()
    End Sub

    ''' <summary>
    ''' Cancel closes both the menu and the report panel and returns focus to the grid.
    ''' </summary>
    Private Sub btnRptCancel_Click(sender As Object, e As EventArgs) Handles btnRptCancel.Click
        Me.panelShadow.Visible = False
        Me.panelMenu.Visible = False
        panelRptPrint.Visible = False
        panelDGV.Enabled = True
        panelFooter.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Disables the form and shows the wait form while the report builds. A report type not listed
    ''' here produces nothing, but the wait forms are still closed.
    ''' </summary>
    Sub Do_Report()
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()

        ' The shared myReportType, set by the report-type buttons, selects the routine, and
        ' mePrint tells it the output.
        If myReportType = "phonebook" Then
            Report_LEDGER_PHONEBOOK(mePrint)
        ElseIf myReportType = "addressbook" Then
            Report_LEDGER_ADDRESSBOOK(mePrint)
        ElseIf myReportType = "birthday" Then
            Report_LEDGER_BIRTHDAY(mePrint)
        ElseIf myReportType = "subjectlist" Then
            Report_LEDGER_SUBJECTLIST(mePrint)
        ElseIf myReportType = "anniversary" Then
            Report_LEDGER_ANNIVERSARY(mePrint)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()

        ' Only excel and print re-enable the form here. For view the form stays disabled and is
        ' handed to the preview as FromForm.
        If mePrint = "excel" Or mePrint = "print" Then
            Me.Focus()
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Prints, previews or exports the phone book from myDt. It shares rowPerPage, totalPage,
    ''' curRow and curPage with the PrintPage handler.
    ''' </summary>
    Sub Report_LEDGER_PHONEBOOK(ByVal pp As String)
        Dim oPrintDocument As New PrintDocument
        Dim month_yr As String = String.Empty
        AddHandler oPrintDocument.PrintPage, AddressOf report_LEDGER_PHONEBOOK_Print
        rowPerPage = 45
        ' Math.Round can round down, so the next line adds a page when rows remain. 100 rows give
        ' 2.22, rounded to 2; 2×45 = 90 < 100, so the total becomes 3. 70 rows round to 2 and stay
        ' at 2.
        totalPage = Math.Round(myDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < myDt.Rows.Count Then totalPage = totalPage + 1
        ' The counters restart at 1 on every run, because the print handler reads them and a
        ' previous run leaves them advanced.
        curRow = 1
        curPage = 1
        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                ' The document is attached after the preview form is shown and given its return
                ' targets.
                PrintPriviewForm.PrintPreviewControl1.Document = oPrintDocument
            ElseIf pp = "print" Then
                oPrintDocument.Print()
            Else
                ' Both excel and email export first; email then sends what was exported.
                Export_PHONEBOOK(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' With no rows, nothing is produced and the form is re-enabled here, since Do_Report
            ' does not re-enable it for view or email.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

End Class

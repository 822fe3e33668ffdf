' Drives the admission form from the keyboard and writes it to the database through OleDb. Load
' resets every field through ClearForm. The key handlers then check each field and move focus.
' Enter on the class box looks the class up, stores its id and fees in myClassId and myFees, and
' opens the save panel. Yes checks the name and class again; SaveStudent then writes the ledger
' and students rows on one open connection and hands that connection to Save_Courses and
' Save_Degrees. Whether a save inserts or updates depends only on myStudId being empty, so it must
' be cleared before each fresh admission.
Imports System.Data.OleDb
''' <summary>
''' The admission entry: the student's and parents' fields, Enter moves on, the class is looked up
''' by name, and Enter on the class asks to save. A save writes the student's ledger (type
''' "Student", group myAcGroup, scholar number in scode), the students row keyed by the ledger
''' id, its course lines (Save_Courses) and its qualification rows (Save_Degrees); an edit (myStudId set)
''' rewrites them.
''' </summary>
Partial Class newadmissionform

    Private Sub newadmissionform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        panelSave.Visible = False
        panelPrint.Visible = False
        panelShadow.Visible = False
        ' Appending an empty string turns a Nothing myStudId into "", so the Length tests here and
        ' in SaveStudent work on a form opened without a student.
        myStudId = myStudId & ""
        lblTitle.Text = IIf(myStudId.Length > 0, "MODIFY ADMISSION", "NEW ADDMISSION")
        ' ClearForm also runs for an edit; Fill_Form_ForModify, called after Show, then overwrites
        ' the cleared fields.
        ClearForm()
    End Sub

    ''' <summary>Empties the fields for a new admission: today's date, the next scholar number, group C62.</summary>
    Private Sub ClearForm()
        ' Only the direct children of the two panels are walked. TextBoxBase covers both TextBox
        ' and MaskedTextBox, so the date boxes are emptied too.
        For Each box As Control In panelMain.Controls.Cast(Of Control).Concat(Panel1.Controls.Cast(Of Control))
            If TypeOf box Is TextBoxBase Then box.Text = ""
        Next
        ' myClassId goes back to 0, so Yes refuses to save until a class lookup succeeds.
        myClassId = 0 : myFees = 0 : myVoucher = 0
        mySimagePath = "" : myFimagePath = "" : myMimagePath = ""
        txtMF.Text = "M"
        txtCategary.Text = "GENERAL"
        txtYear.Text = "1"
        txtFIncome.Text = "0.00"
        txtMIncome.Text = "0.00"
        txtAdmitDate.Text = Format(Today, "dd/MM/yyyy")
        myAcGroup = "C62"
        ' Appending "" turns both a missing group row (Nothing) and a DBNull name into an empty
        ' string.
        txtAcGroup.Text = CStr(AdmissionScalar("select parnam from acgroup where ordno=?", myAcGroup) & "")
        ' The query orders enrol numerically, so with enrols "9" and "10" the top one is 10 and
        ' the new scholar number is 11. With no students the scalar is Nothing, Val("") is 0, and
        ' the first number is 1.
        myScholar = CStr(Val(AdmissionScalar("select top 1 enrol from students order by val(enrol) desc") & "") + 1)
        txtScholar.Text = myScholar
        Course_Columns()
        DGV.Rows.Clear()
        lblTotalAmount.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Opens its own connection for each call and returns the first column of the first row, or
    ''' Nothing when the query finds no row.
    ''' </summary>
    Private Function AdmissionScalar(sql As String, ParamArray values As Object()) As Object
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand(sql, cn)
            For Each v As Object In values
                ' OleDb matches the ? markers by position, so values must come in the order of the
                ' markers; the names @p0, @p1… are only labels.
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtSName.Enter, txtMF.Enter, txtFname.Enter, txtMname.Enter,
        txtPadd1.Enter, txtPadd2.Enter, txtCity.Enter, txtState.Enter, txtCountry.Enter, txtMobile.Enter, txtLadd.Enter,
        txtReligion.Enter, txtCategary.Enter, txtAdmitDate.Enter, txtDOB.Enter, txtEmail.Enter, txtRemark.Enter,
        txtAcGroup.Enter, txtClassName.Enter, btnSaveYes.Enter, btnSaveNo.Enter, btnSaveQuit.Enter,
        btnPrint.Enter, btnView.Enter, btnExport.Enter, btnPrintQuit.Enter, txtFormatName.Enter, txtMPhone.Enter,
        txtCourseName.Enter, txtSection.Enter, txtFees.Enter, txtDisA.Enter, txtNetFees.Enter
        ' sender is late-bound, so every control in the Handles list must have BackColor and
        ' ForeColor.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtSName.Leave, txtMF.Leave, txtFname.Leave, txtMname.Leave,
        txtPadd1.Leave, txtPadd2.Leave, txtCity.Leave, txtState.Leave, txtCountry.Leave, txtMobile.Leave, txtLadd.Leave,
        txtReligion.Leave, txtCategary.Leave, txtAdmitDate.Leave, txtDOB.Leave, txtEmail.Leave, txtRemark.Leave,
        txtAcGroup.Leave, txtClassName.Leave, btnSaveYes.Leave, btnSaveNo.Leave, btnPrint.Leave, btnView.Leave,
        btnExport.Leave, btnPrintQuit.Leave, txtFormatName.Leave, txtFDOB.Leave, txtFatherAnnDATE.Leave, txtFOccu.Leave,
        txtFIncome.Leave, txtFmobile.Leave, txtFPhone.Leave, txtMDOB.Leave, txtMoccu.Leave, txtMIncome.Leave, txtMPhone.Leave,
        txtCourseName.Leave, txtSection.Leave, txtFees.Leave, txtDisA.Leave, txtNetFees.Leave
        ' Buttons return to white and text boxes to WhiteSmoke.
        sender.BackColor = IIf(TypeOf sender Is Button, Color.White, Color.WhiteSmoke)
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Names and addresses are kept in capitals (the e-mail in small letters); M/F takes only M or F.</summary>
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSName.KeyPress, txtMF.KeyPress, txtFname.KeyPress,
        txtMname.KeyPress, txtPadd1.KeyPress, txtPadd2.KeyPress, txtCity.KeyPress, txtState.KeyPress, txtCountry.KeyPress,
        txtLadd.KeyPress, txtReligion.KeyPress, txtRemark.KeyPress, txtClassName.KeyPress, txtFOccu.KeyPress, txtMoccu.KeyPress,
        txtAcGroup.KeyPress, txtCategary.KeyPress, txtEmail.KeyPress
        ' The e-mail box is lower-cased and returns before the upper-casing below.
        If sender Is txtEmail Then
            e.KeyChar = Char.ToLower(e.KeyChar)
            Exit Sub
        End If
        ' Space opens a pick list only while the box is empty; once it holds text, Space types
        ' normally.
        If e.KeyChar = " "c AndAlso (sender Is txtState Or sender Is txtCountry Or sender Is txtRemark) AndAlso sender.Text.Trim.Length = 0 Then
            e.Handled = True
            ' Handled stops the space. txtState reads the ledger field paradd, txtCountry reads
            ' paradd1, and txtRemark reads remark.
            OpenList(sender, IIf(sender Is txtState, "paradd", IIf(sender Is txtCountry, "paradd1", "remark")), IIf(sender Is txtState, "SELECT STATE", IIf(sender Is txtCountry, "SELECT COUNTRY", "SELECT REMARK")))
            Exit Sub
        End If
        e.KeyChar = Char.ToUpper(e.KeyChar)
        ' ToUpper has already run, so "m" and "f" work too. A printable M or F replaces the whole
        ' text, any other printable key is dropped, and control keys such as Backspace still pass.
        If sender Is txtMF AndAlso Not Char.IsControl(e.KeyChar) Then
            If e.KeyChar = "M"c Or e.KeyChar = "F"c Then txtMF.Text = e.KeyChar
            e.Handled = True
        End If
    End Sub

    ''' <summary>Space in an empty state, country or remark box lists the ones the ledgers hold (as the ledger form does); the list writes the pick back.</summary>
    Private Sub OpenList(box As TextBox, field As String, title As String)
        Me.Enabled = False
        ' Each list takes the next slot of the shared newSelectionListForm array, and its shadow
        ' takes the next slot of newShadowForm.
        sltIndex = sltIndex + 1
        newSelectionListForm(sltIndex) = New SelectionListTemproryForm
        newSelectionListForm(sltIndex).meLoadAs = Me.Name
        newSelectionListForm(sltIndex).meLoadFrom = Me
        newSelectionListForm(sltIndex).myFieldName = field
        newSelectionListForm(sltIndex).myTableName = "ledgername"
        newSelectionListForm(sltIndex).myGroupBy = "yes"
        newSelectionListForm(sltIndex).meFocusTo = box
        newSelectionListForm(sltIndex).lblTitle.Text = title
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
        newSelectionListForm(sltIndex).DGV.Focus()
    End Sub

    Private Sub txtNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMobile.KeyPress, txtFmobile.KeyPress,
        txtFPhone.KeyPress, txtMPhone.KeyPress, txtFIncome.KeyPress, txtMIncome.KeyPress, txtAdmitDate.KeyPress, txtDOB.KeyPress,
        txtFDOB.KeyPress, txtMDOB.KeyPress, txtFatherAnnDATE.KeyPress
        ' Digits and control keys always pass; "." is accepted only in the two income boxes. So
        ' "12.50" can be typed as an income, but not into a mobile or date box.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not (e.KeyChar = "."c And (sender Is txtFIncome Or sender Is txtMIncome)) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves on (the name must not be blank, a date must be a date, the class must exist);
    ''' Enter on the class asks to save; Space steps the category; Esc quits.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSName.KeyDown, txtMF.KeyDown, txtFname.KeyDown,
        txtMname.KeyDown, txtPadd1.KeyDown, txtPadd2.KeyDown, txtCity.KeyDown, txtState.KeyDown, txtCountry.KeyDown,
        txtMobile.KeyDown, txtLadd.KeyDown, txtReligion.KeyDown, txtCategary.KeyDown, txtAdmitDate.KeyDown, txtDOB.KeyDown,
        txtEmail.KeyDown, txtRemark.KeyDown, txtAcGroup.KeyDown, txtClassName.KeyDown, txtFDOB.KeyDown, txtFatherAnnDATE.KeyDown,
        txtFOccu.KeyDown, txtFIncome.KeyDown, txtFmobile.KeyDown, txtFPhone.KeyDown, txtMDOB.KeyDown, txtMoccu.KeyDown,
        txtMIncome.KeyDown, txtMMobile.KeyDown, txtMPhone.KeyDown
        ' Esc closes the form from any field; FormClosed then restores whichever form opened it.
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            Me.Close()
            Exit Sub
        End If
        If e.Control And e.KeyCode = Keys.P Then
            e.SuppressKeyPress = True
            ShowPrint()
            Exit Sub
        End If
        If sender Is txtCategary And e.KeyCode = Keys.Space Then
            Dim cats() As String = {"GENERAL", "OBC", "SC", "ST"}
            ' Space cycles the categories: OBC (index 1) becomes SC, ST (index 3) wraps through 4
            ' Mod 4 = 0 to GENERAL, and unknown text (IndexOf gives -1) becomes GENERAL.
            txtCategary.Text = cats((Array.IndexOf(cats, txtCategary.Text) + 1) Mod cats.Length)
            e.SuppressKeyPress = True
            Exit Sub
        End If
        ' Other keys fall through to normal typing; only Enter goes on to the checks below.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        If sender Is txtSName AndAlso txtSName.Text.Trim.Length = 0 Then
            MsgBox("Student Name Blank Not Allowed", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' A fully filled mask that is not a real date keeps focus. A partly filled or empty mask
        ' passes, and DateOrNull later stores it as null.
        If (sender Is txtAdmitDate Or sender Is txtDOB Or sender Is txtFDOB Or sender Is txtMDOB Or sender Is txtFatherAnnDATE) _
            AndAlso CType(sender, MaskedTextBox).MaskCompleted AndAlso Not IsDate(CType(sender, MaskedTextBox).Text) Then
            Exit Sub
        End If
        ' The admission date is stricter than the other dates: focus stays until it reads as a
        ' date, even when the mask is empty.
        If sender Is txtAdmitDate AndAlso Not IsDate(txtAdmitDate.Text) Then Exit Sub
        ' The class is matched by its exact trimmed name, and only the first matching row's id and
        ' fees are used.
        If sender Is txtClassName Then
            Dim cls As New DataTable
            Using cn As New OleDbConnection(connectionString)
                Dim cmd As New OleDbCommand("select id,fees from classes where classname=?", cn)
                cmd.Parameters.AddWithValue("@classname", txtClassName.Text.Trim)
                Dim da As New OleDbDataAdapter(cmd)
                da.Fill(cls)
            End Using
            If cls.Rows.Count = 0 Then
                MsgBox("Class not found: " & txtClassName.Text, MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Appending "" before Val turns a DBNull id or fee into 0.
            myClassId = Val(cls.Rows(0).Item("id") & "")
            myFees = Val(cls.Rows(0).Item("fees") & "")
            Course_Total()
            ShowSave()
            Exit Sub
        End If
        ' The mother's phone ends the parents page. The path runs through the general fields, then
        ' the group, then the parents page, and then back to the class box, whose Enter opens the
        ' save panel.
        If sender Is txtMPhone Then
            tabControl.SelectedTab = tabGeneral
            txtClassName.Focus()
            Exit Sub
        End If
        If sender Is txtAcGroup Then
            tabControl.SelectedTab = tabParents
            txtFDOB.Focus()
            Exit Sub
        End If
        ' Moves forward in tab order over tab-stop controls, nested ones included, wrapping past
        ' the last.
        Me.SelectNextControl(CType(sender, Control), True, True, True, False)
    End Sub

    Private Sub ShowSave()
        panelSave.Visible = True
        ' The shadow sits 8 pixels right of and 11 below the panel, behind it.
        panelShadow.Left = panelSave.Left + 8 : panelShadow.Top = panelSave.Top + 11
        panelShadow.Visible = True
        panelSave.BringToFront()
        ' Disabling the tabs leaves the keyboard with only the save buttons until HideSave.
        tabControl.Enabled = False
        btnSaveYes.Focus()
    End Sub

    ''' <summary>
    ''' Focus is not moved here; each caller sets it afterwards.
    ''' </summary>
    Private Sub HideSave()
        panelSave.Visible = False
        panelShadow.Visible = False
        tabControl.Enabled = True
    End Sub

    Private Sub btnSave_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown, btnSaveQuit.KeyDown
        ' Esc on any of the three buttons acts as No and returns to the student name.
        If e.KeyCode = Keys.Escape Then btnSaveNo.PerformClick()
    End Sub

    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        HideSave()
        txtSName.Focus()
    End Sub

    Private Sub btnSaveQuit_Click(sender As Object, e As EventArgs) Handles btnSaveQuit.Click
        HideSave()
        Me.Close()
    End Sub

    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        ' Both checks are repeated because Yes can be clicked whatever state the fields are in;
        ' myClassId stays 0 until a class lookup succeeds.
        If txtSName.Text.Trim.Length = 0 Then
            HideSave()
            MsgBox("Student Name Blank Not Allowed", MsgBoxStyle.Information)
            txtSName.Focus()
            Exit Sub
        End If
        If myClassId = 0 Then
            HideSave()
            MsgBox("Class not found: " & txtClassName.Text, MsgBoxStyle.Information)
            txtClassName.Focus()
            Exit Sub
        End If
        SaveStudent()
        anychangeindata = "yes"
        HideSave()
        ' Opened with meLoadAs "new", the form stays open for the next admission; otherwise it
        ' closes after one save.
        If meLoadAs = "new" Then
            ' The next admission is a new student (SaveStudent updates the one myStudId names).
            myStudId = ""
            ClearForm()
            tabControl.SelectedTab = tabGeneral
            txtSName.Focus()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>The dd/MM/yyyy text of a date box as a date, or DBNull when it holds none.</summary>
    Private Shared Function DateOrNull(box As MaskedTextBox) As Object
        ' IsDate guards the conversion, so an empty mask or an impossible date such as 31/02 in
        ' the day and month gives DBNull instead of an exception.
        If IsDate(box.Text) Then Return Convert.ToDateTime(box.Text)
        Return DBNull.Value
    End Function

    ''' <summary>Writes the ledger and the students row: inserted for a new student, updated for myStudId.</summary>
    Private Sub SaveStudent()
        ' One connection serves the ledger, the students row, Save_Courses and Save_Degrees.
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim isNew As Boolean = myStudId.Length = 0
            Dim cmd As OleDbCommand
            If isNew Then
                ' The new code is kept in myStudId before either write, so the same value becomes
                ' the ledger id and the students sid.
                myStudId = new_LedgerCode()
                cmd = New OleDbCommand("insert into ledgername(lname,scode,[add],add1,add2,city,mobile,email,ordno,ordnoid,[group],[type],status,optype,opening,debit,credit,balance,baltype,sendsms,syncs,misc,ceby,cedt,cmby,cmdt,id) values(?,?,?,?,?,?,?,?,?,?,?,'Student','ACTIVE','Dr',0,0,0,0,'Dr','YES','N','NO',?,?,?,?,?)", cn)
            Else
                cmd = New OleDbCommand("update ledgername set lname=?,scode=?,[add]=?,add1=?,add2=?,city=?,mobile=?,email=?,ordno=?,ordnoid=?,[group]=?,cmby=?,cmdt=? where id=?", cn)
            End If
            ' Values bind by position: eleven shared ones, then ceby and cedt only for an insert,
            ' then cmby, cmdt and id. That gives 16 values for the insert's markers and 14 for the
            ' update's.
            With cmd.Parameters
                .AddWithValue("@lname", UCase(txtSName.Text.Trim))
                .AddWithValue("@scode", txtScholar.Text.Trim)
                .AddWithValue("@add", txtPadd1.Text)
                .AddWithValue("@add1", txtPadd2.Text)
                .AddWithValue("@add2", txtLadd.Text)
                .AddWithValue("@city", txtCity.Text)
                .AddWithValue("@mobile", txtMobile.Text)
                .AddWithValue("@email", txtEmail.Text)
                .AddWithValue("@ordno", myAcGroup)
                ' ordnoid is myAcGroup followed by the student id.
                .AddWithValue("@ordnoid", myAcGroup & myStudId)
                .AddWithValue("@group", txtAcGroup.Text)
                If isNew Then
                    .AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    .AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                End If
                ' A new ledger stores encrypted empty strings as modifier and time. An edit stores
                ' the user and the time but never touches ceby and cedt, so the creation data
                ' survives.
                .AddWithValue("@cmby", EncryptDecrypt.EncryptData(IIf(isNew, "", currentuserNAME)))
                .AddWithValue("@cmdt", EncryptDecrypt.EncryptData(IIf(isNew, "", Format(Now, "dd-MM-yyyy HH:mm:ss"))))
                .AddWithValue("@id", myStudId)
            End With
            cmd.ExecuteNonQuery()

            If isNew Then
                cmd = New OleDbCommand("insert into students(enrol,sname,fname,mname,gender,padd,padd1,ladd,city,states,country,mobile,email,relegion,categ,admidate,dob,remark,class,classid,fees,ordno,voucher,fdob,fanni,foccu,fincome,fmobile,fphone,mdob,moccu,mincome,mmobile,mphone,image,fimage,mimage,sid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
            Else
                cmd = New OleDbCommand("update students set enrol=?,sname=?,fname=?,mname=?,gender=?,padd=?,padd1=?,ladd=?,city=?,states=?,country=?,mobile=?,email=?,relegion=?,categ=?,admidate=?,dob=?,remark=?,class=?,classid=?,fees=?,ordno=?,voucher=?,fdob=?,fanni=?,foccu=?,fincome=?,fmobile=?,fphone=?,mdob=?,moccu=?,mincome=?,mmobile=?,mphone=?,image=?,fimage=?,mimage=? where sid=?", cn)
            End If
            ' The same 38 values serve both statements: sid is the last column of the insert and
            ' the key in the update's where clause.
            With cmd.Parameters
                .AddWithValue("@enrol", txtScholar.Text.Trim)
                .AddWithValue("@sname", UCase(txtSName.Text.Trim))
                .AddWithValue("@fname", txtFname.Text)
                .AddWithValue("@mname", txtMname.Text)
                .AddWithValue("@gender", txtMF.Text)
                .AddWithValue("@padd", txtPadd1.Text)
                .AddWithValue("@padd1", txtPadd2.Text)
                .AddWithValue("@ladd", txtLadd.Text)
                .AddWithValue("@city", txtCity.Text)
                .AddWithValue("@states", txtState.Text)
                .AddWithValue("@country", txtCountry.Text)
                .AddWithValue("@mobile", txtMobile.Text)
                .AddWithValue("@email", txtEmail.Text)
                .AddWithValue("@relegion", txtReligion.Text)
                .AddWithValue("@categ", txtCategary.Text)
                .AddWithValue("@admidate", DateOrNull(txtAdmitDate))
                .AddWithValue("@dob", DateOrNull(txtDOB))
                .AddWithValue("@remark", txtRemark.Text)
                .AddWithValue("@class", txtClassName.Text.Trim)
                ' classid and voucher are stored as text, while fees goes in as a number.
                .AddWithValue("@classid", CStr(myClassId))
                .AddWithValue("@fees", myFees)
                .AddWithValue("@ordno", myAcGroup)
                .AddWithValue("@voucher", CStr(myVoucher))
                .AddWithValue("@fdob", DateOrNull(txtFDOB))
                .AddWithValue("@fanni", DateOrNull(txtFatherAnnDATE))
                .AddWithValue("@foccu", txtFOccu.Text)
                ' Val reads the leading number: "12.50" gives 12.5 and "" gives 0.
                .AddWithValue("@fincome", Val(txtFIncome.Text))
                .AddWithValue("@fmobile", txtFmobile.Text)
                .AddWithValue("@fphone", txtFPhone.Text)
                .AddWithValue("@mdob", DateOrNull(txtMDOB))
                .AddWithValue("@moccu", txtMoccu.Text)
                .AddWithValue("@mincome", Val(txtMIncome.Text))
                .AddWithValue("@mmobile", txtMMobile.Text)
                .AddWithValue("@mphone", txtMPhone.Text)
                ' Appending "" stores an empty string when no photo path was ever set.
                .AddWithValue("@image", mySimagePath & "")
                .AddWithValue("@fimage", myFimagePath & "")
                .AddWithValue("@mimage", myMimagePath & "")
                .AddWithValue("@sid", myStudId)
            End With
            cmd.ExecuteNonQuery()
            ' The course and qualification writes run only after both the ledger and students rows
            ' exist for myStudId.
            Save_Courses(cn)
            Save_Degrees(cn)
        End Using
    End Sub

    ''' <summary>The father's and mother's names on the parents' page follow the student page.</summary>
    Private Sub txtFname_TextChanged(sender As Object, e As EventArgs) Handles txtFname.TextChanged, txtMname.TextChanged
        ' Either change copies both names, so the parents' page always matches.
        txtFname1.Text = txtFname.Text
        txtMName1.Text = txtMname.Text
    End Sub

    Private Sub newadmissionform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        stdIndex -= 1
        ' The students list is reloaded so that a saved student appears in it. Any caller other
        ' than these two gets nothing re-enabled.
        If meLoadFrom = "StudentListForm" Then
            newStudentListForm(stdlIndex).Enabled = True
            newStudentListForm(stdlIndex).Load_Students()
            newStudentListForm(stdlIndex).DGV.Focus()
        ElseIf meLoadFrom = "mainform" Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub
End Class

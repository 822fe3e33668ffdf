' Load sizes the form, builds the grid and calls ClearForm, which resets every field and the
' chosen ids to 0. Focus then follows a fixed path driven by the key handlers: lab, patient
' fields, doctor, referrer, grid, test name, rate. On the picked fields, any other key opens a
' pick list through OpenPicker. Enter on the rate adds a grid row that carries myTestId in the
' hidden tid column, and Total_Tests keeps lblTotal equal to the sum of the grid rates. Save reads
' the grid and lblTotal. GetCategary_ID must run after myLabId changes and before the test list
' opens, or that list is not narrowed to the lab.
Imports System.Data.OleDb
''' <summary>
''' Registers a patient's tests at a lab (Diagnostics > Lab Registration). The lab, doctor,
''' referrer and each test are picked through SelectionListTemproryForm ("lab" from labmst,
''' "doctor" and "ref" from consultant, "test" from testMst of the lab's categories), which writes
''' the choice back here. Save writes one lab row (the registration: lab, daily and lab numbers,
''' patient, doctor, referrer, total) and one labDis row per test (labid holding the test id,
''' amount its rate) under a new voucher.
''' </summary>
Partial Friend Class LabRegistrationForm
    Public meLoadAs As String
    Public meLoadFrom As String
    ''' <summary>
    ''' Ids of the chosen lab, doctor, referrer and test. A value of 0 means nothing is chosen,
    ''' which the Enter handlers and Save test for.
    ''' </summary>
    Public myLabId As Double
    Public myDoctCode As Double
    Public myRefCode As Double
    Public myTestId As Double
    ''' <summary>The testcat ids of the chosen lab, comma-separated; the test list shows only these.</summary>
    Public myCategaryIds As String = String.Empty

    Private Sub LabRegistrationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 812
        Me.Height = 560
        ' Centres the form in the main window. Example: a mainwidth of 1024 gives a Left of (1024
        ' - 812) / 2 = 106.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        DGV.Columns.Clear()
        DGV.Columns.Add("test", "TEST")
        DGV.Columns.Add("rate", "RATE")
        ' The hidden tid column keeps each row's test id, which Save writes as labid in labDis.
        DGV.Columns.Add("tid", "tid")
        DGV.Columns("test").Width = txtTestName.Width
        DGV.Columns("rate").Width = txtRate.Width
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("tid").Visible = False
        ClearForm()
    End Sub

    Private Sub ClearForm()
        For Each t As TextBox In {txtLab, txtPName, txtAge, txtSex, txtMobile, txtDoctorName, txtRefBy, txtTestName, txtRate}
            t.Text = ""
        Next
        ' Space steps the sex through its list, starting from the first item.
        txtSex.Text = "MALE"
        myLabId = 0 : myDoctCode = 0 : myRefCode = 0 : myTestId = 0
        myCategaryIds = String.Empty
        DGV.Rows.Clear()
        lblTotal.Text = "0.00"
        ' The entry boxes stay hidden until Enter is pressed in the grid.
        txtTestName.Visible = False
        txtRate.Visible = False
    End Sub

    ''' <summary>
    ''' Collects the test categories (testcat) of the sub-specialities (sublabmst) of the lab
    ''' myLabId, so the test list offers only that lab's tests.
    ''' </summary>
    Public Sub GetCategary_ID()
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        ' OleDb binds the single ? by position, so the parameter name does not matter.
        Dim da As New OleDbDataAdapter("select t.id from testcat as t,sublabmst as s where s.id=t.lid and s.lid=?", cn)
        da.SelectCommand.Parameters.AddWithValue("@lid", myLabId)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        Dim ids As New List(Of String)
        For Each r As DataRow In dt.Rows
            ' Val followed by CStr turns a null id into "0" and keeps only the number. Example:
            ' ids 3 and 7 join to "3,7". No rows give an empty string.
            ids.Add(CStr(Val(r("id") & "")))
        Next
        myCategaryIds = String.Join(",", ids)
    End Sub

    ''' <summary>Opens the pick list of kind (lab, doctor, ref, test) over this form.</summary>
    Private Sub OpenPicker(kind As String, table As String, field As String, where As String, title As String, focusTo As Object)
        ' Disabling this form keeps input on the pick list. sltIndex and IndexShadow are shared
        ' counters for open lists and shadows, and each is raised by one here.
        Me.Enabled = False
        sltIndex = sltIndex + 1
        newSelectionListForm(sltIndex) = New SelectionListTemproryForm
        newSelectionListForm(sltIndex).meLoadAs = kind
        newSelectionListForm(sltIndex).meLoadFrom = Me
        newSelectionListForm(sltIndex).myFieldName = field
        newSelectionListForm(sltIndex).myTableName = table
        newSelectionListForm(sltIndex).myGroupBy = "no"
        newSelectionListForm(sltIndex).myWhereCondition = where
        newSelectionListForm(sltIndex).meFocusTo = focusTo
        newSelectionListForm(sltIndex).lblTitle.Text = title
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
        newSelectionListForm(sltIndex).DGV.Focus()
    End Sub

    ''' <summary>Keys other than Enter, Esc, Up and Tab open the list of a picked field.</summary>
    Private Function OpensPicker(e As KeyEventArgs) As Boolean
        ' Modifier keys are excluded so that Shift or Ctrl alone does not open a list. Example:
        ' typing "A" opens it, and Up only moves back.
        Return Not (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Tab _
                    Or e.KeyCode = Keys.ShiftKey Or e.KeyCode = Keys.ControlKey Or e.KeyCode = Keys.Menu)
    End Function

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtLab.Enter, txtPName.Enter, txtAge.Enter, txtSex.Enter, txtMobile.Enter,
        txtDoctorName.Enter, txtRefBy.Enter, txtTestName.Enter, txtRate.Enter, btnSave.Enter, btnQuit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtLab.Leave, txtPName.Leave, txtAge.Leave, txtSex.Leave, txtMobile.Leave,
        txtDoctorName.Leave, txtRefBy.Leave, txtTestName.Leave, txtRate.Leave, btnSave.Leave, btnQuit.Leave
        ' Buttons return to white and text boxes to WhiteSmoke, undoing the blue set on Enter.
        sender.BackColor = IIf(TypeOf sender Is Button, Color.White, Color.WhiteSmoke)
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtLab_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLab.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape on the first field quits the whole form.
            btnQuit_Click(btnQuit, New EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves on only after a lab has been picked.
            If myLabId <> 0 Then txtPName.Focus()
        ElseIf OpensPicker(e) Then
            ' Suppressing the key keeps the typed character out of the box, which is filled from
            ' the list instead.
            e.SuppressKeyPress = True
            OpenPicker("lab", "labmst", "lname", "", "SELECT LAB", txtLab)
        End If
    End Sub

    Private Sub txtPatient_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPName.KeyDown, txtAge.KeyDown, txtSex.KeyDown, txtMobile.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' The patient name is required before Enter can leave it.
            If sender Is txtPName And txtPName.Text.Trim.Length = 0 Then Exit Sub
            ' Moves forward in tab order, wrapping, so the path through these fields depends on
            ' their TabIndex. Up and Escape move backward the same way.
            Me.SelectNextControl(CType(sender, Control), True, True, True, False)
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.SelectNextControl(CType(sender, Control), False, True, True, False)
        End If
    End Sub

    Private Sub txtAge_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAge.KeyPress, txtMobile.KeyPress
        ' Age and mobile accept only digits and Backspace as typed keys.
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back) Then e.Handled = True
    End Sub

    Private Sub txtSex_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSex.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtSex, "MALE,FEMALE,OTHER")
    End Sub

    Private Sub txtDoctorName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDoctorName.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtRefBy.Focus()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtMobile.Focus()
        ElseIf OpensPicker(e) Then
            e.SuppressKeyPress = True
            OpenPicker("doctor", "consultant", "cname", "", "SELECT DOCTOR", txtDoctorName)
        End If
    End Sub

    Private Sub txtRefBy_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRefBy.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter goes straight to the grid. Doctor and referrer may stay unpicked, and their
            ' codes then save as 0.
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDoctorName.Focus()
        ElseIf OpensPicker(e) Then
            e.SuppressKeyPress = True
            OpenPicker("ref", "consultant", "cname", "", "SELECT REFERRED BY", txtRefBy)
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter in the grid opens blank entry boxes for a new test.
            txtTestName.Visible = True
            txtRate.Visible = True
            txtTestName.Text = ""
            txtRate.Text = ""
            txtTestName.Focus()
        ElseIf e.KeyCode = Keys.Delete And DGV.CurrentRow IsNot Nothing Then
            ' Delete removes the current row and recomputes the total so lblTotal stays in step.
            DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
            Total_Tests()
        ElseIf e.KeyCode = Keys.End Then
            e.Handled = True
            ' End jumps to Save.
            btnSave.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtRefBy.Focus()
        End If
    End Sub

    Private Sub txtTestName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTestName.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Moves to the rate only when a test has been picked from the list and the name is not
            ' blank.
            If myTestId <> 0 And txtTestName.Text.Length > 0 Then txtRate.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtTestName.Visible = False
            txtRate.Visible = False
            DGV.Focus()
        ElseIf OpensPicker(e) Then
            e.SuppressKeyPress = True
            ' Without the lab's categories the list holds every test.
            Dim where As String = IIf(myCategaryIds.Length > 0, "and lid in(" & myCategaryIds & ")", "")
            OpenPicker("test", "testMst", "lname", where, "SELECT TEST", txtTestName)
        End If
    End Sub

    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' The rate is stored as "0.00" text, and a blank rate becomes 0.00.
            DGV.Rows.Add(txtTestName.Text, Format(Val(txtRate.Text), "0.00"), myTestId)
            Total_Tests()
            ' Clearing myTestId forces a fresh pick before the next row, while the entry boxes
            ' stay open for further tests.
            myTestId = 0
            txtTestName.Text = ""
            txtRate.Text = ""
            txtTestName.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtTestName.Focus()
        End If
    End Sub

    Private Sub Total_Tests()
        Dim total As Double = 0
        For Each r As DataGridViewRow In DGV.Rows
            ' Appending "" turns a null cell into text that Val reads as 0. Example: 150.00 and
            ' 200.00 give "350.00".
            total += Val(r.Cells("rate").Value & "")
        Next
        lblTotal.Text = Format(total, "0.00")
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The doctor and referrer are not checked here.
        If myLabId = 0 Or txtPName.Text.Trim.Length = 0 Or DGV.Rows.Count = 0 Then
            MsgBox("Lab, patient name and at least one test are needed", MsgBoxStyle.Information)
            txtLab.Focus()
            Exit Sub
        End If
        Dim voucher As Double = GetVoucherNo()
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        ' The lab number is the highest labno in the table plus 1, and an empty table gives 1.
        Dim cmd As New OleDbCommand("select top 1 labno from lab order by labno desc", cn)
        Dim last As Object = cmd.ExecuteScalar()
        Dim labNo As Double = IIf(last Is Nothing OrElse IsDBNull(last), 0, Val(last)) + 1
        ' The daily number counts today's lab rows plus 1, so the first registration of a day is
        ' 1.
        cmd = New OleDbCommand("select count(*) from lab where edate=?", cn)
        cmd.Parameters.AddWithValue("@edate", Today.Date)
        Dim daily As Double = Val(cmd.ExecuteScalar() & "") + 1

        ' The values are bound by position, so the AddWithValue calls below must keep the column
        ' order of this list.
        cmd = New OleDbCommand("insert into lab(voucher,labid,[type],daily,labno,edate,etime,pname,age,agetype,[sex],mobile,doctcode,refcode,amount) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
        cmd.Parameters.AddWithValue("@voucher", voucher)
        cmd.Parameters.AddWithValue("@labid", myLabId)
        cmd.Parameters.AddWithValue("@type", "LAB")
        cmd.Parameters.AddWithValue("@daily", daily)
        cmd.Parameters.AddWithValue("@labno", labNo)
        cmd.Parameters.AddWithValue("@edate", Today.Date)
        ' The time is stored as 24-hour "HH:mm" text.
        cmd.Parameters.AddWithValue("@etime", Format(Now, "HH:mm"))
        cmd.Parameters.AddWithValue("@pname", txtPName.Text.Trim)
        cmd.Parameters.AddWithValue("@age", Val(txtAge.Text))
        cmd.Parameters.AddWithValue("@agetype", "YEARS")
        cmd.Parameters.AddWithValue("@sex", txtSex.Text)
        cmd.Parameters.AddWithValue("@mobile", txtMobile.Text)
        cmd.Parameters.AddWithValue("@doctcode", myDoctCode)
        cmd.Parameters.AddWithValue("@refcode", myRefCode)
        ' The total is read back from the label, which Total_Tests keeps equal to the sum of the
        ' grid rates.
        cmd.Parameters.AddWithValue("@amount", Val(lblTotal.Text))
        cmd.ExecuteNonQuery()
        ' Each test row shares the voucher and labno of the lab row, which ties the tests to their
        ' registration.
        For Each r As DataGridViewRow In DGV.Rows
            cmd = New OleDbCommand("insert into labDis(voucher,labid,[type],labno,edate,pname,doctcode,refcode,amount) values(?,?,?,?,?,?,?,?,?)", cn)
            cmd.Parameters.AddWithValue("@voucher", voucher)
            cmd.Parameters.AddWithValue("@labid", Val(r.Cells("tid").Value & ""))
            cmd.Parameters.AddWithValue("@type", "TEST")
            cmd.Parameters.AddWithValue("@labno", labNo)
            cmd.Parameters.AddWithValue("@edate", Today.Date)
            cmd.Parameters.AddWithValue("@pname", txtPName.Text.Trim)
            cmd.Parameters.AddWithValue("@doctcode", myDoctCode)
            cmd.Parameters.AddWithValue("@refcode", myRefCode)
            cmd.Parameters.AddWithValue("@amount", Val(r.Cells("rate").Value & ""))
            cmd.ExecuteNonQuery()
        Next
        cn.Close()
        MsgBox("Lab No. " & labNo & " saved", MsgBoxStyle.Information)
        ' Clearing resets the ids and the grid for the next patient.
        ClearForm()
        txtLab.Focus()
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
        loadframe()
        ' Re-enables the main form, which is left disabled while this form is open.
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
End Class

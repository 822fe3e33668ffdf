' Edits one opd row through a panel of text boxes. Load first reads the consultant and gcase
' masters into DataTables. The autocomplete lists and every name-to-id lookup (Load_Voucher,
' Entry_Values, the fee handler) read those tables, so they must exist before anything else runs.
' Save_Opd takes one ordered list of column and value pairs from Entry_Values and turns it into a
' positional update or insert, so column names and parameters stay in step. myOldPatient is state
' shared by loading, the U.H.I.D. lookup and saving, where it is written as oldP.
Imports System.Data.OleDb
''' <summary>
''' One O.P.D. registration in table opd: the patient (new, or an old one found by U.H.I.D.), the
''' case, the consultant and the fee. meLoadAs "new" saves a new O.P.D. number and clears the form
''' for the next patient; "modify" edits the row whose voucher is myVoucher. meLoadFrom names the
''' caller that gets the focus back on exit.
''' </summary>
Public Class OpdRegistrationForm
    Public myDocType As String
    Public meLoadAs As String
    Public meLoadFrom As String
    ''' <summary>
    ''' For modify the caller sets this. For a new entry Save_Opd sets it to the voucher it inserts.
    ''' </summary>
    Public myVoucher As Double
    Dim dtConsultant As New DataTable
    Dim dtCase As New DataTable
    ''' <summary>
    ''' Holds Y or N and is saved as oldP, so each path that clears or refills the boxes also resets
    ''' it.
    ''' </summary>
    Dim myOldPatient As String = "N"

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub OpdRegistrationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' The masters must be loaded before Load_Voucher, which turns stored ids back into names
        ' through them.
        Load_Masters()
        If meLoadAs = "modify" Then
            Load_Voucher()
        Else
            New_Entry()
        End If
    End Sub

    ''' <summary>
    ''' Consultants and cases are offered by name; Get_Id turns a typed name back into its id.
    ''' </summary>
    Private Sub Load_Masters()
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        dtConsultant = New DataTable
        Dim da As New OleDbDataAdapter("select id,cname,opdAmount,casuAmount from consultant order by cname", con)
        da.Fill(dtConsultant)
        dtCase = New DataTable
        da = New OleDbDataAdapter("select id,cname from gcase order by cname", con)
        da.Fill(dtCase)
        con.Close()
        Set_AutoComplete(txtConsultant, dtConsultant)
        ' Referred-by uses the consultant list as well, because refcode is stored as a consultant
        ' id.
        Set_AutoComplete(txtRefBy, dtConsultant)
        Set_AutoComplete(txtCase, dtCase)
    End Sub

    Private Sub Set_AutoComplete(txt As TextBox, dt As DataTable)
        Dim names As New AutoCompleteStringCollection
        For Each r As DataRow In dt.Rows
            names.Add(r("cname").ToString)
        Next
        txt.AutoCompleteCustomSource = names
        txt.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' SuggestAppend both drops down the matching names and completes the typed text inline.
        txt.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub

    ''' <summary>
    ''' Id of the row whose cname equals the text, case ignored; 0 when none does.
    ''' </summary>
    Private Function Get_Id(dt As DataTable, name As String) As Double
        For Each r As DataRow In dt.Rows
            ' Trim applies only to the typed text, so a stored name with trailing spaces never
            ' matches. With duplicate names the first row in cname order wins.
            If String.Compare(r("cname").ToString, Trim(name), True) = 0 Then Return Val(r("id").ToString)
        Next
        Return 0
    End Function

    Private Function Master_Name(dt As DataTable, id As Object) As String
        ' A null or blank stored id becomes id=0 through Val, which finds a name only if some
        ' master row has id 0; otherwise the box gets empty text.
        For Each r As DataRow In dt.Select("id=" & Val(id & ""))
            Return r("cname").ToString
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The highest number the query reads plus one; 1 when it reads no row.
    ''' </summary>
    Private Function Next_No(query As String, con As OleDbConnection) As Double
        Dim da As New OleDbDataAdapter(query, con)
        Dim dt As New DataTable
        da.Fill(dt)
        ' Only the first row is read, so the query has to sort descending. For example, a highest
        ' voucher of 57 gives 58, and a null value gives 0 + 1 = 1.
        If dt.Rows.Count > 0 Then Return Val(dt.Rows(0)(0).ToString) + 1
        Return 1
    End Function

    Private Sub New_Entry()
        ' Only direct TextBox children of panelDetail are cleared; boxes inside a nested container
        ' keep their text.
        For Each ctrl As Control In panelDetail.Controls
            If TypeOf ctrl Is TextBox Then ctrl.Text = ""
        Next
        txtUHID.Text = Get_UHID()
        txtAgeType.Text = "Y"
        txtCasualty.Text = "N"
        txtPayMode.Text = "CASH"
        myOldPatient = "N"
        ' lblNumber.Tag adds nothing until btnSave_Click sets it to the last saved number.
        ' Save_Opd calls Get_OPD again when it writes, so the number shown here is read afresh at
        ' save time.
        lblNumber.Text = "O.P.D. No. : " & Get_OPD() & "    Date : " & Format(Today.Date, "dd-MM-yyyy") & lblNumber.Tag
    End Sub

    Private Sub Fill_Patient(r As DataRow)
        ' Joining with an empty string turns a null column into empty text, so the box never
        ' receives DBNull.
        txtUHID.Text = r("uhid") & ""
        txtPatientPre.Text = r("ppre") & ""
        txtPatientName.Text = r("pname") & ""
        txtAge.Text = r("age") & ""
        txtAgeType.Text = r("agetype") & ""
        txtSex.Text = r("sex") & ""
        txtGuardianPre.Text = r("gpre") & ""
        txtGuardianName.Text = r("gname") & ""
        txtAddress.Text = r("address") & ""
        txtCity.Text = r("city") & ""
        txtMobile.Text = r("mobile") & ""
    End Sub

    Private Sub Load_Voucher()
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        Dim da As New OleDbDataAdapter("select * from opd where voucher=?", con)
        da.SelectCommand.Parameters.AddWithValue("@voucher", myVoucher)
        Dim dt As New DataTable
        da.Fill(dt)
        con.Close()
        ' With no row for the voucher, the boxes are left as they were and myOldPatient stays N.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim r As DataRow = dt.Rows(0)
        Fill_Patient(r)
        txtCase.Text = Master_Name(dtCase, r("gcase"))
        txtCasualty.Text = r("casualty") & ""
        txtConsultant.Text = Master_Name(dtConsultant, r("doctcode"))
        txtRefBy.Text = Master_Name(dtConsultant, r("refcode"))
        txtAmount.Text = r("amount") & ""
        txtPayMode.Text = r("paymode") & ""
        txtComplaint.Text = r("complaint") & ""
        ' The stored flag is kept, so an update writes oldP back unchanged.
        myOldPatient = r("oldP") & ""
        lblNumber.Text = "O.P.D. No. : " & r("opdno") & "    Date : " & Format(r("edate"), "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' A U.H.I.D. already in opd brings back that patient's last details as an old patient.
    ''' </summary>
    Private Sub txtUHID_Validated(sender As Object, e As EventArgs) Handles txtUHID.Validated
        ' In modify the patient comes from the stored row and is not looked up again. A U.H.I.D.
        ' that Val reads as 0 (blank or not numeric) also skips the lookup.
        If meLoadAs = "modify" OrElse Val(txtUHID.Text) = 0 Then Exit Sub
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        ' Taking the row with the highest voucher fills in the patient's latest details.
        Dim da As New OleDbDataAdapter("select top 1 * from opd where uhid=? order by voucher desc", con)
        da.SelectCommand.Parameters.AddWithValue("@uhid", Val(txtUHID.Text))
        Dim dt As New DataTable
        da.Fill(dt)
        con.Close()
        If dt.Rows.Count > 0 Then
            Fill_Patient(dt.Rows(0))
            myOldPatient = "Y"
        Else
            myOldPatient = "N"
        End If
    End Sub

    ''' <summary>
    ''' The fee follows the consultant: the casualty amount when Casualty is Y, else the O.P.D.
    ''' amount. An unknown consultant leaves the amount as typed.
    ''' </summary>
    Private Sub txtConsultant_Validated(sender As Object, e As EventArgs) Handles txtConsultant.Validated, txtCasualty.Validated
        Dim id As Double = Get_Id(dtConsultant, txtConsultant.Text)
        ' An unknown consultant gives id 0, which finds no row unless a master has id 0, so the
        ' amount stays as typed. For example, with opdAmount 200 and casuAmount 500, typing y in
        ' Casualty (UCase makes it Y) sets 500 and N sets 200.
        For Each r As DataRow In dtConsultant.Select("id=" & id)
            txtAmount.Text = Val(r(If(UCase(txtCasualty.Text) = "Y", "casuAmount", "opdAmount")) & "")
        Next
    End Sub

    ''' <summary>
    ''' The columns this form edits, in one order for insert and update alike.
    ''' </summary>
    Private Function Entry_Values() As List(Of KeyValuePair(Of String, Object))
        Dim v As New List(Of KeyValuePair(Of String, Object))
        ' The order of these calls is the column order of both SQL statements and the order of
        ' their positional parameters.
        Dim add = Sub(c As String, o As Object) v.Add(New KeyValuePair(Of String, Object)(c, o))
        add("uhid", Val(txtUHID.Text))
        add("oldP", myOldPatient)
        add("casualty", UCase(Trim(txtCasualty.Text)))
        ' gcase is passed as text, while doctcode and refcode are passed as numbers.
        add("gcase", CStr(Get_Id(dtCase, txtCase.Text)))
        add("ppre", Trim(txtPatientPre.Text))
        add("pname", UCase(Trim(txtPatientName.Text)))
        add("age", Val(txtAge.Text))
        add("agetype", UCase(Trim(txtAgeType.Text)))
        ' The brackets are kept in the SQL column list and stripped for the parameter name.
        add("[sex]", UCase(Trim(txtSex.Text)))
        add("gpre", Trim(txtGuardianPre.Text))
        add("gname", UCase(Trim(txtGuardianName.Text)))
        add("address", Trim(txtAddress.Text))
        add("city", Trim(txtCity.Text))
        add("mobile", Trim(txtMobile.Text))
        add("doctcode", Get_Id(dtConsultant, txtConsultant.Text))
        add("refcode", Get_Id(dtConsultant, txtRefBy.Text))
        add("amount", Val(txtAmount.Text))
        add("paymode", UCase(Trim(txtPayMode.Text)))
        add("complaint", Trim(txtComplaint.Text))
        Return v
    End Function

    ''' <summary>
    ''' Writes the entry and returns its O.P.D. number. A new entry takes the next voucher, the next
    ''' O.P.D. number and the next daily number of today.
    ''' </summary>
    Public Function Save_Opd() As Double
        Dim v = Entry_Values()
        Dim opdNo As Double
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        Dim cmd As New OleDbCommand With {.Connection = con}
        If meLoadAs = "modify" Then
            ' Only an update adds the changed-on and changed-by stamps; a new entry gets cebd and
            ' ceby in head instead.
            v.Add(New KeyValuePair(Of String, Object)("cmbd", Format(Now, "dd-MM-yyyy HH:mm:ss")))
            v.Add(New KeyValuePair(Of String, Object)("cmby", EncryptData(currentuserNAME)))
            ' For example, three pairs give "update opd set uhid=?,oldP=?,casualty=? where
            ' voucher=?". The voucher parameter is added last to match the final ?.
            cmd.CommandText = "update opd set " & String.Join(",", v.Select(Function(p) p.Key & "=?")) & " where voucher=?"
            For Each p In v
                cmd.Parameters.AddWithValue("@" & p.Key.Trim("["c, "]"c), p.Value)
            Next
            cmd.Parameters.AddWithValue("@voucher", myVoucher)
            cmd.ExecuteNonQuery()
            Dim da As New OleDbDataAdapter("select opdno from opd where voucher=?", con)
            da.SelectCommand.Parameters.AddWithValue("@voucher", myVoucher)
            Dim dt As New DataTable
            da.Fill(dt)
            ' The O.P.D. number is read back because an update does not change it. If no row has
            ' the voucher, opdNo stays 0.
            If dt.Rows.Count > 0 Then opdNo = Val(dt.Rows(0)(0).ToString)
        Else
            ' The new voucher is the highest voucher plus one, read on the same open connection
            ' just before the insert.
            myVoucher = Next_No("select top 1 voucher as x from opd order by voucher desc", con)
            opdNo = Get_OPD()
            Dim head As New List(Of KeyValuePair(Of String, Object)) From {
                New KeyValuePair(Of String, Object)("voucher", myVoucher),
                New KeyValuePair(Of String, Object)("[type]", myDocType),
                New KeyValuePair(Of String, Object)("daily", GetDailyNo_OPD()),
                New KeyValuePair(Of String, Object)("opdno", opdNo),
                New KeyValuePair(Of String, Object)("edate", Today.Date),
                New KeyValuePair(Of String, Object)("etime", Format(Now, "HH:mm")),
                New KeyValuePair(Of String, Object)("dob", ""),
                New KeyValuePair(Of String, Object)("married", ""),
                New KeyValuePair(Of String, Object)("phone", ""),
                New KeyValuePair(Of String, Object)("email", ""),
                New KeyValuePair(Of String, Object)("tax", 0),
                New KeyValuePair(Of String, Object)("cheque", ""),
                New KeyValuePair(Of String, Object)("alg", ""),
                New KeyValuePair(Of String, Object)("status", ""),
                New KeyValuePair(Of String, Object)("cebd", Format(Now, "dd-MM-yyyy HH:mm:ss")),
                New KeyValuePair(Of String, Object)("ceby", EncryptData(currentuserNAME))}
            ' The fixed head columns come first, then the edited columns, giving one name and one
            ' ? per pair.
            head.AddRange(v)
            cmd.CommandText = "insert into opd(" & String.Join(",", head.Select(Function(p) p.Key)) & ") values(" & String.Join(",", head.Select(Function(p) "?")) & ")"
            For Each p In head
                cmd.Parameters.AddWithValue("@" & p.Key.Trim("["c, "]"c), p.Value)
            Next
            cmd.ExecuteNonQuery()
        End If
        con.Close()
        Return opdNo
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Only the patient name is required. Numeric boxes go through Val, so text that is not a
        ' number is saved as 0.
        If Trim(txtPatientName.Text).Length = 0 Then
            MsgBox("Patient Name Blank Not Allowed")
            txtPatientName.Focus()
            Exit Sub
        End If
        Dim opdNo As Double = Save_Opd()
        If meLoadAs = "modify" Then
            Exit_Me()
        Else
            ' The Tag is set before New_Entry so the cleared form's header shows the number just
            ' saved.
            lblNumber.Tag = "    Saved O.P.D. No. : " & opdNo
            New_Entry()
            txtPatientPre.Focus()
        End If
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Exit_Me()
    End Sub

    ''' <summary>
    ''' The register that opened this entry gets it back refreshed; otherwise the main menu.
    ''' </summary>
    Private Sub Exit_Me()
        Me.Close()
        ' Any other meLoadFrom, including Nothing, returns to the main menu.
        If meLoadFrom = NameOf(OpdRegisterForm) Then
            OpdRegisterForm.Enabled = True
            OpdRegisterForm.Fill_DGV()
            OpdRegisterForm.DGV.Focus()
        Else
            mainform.Enabled = True
            mainform.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the next box (from the last one to Save), Up to the previous one, Escape
    ''' leaves.
    ''' </summary>
    Private Sub OpdRegistrationForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Exit_Me()
        ElseIf TypeOf ActiveControl Is TextBox AndAlso e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter from reaching the text box as input after focus has
            ' moved.
            e.SuppressKeyPress = True
            ' txtComplaint is treated as the last box whatever the tab order, so Enter there goes
            ' to Save.
            If ActiveControl Is txtComplaint Then
                btnSave.Focus()
            Else
                ' The arguments mean forward, tab stops only, no nested children, and wrap round
                ' to the first box.
                panelDetail.SelectNextControl(ActiveControl, True, True, False, True)
            End If
        ElseIf TypeOf ActiveControl Is TextBox AndAlso e.KeyCode = Keys.Up Then
            e.Handled = True
            ' Up moves to the previous tab stop. In controls that are not text boxes it is left
            ' alone.
            panelDetail.SelectNextControl(ActiveControl, False, True, False, True)
        End If
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtUHID.Enter, txtPatientPre.Enter, txtPatientName.Enter, txtAge.Enter, txtAgeType.Enter, txtSex.Enter, txtGuardianPre.Enter, txtGuardianName.Enter, txtAddress.Enter, txtCity.Enter, txtMobile.Enter, txtCase.Enter, txtCasualty.Enter, txtConsultant.Enter, txtRefBy.Enter, txtAmount.Enter, txtPayMode.Enter, txtComplaint.Enter
        ' sender is typed Object, so these colour settings rely on late binding. A box is green
        ' with white text while focused and turns back to white with navy text on Leave.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtUHID.Leave, txtPatientPre.Leave, txtPatientName.Leave, txtAge.Leave, txtAgeType.Leave, txtSex.Leave, txtGuardianPre.Leave, txtGuardianName.Leave, txtAddress.Leave, txtCity.Leave, txtMobile.Leave, txtCase.Leave, txtCasualty.Leave, txtConsultant.Leave, txtRefBy.Leave, txtAmount.Leave, txtPayMode.Leave, txtComplaint.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Navy
    End Sub

End Class

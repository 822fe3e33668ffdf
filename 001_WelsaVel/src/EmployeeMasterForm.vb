' Edits one employee's master record (empSalMst) and salary template (salTemplate), both keyed by
' myEmpId, so myEmpId must be set before fill_MyDetails or Save runs. fill_MyDetails fills the
' text boxes and the DGV_SALARY grid. Button1, Button2 and the recalculation handlers change only
' the grid in memory. Ctrl+S in any field shows the save panel. btnSave_Click runs Save, which
' rewrites both tables in one transaction, then btnQuit_Click, which returns focus to the caller
' named in meLoadFrom and closes the top shadow form from the shared IndexShadow stack.
Imports System.Data.OleDb
Public Class EmployeeMasterForm
    ''' <summary>
    ''' Employee key used as empSalMst.empId, salTemplate.codep and ledgername.id in every query
    ''' here.
    ''' </summary>
    Public myEmpId As String
    ''' <summary>
    ''' Name of the opening form, compared with mainform.Name and addledgerform.Name in
    ''' btnQuit_Click to decide where focus goes back.
    ''' </summary>
    Public meLoadFrom As String

    ''' <summary>
    ''' Sets the MDI parent right after InitializeComponent and shows mainform, so constructing the
    ''' form is enough to attach it to the MDI container.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Shared focus highlight: the control that gains focus turns white on blue; txtCl_Leave
    ''' restores blue on WhiteSmoke.
    ''' </summary>
    Private Sub txtCl_Enter(sender As Object, e As EventArgs) Handles txtName.Enter, txtFather.Enter, txtDepart.Enter, txtDesig.Enter, txtLevel.Enter, txtBranch.Enter, _
    txtHoliday.Enter, txtDateConfirm.Enter, txtDateJoining.Enter, txtDateLeaving.Enter, txtBankName.Enter, txtBankBranch.Enter, _
    txtBankAc.Enter, txtBankIFS.Enter, txtPayMode.Enter, txtSalHead.Enter, txtSalValue.Enter, txtPfReq.Enter, txtPfNo.Enter, txtPfDate.Enter, txtEPFno.Enter, txtPfUAN.Enter, _
    txtCode.Enter, txtCopyCode.Enter, txtFormula.Enter, Button1.Enter, Button2.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtCl_Leave(sender As Object, e As EventArgs) Handles txtName.Leave, txtFather.Leave, txtDepart.Leave, txtDesig.Leave, txtLevel.Leave, txtBranch.Leave, _
    txtHoliday.Leave, txtDateConfirm.Leave, txtDateJoining.Leave, txtDateLeaving.Leave, txtBankName.Leave, txtBankBranch.Leave, _
    txtBankAc.Leave, txtBankIFS.Leave, txtPayMode.Leave, txtSalHead.Leave, txtSalValue.Leave, txtPfReq.Leave, txtPfNo.Leave, txtPfDate.Leave, txtEPFno.Leave, txtPfUAN.Leave, _
    txtCode.Leave, txtCopyCode.Leave, txtFormula.Leave, Button1.Leave, Button2.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Keyboard navigation for all fields. Enter walks the tab order within the current tab page
    ''' and jumps to the next page at the last field. Fields with their own KeyDown handlers below
    ''' get both handlers, and on tab 2 none of the Enter branches here match, so only their own
    ''' handler acts.
    ''' </summary>
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCode.KeyDown, txtName.KeyDown, txtFather.KeyDown, txtDesig.KeyDown, txtDepart.KeyDown, _
        txtLevel.KeyDown, txtBranch.KeyDown, _
    txtHoliday.KeyDown, txtDateConfirm.KeyDown, txtDateJoining.KeyDown, txtDateLeaving.KeyDown, _
    txtBankName.KeyDown, txtBankBranch.KeyDown, txtBankAc.KeyDown, txtBankIFS.KeyDown, txtPayMode.KeyDown, _
    txtSalHead.KeyDown, txtSalValue.KeyDown, _
    txtPfReq.KeyDown, txtPfNo.KeyDown, txtPfDate.KeyDown, txtEPFno.KeyDown, txtPfUAN.KeyDown, txtFormula.KeyDown

        ' Escape works like pressing Quit, without saving.
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter And TabControl1.SelectedIndex = 0 And sender.TabIndex < 15 Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Enter And TabControl1.SelectedIndex = 0 And sender.TabIndex = 15 Then
            TabControl1.SelectedIndex = 1
            txtPfReq.Focus()
        ElseIf e.KeyCode = Keys.Enter And TabControl1.SelectedIndex = 1 And sender.TabIndex < 4 Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Enter And TabControl1.SelectedIndex = 1 And sender.TabIndex = 4 Then
            TabControl1.SelectedIndex = 2
            txtCopyCode.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown And TabControl1.SelectedIndex = 0 Then
            TabControl1.SelectedIndex = 1
            txtPfReq.Focus()
        ElseIf e.KeyCode = Keys.PageDown And TabControl1.SelectedIndex = 1 Then
            TabControl1.SelectedIndex = 2
            txtSalHead.Focus()
        End If
    End Sub

    Private Sub txtAll_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCode.KeyPress, txtName.KeyPress, txtFather.KeyPress, txtDesig.KeyPress, txtDepart.KeyPress, _
        txtLevel.KeyPress, txtBranch.KeyPress, _
    txtHoliday.KeyPress, txtDateConfirm.KeyPress, txtDateJoining.KeyPress, txtDateLeaving.KeyPress, _
    txtBankName.KeyPress, txtBankBranch.KeyPress, txtBankAc.KeyPress, txtBankIFS.KeyPress, txtPayMode.KeyPress, _
    txtSalHead.KeyPress, txtSalValue.KeyPress, _
    txtPfReq.KeyPress, txtPfNo.KeyPress, txtPfDate.KeyPress, txtEPFno.KeyPress, txtPfUAN.KeyPress, txtCopyCode.KeyPress, txtFormula.KeyPress
        ' Character code 19 is Ctrl+S. It disables the tabs and shows the save panel with its
        ' offset shadow, and focuses btnSave, so Enter then saves.
        If Asc(e.KeyChar) = 19 Then
            TabControl1.Enabled = False
            panelShadow.Visible = True
            panelSave.Visible = True
            btnSave.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Space in an empty designation box opens a pick list of existing designations instead of
    ''' typing a space. In a non-empty box the space is typed normally.
    ''' </summary>
    Private Sub txtDesig_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDesig.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtDesig.Text.Trim.Length = 0 Then
                ' This form stays disabled while the pick list is open. Reenabling it is left to
                ' the list form, which receives this form through meLoadFrom.
                Me.Enabled = False

                ' sltIndex and IndexShadow are shared stack counters. Each open pushes one list
                ' form and one shadow form at the next slot, so every close elsewhere has to
                ' decrement them in step.
                sltIndex += 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "desig"
                newSelectionListForm(sltIndex).myTableName = "empSalMst"
                ' myGroupBy "yes" with field desig on empSalMst asks the list form for the
                ' distinct designations already stored.
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtDesig
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DESIGNATION"

                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                ' Marks the key as handled so the space does not land in the text box.
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pick-list flow as txtDesig_KeyPress, listing the distinct dept values of empSalMst. The
    ''' field to refocus is passed through meFocusTo.
    ''' </summary>
    Private Sub txtDepart_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDepart.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtDepart.Text.Trim.Length = 0 Then
                Me.Enabled = False

                sltIndex += 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "dept"
                newSelectionListForm(sltIndex).myTableName = "empSalMst"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtDesig
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DEPARTMENT"

                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Holiday, pay mode and PF-required fields take their values from a fixed comma-separated set
    ''' of choices, handed to ChangeTextForAll together with the key code.
    ''' </summary>
    Private Sub txtHoliday_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHoliday.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "SUN,MON,TUE,WED,THU,FRI,SAT,NONE")
    End Sub
    Private Sub txtPayMode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPayMode.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "BANK,CASH")
    End Sub

    Private Sub txtPfReq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPfReq.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub
    ''' <summary>
    ''' Returns control to whichever form opened this one, then closes the shadow form at the top of
    ''' the shared stack and pops it. This assumes a shadow form was pushed for this form when it
    ''' was opened.
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' When opened from the main form, loadframe runs and the main form is reenabled and given
        ' focus on its first button.
        If meLoadFrom = mainform.Name Then
            loadframe()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
            mainform.Activate()
        ElseIf meLoadFrom = addledgerform.Name Then
            newLedgerForm(ledIndex).Enabled = True
            newLedgerForm(ledIndex).DirectSerch()
            newLedgerForm(ledIndex).lblSearch.Text = ""
            newLedgerForm(ledIndex).DGV.Enabled = True
            newLedgerForm(ledIndex).DGV.Focus()
        End If
        newShadowForm(IndexShadow).Close()
        IndexShadow -= 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save and Quit buttons use the same blue highlight as the fields, but they return to plain
    ''' White on Leave.
    ''' </summary>
    Private Sub btnSave_Enter(sender As Object, e As EventArgs) Handles btnSave.Enter, btnQuit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnSave_Leave(sender As Object, e As EventArgs) Handles btnSave.Leave, btnQuit.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Quit runs even if Save failed. Save shows its own error message and rolls back, so the form
    ''' closes with nothing written.
    ''' </summary>
    Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save()
        btnQuit_Click(btnQuit, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Rewrites one employee completely: it deletes the empSalMst row, inserts it again from the
    ''' text boxes, deletes all salTemplate rows for the employee and inserts one row per grid row.
    ''' All steps share one transaction, so a failure anywhere rolls back every step.
    ''' </summary>
    Sub Save()
        Dim dt As New DataTable
        Dim sqlConn As OleDbConnection
        Dim sqlComm As OleDbCommand
        Dim sqlTrans As OleDbTransaction = Nothing
        Try
            sqlConn = New OleDbConnection
            sqlConn.ConnectionString = CompanyModule.connectionString
            sqlConn.Open()
            ' Every command below is built with sqlTrans. OleDb refuses commands on a connection
            ' with an open transaction unless they are enlisted in it.
            sqlTrans = sqlConn.BeginTransaction()
            ' Deleting before inserting makes the save work the same for a new employee and an
            ' existing one, without checking whether the row exists.
            s = "delete from empSalMst where empId=?"
            sqlComm = New OleDbCommand(s, sqlConn, sqlTrans)
            sqlComm.Parameters.AddWithValue("?", myEmpId)
            sqlComm.ExecuteNonQuery()


            ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls below
            ' must stay in exactly this column order. The @ names are only labels.
            s = "insert into empSalMst(empId,empName,father,desig,dept,elevel,ebranch,empHoliday,paymode,bankname,bankbranch,bankac,bankifsc,dateconf,datejoin,dateleave,pfreq,pfno,pfdate,epfno,pfuan) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            sqlComm = New OleDbCommand(s, sqlConn, sqlTrans)
            sqlComm.Parameters.AddWithValue("@empId", myEmpId)
            sqlComm.Parameters.AddWithValue("@NAME", txtName.Text)
            sqlComm.Parameters.AddWithValue("@father", txtFather.Text)
            sqlComm.Parameters.AddWithValue("@desig", txtDesig.Text)
            sqlComm.Parameters.AddWithValue("@dept", txtDepart.Text)
            sqlComm.Parameters.AddWithValue("@elevel", txtLevel.Text)
            sqlComm.Parameters.AddWithValue("@ebranch", txtBranch.Text)
            sqlComm.Parameters.AddWithValue("@empHoliday", txtHoliday.Text)
            sqlComm.Parameters.AddWithValue("@paymode", txtPayMode.Text)
            sqlComm.Parameters.AddWithValue("@bankname", txtBankName.Text)
            sqlComm.Parameters.AddWithValue("@bankbranch", txtBankBranch.Text)
            sqlComm.Parameters.AddWithValue("@bankac", txtBankAc.Text)
            sqlComm.Parameters.AddWithValue("@bankifsc", txtBankIFS.Text)
            ' A date box that does not parse as a date is stored as an empty string. For example,
            ' an empty box or "31-02-2020" both become "".
            If IsDate(txtDateConfirm.Text) Then
                sqlComm.Parameters.AddWithValue("@dateconf", txtDateConfirm.Text)
            Else
                sqlComm.Parameters.AddWithValue("@dateconf", "")
            End If
            If IsDate(txtDateJoining.Text) Then
                sqlComm.Parameters.AddWithValue("@datejoin", txtDateJoining.Text)
            Else
                sqlComm.Parameters.AddWithValue("@datejoin", "")
            End If
            If IsDate(txtDateLeaving.Text) Then
                sqlComm.Parameters.AddWithValue("@dateleave", txtDateLeaving.Text)
            Else
                sqlComm.Parameters.AddWithValue("@dateleave", "")
            End If
            sqlComm.Parameters.AddWithValue("@pfreq", txtPfReq.Text)


            sqlComm.Parameters.AddWithValue("@pfno", txtPfNo.Text)
            sqlComm.Parameters.AddWithValue("@pfdate", txtPfDate.Text)
            sqlComm.Parameters.AddWithValue("@epfno", txtEPFno.Text)
            sqlComm.Parameters.AddWithValue("@pfuan", txtPfUAN.Text)
            sqlComm.ExecuteNonQuery()


            ' Template rows are replaced as a whole. Deleting first means rows removed from the
            ' grid also disappear from the table, and Sno gaps from deleted rows are kept as they
            ' are.
            s = "delete from salTemplate where codep=?"
            sqlComm = New OleDbCommand(s, sqlConn, sqlTrans)
            sqlComm.Parameters.AddWithValue("?", myEmpId)
            sqlComm.ExecuteNonQuery()
            ' Each grid row becomes one template row tagged with both the employee id and the code
            ' in txtCode. Button2_Click later finds templates to copy by that code.
            For Each dr As DataGridViewRow In DGV_SALARY.Rows
                s = "insert into salTemplate(codep,scode,eno,echeck,etype,ehead,eformula,evalue) values(?,?,?,?,?,?,?,?)"
                sqlComm = New OleDbCommand(s, sqlConn, sqlTrans)
                sqlComm.Parameters.AddWithValue("@codep", myEmpId)
                sqlComm.Parameters.AddWithValue("@scode", txtCode.Text)
                sqlComm.Parameters.AddWithValue("@eno", dr.Cells("colSno").Value)
                ' The checkbox is stored as the text "1" or "0". fill_MyDetails and Button2_Click
                ' read it back by comparing with "1".
                If dr.Cells("colCheck").Value = True Then
                    sqlComm.Parameters.AddWithValue("@echeck", "1")
                Else
                    sqlComm.Parameters.AddWithValue("@echeck", "0")
                End If
                sqlComm.Parameters.AddWithValue("@etype", dr.Cells("colType").Value)
                sqlComm.Parameters.AddWithValue("@ehead", dr.Cells("colHead").Value)
                sqlComm.Parameters.AddWithValue("@eformula", dr.Cells("colFormula").Value)
                sqlComm.Parameters.AddWithValue("@evalue", dr.Cells("colValue").Value)
                sqlComm.ExecuteNonQuery()
            Next
            ' Commit happens only after every insert succeeds. Any exception skips it and reaches
            ' the Rollback in Catch.
            sqlTrans.Commit()
            sqlConn.Close()
        Catch
            ' sqlTrans is still Nothing if opening the connection failed, so the rollback is
            ' guarded.
            If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            MessageBox.Show("Please enter proper Value", "Value  Required", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If sqlConn IsNot Nothing Then sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fixes the form size at 810 by 475 and centres it in the main area given by mainwidth and
    ''' mainheight2.
    ''' </summary>
    Private Sub EmployeeMasterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 810
        Me.Height = 475
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False
        ' panelShadow sits 15 pixels right of and below panelSave to give a drop shadow. Both stay
        ' hidden until Ctrl+S.
        panelShadow.Left = panelSave.Left + 15
        panelShadow.Top = panelSave.Top + 15
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Loads the employee into the form. The first query fills the text boxes, and the second fills
    ''' DGV_SALARY from salTemplate in eno order.
    ''' </summary>
    Sub fill_MyDetails()
        Dim sqlConn As New OleDbConnection
        sqlConn.ConnectionString = connectionString
        sqlConn.Open()
        Try
        Dim SqlComm As New OleDbCommand
        SqlComm.Connection = sqlConn
        ' The query starts from ledgername and left joins empSalMst, so an employee with a ledger
        ' entry but no master row still returns one row. In that row the e.* columns are DBNull,
        ' and only code and name get filled.
        SqlComm.CommandText = "select e.*,l.lname,l.scode from ledgername as l left join empSalMst as e on e.empid=l.id where l.id=? "
        ' Appending String.Empty turns a Nothing myEmpId into "" before it is bound.
        SqlComm.Parameters.AddWithValue("?", myEmpId & String.Empty)
        Dim da As New OleDbDataAdapter(SqlComm)
        Dim dt As New DataTable
        Dim dr As DataRow

        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            Label7.Text = "EMPLOYEE MASTER of :(" & dr("scode") & ") " & dr("lname")
            txtCode.Text = dr("scode")
            txtName.Text = dr("lNAME")
            ' Concatenating with String.Empty turns DBNull into "", so missing master fields clear
            ' the box instead of throwing.
            txtFather.Text = dr("father") & String.Empty
            txtDesig.Text = dr("desig") & String.Empty
            txtDepart.Text = dr("dept") & String.Empty
            txtLevel.Text = dr("elevel") & String.Empty
            txtBranch.Text = dr("ebranch") & String.Empty
            ' Holiday, pay mode and PF-required are only overwritten when the stored value is
            ' non-blank. Otherwise the box keeps whatever default it already holds.
            If Trim(dr("empholiday") & String.Empty).Length > 0 Then
                txtHoliday.Text = dr("empHoliday") & String.Empty
            End If
            If Trim(dr("paymode") & String.Empty).Length > 0 Then
                txtPayMode.Text = dr("paymode") & String.Empty
            End If
            txtBankName.Text = dr("bankname") & String.Empty
            txtBankBranch.Text = dr("bankbranch") & String.Empty
            txtBankAc.Text = dr("bankac") & String.Empty
            txtBankIFS.Text = dr("bankifsc") & String.Empty
            ' Stored dates are shown as dd-MM-yyyy, for example 2021-04-05 becomes "05-04-2021".
            ' Unparseable or null values blank the box.
            If IsDate(dr("dateconf")) Then
                txtDateConfirm.Text = Format(Convert.ToDateTime(dr("dateconf")), "dd-MM-yyyy")
            Else
                txtDateConfirm.Text = ""
            End If
            If IsDate(dr("datejoin")) Then
                txtDateJoining.Text = Format(Convert.ToDateTime(dr("datejoin")), "dd-MM-yyyy")
            Else
                txtDateJoining.Text = ""
            End If
            If IsDate(dr("dateleave")) Then
                txtDateLeaving.Text = Format(Convert.ToDateTime(dr("dateleave")), "dd-MM-yyyy")
            Else
                txtDateLeaving.Text = ""
            End If
            If Trim(dr("Pfreq") & String.Empty).Length > 0 Then
                txtPfReq.Text = dr("pfreq") & String.Empty
            End If
            txtPfNo.Text = dr("pfno") & String.Empty
            txtPfDate.Text = dr("pfdate") & String.Empty
            txtEPFno.Text = dr("epfno") & String.Empty
            txtPfUAN.Text = dr("pfuan") & String.Empty

        End If
        ' The second query reuses the same open connection, which is closed as soon as the adapter
        ' has filled the table.
        SqlComm = New OleDbCommand
        SqlComm.Connection = sqlConn
        SqlComm.CommandText = "select e.* from salTemplate as e where e.codep=? order by eno"
        SqlComm.Parameters.AddWithValue("?", myEmpId & String.Empty)
        da = New OleDbDataAdapter(SqlComm)
        dt = New DataTable
        da.Fill(dt)
        sqlConn.Close()
        ' The grid is cleared even when no template rows exist, so an employee without a template
        ' shows an empty grid.
        DGV_SALARY.Rows.Clear()
        If dt.Rows.Count > 0 Then
            For Each dr In dt.Rows
                DGV_SALARY.Rows.Add()
                With DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1)
                    ' echeck is compared as text with "1". Any other value, including "0", leaves
                    ' the row unchecked.
                    If dr.Item("echeck") = "1" Then
                        .Cells("colCheck").Value = True
                    Else
                        .Cells("colCheck").Value = False
                    End If
                    .Cells("colSno").Value = dr("eno")
                    .Cells("colType").Value = dr("etype")
                    .Cells("colHead").Value = dr("ehead")
                    .Cells("colFormula").Value = dr("eformula") & String.Empty
                    .Cells("colValue").Value = dr("evalue")
                End With
            Next
        End If
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' On tab 2 the Enter key follows a fixed chain: copy code goes to Button2, salary head to
    ''' formula, formula to the next control, and value to Button1.
    ''' </summary>
    Private Sub txtCopyCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCopyCode.KeyDown
        If e.KeyCode = Keys.Enter Then Button2.Focus()
    End Sub

    Private Sub txtSalHead_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSalHead.KeyDown
        If e.KeyCode = Keys.Enter Then txtFormula.Focus()
    End Sub
    Private Sub txtFormula_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormula.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{Tab}")
    End Sub
    Private Sub txtSalValue_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSalValue.KeyDown
        If e.KeyCode = Keys.Enter Then Button1.Focus()
    End Sub

    ''' <summary>
    ''' Adds a salary head to the grid. It needs a head name plus either a formula or a fixed value.
    ''' If both are given, the fixed value wins and the formula is only stored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtSalHead.Text.Trim.Length > 0 And (txtFormula.Text.Trim.Length > 0 Or txtSalValue.Text.Trim.Length > 0) Then
            Dim mySalvalue As Double = 0.0
            If txtFormula.Text.Trim.Length > 0 And txtSalValue.Text.Trim.Length = 0 Then
                Dim myFormula As String = String.Empty
                myFormula = txtFormula.Text

                For Each dr As DataGridViewRow In DGV_SALARY.Rows
                    ' Each earlier row's type letter is replaced with its value, case-sensitively.
                    ' For example, with row A valued 10000, "A*40/100" becomes "10000*40/100",
                    ' which NCalc evaluates to 4000.
                    myFormula = Replace(myFormula, dr.Cells("colType").Value, dr.Cells("colValue").Value)
                Next
                ' @ and $ are shorthand for Round and Ceiling. They are expanded after the letter
                ' substitution, so the capital letters inside "Round" and "Ceiling" are never
                ' replaced by row values.
                myFormula = Replace(myFormula, "@", "Round")
                myFormula = Replace(myFormula, "$", "Ceiling")

                Dim exp As New NCalc.Expression(myFormula)
                Try
                    ' A formula NCalc cannot parse or evaluate leaves the value at 0 without any
                    ' message.
                    mySalvalue = exp.Evaluate()
                Catch ex As Exception
                End Try
            End If

            DGV_SALARY.Rows.Add()
            With DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1)
                .Cells("colCheck").Value = True
                ' The new row continues the numbering from the row above: Sno 3 with type "C" is
                ' followed by Sno 4 with type "D". The first row gets 1 and "A".
                If DGV_SALARY.Rows.Count > 1 Then
                    .Cells("colSno").Value = Val(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 2).Cells("colSno").Value) + 1
                    ' The next type letter is the previous character code plus one, so the letter
                    ' that follows "Z" is "[".
                    .Cells("colType").Value = Chr(Asc(DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 2).Cells("colType").Value) + 1)
                Else
                    .Cells("colSno").Value = 1
                    .Cells("colType").Value = "A"
                End If
                .Cells("colHead").Value = txtSalHead.Text
                .Cells("colFormula").Value = txtFormula.Text
                ' Uses the same test as the evaluation above, so the computed value is stored only
                ' when a formula was given and the value box was empty.
                If txtFormula.Text.Trim.Length > 0 And txtSalValue.Text.Trim.Length = 0 Then
                    .Cells("colValue").Value = mySalvalue
                Else
                    .Cells("colValue").Value = Val(txtSalValue.Text)
                End If
                txtSalHead.Text = ""
                txtSalValue.Text = ""
                txtFormula.Text = ""

                txtSalHead.Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Clicking the update column of a row evaluates that row's formula again against the current
    ''' values of all rows and writes the result into its value cell.
    ''' </summary>
    Private Sub DGV_SALARY_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_SALARY.CellClick
        Try
            If DGV_SALARY.Columns.Item(e.ColumnIndex).Name = "colUpdate" And e.RowIndex >= 0 Then
                Dim mySalvalue As Double = 0.0
                ' Formulas starting with "IF" and blank formulas are skipped, so those rows keep
                ' their current value.
                If Mid(DGV_SALARY("colFormula", e.RowIndex).Value & String.Empty, 1, 2) <> "IF" And (DGV_SALARY("colFormula", e.RowIndex).Value & String.Empty).Trim.Length > 0 Then
                    Dim myFormula As String = String.Empty
                    myFormula = DGV_SALARY("colFormula", e.RowIndex).Value

                    For Each dr As DataGridViewRow In DGV_SALARY.Rows
                        myFormula = Replace(myFormula, dr.Cells("colType").Value, dr.Cells("colValue").Value)
                    Next
                    myFormula = Replace(myFormula, "@", "Round")
                    myFormula = Replace(myFormula, "$", "Ceiling")

                    Dim exp As New NCalc.Expression(myFormula)
                    Try
                        mySalvalue = exp.Evaluate()
                    Catch ex As Exception
                    End Try
                    ' The result is written even if evaluation failed, in which case the row's
                    ' value becomes 0.
                    DGV_SALARY("colValue", e.RowIndex).Value = mySalvalue
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid with the template saved under another employee code, matched on
    ''' salTemplate.scode. Nothing is saved until Save runs, and Save stores the copied rows under
    ''' this employee.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If txtCopyCode.Text.Trim.Length > 0 Then
            Dim sqlConn As New OleDbConnection
            sqlConn.ConnectionString = connectionString
            sqlConn.Open()
            Try
            Dim SqlComm As New OleDbCommand
            SqlComm = New OleDbCommand
            SqlComm.Connection = sqlConn
            SqlComm.CommandText = "select e.* from salTemplate as e where e.Scode=? order by eno"
            SqlComm.Parameters.AddWithValue("?", txtCopyCode.Text)
            Dim da As New OleDbDataAdapter(SqlComm)
            Dim dt As New DataTable
            da.Fill(dt)
            sqlConn.Close()
            ' The grid is replaced only when the code matches rows, so an unknown code leaves the
            ' current template untouched.
            If dt.Rows.Count > 0 Then
                DGV_SALARY.Rows.Clear()
                For Each dr As DataRow In dt.Rows
                    DGV_SALARY.Rows.Add()
                    With DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1)
                        If dr.Item("echeck") = "1" Then
                            .Cells("colCheck").Value = True
                        Else
                            .Cells("colCheck").Value = False
                        End If
                        .Cells("colSno").Value = dr("eno")
                        .Cells("colType").Value = dr("etype")
                        .Cells("colHead").Value = dr("ehead")
                        .Cells("colFormula").Value = dr("eformula") & String.Empty
                        .Cells("colValue").Value = dr("evalue")
                    End With
                Next
            End If
            ' The copy box is cleared and focus moves to the salary head whether or not anything
            ' was copied.
            txtCopyCode.Text = ""
            txtSalHead.Focus()
            Finally
                sqlConn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Recalculates every formula row from top to bottom. Each row sees the values already updated
    ''' above it, so a formula should refer only to earlier rows. A row that refers to a later row
    ''' gets that row's value from before the recalculation.
    ''' </summary>
    Public Sub btnUpdateSalary_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim radd As Integer
        For radd = 0 To DGV_SALARY.Rows.Count - 1
            Dim mySalvalue As Double = 0.0
            ' Uses the same skip rule as DGV_SALARY_CellClick: "IF" formulas and blank formulas
            ' keep their stored value.
            If Mid(DGV_SALARY("colFormula", radd).Value & String.Empty, 1, 2) <> "IF" And (DGV_SALARY("colFormula", radd).Value & String.Empty).Trim.Length > 0 Then
                Dim myFormula As String = String.Empty
                myFormula = DGV_SALARY("colFormula", radd).Value

                For Each dr As DataGridViewRow In DGV_SALARY.Rows
                    myFormula = Replace(myFormula, dr.Cells("colType").Value, dr.Cells("colValue").Value)
                Next
                myFormula = Replace(myFormula, "@", "Round")
                myFormula = Replace(myFormula, "$", "Ceiling")

                Dim exp As New NCalc.Expression(myFormula)
                Try
                    mySalvalue = exp.Evaluate()
                Catch ex As Exception
                End Try
                ' A failed evaluation sets the row's value to 0.
                DGV_SALARY("colValue", radd).Value = mySalvalue
            End If

        Next
    End Sub

End Class

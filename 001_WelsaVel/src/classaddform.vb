' Edits one class and its fee structure through a grid of ledger rows, each holding a ledger name,
' an amount and a YES/NO discount flag, and saves them to the classes and feesstruct tables over
' OleDb. The grid always ends in a blank row whose hidden lid is empty; pressing Enter there opens
' a separate ledger picker and shows the overlay textboxes, and Enter in txtDisc writes them back
' into the row using myLedgerName and myLedgerId. _Fees_sum rebuilds lblTotal and Fees_Discounted
' from the grid, and btnSave_Click calls it before writing. meLoadAs picks the save path: "new"
' inserts a class with the next id, "edit" replaces the class's fee rows, and an edit needs
' myClassId set and Load_ClassDetail called first.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Friend Class ClassAddForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When True, an edit save leaves the form open instead of closing it through btnQuit_Click.
    ''' </summary>
    Public meAutoResave As Boolean
    ''' <summary>
    ''' "new" inserts, "edit" updates; with any other value btnSave_Click opens the connection and
    ''' marks the form changed but writes nothing.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    ''' <summary>
    ''' Key of the classes row; a new save computes it, and an edit save or Load_ClassDetail needs
    ''' it set beforehand.
    ''' </summary>
    Public myClassId As Double
    ''' <summary>
    ''' Ledger for the row being entered; txtDisc_KeyPress copies these into the row's lid and lname
    ''' cells, but this form assigns them only when editing an existing row.
    ''' </summary>
    Public myLedgerId As String
    Public myLedgerName As String
    ''' <summary>
    ''' Set to "yes" at the start of every save attempt, even one that then fails; btnQuit_Click
    ''' refreshes the class list only when it is "yes".
    ''' </summary>
    Dim meChanged As String
    ''' <summary>
    ''' Row that was current at the last grid KeyDown; DGV_KeyPress uses it to place the overlay
    ''' textboxes.
    ''' </summary>
    Dim rowIndex As Integer
    ''' <summary>
    ''' "add" when entry began on the blank row, "edit" when it began on a filled row; decides where
    ''' txtDisc's Enter moves next.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' The hidden lid column holds the ledger id, and an empty lid marks the blank entry row that
    ''' saving and summing skip. Column widths copy the header labels so the grid lines up under
    ''' them.
    ''' </summary>
    Public Sub DesignDGV()
        With DGV
            DGV.Columns.Clear()
            DGV.RowTemplate.Height = 22

            DGV.Columns.Add("lname", "lname")
            DGV.Columns.Add("amount", "amount")
            DGV.Columns.Add("disc", "disc")

            DGV.Columns.Add("lid", "lid")

            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Me.BackColor, "Courier New", Color.Blue, Me.BackColor, Color.Blue,
                                   4)
            ' Alternate rows are the form colour plus 5 on each channel, e.g. a background of
            ' (240,240,240) gives (245,245,245).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            DGV.Columns("lid").Visible = False

            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").Width = Label3.Width

            DGV.Columns("amount").Visible = True
            DGV.Columns("amount").Width = Label4.Width
            DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns("disc").Visible = True
            DGV.Columns("disc").Width = lblDisc.Width
            DGV.Columns("disc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Rows.Add()
            ' An empty lid makes this the blank entry row, which Enter treats as "add" and which
            ' Delete leaves in place.
            DGV.Rows(DGV.Rows.Count - 1).Cells("lid").Value = ""

        End With

    End Sub

    ''' <summary>
    ''' Centres the form using mainwidth and mainheight2; the overlay textboxes stay hidden until a
    ''' row is being entered.
    ''' </summary>
    Private Sub newclassform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        DesignDGV()
        Me.Height = 430
        Me.Width = 670
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        txtClassName.Text = ""
        txtLName.Visible = False
        txtAmount.Visible = False
        txtDisc.Visible = False
    End Sub
    Private Sub btnSave_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Enter
        sender.BackColor = System.Drawing.Color.Blue
        sender.ForeColor = System.Drawing.Color.White
    End Sub

    Private Sub btnSave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Leave
        sender.BackColor = System.Drawing.Color.White
        sender.ForeColor = System.Drawing.Color.Blue
    End Sub


    ''' <summary>
    ''' Totals are recomputed first, so the saved fees (lblTotal) and no1 (Fees_Discounted) match
    ''' the grid even if a row was changed without going through txtDisc.
    ''' </summary>
    Public Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click

        Dim myConn As New OleDbConnection
        Try
            _Fees_sum()


            Dim myCmd As OleDbCommand
            myConn.ConnectionString = connectionString
            myConn.Open()

            meChanged = "yes"
            ' New class: the id is the highest stored id plus one, e.g. a highest id of 7 gives 8,
            ' and an empty table gives 1.
            If meLoadAs = "new" Then
                myCmd = New OleDbCommand
                myCmd.Connection = myConn
                myCmd.CommandText = "select top 1 id from classes order by id desc"
                Dim myAdp2 As New OleDbDataAdapter(myCmd)
                Dim myDT2 As New DataTable
                myAdp2.Fill(myDT2)
                If myDT2.Rows.Count > 0 Then
                    myClassId = myDT2.Rows(0)("id") + 1
                Else
                    myClassId = 1
                End If

                myCmd = New OleDbCommand
                myCmd.Connection = myConn
                myCmd.CommandText = "insert into classes(id,classname,fees,groupyn,no1,misc1) values(?,?,?,?,?,?)"
                myCmd.Parameters.AddWithValue("@id", myClassId)
                myCmd.Parameters.AddWithValue("@classname", txtClassName.Text)
                myCmd.Parameters.AddWithValue("@fees", Val(lblTotal.Text))
                ' The checkbox is stored as the text "True" or "False".
                myCmd.Parameters.AddWithValue("@groupyn", Check1.Checked.ToString)
                myCmd.Parameters.AddWithValue("@no1", Fees_Discounted)
                myCmd.Parameters.AddWithValue("@misc1", txtYear.Text)
                myCmd.ExecuteNonQuery()

                ' Only rows with a ledger and a positive amount are stored, and struno is the grid
                ' index, so Load_ClassDetail's order by struno restores the grid order; skipped
                ' rows leave gaps, e.g. rows 0 and 2 are stored with struno 0 and 2.
                For I = 0 To DGV.Rows.Count - 1
                    If DGV("lid", I).Value <> "" And Val(DGV("amount", I).Value & String.Empty) > 0 Then
                        myCmd = New OleDbCommand
                        myCmd.Connection = myConn
                        myCmd.CommandText = "insert into feesstruct(classid,ledname,fees,struno,misc1) values(?,?,?,?,?)"
                        myCmd.Parameters.AddWithValue("@classid", myClassId)
                        myCmd.Parameters.AddWithValue("@ledname", DGV("lid", I).Value)
                        myCmd.Parameters.AddWithValue("@fees", DGV("amount", I).Value)
                        myCmd.Parameters.AddWithValue("@struno", I)
                        myCmd.Parameters.AddWithValue("@misc1", DGV("disc", I).Value)
                        myCmd.ExecuteNonQuery()
                    End If
                Next
                ' The form is cleared so another class can be entered without reopening it.
                DGV.Rows.Clear()
                DGV.Rows.Add()
                txtClassName.Text = ""
                txtClassName.Focus()
                lblTotal.Text = "0.00"
            ElseIf meLoadAs = "edit" Then
                ' Edit: every feesstruct row of this class is deleted on a separate connection,
                ' then the grid rows are inserted again; delete_old_fees hides its own errors, so
                ' the save goes on regardless.
                delete_old_fees()
                myCmd = New OleDbCommand
                myCmd.Connection = myConn
                myCmd.CommandText = "update classes set classname=?,fees=?,groupyn=?,no1=?,misc1=? where id=?"
                myCmd.Parameters.AddWithValue("@classname", txtClassName.Text)
                myCmd.Parameters.AddWithValue("@fees", Val(lblTotal.Text))
                myCmd.Parameters.AddWithValue("@groupyn", Check1.Checked.ToString)
                myCmd.Parameters.AddWithValue("@no1", Fees_Discounted)
                myCmd.Parameters.AddWithValue("@misc1", txtYear.Text)
                myCmd.Parameters.AddWithValue("@id", myClassId)
                myCmd.ExecuteNonQuery()

                For I = 0 To DGV.Rows.Count - 1
                    If DGV("lid", I).Value <> "" And Val(DGV("amount", I).Value & String.Empty) > 0 Then
                        myCmd = New OleDbCommand
                        myCmd.Connection = myConn
                        myCmd.CommandText = "insert into feesstruct(classid,ledname,fees,struno,misc1) values(?,?,?,?,?)"
                        myCmd.Parameters.AddWithValue("@classid", myClassId)
                        myCmd.Parameters.AddWithValue("@ledname", DGV("lid", I).Value)
                        myCmd.Parameters.AddWithValue("@fees", DGV("amount", I).Value)
                        myCmd.Parameters.AddWithValue("@struno", I)
                        myCmd.Parameters.AddWithValue("@misc1", DGV("disc", I).Value)
                        myCmd.ExecuteNonQuery()
                    End If
                Next
                ' After an edit save the form closes unless meAutoResave asks it to stay open.
                If meAutoResave = False Then
                    btnQuit_Click(btnQuit, New System.EventArgs())
                End If
            End If


            myConn.Close()

        Catch ex As Exception
            ' No transaction is used, so rows written before an error stay in the database.
            MsgBox(ex.Message)
        Finally
            myConn.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' While the class name has focus, panelHeader is disabled; Enter in txtClassName or txtYear
    ''' enables it again on the way to the grid.
    ''' </summary>
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClassName.Enter, txtLName.Enter, txtDisc.Enter, txtAmount.Enter, txtYear.Enter


        sender.BackColor = System.Drawing.Color.Blue
        sender.ForeColor = System.Drawing.Color.White
        If sender.Name = "txtClassName" Then
            panelHeader.Enabled = False
        End If
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClassName.Leave, txtLName.Leave, txtDisc.Leave, txtAmount.Leave, txtYear.Leave


        sender.BackColor = System.Drawing.Color.WhiteSmoke
        sender.ForeColor = System.Drawing.Color.Blue
    End Sub
    ''' <summary>
    ''' Esc quits. Enter moves on only once the class name is not blank, going to txtYear when it is
    ''' shown and to the grid otherwise.
    ''' </summary>
    Private Sub txtClassName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtClassName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Exit Sub
        End If
        If KeyAscii = 13 And txtClassName.Text.Trim.Length > 0 Then
            If txtYear.Visible = True Then
                txtYear.Focus()
            Else
                panelHeader.Enabled = True
                DGV.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter reaches the grid only when a class name has been typed.
    ''' </summary>
    Private Sub txtYear_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtYear.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtYear, "YEAR,SEMESTER")

        If KeyAscii = 27 Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Exit Sub
        End If
        If KeyAscii = 13 And txtClassName.Text.Trim.Length > 0 Then
            panelHeader.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter goes to the amount if a ledger is shown, or to Save if none is. Esc returns to the
    ''' class name. Any other key opens the ledger picker in the same way as Enter on the blank row,
    ''' with this form disabled meanwhile.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        If e.KeyCode = 13 Then
            If txtLName.Text.Trim.Length > 0 Then
                txtAmount.Focus()
            Else
                btnSave.Focus()
            End If
        ElseIf e.KeyCode = 27 Then
            txtClassName.Focus()
        Else
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).myStudentLoad = "no"
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("All")
            newLedgerForm(ledIndex).DGV.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Only digits, '.' and backspace get through. More than one dot is still accepted, and Val
    ''' reads up to the second one, e.g. "1.2.3" gives 1.2.
    ''' </summary>
    Private Sub txtAmount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            txtDisc.Focus()
            Exit Sub
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the overlays into the current row, but only when a class name exists; the
    ''' totals are recomputed either way.
    ''' </summary>
    Private Sub txtDisc_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDisc.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtDisc, "YES,NO")

        If KeyAscii = 13 Then

            If txtClassName.Text <> "" Then
                With DGV.Rows(DGV.CurrentRow.Index)
                    .Cells("lname").Value = myLedgerName
                    ' Amounts are stored as two-decimal text, e.g. "12.5" becomes "12.50".
                    .Cells("amount").Value = Format(Val(txtAmount.Text), "0.00")
                    .Cells("disc").Value = txtDisc.Text
                    .Cells("lid").Value = myLedgerId
                End With
                txtLName.Visible = False
                txtAmount.Visible = False
                txtDisc.Visible = False
                txtAmount.Text = "0.00"

                ' A row entered from the blank row gets a new blank row appended and selected; an
                ' edited row moves the selection down one row.
                If meAs = "add" Then
                    DGV.Rows.Add()
                    DGV.Rows(DGV.Rows.Count - 1).Cells("lid").Value = ""
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
                    DGV.Rows(DGV.Rows.Count - 1).Selected = True
                    DGV.Focus()
                Else
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("lname")
                    DGV.Rows(DGV.CurrentRow.Index).Selected = True
                    DGV.Focus()
                End If
            End If

            _Fees_sum()
        End If
    End Sub
    Public Sub feesupdatefromtemp()

        On Error Resume Next
        total = 0


    End Sub

    Public Sub feesupdatefrommain()
        On Error Resume Next


    End Sub
    Dim SR As Object
    Private total As Double
    ''' <summary>
    ''' Sum of the amounts of rows flagged "YES", saved as no1; only _Fees_sum sets it.
    ''' </summary>
    Dim Fees_Discounted As Double
    ''' <summary>
    ''' Opens its own connection, so it runs separately from the caller's connection; any error is
    ''' ignored.
    ''' </summary>
    Private Sub delete_old_fees()
        Try
            Dim myConn As New OleDbConnection
            Dim myCmd As OleDbCommand
            myConn.ConnectionString = connectionString
            myConn.Open()

            myCmd = New OleDbCommand
            myCmd.Connection = myConn
            myCmd.CommandText = "delete from feesstruct where classid=?"
            myCmd.Parameters.AddWithValue("@classid", myClassId)
            myCmd.ExecuteNonQuery()

            myConn.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The class list at clsIdx is enabled and shown before this form closes, so focus has
    ''' somewhere to go. Then AclsIdx and IndexShadow are decremented, and the shadow form at
    ''' IndexShadow is closed before its index is decremented.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click

        newClassListForm(clsIdx).Enabled = True
        newClassListForm(clsIdx).Show()
        If meChanged = "yes" Then
            newClassListForm(clsIdx).FillDGV()
        End If
        newClassListForm(clsIdx).DGV.Focus()
        AclsIdx = AclsIdx - 1
        Close()
        'destroy the shadow
        newShadowForm(IndexShadow).Close()
        IndexShadow = IndexShadow - 1
    End Sub

    ''' <summary>
    ''' Selection is blue while the grid has focus and blends into the form colour when it does not.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Enter on the blank row starts an add, disabling this form and opening a new ledger picker in
    ''' the next ledIndex slot aligned by ShadowForm. Enter on a filled row loads that row into the
    ''' overlays and stores its ledger for txtDisc_KeyPress. Esc goes to the class name, End to
    ''' Save, and Delete removes a filled row and recomputes the totals.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        rowIndex = DGV.CurrentRow.Index
        If e.KeyCode = 13 Then
            If DGV("lid", DGV.CurrentRow.Index).Value = "" Then
                Me.Enabled = False
                meAs = "add"
                txtLName.Visible = True
                txtAmount.Visible = True
                txtDisc.Visible = True
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = Me.Name
                newLedgerForm(ledIndex).myStudentLoad = "no"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload("All")
                newLedgerForm(ledIndex).DGV.Focus()
            ElseIf DGV("lid", DGV.CurrentRow.Index).Value <> "" Then
                meAs = "edit"
                txtLName.Visible = True
                txtAmount.Visible = True
                txtDisc.Visible = True
                txtLName.Text = DGV("lname", DGV.CurrentRow.Index).Value
                myLedgerName = DGV("lname", DGV.CurrentRow.Index).Value
                txtAmount.Text = Format(Val(DGV("amount", DGV.CurrentRow.Index).Value), "0.00")
                txtDisc.Text = DGV("disc", DGV.CurrentRow.Index).Value
                myLedgerId = DGV("lid", DGV.CurrentRow.Index).Value
                txtLName.Focus()
            End If
            ' Marking the key handled stops the grid's own Enter handling from moving the current
            ' row.
            e.Handled = True
        ElseIf e.KeyCode = 27 Then
            txtClassName.Focus()
            Exit Sub
        ElseIf e.KeyCode = 35 Then
            btnSave.Focus()
        ElseIf e.KeyCode = 46 Then
            If DGV("lid", DGV.CurrentRow.Index).Value <> "" Then
                DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
                _Fees_sum()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the overlays over the current row using the 22-pixel row height set in DesignDGV,
    ''' e.g. rowIndex 5 with row 2 first shown puts them at DGV.Top + 66.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        txtLName.Top = DGV.Top + ((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22)
        txtAmount.Top = DGV.Top + ((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22)
        txtDisc.Top = DGV.Top + ((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22)
    End Sub
    ''' <summary>
    ''' Fee rows are joined to ledgername by ledger id and ordered by struno, and a null misc1 is
    ''' shown as "YES". lblTotal is summed here but Fees_Discounted is not; it is rebuilt at save
    ''' time. Errors are swallowed and leave the grid as far as it got.
    ''' </summary>
    Public Sub Load_ClassDetail()
        Dim myConn As New OleDbConnection
        Try
            Dim myCmd As OleDbCommand
            myConn.ConnectionString = connectionString
            myConn.Open()
            DGV.Rows.Clear()

            myCmd = New OleDbCommand
            myCmd.Connection = myConn
            myCmd.CommandText = "select f.classid,f.fees,f.misc1,f.ledname,l.lname from feesstruct as f,ledgername as l where f.classid=? and l.id=f.ledname order by f.struno"
            myCmd.Parameters.AddWithValue("@classid", myClassId)
            Dim myAdp As New OleDbDataAdapter(myCmd)
            Dim myDT As New DataTable
            myAdp.Fill(myDT)
            myConn.Close()

            lblTotal.Text = "0.00"
            For Each SR As DataRow In myDT.Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("lname").Value = SR("lname")
                    .Cells("amount").Value = Format(Val(SR("fees")), "0.00")
                    If Not IsDBNull(SR("misc1")) Then
                        .Cells("disc").Value = SR("misc1")
                    Else
                        .Cells("disc").Value = "YES"
                    End If
                    .Cells("lid").Value = SR("ledname")
                End With
                ' Running total of the stored fees, e.g. rows of 100 and 50 give "150.00".
                lblTotal.Text = Format(Val(lblTotal.Text) + SR("fees"), "0.00")
            Next
            ' A blank entry row is appended and selected so Enter starts a new fee line.
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("lid").Value = ""
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.Focus()
        Catch ex As Exception

        Finally
            myConn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Rows without a ledger or with an amount of zero or less are ignored. For example, rows of
    ''' 100 marked YES and 50 marked NO give lblTotal "150.00" and Fees_Discounted 100.
    ''' </summary>
    Private Sub _Fees_sum()
        lblTotal.Text = "0.00"
        Fees_Discounted = 0
        For I = 0 To DGV.Rows.Count - 1

            If DGV("lid", I).Value <> "" And Val(DGV("amount", I).Value & String.Empty) > 0 Then
                lblTotal.Text = Format(Val(lblTotal.Text) + Val(DGV("amount", I).Value & String.Empty), "0.00")
                If DGV("disc", I).Value = "YES" Then
                    Fees_Discounted = Fees_Discounted + Val(DGV("amount", I).Value & String.Empty)
                End If
            End If
        Next
    End Sub
End Class

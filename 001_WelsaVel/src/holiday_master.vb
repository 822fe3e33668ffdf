' Maintains a list of holidays on a Windows Forms screen. Rows from the calender table whose misc1
' is 'hldy' are loaded into dt_hld, and create_Hld_Grid rebuilds DGV_Holiday from that table. Add
' inserts into HldMst. Delete removes the checked rows from HldMst by name. Update writes the
' dates of checked rows back to calender by serial. Each of these reloads or relies on dt_hld, so
' grid row i is expected to match dt_hld row i. Keypad keys mark rows, and Enter opens a masked
' box with a date picker over the grid to edit one row's date.
Imports System.Data.OleDb
Public Class holiday_master
    ''' <summary>
    ''' Shared by the load, grid and update code; item 0 is read as the holiday name and item 1 as
    ''' its date.
    ''' </summary>
    Dim dt_hld As New DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub holiday_master_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub holiday_master_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = CInt(mainwidth)
        Me.Height = mainheight2 - 1
        ' A failed load is ignored, so the grid is still built, possibly with no rows.
        Try
            get_Hld_Data()
        Catch
        End Try
        create_Hld_Grid()

    End Sub
    Sub create_Hld_Grid()
        Try
            Label3.Width = Me.Width
            Label3.Left = 0
            ' Clearing the columns also drops every row, so each rebuild starts from an empty
            ' grid.
            DGV_Holiday.Columns.Clear()
            Panel1.Left = 0
            Panel1.Width = Me.Width
            lbl_Srno.Left = 43
            ' The name label stretches to fill the gap between the serial label and the date
            ' label, and the grid columns below copy these label widths so the headers line up.
            lbl_hld_date.Left = Me.Width - lbl_hld_date.Width - 20
            lbl_Hld_name.Left = lbl_Srno.Left + lbl_Srno.Width
            lbl_Hld_name.Width = lbl_hld_date.Left - lbl_Hld_name.Left

            DGV_Holiday.ScrollBars = ScrollBars.Both
            lbl_hld_date.Left = Me.Width - lbl_hld_date.Width - 20
            Dim i As Integer
            Dim check_1 As DataGridViewColumn = New DataGridViewCheckBoxColumn()

            check_1.Name = "chk"
            DGV_Holiday.Columns.Add(check_1)
            DGV_Holiday.Columns("chk").Width = 30

            DGV_Holiday.Columns.Add("SRNO", "")
            DGV_Holiday.Columns.Add("NAME", "")
            DGV_Holiday.Columns.Add("DATE", "")
            DGV_Holiday.Width = Me.Width - 32
            DGV_Holiday.Columns("SRNO").Width = lbl_Srno.Width
            DGV_Holiday.Columns("NAME").Width = lbl_Hld_name.Width
            DGV_Holiday.Columns("DATE").Width = lbl_hld_date.Width

            Call DGV_Design(DGV_Holiday, BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 12)
            DGV_Holiday.CancelEdit()


            ' Builds one grid row per dt_hld row in the same order. For example, three holidays
            ' give SRNO 1, 2 and 3, and a 25-character name is cut to its first 20 characters.
            For i = 0 To dt_hld.Rows.Count - 1
                DGV_Holiday.Rows.Add()
                DGV_Holiday.Rows(i).Cells("CHK").Value = False
                DGV_Holiday.Rows(i).Cells("SRNO").Value = (i + 1)
                DGV_Holiday.Rows(i).Cells("NAME").Value = Mid(dt_hld.Rows(i).Item(0), 1, 20)
                DGV_Holiday.Rows(i).Cells("DATE").Value = Format(dt_hld.Rows(i).Item(1), "dd-MM-yyyy")

            Next
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Btn_Add_Click(sender As Object, e As EventArgs) Handles Btn_ADD.Click
        Try

            ' "__-__-____" is the mask shown when no digit has been typed, so it counts as an
            ' empty date.
            If Text_name.TextLength = 0 Or mst_date.Text = "__-__-____" Then
                If (MessageBox.Show("Please Enter  the value", "Value Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = DialogResult.OK) Then
                    Text_name.Focus()
                End If
            Else
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                cn.Open()
                ' OleDb binds parameters in the order they are added, so the name goes first and
                ' the date second.
                s = "insert into HldMst Values(@NAME,@DATE)"
                Dim cmd As New OleDbCommand(s, cn)
                cmd.Parameters.AddWithValue("@NAME", Text_name.Text)
                cmd.Parameters.AddWithValue("@DATE", mst_date.Text)
                cmd.ExecuteNonQuery()
                cn.Close()
                Text_name.Clear()
                mst_date.Clear()
                If (MessageBox.Show("Data insert Sucessfully", "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information) = DialogResult.OK) Then
                    Text_name.Focus()
                End If
                ' Reload and rebuild so the new holiday appears with fresh serial numbers.
                get_Hld_Data()
                create_Hld_Grid()
            End If
        Catch
        End Try

    End Sub
    Function get_Hld_Data()
        Try

            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            ' Clearing first stops repeated loads from adding the same rows again.
            dt_hld.Clear()
            s = "select * from calender where misc1='hldy'"
            Dim cmd As New OleDbCommand(s, cn)
            Dim da_shift As New OleDbDataAdapter(cmd)
            da_shift.Fill(dt_hld)
            cn.Close()
        Catch
        End Try

    End Function
    Private Sub DTP_ValueChanged(sender As Object, e As EventArgs) Handles DTP.ValueChanged
        mst_date.Text = DTP.Value.ToString("dd-MM-yyyy")
    End Sub

    Private Sub DGV_Holiday_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Holiday.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Columns(3) is DATE, because chk, SRNO, NAME and DATE are added in that order. The
            ' overlay assumes 28 pixels per row. For example, current row 7 with first visible row
            ' 4 places it 84 pixels below the grid top.
            MTB_2.Text = DGV_Holiday("DATE", DGV_Holiday.CurrentRow.Index).Value
            MTB_2.Left = DGV_Holiday.Columns("NAME").Width + 105
            MTB_2.Top = DGV_Holiday.Top + ((DGV_Holiday.CurrentRow.Index - DGV_Holiday.FirstDisplayedScrollingRowIndex) * 28)
            MTB_2.Width = DGV_Holiday.Columns(3).Width - DTP_2.Width - 30
            DTP_2.Left = DGV_Holiday.Columns("NAME").Width + 55 + MTB_2.Width + 50
            DTP_2.Top = DGV_Holiday.Top + ((DGV_Holiday.CurrentRow.Index - DGV_Holiday.FirstDisplayedScrollingRowIndex) * 28)

            MTB_2.Visible = True
            DTP_2.Visible = True
            ' The grid stays disabled until Enter or Escape in MTB_2 re-enables it.
            DGV_Holiday.Enabled = False
            ' Marking the key handled stops the grid from doing its own Enter move to the next
            ' row.
            e.Handled = True
        End If

        ' The plus, minus and space branches each move to the next row's check cell unless the
        ' current row is the last one.
        If e.KeyCode = Keys.Add Then
            DGV_Holiday("CHK", DGV_Holiday.CurrentRow.Index).Value = True
            If DGV_Holiday.Rows.Count - 1 > DGV_Holiday.CurrentRow.Index Then
                DGV_Holiday.CurrentCell = DGV_Holiday.Rows(DGV_Holiday.CurrentRow.Index + 1).Cells("chk")
                DGV_Holiday.Select()

            End If


        ElseIf e.KeyCode = Keys.Subtract Then
            DGV_Holiday("chk", DGV_Holiday.CurrentRow.Index).Value = False

            If DGV_Holiday.Rows.Count - 1 > DGV_Holiday.CurrentRow.Index Then
                DGV_Holiday.CurrentCell = DGV_Holiday.Rows(DGV_Holiday.CurrentRow.Index + 1).Cells("chk")
                DGV_Holiday.Select()
            End If


        ElseIf e.KeyCode = Keys.Space Then
            ' Toggles the mark on the current row.
            If DGV_Holiday("chk", DGV_Holiday.CurrentRow.Index).Value = False Then
                DGV_Holiday("chk", DGV_Holiday.CurrentRow.Index).Value = True
            Else
                DGV_Holiday("chk", DGV_Holiday.CurrentRow.Index).Value = False
            End If
            If DGV_Holiday.Rows.Count - 1 > DGV_Holiday.CurrentRow.Index Then
                DGV_Holiday.CurrentCell = DGV_Holiday.Rows(DGV_Holiday.CurrentRow.Index + 1).Cells("chk")
                DGV_Holiday.Select()

            End If


        ElseIf e.KeyCode = Keys.Multiply Then
            ' Multiply marks every row and Divide clears every mark; the current cell does not
            ' move.
            For j As Integer = 0 To DGV_Holiday.Rows.Count - 1
                DGV_Holiday("chk", j).Value = True
            Next
        ElseIf e.KeyCode = Keys.Divide Then
            For j As Integer = 0 To DGV_Holiday.Rows.Count - 1
                DGV_Holiday("chk", j).Value = False
            Next

        End If

    End Sub

    Private Sub MTB_2_KeyDown(sender As Object, e As KeyEventArgs) Handles MTB_2.KeyDown
        If e.KeyCode = Keys.Escape Then
            MTB_2.Visible = False
            DTP_2.Visible = False
            DGV_Holiday.Enabled = True
            DGV_Holiday.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Writes the edited date only to the grid cell. The database changes only when Update
            ' is clicked for a checked row.
            DGV_Holiday("DATE", DGV_Holiday.CurrentRow.Index).Value = MTB_2.Text
            MTB_2.Focus()
            MTB_2.Visible = False
            DTP_2.Visible = False
            DGV_Holiday.Enabled = True
            DGV_Holiday.Focus()
        End If
    End Sub

    Private Sub DTP_2_KeyDown(sender As Object, e As KeyEventArgs) Handles DTP_2.KeyDown
        If e.KeyCode = Keys.Enter Then

            MTB_2.Focus()

        End If
    End Sub

    Private Sub DTP_2_ValueChanged(sender As Object, e As EventArgs) Handles DTP_2.ValueChanged
        ' Copies the picker's displayed text into the masked box, so picking a date fills the
        ' editor.
        MTB_2.Text = DTP_2.Text
    End Sub

    Private Sub Btn_Delt_Click(sender As Object, e As EventArgs) Handles Btn_Delt.Click
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            ' Each checked row is deleted by its name, so all HldMst rows sharing that name go
            ' together.
            For i As Integer = 0 To DGV_Holiday.Rows.Count - 1
                If DGV_Holiday.Rows(i).Cells("chk").Value = True Then
                    s = "delete * from HldMst where HldName=?"
                    Dim cmd As New OleDbCommand(s, cn)
                    cmd.Parameters.AddWithValue("@NAME", DGV_Holiday.Rows(i).Cells("NAME").Value)
                    cmd.ExecuteNonQuery()
                End If
            Next
            cn.Close()
            ' The grid is rebuilt from calender data, not from HldMst.
            get_Hld_Data()
            create_Hld_Grid()
            If (MessageBox.Show("Holiday Deleted successfully", "Delete Successfully", MessageBoxButtons.OK, MessageBoxIcon.Information) = DialogResult.OK) Then
                Text_name.Focus()
            End If

        Catch

        End Try

    End Sub

    Private Sub Btn_Exit_Click(sender As Object, e As EventArgs) Handles Btn_Exit.Click
        Me.Close()
        ' After this form closes, the main form is re-enabled and focus returns to its first
        ' button.
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub Btn_updt_Click(sender As Object, e As EventArgs) Handles Btn_updt.Click
        Try
            Dim i As Integer
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            ' Grid row i is paired with dt_hld row i. This holds only while the grid keeps the
            ' order create_Hld_Grid gave it.
            For i = 0 To DGV_Holiday.Rows.Count - 1
                If DGV_Holiday.Rows(i).Cells("chk").Value = True Then
                    ' The three positional parameters are the edited date, the name and then the
                    ' serial that picks the row.
                    s = "update calender set apdate=?,apointment=? where serial=?"
                    Dim cmd As New OleDbCommand(s, cn)
                    cmd.Parameters.AddWithValue("@date", DGV_Holiday.Rows(i).Cells("DATE").Value)
                    ' The name comes from the loaded data rather than the grid cell.
                    cmd.Parameters.AddWithValue("@name", dt_hld.Rows(i).Item(0))
                    cmd.Parameters.AddWithValue("@serial", dt_hld.Rows(i).Item("serial"))
                    cmd.ExecuteNonQuery()
                End If
            Next
            cn.Close()
            ' Shown even when no row was checked and nothing was written.
            MessageBox.Show("Holiday Schedule has been Updated", "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Text_name_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_name.KeyDown
        ' Because And and Or do not short-circuit, this reads as Enter pressed while a TextBox or
        ' MaskedTextBox is active. Focus then moves to the next control in tab order.
        If e.KeyCode = Keys.Enter And (Me.ActiveControl.GetType() = GetType(System.Windows.Forms.TextBox) Or e.KeyCode = Keys.Enter And Me.ActiveControl.GetType() = GetType(System.Windows.Forms.MaskedTextBox)) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub Text_name_TextChanged(sender As Object, e As EventArgs) Handles Text_name.TextChanged

    End Sub

    Private Sub mst_date_KeyDown(sender As Object, e As KeyEventArgs) Handles mst_date.KeyDown
        ' Same Enter rule as the name box, so Enter moves from the date mask to the next control.
        If e.KeyCode = Keys.Enter And (Me.ActiveControl.GetType() = GetType(System.Windows.Forms.TextBox) Or e.KeyCode = Keys.Enter And Me.ActiveControl.GetType() = GetType(System.Windows.Forms.MaskedTextBox)) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub Btn_ADD_KeyDown(sender As Object, e As KeyEventArgs) Handles Btn_ADD.KeyDown
        ' Escape on the Add button closes the form, just as Escape on the form does.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub DGV_Holiday_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Holiday.CellContentClick

    End Sub
End Class

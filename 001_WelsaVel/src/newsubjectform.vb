' Lets the user add or rename a row in the subjects table by typing into Text1. meLoadas, set by
' the caller, chooses the mode: Enter inserts or updates using subid as the id, and Escape returns
' to subjectlistform's grid.
Imports System.Data.OleDb
Friend Class newsubjectform
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Must be "new" or "edit" before Enter is pressed; any other value opens and closes the
    ''' connection without writing anything.
    ''' </summary>
    Public meLoadas As String
    Public myId As String
	Private Sub newsubjectform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            Me.Close()
            subjectlistform.Close()
            subjectlistform.Show()
            subjectlistform.DGV.Focus()
        End If
        ' Enter (13) saves; a connection is opened per keystroke and closed after the command.
        If KeyAscii = 13 Then
            Dim conn As New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            If meLoadas = "new" Then
                ' Empty text is skipped in new mode; after inserting, the box is cleared and
                ' refocused for the next entry.
                If Text1.Text <> "" Then
                    Dim cmd As New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "insert into subjects(id,subject) values(?,?) "
                    cmd.Parameters.AddWithValue("@a", subid)
                    cmd.Parameters.AddWithValue("@b", Text1.Text)
                    cmd.ExecuteNonQuery()
                    Text1.Focus()
                    Text1.Text = ""
                End If
            ElseIf meLoadas = "edit" Then
                ' Unlike new mode, edit mode writes even when Text1 is empty.
                Dim cmd As New OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = "update subjects set subject=? where id=? "
                ' OleDb binds ? placeholders by position, so subject must be added before id to
                ' match the SQL.
                cmd.Parameters.AddWithValue("@b", Text1.Text)
                cmd.Parameters.AddWithValue("@a", subid)
                cmd.ExecuteNonQuery()
            End If
            conn.Close()
        End If
    End Sub
End Class

''' <summary>
''' Shows a self-closing notification near the lower right of the main window, with a button that
''' opens myFilename when that name is non-empty.
''' </summary>
Public Class ToastNotifyForm
    Public myFilename As String = String.Empty
    Private myTime As System.DateTime
    Private Sub ToastNotifyForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Width = 450
        Me.Height = 170
        Me.Left = mainwidth - Me.Width - 5
        Me.Top = MainMdi.Height - Me.Height - 5
        myTime = TimeOfDay
        If myFilename.Length = 0 Then
            Me.Button1.Visible = False
        End If
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If myFilename.Length > 0 Then
            Me.Button1.Visible = True
        End If
        ' Each tick lowers PgBar by one and the form closes once PgBar is 1 or less, so PgBar's
        ' starting value sets how long the toast stays up.
        If Me.PgBar.Value > 1 Then
            Me.PgBar.Value -= 1
        Else
            Me.Close()
        End If

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' A failure shows a warning and leaves the toast open.
            Process.Start(Me.myFilename)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

    End Sub

End Class

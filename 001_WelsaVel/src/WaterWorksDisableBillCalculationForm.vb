' Lets the user pick a water-bill type and a YES/NO value, then writes that value into the ceby
' column of every waterbills row of that type. On load the form centres itself, and GetTypes fills
' the category box and builds the comma list of distinct types used by the key handler. Enter
' moves from category to flag to the preview button, and Esc closes the form and returns to the
' main form. The preview button runs Report, which wraps the update in a wait form.
Imports System.Data.OleDb
Public Class WaterWorksDisableBillCalculationForm
    Public print As String = String.Empty
    ''' <summary>
    ''' Comma-separated distinct types with no trailing comma, built by GetTypes and passed to
    ''' ChangeTextForAll as the category choices.
    ''' </summary>
    Private myCategary As String = String.Empty

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WaterWorksDisableBillCalculationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 585
        Me.Height = 195
        ' Centres on the main area, e.g. mainwidth 1000 gives (1000-585)/2 = 207.5, which the
        ' Integer conversion rounds to 208.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        GetTypes()
    End Sub

  

    Private Sub txtFormatReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCategary.Enter, TxtDisable.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtFormatReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCategary.Leave, TxtDisable.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub
 
    Private Sub txtFormatReport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCategary.KeyPress
        setupmodule.ChangeTextForAll(Me, Asc(e.KeyChar), TxtCategary, myCategary)
        ' Enter (13) moves to the next field, and Esc (27) reuses the cancel button's handler.
        If Asc(e.KeyChar) = 13 Then
            TxtDisable.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs())
        End If
    End Sub
    Private Sub TxtDisable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisable.KeyPress

        ' Here the choices are the fixed list YES,NO rather than the loaded types.
        setupmodule.ChangeTextForAll(Me, Asc(e.KeyChar), TxtDisable, "YES,NO")
        If Asc(e.KeyChar) = 13 Then
            btnPreviewReport.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs())
        End If
    End Sub
    Private Sub btnPreviewReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewReport.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewReport.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        print = "view"
        Report(print)
    End Sub
    Private Sub btnCancelReort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Public Sub Report(pp As String)
        ' Disabling the form blocks a second click while the update runs, and the Refresh calls
        ' paint the wait form before the synchronous update holds the UI thread.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Disabling"

        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Try
            Report_MonthWise()
        Finally
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End Try
        TxtCategary.Focus()
    End Sub
    Public Sub Report_MonthWise()
        Dim mycn As OleDbConnection = New OleDbConnection()
        mycn.ConnectionString = connectionString
        mycn.Open()
        Try
        Dim mycm As OleDbCommand = New OleDbCommand()
        mycm.Connection = mycn
        ' OleDb binds ? placeholders by position, so the parameters must be added in this order
        ' and their names are not used.
        mycm.CommandText = "update waterbills set ceby=? WHERE [type]=? "
        mycm.Parameters.AddWithValue("@ceby", TxtDisable.Text)
        mycm.Parameters.AddWithValue("@typ", TxtCategary.Text)
        mycm.ExecuteNonQuery()
        Finally
            mycn.Close()
        End Try
    End Sub
    Public Sub GetTypes()
        Dim mycn As OleDbConnection = New OleDbConnection()
        mycn.ConnectionString = connectionString
        mycn.Open()
        Dim mycm As OleDbCommand = New OleDbCommand()
        mycm.Connection = mycn
        ' Grouping yields one row per distinct type.
        mycm.CommandText = "select [type] from waterbills group by [type] "
        Dim OleDbDataAdapter3 As OleDbDataAdapter = New OleDbDataAdapter(mycm)
        Dim dt As DataTable = New DataTable()
        Call OleDbDataAdapter3.Fill(dt)
        mycn.Close()
        myCategary = String.Empty
        For Each dr As DataRow In dt.Rows
            ' Each pass overwrites the box, so it ends holding the last type returned, and it is
            ' left unchanged when there are no rows.
            TxtCategary.Text = dr("type") & String.Empty
            myCategary += dr("type") & ","
        Next
        If myCategary.Length() > 0 Then
            ' Drops the trailing comma, so "A,B," becomes "A,B".
            myCategary = Mid(myCategary, 1, Len(myCategary) - 1)
        End If
    End Sub

   
End Class

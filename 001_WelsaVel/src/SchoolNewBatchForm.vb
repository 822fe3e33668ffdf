' Lists the school batches joined to their class names and inserts new ones. On load the entry
' boxes are cleared and the grid is filled. Pressing Enter in the class box looks the name up, and
' the matching id is kept in myClassId, which Save checks and ClearEntry resets to 0. Save gives
' the new batch the highest existing id plus one, inserts it, then clears the boxes and reloads
' the grid. Quit closes the form, unwinds the shared shadow-form counters and re-enables the form
' stored in meLoadFrom.
Imports System.Data.OleDb
''' <summary>
''' The school batches (schBatch): lists every batch with its class and adds new ones. A batch
''' belongs to a class of the classes table (cid), starts on a date at a time, lasts a number of
''' minutes (endTime is the start time plus the duration) and takes at most maxStd students.
''' </summary>
Partial Friend Class SchoolNewBatchForm
    Public meLoadAs As String
    Public meLoadFrom As Form
    Dim myClassId As Double

    Private Sub SchoolNewBatchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 860
        Me.Height = 480
        ' The form is centred on the main window by using the mainwidth and mainheight values.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        ClearEntry()
        Load_Batches()
    End Sub

    ''' <summary>Shows every batch with its class name, in class and batch order.</summary>
    Public Sub Load_Batches()
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim da As New OleDbDataAdapter("select c.classname,b.batchName,b.batchShort,b.startDate,b.startTime,b.duration,b.maxStd,b.id from schBatch as b,classes as c where c.id=b.cid order by c.classname,b.batchName", cn)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 2)
        DGV.DataSource = dt
        DGV.Columns("id").Visible = False
        ' Column i of the grid takes the width of box i. The first seven columns of the select
        ' must therefore stay in the same order as this array, and id, the eighth column, is
        ' hidden.
        Dim boxes() As TextBox = {txtClassName, txtBatchName, txtBatchShort, txtStartDate, txtStartTime, txtDuration, txtMaxStd}
        For i As Integer = 0 To boxes.Length - 1
            DGV.Columns(i).Width = boxes(i).Width + 4
        Next
        DGV.Columns("startDate").DefaultCellStyle.Format = "dd/MM/yyyy"
        DGV.Columns("startTime").DefaultCellStyle.Format = "HH:mm"
    End Sub

    Private Sub ClearEntry()
        ' A value of 0 means no class has been chosen, and Save refuses to insert while it stays
        ' 0.
        myClassId = 0
        For Each t As TextBox In {txtClassName, txtBatchName, txtBatchShort, txtStartDate, txtStartTime, txtDuration, txtMaxStd}
            t.Text = ""
        Next
        txtStartDate.Text = Format(Today, "dd/MM/yyyy")
    End Sub

    ''' <summary>The id of the class of that name, or 0 when there is none.</summary>
    Private Function ClassIdOf(ByVal classname As String) As Double
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim cmd As New OleDbCommand("select id from classes where classname=?", cn)
        cmd.Parameters.AddWithValue("@classname", classname)
        Dim v As Object = cmd.ExecuteScalar()
        cn.Close()
        ' ExecuteScalar returns Nothing when no class matches and DBNull when the id is null, and
        ' both give 0. If several classes share a name, the first row returned is used.
        If v Is Nothing OrElse IsDBNull(v) Then Return 0
        Return Val(v)
    End Function

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtClassName.Enter, txtBatchName.Enter, txtBatchShort.Enter,
        txtStartDate.Enter, txtStartTime.Enter, txtDuration.Enter, txtMaxStd.Enter, btnSave.Enter, btnQuit.Enter
        ' Sender is typed Object, so these property sets are late-bound and need Option Strict
        ' Off.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtClassName.Leave, txtBatchName.Leave, txtBatchShort.Leave,
        txtStartDate.Leave, txtStartTime.Leave, txtDuration.Leave, txtMaxStd.Leave, btnSave.Leave, btnQuit.Leave
        ' Buttons go back to white and text boxes to WhiteSmoke.
        sender.BackColor = IIf(TypeOf sender Is Button, Color.White, Color.WhiteSmoke)
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enter moves on once the box holds a usable value (a known class, a name, a date, a time,
    ''' numbers); Esc quits.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtClassName.KeyDown, txtBatchName.KeyDown, txtBatchShort.KeyDown,
        txtStartDate.KeyDown, txtStartTime.KeyDown, txtDuration.KeyDown, txtMaxStd.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Esc runs the same steps as clicking Quit.
            btnQuit_Click(btnQuit, New EventArgs)
            Exit Sub
        End If
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' Suppressing the key press stops the text box from handling Enter itself.
        e.SuppressKeyPress = True
        Dim box As TextBox = CType(sender, TextBox)
        If box Is txtClassName Then
            ' myClassId changes only here. Save reads the stored id, not the current text of the
            ' class box.
            myClassId = ClassIdOf(txtClassName.Text.Trim)
            If myClassId = 0 Then
                MsgBox("Class not found: " & txtClassName.Text, MsgBoxStyle.Information)
                Exit Sub
            End If
        ElseIf box Is txtBatchName And txtBatchName.Text.Trim.Length = 0 Then
            Exit Sub
        ElseIf box Is txtStartDate And Not IsDate(txtStartDate.Text) Then
            Exit Sub
        ElseIf box Is txtStartTime And Not IsDate(txtStartTime.Text) Then
            Exit Sub
        End If
        ' Focus moves forward through tab stops only. The last argument is False, so it does not
        ' wrap past the final control.
        Me.SelectNextControl(box, True, True, True, False)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Duration and maxStd are not required, so empty boxes are saved as 0.
        If myClassId = 0 Or txtBatchName.Text.Trim.Length = 0 Or Not IsDate(txtStartDate.Text) Or Not IsDate(txtStartTime.Text) Then
            MsgBox("Class, batch name, start date and time are needed", MsgBoxStyle.Information)
            txtClassName.Focus()
            Exit Sub
        End If
        Dim startTime As Date = Convert.ToDateTime(txtStartTime.Text)
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim cmd As New OleDbCommand("select top 1 id from schBatch order by id desc", cn)
        Dim last As Object = cmd.ExecuteScalar()
        ' The new id is the highest id plus one. For example, a last id of 7 gives 8, and an empty
        ' table gives 1.
        Dim newId As Double = IIf(last Is Nothing OrElse IsDBNull(last), 0, Val(last)) + 1
        ' OleDb binds parameters by position, so the AddWithValue calls must follow this column
        ' order. Their names are not used for matching.
        cmd = New OleDbCommand("insert into schBatch(cid,id,batchName,batchShort,startDate,startTime,duration,endTime,maxStd,status) values(?,?,?,?,?,?,?,?,?,?)", cn)
        cmd.Parameters.AddWithValue("@cid", myClassId)
        cmd.Parameters.AddWithValue("@id", newId)
        cmd.Parameters.AddWithValue("@batchName", txtBatchName.Text.Trim)
        cmd.Parameters.AddWithValue("@batchShort", txtBatchShort.Text.Trim)
        cmd.Parameters.AddWithValue("@startDate", Convert.ToDateTime(txtStartDate.Text))
        cmd.Parameters.AddWithValue("@startTime", startTime)
        cmd.Parameters.AddWithValue("@duration", Val(txtDuration.Text))
        ' endTime is the start plus the duration in minutes. For example, 09:30 plus 90 gives
        ' 11:00. A time-only text converts to today's date at that time.
        cmd.Parameters.AddWithValue("@endTime", startTime.AddMinutes(Val(txtDuration.Text)))
        cmd.Parameters.AddWithValue("@maxStd", Val(txtMaxStd.Text))
        cmd.Parameters.AddWithValue("@status", "ACTIVE")
        cmd.ExecuteNonQuery()
        cn.Close()
        ClearEntry()
        Load_Batches()
        txtClassName.Focus()
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
        ' These steps undo the counters used when the form opened. meLoadFrom must be set before
        ' Quit runs.
        sbaIndex = sbaIndex - 1
        newShadowForm(IndexShadow).Close()
        IndexShadow = IndexShadow - 1
        loadframe()
        meLoadFrom.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
End Class

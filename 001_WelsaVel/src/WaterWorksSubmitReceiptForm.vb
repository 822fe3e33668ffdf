' Rebuilds the receipt columns of the waterbills table from the voucher records, with the run
' triggered from a small MDI child form. The Submit click disables the form, shows the wait form
' and calls recpt_Submit, which works in three passes over one open connection. First it clears
' every bill's receipt fields. Then it applies each voucher credit to the bill whose id matches
' the voucher's pcode. Finally it recomputes each bill's outstanding amount against the entered
' last date, moving the wait form's progress bar through the second and third passes.
Imports System.Data.OleDb

Public Class WaterWorksSubmitReceiptForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' Centres the form inside the area given by the mainwidth and mainheight2 values; with
    ''' mainwidth 1280, Left becomes (1280 - 480) / 2 = 400.
    ''' </summary>
    Private Sub WaterWorksSubmitReceiptForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 480
        Me.Height = 200
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    Private Sub txtLastDate_Enter(sender As Object, e As EventArgs) Handles txtLastDate.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtLastDate_Leave(sender As Object, e As EventArgs) Handles txtLastDate.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub

    ''' <summary>
    ''' Enter moves focus forward and Up moves it back by sending Tab and Shift+Tab, while Escape
    ''' runs the same path as the cancel button.
    ''' </summary>
    Private Sub txtLastDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLastDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub

    Private Sub btnSubmit_Enter(sender As Object, e As EventArgs) Handles btnSubmit.Enter, btnCancelReort.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnSubmit_Leave(sender As Object, e As EventArgs) Handles btnSubmit.Leave, btnCancelReort.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        ' Disabling the form blocks a second submit while the update runs, and the Finally block
        ' re-enables it even if recpt_Submit throws; in that case the exception passes on and the
        ' focus call below is skipped.
        Me.Enabled = False
        Try
            WaitShadow.Close()
            WaitShadow.Show()
            pleasewaitform.lblMsg1.Text = "Updating Amount"
            WaitShadow.ShadoAlign(pleasewaitform)
            recpt_Submit()
        Finally
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End Try
        txtLastDate.Focus()
    End Sub
    ''' <summary>
    ''' Undoes the state set in Load by calling loadframe, and re-enables mainform before this form
    ''' closes, so that focus can return to its first button.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        Me.Close()
        ReportShadowForm.Close()
    End Sub

    Private Sub recpt_Submit()
        pleasewaitform.pgBar.Minimum = 0
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.Refresh()

        ' The date is parsed before the connection opens, so a date that fails to parse stops the
        ' run before any table is touched.
        Dim lastDate As DateTime = Convert.ToDateTime(txtLastDate.Text)

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' Each statement commits on its own, so an exception partway through leaves earlier
        ' updates in place, and Finally still closes the connection.
        Try

        Dim cm As New OleDbCommand
        cm = New OleDbCommand
        cm.Connection = cn
        ' The reset runs before credits are applied, so bills with no matching voucher end with
        ' deposit 0, null dates and F_REBET 0.
        cm.CommandText = "update waterbills set deposit=0,edate=null,ldate=null,F_REBET=0,nout=0,recpt=0," &
            "[date]='',amount=rashi-rebet"
        cm.ExecuteNonQuery()


        cm = New OleDbCommand
        cm.Connection = cn
        ' Only vouchers with a positive credit and eno = 1 are read, joined to ledgername through
        ' pcode1 to pick up scode.
        cm.CommandText = "select w.E_date,w.credit,w.pcode,w.entrySno,w.entryno,l.scode from vouchers as w," &
            "ledgername as l where w.credit>0 and w.eno=1 and l.id=w.pcode1 order by w.pcode"
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(cm)
        da.Fill(dt)
        pleasewaitform.pgBar.Maximum = dt.Rows.Count
        Dim x As Integer = 0
        Dim total As Double = 0

        If dt.Rows.Count > 0 Then
            For Each row1 As DataRow In dt.Rows

                cm = New OleDbCommand
                cm.Connection = cn
                ' A bill matched by several vouchers adds up their credits through deposit+?, but
                ' its date, recpt, eDate and lDate keep the values from the last voucher applied.
                cm.CommandText = "update waterbills set deposit=deposit+?,[date]=?,recpt=?,eDate=?,lDate=? " &
                    "where id=? "
                ' OleDb binds ? placeholders by the order parameters are added, not by name, so
                ' these Add calls must stay in the same order as the SQL.
                cm.Parameters.AddWithValue("@deposit", row1("credit"))
                cm.Parameters.AddWithValue("@date", row1("scode"))
                cm.Parameters.AddWithValue("@recpt", row1("entrySno"))
                cm.Parameters.AddWithValue("@eDate", row1("e_date"))
                ' The masked text includes the dashes and is parsed with the current culture. A
                ' blank or partial date throws before the reset runs.
                cm.Parameters.AddWithValue("@lDate", lastDate)
                cm.Parameters.AddWithValue("@id", row1("pcode"))
                cm.ExecuteNonQuery()
                total += row1("credit")
                x += 1
                pleasewaitform.pgBar.Value = x
                pleasewaitform.pgBar.Refresh()
            Next
        End If

        cm = New OleDbCommand
        cm.Connection = cn
        cm.CommandText = "select * from waterBills order by type"
        dt = New DataTable
        Dim da2 As New OleDbDataAdapter(cm)
        da2.Fill(dt)
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = dt.Rows.Count
        x = 0
        If dt.Rows.Count > 0 Then
            For Each row As DataRow In dt.Rows


                ' A bill with a positive deposit got its edate from a voucher in the pass above.
                ' For example, take deposit 500, pamount 1200, kool 1100 and rebet 100. An edate
                ' on or before the last date gives nout 700, and a later edate gives nout 600 and
                ' F_rebet 100.
                If row("deposit") > 0 Then
                    If Convert.ToDateTime(row("edate")) <= lastDate Then
                        cm = New OleDbCommand
                        cm.Connection = cn
                        cm.CommandText = "update waterbills set nout=pamount-deposit where id=? "
                        cm.Parameters.AddWithValue("@id", row("id"))
                        cm.ExecuteNonQuery()
                    Else
                        If row("pamount") <= 0 Then

                            cm = New OleDbCommand
                            cm.Connection = cn
                            cm.CommandText = "update waterbills set nout=pamount-deposit where id=? "
                            cm.Parameters.AddWithValue("@id", row("id"))
                            cm.ExecuteNonQuery()
                        Else

                            cm = New OleDbCommand
                            cm.Connection = cn
                            cm.CommandText = "update waterbills set nout=kool-deposit,F_rebet=rebet where id=? "
                            cm.Parameters.AddWithValue("@id", row("id"))
                            cm.ExecuteNonQuery()
                        End If

                    End If
                ElseIf row("pamount") <= 0 Then
                    cm = New OleDbCommand
                    cm.Connection = cn
                    cm.CommandText = "update waterbills set nout=pamount-deposit where id=? "
                    cm.Parameters.AddWithValue("@id", row("id"))
                    cm.ExecuteNonQuery()
                Else

                    cm = New OleDbCommand
                    cm.Connection = cn
                    cm.CommandText = "update waterbills set nout=kool-deposit,F_rebet=rebet where id=? "
                    cm.Parameters.AddWithValue("@id", row("id"))
                    cm.ExecuteNonQuery()
                End If

                x += 1
                pleasewaitform.pgBar.Value = x
                pleasewaitform.pgBar.Refresh()
            Next
        End If

        Finally
            cn.Close()
        End Try
    End Sub
End Class

' Runs a console form where text typed into txtCommand is either matched against a few keyword
' commands or executed as SQL, and each executed command is logged and added as a row to the
' history grid DGV. SELECT results are loaded into a DataTable and shown in DGV1, which sits over
' the history until Escape is pressed in it. Commands go through one of two connections: myConNew,
' which is opened and closed for each command, or ImportCon, which DataBaseforImport opens from a
' text file and keeps open while meAsSql is "yes". The DOWNLOAD FROM SERVER keyword replaces a
' fixed list of local tables with rows read from a server database. Each table is copied in its
' own transaction, and the copy stops at the first failure through StopDownload. The Up and Down
' arrow keys cycle through the history rows, with si holding the current position.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Windows
Imports System.Data
Imports System.Linq
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports System.Xml.XPath

Public Class DirectCommandForm

    ''' <summary>
    ''' Connection used when meAsSql is not "yes". Load sets it to connectionString, SELECT COMPANY
    ''' switches it to connectionStringLogin, and btnExecute_Click opens and closes it around every
    ''' command.
    ''' </summary>
    Private myConNew As New OleDbConnection
    ''' <summary>
    ''' Index of the history row last recalled with Up or Down. The value 0 means both "first row"
    ''' and "no position yet", which is why the arrow handlers treat 0 as a special case.
    ''' </summary>
    Private si As Integer = 0
    ''' <summary>
    ''' These four values are filled in DataBaseforImport from the first four lines of the settings
    ''' file, in this order: path, database, user id, password.
    ''' </summary>
    Dim myServerPath As String
    Dim myServerDataBase As String
    Dim myServerUserId As String
    Dim myServerUserPass As String

    ''' <summary>
    ''' SQL Server connection built by DataBaseforImport. Unlike myConNew, it stays open across
    ''' commands until it is replaced, until SELECT COMPANY closes it, or until the form closes.
    ''' </summary>
    Dim ImportCon As New OleDbConnection
    ''' <summary>
    ''' A value of "yes" sends btnExecute_Click commands to ImportCon, and any other value sends
    ''' them to myConNew. It is set to "yes" only after ImportCon.Open succeeds.
    ''' </summary>
    Dim meAsSql As String = "no"

    Public Sub New()

        InitializeComponent()
        ' The form attaches itself as an MDI child of MainMdi before it is shown, and then shows
        ' mainform.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Styles the history grid and adds its only column, "command". Every history read and write
    ''' elsewhere addresses cells by that column name. The column width copies Me.Width, so this has
    ''' to run after Load has sized the form.
    ''' </summary>
    Sub DGV_design()
        With DGV
            .BackgroundColor = Color.AliceBlue

            .DefaultCellStyle.BackColor = Color.AliceBlue
            .RowTemplate.Height = 30
            Call SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Color.AliceBlue, "Courier New", Color.Black, Color.White, Color.Black, 7)

            DGV.Columns.Add("command", "command")
            DGV.Columns("command").Width = Me.Width
        End With
    End Sub
    ''' <summary>
    ''' Lays out the controls from the form size. The textbox is placed at the bottom first, because
    ''' both grids take their heights from txtCommand.Top.
    ''' </summary>
    Private Sub DirectCommandForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        ' The form size comes from the shared values mainwidth and mainheight2, and the height is
        ' one pixel less than mainheight2.
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        '**form end

        '** Texbox
        txtCommand.Left = 0
        ' Anchors the textbox 5 pixels above the bottom edge. For example, a form height of 600
        ' and a textbox height of 20 give Top = 575.
        txtCommand.Top = Me.Height - txtCommand.Height - 5
        txtCommand.Width = Me.Width - 10

        '** Label1
        Label1.Text = "Direct Command"
        Label1.Width = Me.Width
        Label1.Left = 0
        Label1.Top = 0


        '**DGV Setting 
        DGV.Top = Label1.Height
        ' Fills the space between the label and the textbox, less a 10-pixel gap. With a label
        ' height of 23 and txtCommand.Top = 575, the height is 575 - 23 - 10 = 542.
        DGV.Height = txtCommand.Top - DGV.Top - 10
        DGV.Width = Me.Width


        ' Called only here, after Me.Width is set, so the "command" column is created once and at
        ' full width.
        DGV_design()

        '**DGV1 setting

        DGV1.ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
        DGV1.Left = 0
        DGV1.Top = Label1.Height
        DGV1.Width = Me.Width
        ' DGV1 covers the same area as DGV (without the 10-pixel gap) and starts hidden, so it
        ' overlays the history when a result set is shown.
        DGV1.Height = txtCommand.Top - DGV1.Top
        DGV1.Visible = False

        '****===
        Me.BackColor = Color.AliceBlue
        ' On a fresh form meAsSql still holds its initial "no", so the local connection string is
        ' assigned here before any command runs.
        If meAsSql <> "yes" Then
            myConNew.ConnectionString = connectionString

        End If

    End Sub


    ''' <summary>
    ''' Handles every key in the command box, checking in a fixed order: Escape, the exact-text
    ''' keywords (each ends in Exit Sub), the general Return case, and finally the Up and Down
    ''' history keys.
    ''' </summary>
    Private Sub txtCommand_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCommand.KeyDown
        ' Escape closes both this form and ShadowForm, re-enables mainform, and returns focus to
        ' its Button0.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.Close()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()

        End If

        ' MYARRAY copies the first two columns of MainMdi.MyArrary into a two-column table and
        ' shows it in DGV1. It is neither logged nor added to the history, and Exit Sub stops it
        ' from also being run as SQL.
        If e.KeyCode = Keys.Return And txtCommand.Text = "MYARRAY" Then

            Dim dt As New DataTable()
            dt.Columns.Add("a")
            dt.Columns.Add("b")


            Dim i As Integer = 0

            Dim dr As DataRow

            ' The loop runs for i = 0 through 12, which is 13 rows, so MyArrary needs at least 13
            ' rows and 2 columns.
            Do Until i > 12
                dt.Rows.Add()
                ' Each new row is fetched back by its index (Count - 1) so its two cells can be
                ' filled.
                dr = dt.Rows(dt.Rows.Count - 1)

                dr("a") = MainMdi.MyArrary(i, 0)
                dr("b") = MainMdi.MyArrary(i, 1)

                i += 1

            Loop

            DGV1.DataSource = dt
            DGV1.Visible = True
            ' The history grid is disabled while results are shown. DGV1_KeyDown re-enables it on
            ' Escape.
            DGV.Enabled = False
            DGV1.Focus()

            Exit Sub

        End If

        ' The download writes its own progress rows into DGV, so the keyword itself is not logged
        ' or added to the history.
        If e.KeyCode = Keys.Return And txtCommand.Text = "DOWNLOAD FROM SERVER" Then

            DownloadFromServer()
            Exit Sub

        End If

        ' Only displays ServerPath. Nothing is executed or recorded.
        If e.KeyCode = Keys.Return And txtCommand.Text = "WHAT IS MY IP" Then
            MsgBox(ServerPath)
            Exit Sub

        End If
        ' Any other Return is handled here unless the first four characters are "DELE". Such text
        ' is not run, logged or added to the history.
        If e.KeyCode = Keys.Return And Mid(txtCommand.Text, 1, 4) <> "DELE" Then
            ' RUN PROBAT is matched after UCase, so any letter case works. It runs the quote
            ' cleanup without logging or adding history.
            If UCase(txtCommand.Text) = "RUN PROBAT" Then
                run_probat()
            ElseIf Mid(txtCommand.Text, 1, 15) = "SELECT COMPDATA" Then

                DataBaseforImport(txtCommand.Text)
                btnExecute_Click()

            ElseIf Mid(txtCommand.Text, 1, 14) = "SELECT COMPANY" Then

                ' Close sits in its own Try so that a failure while closing cannot stop the switch
                ' to the login connection.
                Try
                    myConNew.Close()
                Catch Ex As Exception

                End Try
                myConNew.ConnectionString = connectionStringLogin
                ' Resetting meAsSql and closing ImportCon sends all later commands back to
                ' myConNew, which now uses connectionStringLogin.
                meAsSql = "no"
                ImportCon.Close()
                MsgBox("Selected")
            Else

                ' Every other text is logged, recorded and executed as SQL.
                btnExecute_Click()
            End If


        End If

        ''KEY UP
        If e.KeyCode = Keys.Up And DGV.Rows.Count > 0 Then
            If si = 0 Then
                txtCommand.Text = DGV.Rows(DGV.Rows.Count - 1).Cells("command").Value
                si = DGV.Rows.Count - 1
            Else
                si -= 1
                txtCommand.Text = DGV.Rows(si).Cells("command").Value

            End If
            Exit Sub
        End If
        ''KEY DOWN
        If e.KeyCode = Keys.Down And DGV.Rows.Count > 0 Then
            ' Down moves forwards and wraps. With 3 rows, si goes 0 → 1 → 2 → 0. With a single row
            ' both conditions fail, so si stays 0 and row 0 is shown again.
            If si = 0 And DGV.Rows.Count > 1 Then
                txtCommand.Text = DGV.Rows(1).Cells("command").Value
                si = 1
            Else
                If DGV.Rows.Count - 1 > si Then
                    si += 1
                    txtCommand.Text = DGV.Rows(si).Cells("command").Value
                Else
                    si = 0
                    txtCommand.Text = DGV.Rows(si).Cells("command").Value

                End If

            End If
            Exit Sub
        End If


    End Sub


    ''' <summary>
    ''' Enter and Leave set the same colours, so the box looks the same whether or not it has focus.
    ''' </summary>
    Private Sub txtCommand_Enter(sender As Object, e As EventArgs) Handles txtCommand.Enter
        txtCommand.BackColor = Color.DarkGreen
        txtCommand.ForeColor = Color.White

    End Sub

    Private Sub txtCommand_Leave(sender As Object, e As EventArgs) Handles txtCommand.Leave
        txtCommand.BackColor = Color.DarkGreen
        txtCommand.ForeColor = Color.White


    End Sub

    ''' <summary>
    ''' Clicking a history row copies its command back into the textbox and focuses it, ready for
    ''' editing or re-running.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.Rows.Count > 0 Then
            txtCommand.Text = DGV.Item("command", DGV.CurrentRow.Index).Value
            txtCommand.Focus()

        End If
    End Sub

    ''' <summary>
    ''' This is not bound to a button. It executes whatever txtCommand holds. The command is logged
    ''' through LogIn_LogOut with TranType "CMD" and the text as TranNo, and it gets a history row
    ''' before execution, so failed commands are recorded too.
    ''' </summary>
    Private Sub btnExecute_Click()
        LogIn_LogOut(New UserLogBookClass With {.WorkType = "New", .Ext = compid, .TranType = "CMD",
                                                .TranNo = txtCommand.Text, .TranDt = "", .TranAmt = "", .TranStatus = "", .TranParty = currentuserNAME,
                                                .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = ""})

        DGV.Rows.Add()
        DGV.Item("command", DGV.Rows.Count - 1).Value = txtCommand.Text
        Try
            ' myConNew is opened even when the command will run on ImportCon. If this Open throws,
            ' the Catch reports it and the command is not run on either connection.
            myConNew.Open()
            Dim dt As New DataTable()
            Dim da As New OleDbDataAdapter()
            Dim str As String = txtCommand.Text

            Dim cmd As New OleDbCommand()
            ' ImportCon is already open from DataBaseforImport, so it is neither opened nor closed
            ' here.
            If meAsSql = "yes" Then
                cmd = New OleDbCommand(str, ImportCon)

            Else


                cmd = New OleDbCommand(str, myConNew)

            End If
            ' CommandTimeout is measured in seconds, so long statements may run for up to 2000
            ' seconds.
            cmd.CommandTimeout = 2000
            ' Only text whose first six characters are "SELECT" (in any case, because of UCase)
            ' produces a grid. Everything else goes to ExecuteNonQuery with no row count shown.
            ' For example, " SELECT" with a leading space is run as a non-query.
            If UCase(Mid(txtCommand.Text, 1, 6)) = "SELECT" Then

                Dim da_ As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                da_.Fill(dt)
                ' Shows the result grid over the history. Focus moves to DGV1 so that Escape there
                ' returns to the command box.
                DGV1.DataSource = dt
                DGV1.Visible = True
                DGV.Enabled = False
                DGV1.Focus()

            Else

                cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception

            ' Every exception, including connection failures, is shown with the same syntax-error
            ' suffix.
            MsgBox(ex.Message + (vbCrLf + "Syntax error in your command"))

        Finally
            ' Closes myConNew whether or not the command succeeded, so the next command always
            ' starts from a closed connection.
            myConNew.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Escape in the result grid undoes the result view: it hides DGV1, drops its table, re-enables
    ''' the history and returns focus to the command box.
    ''' </summary>
    Private Sub DGV1_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV1.KeyDown
        If e.KeyCode = Keys.Escape Then
            DGV1.Visible = False
            DGV1.DataSource = Nothing
            DGV.Enabled = True
            txtCommand.Enabled = True
            txtCommand.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Removes single quotes from probat.batchno and dis.batch. It uses its own connection on
    ''' connectionString regardless of meAsSql. There is no transaction, so rows updated before an
    ''' error keep their changes.
    ''' </summary>
    Private Sub run_probat()
        '' Create A Connection 
        Dim myConn As New OleDbConnection
        myConn.ConnectionString = connectionString
        ' Open comes before the Try, so if it fails there is nothing for the Finally to close and
        ' the exception goes to the caller.
        myConn.Open()
        Try
        ''
        Dim dt As New DataTable()
        Dim da As New OleDbDataAdapter()
        Dim str As String = "select * from probat"

        Dim cmd As New OleDbCommand(str, myConn)
        Dim da_ As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        da_.Fill(dt)

        For Each r As DataRow In dt.Rows

            ' Replace removes every quote in the value. For example, "AB'12'" becomes "AB12".
            Dim bno As String = Replace(r("batchno"), "'", "")

            cmd = New OleDbCommand()

            cmd.Connection = myConn

            ' OleDb binds "?" placeholders by position, so the AddWithValue calls must follow the
            ' order of the placeholders. The "@" names are only labels.
            cmd.CommandText = "update probat set batchno=? where tempid=? and code=?"
            cmd.Parameters.AddWithValue("@batchno", bno)
            ' Each row is rewritten by matching its tempid and code values.
            cmd.Parameters.AddWithValue("@tempid", r("tempid"))
            cmd.Parameters.AddWithValue("@code", r("code"))
            cmd.ExecuteNonQuery()

        Next


        ' The second pass works the same way on dis, matching rows on misc1, code and voucher.
        cmd = New OleDbCommand("select * from dis", myConn)
        dt = New DataTable()

        da_ = New OleDbDataAdapter(cmd)
        da_.Fill(dt)

        For Each r As DataRow In dt.Rows

            Dim bno As String = Replace(r("batch"), "'", "")

            cmd = New OleDbCommand()

            cmd.Connection = myConn

            cmd.CommandText = "update dis set batch=? where misc1=? and code=? and voucher=?"
            cmd.Parameters.AddWithValue("@batch", bno)
            cmd.Parameters.AddWithValue("@misc1", r("misc1"))
            cmd.Parameters.AddWithValue("@code", r("code"))
            cmd.Parameters.AddWithValue("@voucher", r("voucher"))
            cmd.ExecuteNonQuery()
        Next
        Finally
            ' The connection is closed whether the loops finish or throw.
            myConn.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Builds the file name by removing "SELECT " from the command. For example, "SELECT COMPDATA1"
    ''' becomes "COMPDATA1" and reads "&lt;application folder&gt;\COMPDATA1.TXT". Replace removes
    ''' every occurrence, not just the leading one.
    ''' </summary>
    Sub DataBaseforImport(meloadfor As String)

        meloadfor = Replace(meloadfor, "SELECT ", "")

        Try
            If File.Exists(My.Application.Info.DirectoryPath + "\" + meloadfor + ".TXT") = True Then
                ' The fixed file number 16 is also closed in the Catch, so a later FileOpen on 16
                ' does not find it still open.
                FileOpen(16, (My.Application.Info.DirectoryPath & "\" & meloadfor & ".TXT"), OpenMode.Input)
                myServerPath = LineInput(16)
                myServerDataBase = LineInput(16)
                myServerUserId = LineInput(16)
                myServerUserPass = LineInput(16)
                FileClose(16)

                ' Any previous ImportCon is closed before a new connection object replaces it.
                ImportCon.Close()
                ImportCon = New OleDbConnection

                ' The SQLOLEDB connection string is built from the four lines just read.
                ImportCon.ConnectionString = "Provider=SQLOLEDB;" + "Data Source=" + myServerPath + ";Initial Catalog=" + myServerDataBase + ";uid=" + myServerUserId + ";password=" + myServerUserPass
                ImportCon.Open()

                ' meAsSql is set to "yes" only after Open succeeds, so a failed open leaves it at
                ' its previous value.
                meAsSql = "yes"


            Else
                ' When the file is missing, meAsSql and ImportCon stay as they were, and the
                ' btnExecute_Click that follows uses whichever connection was already active.
                MsgBox("Database PathFile Not found, Please Create It")
            End If

        Catch ex As Exception
            Try
                FileClose(16)
            Catch fex As Exception

            End Try
            ' ToString shows the full exception, including its stack trace, rather than only the
            ' message.
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub DGV1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV1.KeyPress
        ' ChrW(3) is the character produced by Ctrl+C. Marking it handled, together with
        ' ClipboardCopyMode.Disable, keeps result cells from being copied.
        If (e.KeyChar = ChrW(3)) Then
            e.Handled = True
        End If

    End Sub


    Private Sub DirectCommandForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' ImportCon is the only connection that can stay open between commands, so it is the one
        ' closed when the form closes.
        ImportCon.Close()
    End Sub

    ''' <summary>
    ''' Cleans up after a failed table copy. The caller exits right after this, so later tables are
    ''' not touched, while tables committed earlier keep their new rows.
    ''' </summary>
    Private Sub StopDownload(tr As OleDbTransaction, CompCon As OleDbConnection, ServCon As OleDbConnection, ex As Exception)
        Try
            ' Rollback errors are ignored. tr can be Nothing, or can still be an earlier committed
            ' transaction, if BeginTransaction itself failed.
            tr.Rollback()
        Catch rex As Exception

        End Try
        ' Appends to the current progress row, turning for example "ITEMS STARTED....." into
        ' "ITEMS STARTED.....FAILED".
        DGV.Item("command", DGV.Rows.Count - 1).Value += "FAILED"
        MsgBox(ex.ToString())
        ' CompCon.Close is not wrapped in a Try, so an error while closing it would escape to the
        ' caller.
        CompCon.Close()
        Try
            ServCon.Close()
        Catch cex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Get_ServerDetails is called first to fill ServInfo, whose four fields are passed through
    ''' EncryptDecrypt.DecryptData to build the server connection string. Thirteen local tables are
    ''' then rebuilt one after another, in the order the code lists them.
    ''' </summary>
    Private Sub DownloadFromServer()
        Get_ServerDetails()

        Dim meremoveid As String = String.Empty

        Dim ServCon As New OleDbConnection
        Try
            ServCon = New OleDbConnection

            ServCon.ConnectionString = "Provider=SQLOLEDB;" + "Data Source=" + EncryptDecrypt.DecryptData(ServInfo.ip) + ";Initial Catalog=" + EncryptDecrypt.DecryptData(ServInfo.database) + ";uid=" + EncryptDecrypt.DecryptData(ServInfo.user) + ";password=" + EncryptDecrypt.DecryptData(ServInfo.pass)

            ' If the server connection fails, the method returns before opening the local
            ' connection or adding any history row.
            ServCon.Open()

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try


        Dim CompCon As New OleDbConnection

        CompCon.ConnectionString = connectionString
        ' The local side uses connectionString regardless of meAsSql or ImportCon.
        CompCon.Open()
        Dim cmd As New OleDbCommand
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim tr As OleDbTransaction = Nothing
        DGV.Rows.Add()
        DGV.Item("command", DGV.Rows.Count - 1).Value = "SLIPNO STARTED....."
        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            ' The delete and every insert for this table share one transaction on CompCon, so if
            ' any insert fails the rollback restores the deleted rows. The server read runs on
            ' ServCon, outside this transaction.
            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from slipno "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            ' Server tables are named "l" + CuInfo.licNo + "_" + compid + "_" + table. For
            ' example, licNo 7 and compid 3 give "l7_3_slipno".
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_slipno "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            ' Builds the column list and placeholders from the server result. Columns code and
            ' name give "[code],[name]," and "?,?,", and the trailing commas are then trimmed off.
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            ' The guard keeps Mid from receiving a length of -1 when the server table has no
            ' columns.
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            ' Inserts one row at a time. The local table must have every column that the server
            ' table returned, with the same names.
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into slipno(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    ' All three branches pass the cell value (DBNull is passed explicitly).
                    ' Parameters are added in dt.Columns order, which matches the "?" order in the
                    ' statement.
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If


                Next
                cmd.ExecuteNonQuery()


            Next
            ' Each table commits on its own, so a failure later in the download does not undo
            ' tables already copied.
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        ' The progress row changes from "... STARTED....." to "... STARTED.....COMPLETED" only
        ' after the commit succeeds.
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"


        DGV.Rows.Add()
        ' mdoc goes through the same delete, read, insert and commit steps as slipno, using the
        ' server table ending "_mdoc".
        DGV.Item("command", DGV.Rows.Count - 1).Value = "MDOC STARTED....."
        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from mdoc "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_mdoc "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into mdoc(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If


                Next
                cmd.ExecuteNonQuery()


            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' items repeats the same steps. Any failure here leaves slipno and mdoc already replaced.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "ITEMS STARTED....."


        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from items "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_items "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into items(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If


                Next
                cmd.ExecuteNonQuery()


            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' probat repeats the same steps, except for the column removal below.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "PROBAT STARTED....."

        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from probat "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_probat "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)
            ' tempid is removed before the column list is built, so it is not copied from the
            ' server. Columns.Remove throws if the server table has no tempid, which sends this
            ' step to StopDownload.
            dt.Columns.Remove("tempid")
            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into probat(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If


                Next
                cmd.ExecuteNonQuery()


            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' supportall is copied with every server column included.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "SUPPORTALL STARTED....."


        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from supportall "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_supportall "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into supportall(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try

        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' hsnmst repeats the same steps, except for the column removal below.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "HSNMST STARTED....."

        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from hsnmst "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_hsnmst "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            ' id is left out of the hsnmst insert. The server table must contain an id column, or
            ' Remove throws.
            dt.Columns.Remove("id")

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into hsnmst(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' ledgername is copied with all columns, following the slipno pattern.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "LEDGERNAME STARTED....."


        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from ledgername "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_ledgername "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)


            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into ledgername(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next

            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"


        DGV.Rows.Add()
        ' customer is copied with all columns, following the slipno pattern.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "CUSTOMER STARTED....."


        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from customer "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_customer "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)


            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into customer(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try

        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"
        DGV.Rows.Add()
        ' mdis is copied with all columns. It is separate from dis, which is handled next.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "MDIS STARTED....."


        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from mdis "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_mdis "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into mdis(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' dis repeats the same steps, except for the column removal below.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "DIS STARTED....."

        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from dis "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_dis "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            ' As with hsnmst, the id column is removed, so it is not copied and must exist on the
            ' server table.
            dt.Columns.Remove("id")

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into dis(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"


        DGV.Rows.Add()
        ' vouchers is copied with all columns, following the slipno pattern.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "VOUCHERS STARTED....."


        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from vouchers "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_vouchers "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into vouchers(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        DGV.Rows.Add()
        ' pend is copied with all columns, following the slipno pattern.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "PEND STARTED....."

        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from pend "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_pend "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into pend(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If

                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"


        DGV.Rows.Add()
        ' pendings is the last table. It also copies all columns.
        DGV.Item("command", DGV.Rows.Count - 1).Value = "PENDINGS STARTED....."

        Try
            cmd = New OleDbCommand()
            cmd.Connection = CompCon

            tr = CompCon.BeginTransaction()
            cmd.Transaction = tr
            cmd.CommandText = "delete from pendings "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand

            cmd.Connection = ServCon
            cmd.CommandText = "SELECT * from l" & CuInfo.licNo & "_" & compid & "_pendings "
            Dim da_dis As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da_dis.Fill(dt)

            Dim cols As String = String.Empty
            Dim params As String = String.Empty
            For Each c As DataColumn In dt.Columns
                cols &= "[" & c.ColumnName & "],"
                params &= "?,"
            Next
            If cols.Length > 0 Then
                cols = Mid(cols, 1, Len(cols) - 1)
                params = Mid(params, 1, Len(params) - 1)
            End If
            For Each dr In dt.Rows
                cmd = New OleDbCommand
                cmd.Connection = CompCon
                cmd.CommandText = "insert into pendings(" & cols & ") Values(" & params & ")"
                cmd.Transaction = tr
                For Each c As DataColumn In dt.Columns
                    If IsDBNull(dr(c.ColumnName)) Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, DBNull.Value)
                    ElseIf dr(c.ColumnName).ToString.Length = 0 Then
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))

                    Else
                        cmd.Parameters.AddWithValue("@" & c.ColumnName, dr(c.ColumnName))
                    End If
                Next
                cmd.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            StopDownload(tr, CompCon, ServCon, ex)
            Exit Sub
        End Try
        DGV.Item("command", DGV.Rows.Count - 1).Value += "COMPLETED"

        ' Both connections are closed only after every table has completed. Errors while closing
        ' the server connection are ignored.
        CompCon.Close()
        Try
            ServCon.Close()
        Catch ex As Exception

        End Try

    End Sub


End Class

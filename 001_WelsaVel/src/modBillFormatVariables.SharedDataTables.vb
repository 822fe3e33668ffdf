' Loads lookup tables from the OLE DB database into module-level DataTables that other code reads,
' and builds one settings table in memory. Each loader opens its own connection from the shared
' connectionString, fills a fresh DataTable and shows any exception in a message box instead of
' rethrowing. The button-path loader also seeds a user's rows from user 1's rows when the user has
' too few. The template loader retries its queries after calling
' WavesSelfDoctor.CreateTable_WhatsAppTemplate when a query fails.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Web.UI.WebControls.Menu
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports Newtonsoft.Json


Module modBillFormatVariables

    ''' <summary>
    ''' Both tables are replaced wholesale by their loaders, so callers holding an older reference
    ''' keep the old rows.
    ''' </summary>
    Public dtMdoc As DataTable
    Public dtPrnSetup As DataTable
    Sub TreeViewSetting_Rearange()
        ' Columns are added by name only, so every column is String and the numbers below are
        ' stored as text, for example "90".
        DtTreeViewSetting = New DataTable
        DtTreeViewSetting.Columns.Add("sno")
        DtTreeViewSetting.Columns.Add("question")
        DtTreeViewSetting.Columns.Add("fldname")
        DtTreeViewSetting.Columns.Add("answer")
        DtTreeViewSetting.Columns.Add("position")
        DtTreeViewSetting.Columns.Add("length")
        DtTreeViewSetting.Columns.Add("default")
        ' Each block appends an empty row and fills the last row through Rows.Count - 1. The four
        ' rows share fldname "frmname", an empty answer, position 0 and length 80, and differ in
        ' sno, question and default.
        DtTreeViewSetting.Rows.Add()
        With DtTreeViewSetting.Rows(DtTreeViewSetting.Rows.Count - 1)
            .Item("sno") = 1
            .Item("question") = "NONE MOVING PRODUCT CALCULATION DAYS"
            .Item("fldname") = "frmname"
            .Item("answer") = ""
            .Item("position") = 0
            .Item("length") = 80
            .Item("default") = "90"
        End With
        DtTreeViewSetting.Rows.Add()
        With DtTreeViewSetting.Rows(DtTreeViewSetting.Rows.Count - 1)
            .Item("sno") = 2
            .Item("question") = "SLWO MOVING PRODUCT CALCULATION DAYS"
            .Item("fldname") = "frmname"
            .Item("answer") = ""
            .Item("position") = 0
            .Item("length") = 80
            .Item("default") = "60"
        End With
        DtTreeViewSetting.Rows.Add()
        With DtTreeViewSetting.Rows(DtTreeViewSetting.Rows.Count - 1)
            .Item("sno") = 3
            .Item("question") = "SLWO MOVING PRODUCT SHOW WHEN NUMBER OF TRANS.<="
            .Item("fldname") = "frmname"
            .Item("answer") = ""
            .Item("position") = 0
            .Item("length") = 80
            .Item("default") = "5"
        End With
        DtTreeViewSetting.Rows.Add()
        With DtTreeViewSetting.Rows(DtTreeViewSetting.Rows.Count - 1)
            .Item("sno") = 4
            .Item("question") = "NONE MOVING LEDGERS CALCULATION DAYS"
            .Item("fldname") = "frmname"
            .Item("answer") = ""
            .Item("position") = 0
            .Item("length") = 80
            .Item("default") = "30"
        End With
    End Sub
    Sub DataTable_MDOC()
        Try
            Dim conn As OleDbConnection
            conn = New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "select * from mdoc"
            Dim dr = New OleDbDataAdapter(cmd)
            ' The new table is assigned before Fill, so if Fill throws, dtMdoc is left as an empty
            ' table rather than the previous one.
            dtMdoc = New DataTable
            dr.Fill(dtMdoc)
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub DataTable_PrnSetup()
        Try
            Dim conn As OleDbConnection
            conn = New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "select * from prnSetup"
            Dim dr = New OleDbDataAdapter(cmd)
            ' As with dtMdoc, a failed Fill leaves dtPrnSetup empty.
            dtPrnSetup = New DataTable
            dr.Fill(dtPrnSetup)
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub DataTable_ButPath()
        Dim conn As OleDbConnection = Nothing
        Try
            conn = New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim mstr As String
            ' The loop ends once the current user has at least five rows, or when user 1 has too
            ' few to copy from.
            Do
                Dim cmd As OleDbCommand
                ' OLE DB binds "?" placeholders by position, so the "@usid" name is a label only.
                mstr = "select * from butpath where usid=? ORDER by id"
                cmd = New OleDbCommand(mstr, conn)
                cmd.Parameters.AddWithValue("@usid", currentuserID)
                ' Filled before it is handed on: this runs on a start-up loader thread while the window
                ' thread's buttons read dtButPath.
                Dim filled As New DataTable
                Dim dr = New OleDbDataAdapter(cmd)
                dr.Fill(filled)
                dtButPath = filled

                If dtButPath.Rows.Count >= 5 Then Exit Do

                ' Traced case: user 7 has 2 rows and user 1 has 12. The 12 rows are copied, the
                ' loop re-reads user 7, finds 12 and exits.
                mstr = "select * from butpath where usid=1"
                cmd = New OleDbCommand(mstr, conn)
                Dim dr1 = New OleDbDataAdapter(cmd)
                Dim dt1 As New DataTable
                dr1.Fill(dt1)
                ' When this exit is taken, dtButPath keeps the user's short list from the read
                ' above.
                If dt1.Rows.Count < 5 Then Exit Do

                ' The user's existing rows are removed first, so the copy replaces them instead of
                ' adding duplicates of the same ids.
                mstr = "delete from butpath where usid=?"
                cmd = New OleDbCommand(mstr, conn)
                cmd.Parameters.AddWithValue("@usid", currentuserID)
                cmd.ExecuteNonQuery()
                If dt1.Rows.Count > 0 Then
                    For Each Row As DataRow In dt1.Rows
                        cmd = New OleDbCommand
                        cmd.Connection = conn
                        ' Parameters must be added in the same order as the columns listed here,
                        ' because binding is positional. Each copy keeps user 1's id, commname and
                        ' path but gets the current user's id, tasktype "B" and an empty remark1.
                        cmd.CommandText = "insert into butpath(id,commname,path,usid,tasktype,remark1) values(?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@id", Row("id"))
                        cmd.Parameters.AddWithValue("@commname", Row("commname"))
                        cmd.Parameters.AddWithValue("@path", Row("path"))
                        cmd.Parameters.AddWithValue("@usid", currentuserID)
                        cmd.Parameters.AddWithValue("@tasktype", "B")
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.ExecuteNonQuery()
                    Next
                End If
            Loop
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub
    Sub DataTable_WABAs()
        Try
            Dim conn As OleDbConnection
            conn = New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            ' The loop leaves only through the Exit Do after both tables fill.
            Do
                Try
                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "select smsId,usedfor,id,template,tHeader,misc1 from WABATemplate"
                    Dim dr = New OleDbDataAdapter(cmd)
                    dtWABATemplate = New DataTable
                    dr.Fill(dtWABATemplate)
                Catch ex As Exception
                    ' After this call, Continue Do restarts at the template query, so
                    ' dtWABATemplate is read again before dtWABASetups is tried.
                    WavesSelfDoctor.CreateTable_WhatsAppTemplate()
                    Continue Do
                End Try
                Try
                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "select * from WABASetups"
                    Dim dr = New OleDbDataAdapter(cmd)
                    dtWABASetups = New DataTable
                    dr.Fill(dtWABASetups)
                    Exit Do
                Catch ex As Exception
                    ' No Exit Do follows, so the loop runs again from the template query and
                    ' refills both tables.
                    WavesSelfDoctor.CreateTable_WhatsAppTemplate()
                End Try
            Loop
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module

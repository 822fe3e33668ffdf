' Lists vouchers or jobs for import or export in the grid DGV, lets the user cycle the search
' column, delete server records and run an import by hand or on a timer. Load sets size, title and
' colors, then calls DGV_Fill; btnImport_Click loads detail rows into myIdt through ieConn, shows
' the wait forms and awaits CloseChallan. Ticking CheckAutoImport attaches Timer1_Tick, which
' refills the grid, checks every row and calls btnImport_Click. The handlers share form-level
' state: myDt, myIdt, ieConn, myDataType, SearchIn and myLastTime.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Threading
Imports WelsaVel.AI
Imports CyvaVio.Utility
Partial Public Class JobImportExportForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' KeyCode is a local copy; setting it to 0 marks the key as consumed, and the check at the
        ' end turns that into e.Handled.
        Dim KeyCode As Short = e.KeyCode

        ' Up, Down, PageUp, PageDown and Menu leave KeyCode unchanged, so the grid still moves.
        ' Every other key, including Case Else, sets KeyCode to 0 and is swallowed.
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Menu
            Case System.Windows.Forms.Keys.Escape
                ' Escape restores the frame, closes this form, then re-enables the main form and
                ' puts focus on its first button.
                loadframe()
                Me.Close()
                My.Forms.mainform.Enabled = True
                My.Forms.mainform.Buttons.Button0.Focus()
                KeyCode = 0
            Case System.Windows.Forms.Keys.Enter
                ' The message shows when there is no current row or the current row's voucher equals 0.
                If DGV.CurrentRow Is Nothing OrElse Not (DGV("voucher", DGV.CurrentRow.Index).Value <> 0) Then
                    MsgBox("No record found to modify")
                End If
                ' Enter never edits a row here; it only reports an empty or zero-voucher
                ' selection.
                KeyCode = 0

            Case System.Windows.Forms.Keys.F5
                ' F5 cycles the search mode no, date, name, pt, and back to no. The pt step is
                ' reached only when Setting.AskPatient is "Y"; otherwise name goes straight back
                ' to no, and any unexpected SearchIn value also resets to no. The active column is
                ' shown in bold and the grid is sorted ascending on it.
                If SearchIn = "no" Then
                    SearchIn = "date"
                    lblFind1.Text = "Find Date :["
                    lblSearch.Text = ""
                    DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                    DGV.Sort(DGV.Columns("chdate"), System.ComponentModel.ListSortDirection.Ascending)
                    DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)

                ElseIf SearchIn = "date" Then
                    SearchIn = "name"
                    lblFind1.Text = "Find Name :["
                    lblSearch.Text = ""
                    DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                    DGV.Sort(DGV.Columns("lname"), System.ComponentModel.ListSortDirection.Ascending)

                ElseIf Setting.AskPatient = "Y" And SearchIn = "name" Then
                    SearchIn = "pt"
                    lblFind1.Text = "Find Pt. :["
                    lblSearch.Text = ""
                    DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                    DGV.Sort(DGV.Columns("gene1"), System.ComponentModel.ListSortDirection.Ascending)
                Else
                    SearchIn = "no"
                    lblFind1.Text = "Find No.  :["
                    lblSearch.Text = ""
                    DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                    DGV.Sort(DGV.Columns("challan"), System.ComponentModel.ListSortDirection.Ascending)
                    DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                    DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                End If
                KeyCode = 0
            Case System.Windows.Forms.Keys.F6
                KeyCode = 0
            Case System.Windows.Forms.Keys.End
                ' Moves only when the grid has at least one row.
                If DGV.Rows.Count > 0 Then
                    DGV.Rows(DGV.Rows.Count - 1).Selected = True
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
                End If
                KeyCode = 0
            Case System.Windows.Forms.Keys.Home
                ' Home mirrors End: it selects the first row and makes its lname cell current so
                ' the grid scrolls to it.
                If DGV.Rows.Count > 0 Then
                    DGV.Rows(0).Selected = True
                    DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                End If
                KeyCode = 0
            Case System.Windows.Forms.Keys.Delete
                ' Answering No does nothing, but the key is still swallowed. Answering Yes with no
                ' current row only shows the message.
                reply = MsgBox("You want Delete this data from server?", MsgBoxStyle.YesNo)
                If reply = vbYes AndAlso DGV.CurrentRow Is Nothing Then
                    MsgBox("No record found to modify")
                ElseIf reply = vbYes Then
                    If myDataType = "sale" Or myDataType = "purchase" Or myDataType = "mixImportUpload" Then
                        ' The filter is built by concatenation, for example voucher 15 and challan
                        ' A7 give "voucher=15 and challan='A7'". Every myDt row with that pair is
                        ' matched, so one grid line can delete several server records.
                        Dim row As Data.DataRow() = myDt.Select("voucher=" & DGV("voucher", DGV.CurrentRow.Index).Value & " and challan='" & DGV("challan", DGV.CurrentRow.Index).Value & "'")
                        For Each svRow As System.Data.DataRow In row
                            ' Each matched row opens ieConn, runs its deletes and closes it again,
                            ' so ieConn must be closed when this loop starts.
                            ieConn.Open()
                            Dim myCmd12 As New OleDbCommand
                            ' AP and AR rows remove only the header from ordervouchers; rows with account
                            ' "N" remove their lines from ordermdis and orderdis; any other row
                            ' deletes nothing.
                            If svRow("mytype") = "AP" Or svRow("mytype") = "AR" Then
                                myCmd12 = New OleDbCommand
                                myCmd12.Connection = ieConn
                                ' ONLINE servers use shared table names; otherwise the name
                                ' carries a prefix built from CuInfo.licNo and compid, for example
                                ' licNo 12 and compid 3 give l12_3_ordervouchers.
                                If ServInfo.dType = "ONLINE" Then
                                    myCmd12.CommandText = "delete from ordervouchers WHERE voucher=?"
                                Else
                                    myCmd12.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_ordervouchers WHERE voucher=?"
                                End If
                                ' OleDb parameters are positional, so the order of AddWithValue
                                ' calls must match the order of the ? marks.
                                myCmd12.Parameters.AddWithValue("?", svRow("voucher"))

                                myCmd12.ExecuteNonQuery()
                            ElseIf svRow("account") = "N" Then
                                myCmd12 = New OleDbCommand
                                myCmd12.Connection = ieConn
                                If ServInfo.dType = "ONLINE" Then
                                    myCmd12.CommandText = "delete from ordermdis WHERE codep=? and voucher=?"
                                Else
                                    myCmd12.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_ordermdis WHERE codep=? and voucher=?"
                                End If
                                ' codep is added before voucher to match "codep=? and voucher=?".
                                myCmd12.Parameters.AddWithValue("?", svRow("codep"))
                                myCmd12.Parameters.AddWithValue("?", svRow("voucher"))

                                myCmd12.ExecuteNonQuery()

                                ' The same codep and voucher key is removed from orderdis after
                                ' ordermdis, each with its own command.
                                myCmd12 = New OleDbCommand
                                myCmd12.Connection = ieConn
                                If ServInfo.dType = "ONLINE" Then
                                    myCmd12.CommandText = "delete from orderdis WHERE codep=? and voucher=?"
                                Else
                                    myCmd12.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_orderdis WHERE codep=? and voucher=?"
                                End If
                                myCmd12.Parameters.AddWithValue("?", svRow("codep"))
                                myCmd12.Parameters.AddWithValue("?", svRow("voucher"))

                                myCmd12.ExecuteNonQuery()
                            End If
                            ieConn.Close()
                        Next
                        ' The grid is reloaded after all deletes so removed lines disappear.
                        DGV_Fill()
                    ElseIf myDataType = "receipt" Or myDataType = "payment" Then

                        ' Receipt and payment rows are matched on voucher only, and each match
                        ' deletes that voucher's header from ordervouchers. Any other myDataType
                        ' deletes nothing.
                        Dim row() As Data.DataRow = myDt.Select("voucher=" & DGV("voucher", DGV.CurrentRow.Index).Value & " ")
                        For Each svRow As System.Data.DataRow In row
                            ieConn.Open()
                            Dim myCmd12 As New OleDbCommand
                            myCmd12 = New OleDbCommand
                            myCmd12.Connection = ieConn
                            If ServInfo.dType = "ONLINE" Then
                                myCmd12.CommandText = "delete from ordervouchers WHERE voucher=?"
                            Else
                                myCmd12.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_ordervouchers WHERE voucher=?"
                            End If
                            myCmd12.Parameters.AddWithValue("?", svRow("voucher"))

                            myCmd12.ExecuteNonQuery()

                            ieConn.Close()
                        Next
                        DGV_Fill()
                    End If
                End If
                KeyCode = 0
            Case System.Windows.Forms.Keys.F7
                KeyCode = 0
            Case Else
                KeyCode = 0
        End Select

        ' Setting e.Handled stops the grid from also acting on the consumed key.
        If KeyCode = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnModifyAll_Enter(sender As Object, e As EventArgs) Handles btnImport.Enter, btnExit.Enter
        ' sender is Object, so BackColor and ForeColor are late-bound; both buttons turn blue
        ' while they have focus and revert on Leave.
        sender.BackColor = System.Drawing.Color.Blue
        sender.ForeColor = System.Drawing.Color.White
    End Sub

    Private Sub btnModifyAll_Leave(sender As Object, e As EventArgs) Handles btnImport.Leave, btnExit.Leave
        sender.BackColor = System.Drawing.Color.White
        sender.ForeColor = System.Drawing.Color.DarkBlue
    End Sub

    Private Sub butExit_Click(eventSender As Object, eventArgs As EventArgs) Handles btnExit.Click
        ' The shadow form is closed first; then this form closes, the frame is restored and
        ' control returns to the main form.
        My.Forms.ShadowForm.Close()
        Me.Close()
        loadframe()
        My.Forms.mainform.Enabled = True
        My.Forms.mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub JobImportExportForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            ' The form fills the top-left of the main area using the shared mainwidth and one less
            ' than mainheight2.
            Me.Width = mainwidth
            Me.Height = mainheight2 - 1
            Me.Left = 0
            Me.Top = 0

            lblTitle.Left = 0
            lblTitle.Top = 0
            lblTitle.Width = Me.Width

            ' Any meLoadAs value other than "import" is treated as export.
            If meLoadAs = "import" Then
                If myDataType = "sale" Then
                    lblTitle.Text = "LIST FOR IMPORT"
                Else
                    lblTitle.Text = "JOB LIST FOR IMPORT"
                End If

                btnImport.Text = "&Import"
            Else
                lblTitle.Text = "JOB LIST FOR EXPORT"
                btnImport.Text = "&Export"
            End If

            ' The number of open MDI child forms picks the color set: 0 to 6 map to Window1 to
            ' Window7. With 7 or more no call is made, and the colors read next are whatever
            ' ColorMenuModule already holds.
            Dim res = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)

            If res = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf res = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf res = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf res = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf res = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf res = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf res = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            colorMybaseBack = ColorMenuModule.ColorFormBack
            colorMybaseFore = ColorMenuModule.ColorTextFore
            colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
            colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

            Me.BackColor = colorMybaseBack
            ' The division gives a Double that is rounded into Left, for example width 1000 and
            ' panel 301 give 349.5, which rounds to 350.
            panelWait.Left = (Me.Width - panelWait.Width) / 2
            panelWait.Top = 100
            panelWait.Visible = False
            Job_NameIndex = 0

            ' unloadframe runs before layout and filling; the Escape and Exit paths call loadframe
            ' to undo it.
            unloadframe()

            align_Modify()

            DGV_Fill()

            DGV.Focus()
        Catch ex As Exception
            ' Any failure during load shows the full exception text, and the form stays open.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens ieConn against SQL Server with the stored, encrypted server details. It is left open
    ''' on success; any error is shown and ieConn is then not opened.
    ''' </summary>
    Private Sub ImpoExpo_DataConnection()
        Try
            ' When Get_ServerDetails returns False nothing happens and no message is shown.
            If Get_ServerDetails() = True Then
                Dim ip As String = EncryptDecrypt.DecryptData(ServInfo.ip)
                Dim database As String = EncryptDecrypt.DecryptData(ServInfo.database)
                Dim user As String = EncryptDecrypt.DecryptData(ServInfo.user)
                Dim pass As String = EncryptDecrypt.DecryptData(ServInfo.pass)

                ieConn = New OleDbConnection()
                ieConn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ip & ";Initial Catalog=" & database & ";uid=" & user & ";password=" & pass

                ieConn.Open()


            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the batchno of the probat row for this item code with a nonzero balance+B_D-o_d and
    ''' the highest tempid. For example, rows with tempid 9 (B2) and tempid 4 (B1) give "B2". When
    ''' no row matches or the batchno is blank, the result is "0.00" if Setting.BatchHeading is
    ''' "M.R.P." and an empty string otherwise.
    ''' </summary>
    Function get_BatchAvailable(icode As Double) As String
        Dim batchcode As String = String.Empty
        Dim wb As String = String.Empty
        wb = "balance"
        Dim sql As String = "select batchno,code," & wb & "+B_D-o_d AS ABC from probat where " & "code=" & icode & " "

        sql = sql & " AND " & wb & "+B_D-o_d<>0 order by tempid desc"

        Dim cnnbatch As New OleDbConnection()
        cnnbatch.ConnectionString = connectionString
        ' The query uses its own connection built from connectionString, not ieConn, and closes it
        ' right after filling.
        cnnbatch.Open()
        Dim adabt As New OleDbDataAdapter(sql, cnnbatch)
        Dim ds As New DataSet
        adabt.Fill(ds, "batch")
        cnnbatch.Close()

        If ds.Tables("batch").Rows.Count > 0 Then
            ' Appending String.Empty turns a null batchno into an empty string so Trim does not
            ' fail.
            If Trim(ds.Tables("batch").Rows(0)("batchno") & String.Empty).Length > 0 Then
                batchcode = ds.Tables("batch").Rows(0)("batchno")
            Else
                If Setting.BatchHeading = "M.R.P." Then
                    batchcode = "0.00"
                End If
            End If
        Else
            If Setting.BatchHeading = "M.R.P." Then
                batchcode = "0.00"
            End If
        End If

        Return batchcode
    End Function

    ''' <summary>
    ''' Timer1_Tick has no Handles clause; it runs only while CheckAutoImport_CheckStateChanged has
    ''' attached it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)

        ' The value is added as seconds: 10 for sale and mixImportUpload, 60 otherwise. With
        ' myLastTime at 10:00:00 and a sale list, the first tick at or after 10:00:10 runs the
        ' import.
        Dim minute As Integer = 60
        If myDataType = "sale" Then
            minute = 10
        ElseIf myDataType = "mixImportUpload" Then
            minute = 10
        End If
        If Date.Now >= DateAdd(DateInterval.Second, minute, myLastTime) And (CheckAutoImport.CheckState = CheckState.Checked Or CheckAutoImport.CheckState = CheckState.Indeterminate) Then

            ' The form is disabled during the run so user input cannot interleave with the refill
            ' and import.
            Me.Enabled = False

            DGV_Fill()

            ' Every row is checked so the import takes the whole list; with no rows the import is
            ' skipped.
            For i = 0 To DGV.Rows.Count - 1
                DGV("colCheck", i).Value = True
            Next
            If DGV.Rows.Count > 0 Then

                ' btnImport_Click is an Async Sub, so this call returns at its first incomplete
                ' Await and the lines after it can run before the import ends.
                btnImport_Click(btnImport, New System.EventArgs)
            End If

            ' The interval is measured from the end of each run, not from its start.
            myLastTime = Date.Now

            Me.Enabled = True

        End If

    End Sub

    Private Sub CheckAutoImport_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckAutoImport.CheckStateChanged
        ' Checked means auto import and print, Indeterminate means auto import only; both disable
        ' the manual button. Unchecked re-enables it and clears the caption.
        If CheckAutoImport.CheckState = CheckState.Checked Then
            btnImport.Enabled = False
            CheckAutoImport.Text = "Auto Import && Print "
        ElseIf CheckAutoImport.CheckState = CheckState.Indeterminate Then
            btnImport.Enabled = False
            CheckAutoImport.Text = "Auto Import "
        Else
            btnImport.Enabled = True
            CheckAutoImport.Text = ""
        End If

        If CheckAutoImport.CheckState = CheckState.Checked Or CheckAutoImport.CheckState = CheckState.Indeterminate Then
            ' Removing before adding keeps the handler attached once when the state moves between
            ' Checked and Indeterminate; removing a handler that is not attached has no effect.
            RemoveHandler Timer1.Tick, AddressOf Timer1_Tick
            AddHandler Timer1.Tick, AddressOf Timer1_Tick
        Else
            RemoveHandler Timer1.Tick, AddressOf Timer1_Tick
        End If
    End Sub


    Private Async Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

        Dim cmdUp As OleDbCommand

        Me.Enabled = False

        ' With an empty myDt nothing is imported; the form is only disabled and re-enabled.
        If myDt.Rows.Count > 0 Then

            ' For every type except receipt, myIdt is replaced with detail rows joined to their
            ' item billname, ordered by voucher then misc1. A receipt import keeps the previous
            ' myIdt.
            If myDataType <> "receipt" Then
                cmdUp = New OleDbCommand
                cmdUp.Connection = ieConn
                cmdUp.CommandText = "select d.*,i.billname from " & tableDisName & " as d," & tableItemsName & " as i where i.code=d.code ORDER by d.voucher,d.misc1"
                Dim adp = New OleDbDataAdapter(cmdUp)
                myIdt = New DataTable
                adp.Fill(myIdt)
            End If

            ' Closing before showing restarts the wait shadow if it was already open.
            My.Forms.WaitShadow.Close()
            My.Forms.WaitShadow.Show()
            If myDataType = "sale" Or myDataType = "receipt" Or myDataType = "payment" Then
                My.Forms.pleasewaitform.lblMsg1.Text = "Importing"
            Else
                My.Forms.pleasewaitform.lblMsg1.Text = "Importing Job"
            End If
            My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
            My.Forms.WaitShadow.Refresh()
            My.Forms.pleasewaitform.Refresh()

            ' The form stays disabled while CloseChallan is awaited, so the UI thread is free but
            ' user input is blocked.
            Await CloseChallan()

            My.Forms.mainform.Refresh()
            My.Forms.MainMdi.Refresh()
            Me.Refresh()
            My.Forms.WaitShadow.Close()
            My.Forms.pleasewaitform.Close()

            Me.Refresh()

            ' Only manual mode refills here; in auto mode the next timer run refills before
            ' importing.
            If CheckAutoImport.CheckState = CheckState.Unchecked Then
                DGV_Fill()
            End If
        End If
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns True when the passes finish; on any exception it shows the message and returns
    ''' False.
    ''' </summary>
    Public Async Function Import() As Task(Of Boolean)

        Try
            ' The mix pass looks up myIdt rows by voucher, so myIdt must already be filled, as
            ' btnImport_Click does for non-receipt types.
            If myDataType = "mix" Then
                For Each Row As Data.DataRow In myDt.Select("voucher>0")
                    If Row("mytype") = "SB" Or Row("mytype") = "AP" Then

                        Dim row1() As Data.DataRow = myIdt.Select("voucher = " & Row("voucher"))

                    End If
                Next
            End If

            If myDataType = "receipt" Or myDataType = "payment" Then
                Dim myPv As Double
                ' myPv starts at 0 and holds the last handled pValue, so the inner block runs only
                ' when pValue changes and editmode is True. For example, pValues 5, 5, 7 reach it
                ' for the first 5 and for 7.
                For Each view1Row As Data.DataRow In myDt.Select("voucher>0")

                    If Not (view1Row("pValue") = Val(myPv)) Then
                        If editmode = True Then
                            myPv = view1Row("pValue")
                            Dim cmd1 As OleDbCommand
                            Dim rowp() As Data.DataRow = Nothing

                        End If
                    End If
                Next
            End If

            Await Task.Delay(1)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        End Try

    End Function


End Class

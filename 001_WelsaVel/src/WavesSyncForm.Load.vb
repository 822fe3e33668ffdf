Imports System.ComponentModel

''' <summary>
''' The sync screen's own handlers: its load (the licence's server database, as Get_ServerDetails
''' gives it), the YES/NO choice of the masters, Sync (each chosen step's worker, the company
''' details always) and the account masters' worker.
''' </summary>
Partial Public Class WavesSyncForm

    Private Sub WavesSyncForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        txtInventory.Visible = True
        txtAccount.Visible = True
        txtInvEntry.Visible = True
        txtAccEntry.Visible = True
        ' The workers write the tables, company and settings straight into the server database
        ' (ConString) and the rows through the web service, which is given the same server.
        Try
            If Get_ServerDetails() Then
                SP = EncryptDecrypt.DecryptData(ServInfo.ip)
                SDB = EncryptDecrypt.DecryptData(ServInfo.database)
                SUI = EncryptDecrypt.DecryptData(ServInfo.user)
                SUP = EncryptDecrypt.DecryptData(ServInfo.pass)
                ConString = "Provider=SQLOLEDB;Data Source=" & SP & ";Initial Catalog=" & SDB & ";uid=" & SUI & ";password=" & SUP
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtInventory_Enter(sender As Object, e As EventArgs) Handles txtInventory.Enter, txtAccount.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtInventory_Leave(sender As Object, e As EventArgs) Handles txtInventory.Leave, txtAccount.Leave
        sender.BackColor = SystemColors.Control
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtInventory_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInventory.KeyPress, txtAccount.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    Private Sub txtInventory_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInventory.KeyDown, txtAccount.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If sender Is txtInventory Then txtAccount.Focus() Else btnSync.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtInventory.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each step whose box reads YES shows its progress bar in the box's place and starts its
    ''' worker; the company details always go. The last worker to finish says "Sync Completed".
    ''' </summary>
    Private Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        btnSync.Enabled = False
        If txtInventory.Text = "YES" Then
            txtInventory.Visible = False : pgInvMast.Visible = True
            sync_Inventory()
        End If
        If txtAccount.Text = "YES" Then
            txtAccount.Visible = False : pgAccountMast.Visible = True
            sync_Accounts()
        End If
        If txtInvEntry.Text = "YES" Then
            txtInvEntry.Visible = False : pgInvEntry.Visible = True
            sync_Inventory_Entry()
        End If
        If txtAccEntry.Text = "YES" Then
            txtAccEntry.Visible = False : pgAccountEntry.Visible = True
            BgwAccountEntry.RunWorkerAsync()
        End If
        BgwCompInfo.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The account masters (ledgers, areas, routes, sale types, online customers) go through
    ''' sync_AccountsOld, which shows its counts in IndexUpdateForm: it runs on the window thread.
    ''' </summary>
    Private Sub BgwAccountMast_DoWork(sender As Object, e As DoWorkEventArgs) Handles BgwAccountMast.DoWork
        Me.Invoke(Sub()
                      ShadowForm1.Close()
                      ShadowForm1.Show()
                      IndexUpdateForm.meLoadAs = "update"
                      ShadowForm1.ShadoAlign(IndexUpdateForm)
                      sync_AccountsOld(ConString)
                  End Sub)
        BgwAccountMast.ReportProgress(100)
    End Sub

    ''' <summary>A row's syncs mark; a row never marked (NULL) is one not yet sent, as the items' and HSN's queries take it.</summary>
    Private Shared Function SyncsOf(r As DataRow) As String
        Return If(IsDBNull(r("syncs")), "N", r("syncs"))
    End Function

End Class

' Defines a borderless window that becomes an MDI child of MainMdi and, when built, also shows
' mainform. It lays out four status rows (inventory master, accounts master, inventory entry and
' accounts entry) above Sync, Quit and Delete buttons. Each row has a caption, a hidden YES box, a
' hidden progress bar and a hidden checkmark. Five background workers sit beside the controls, and
' each can report progress and be cancelled. sync_CheckDataTables makes sure the server connection
' is open, then passes the table check to the method of the same name on
' AutoUploadDataToServerForm and returns its result.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    Public meLoadAs As String
    Public meLoadFrom As String

    Private SP As String = String.Empty
    Private SDB As String = String.Empty
    Private SUI As String = String.Empty
    Private SUP As String = String.Empty

    ''' <summary>
    ''' The server-table check of AutoUploadDataToServerForm, which both uploads share. The entries'
    ''' workers hand over the server connection closed (they only try it), so it is opened here.
    ''' </summary>
    Private Function sync_CheckDataTables(dt As DataTable, tName As String, filedName As String, conSql As OleDb.OleDbConnection) As Boolean
        ' Only a Closed connection is opened here; a connection in any other state is passed on
        ' unchanged, and this method does not close it again afterwards.
        If conSql.State = ConnectionState.Closed Then conSql.Open()
        Return AutoUploadDataToServerForm.sync_CheckDataTables(dt, tName, filedName, conSql)
    End Function
    Private ConString As String = String.Empty
    Private InvMastTrue As Boolean = False
    Private InvEntryTrue As Boolean = False
    Private AccMastTrue As Boolean = False
    Private AccEntryTrue As Boolean = False
    Private CompInfoTrue As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent needs My.Forms.MainMdi to be an MDI container, or WinForms throws an
        ' ArgumentException here.
        MdiParent = My.Forms.MainMdi
        ' My.Forms creates the mainform default instance if none exists, so building this form
        ' also shows that window.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns components, so it stays Nothing unless something
            ' else sets it; the check avoids a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block runs the base Dispose even when disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PbAccEntry = New System.Windows.Forms.PictureBox()
        Me.PbInvEntry = New System.Windows.Forms.PictureBox()
        Me.PbAccMast = New System.Windows.Forms.PictureBox()
        Me.PbInvMast = New System.Windows.Forms.PictureBox()
        Me.pgAccountEntry = New System.Windows.Forms.ProgressBar()
        Me.pgInvEntry = New System.Windows.Forms.ProgressBar()
        Me.pgAccountMast = New System.Windows.Forms.ProgressBar()
        Me.pgInvMast = New System.Windows.Forms.ProgressBar()
        Me.txtAccEntry = New System.Windows.Forms.TextBox()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInvEntry = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInventory = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnDelete = New WelsaVel.WavesButton()
        Me.btnQuit = New WelsaVel.WavesButton()
        Me.btnSync = New WelsaVel.WavesButton()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.BgwInvMast = New System.ComponentModel.BackgroundWorker()
        Me.BgwAccountMast = New System.ComponentModel.BackgroundWorker()
        Me.BgwInvEntry = New System.ComponentModel.BackgroundWorker()
        Me.BgwAccountEntry = New System.ComponentModel.BackgroundWorker()
        Me.BgwCompInfo = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panelMain.SuspendLayout()
        CType(Me.PbAccEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbInvEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbAccMast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbInvMast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.Label6)
        Me.panelMain.Controls.Add(Me.Label5)
        Me.panelMain.Controls.Add(Me.Label4)
        Me.panelMain.Controls.Add(Me.Label3)
        Me.panelMain.Controls.Add(Me.PbAccEntry)
        Me.panelMain.Controls.Add(Me.PbInvEntry)
        Me.panelMain.Controls.Add(Me.PbAccMast)
        Me.panelMain.Controls.Add(Me.PbInvMast)
        Me.panelMain.Controls.Add(Me.pgAccountEntry)
        Me.panelMain.Controls.Add(Me.pgInvEntry)
        Me.panelMain.Controls.Add(Me.pgAccountMast)
        Me.panelMain.Controls.Add(Me.pgInvMast)
        Me.panelMain.Controls.Add(Me.txtAccEntry)
        Me.panelMain.Controls.Add(Me.txtAccount)
        Me.panelMain.Controls.Add(Me.Label2)
        Me.panelMain.Controls.Add(Me.txtInvEntry)
        Me.panelMain.Controls.Add(Me.Label9)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Controls.Add(Me.txtInventory)
        Me.panelMain.Controls.Add(Me.Label8)
        Me.panelMain.Controls.Add(Me.BtnDelete)
        Me.panelMain.Controls.Add(Me.btnQuit)
        Me.panelMain.Controls.Add(Me.btnSync)
        Me.panelMain.Location = New System.Drawing.Point(0, 28)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(539, 223)
        Me.panelMain.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(228, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 30)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = ":"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(228, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 30)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = ":"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(228, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 30)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = ":"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(228, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 30)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = ":"
        '
        'PbAccEntry
        '
        Me.PbAccEntry.Image = My.Resources.checkmark_48px
        Me.PbAccEntry.Location = New System.Drawing.Point(505, 135)
        Me.PbAccEntry.Name = "PbAccEntry"
        Me.PbAccEntry.Size = New System.Drawing.Size(29, 23)
        Me.PbAccEntry.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbAccEntry.TabIndex = 36
        Me.PbAccEntry.TabStop = False
        Me.PbAccEntry.Visible = False
        '
        'PbInvEntry
        '
        Me.PbInvEntry.Image = My.Resources.checkmark_48px
        Me.PbInvEntry.Location = New System.Drawing.Point(505, 94)
        Me.PbInvEntry.Name = "PbInvEntry"
        Me.PbInvEntry.Size = New System.Drawing.Size(29, 23)
        Me.PbInvEntry.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbInvEntry.TabIndex = 35
        Me.PbInvEntry.TabStop = False
        Me.PbInvEntry.Visible = False
        '
        'PbAccMast
        '
        Me.PbAccMast.Image = My.Resources.checkmark_48px
        Me.PbAccMast.Location = New System.Drawing.Point(505, 55)
        Me.PbAccMast.Name = "PbAccMast"
        Me.PbAccMast.Size = New System.Drawing.Size(29, 23)
        Me.PbAccMast.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbAccMast.TabIndex = 34
        Me.PbAccMast.TabStop = False
        Me.PbAccMast.Visible = False
        '
        'PbInvMast
        '
        Me.PbInvMast.Image = My.Resources.checkmark_48px
        Me.PbInvMast.Location = New System.Drawing.Point(505, 14)
        Me.PbInvMast.Name = "PbInvMast"
        Me.PbInvMast.Size = New System.Drawing.Size(29, 23)
        Me.PbInvMast.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbInvMast.TabIndex = 33
        Me.PbInvMast.TabStop = False
        Me.PbInvMast.Visible = False
        '
        'pgAccountEntry
        '
        Me.pgAccountEntry.Location = New System.Drawing.Point(257, 135)
        Me.pgAccountEntry.Name = "pgAccountEntry"
        Me.pgAccountEntry.Size = New System.Drawing.Size(248, 23)
        Me.pgAccountEntry.TabIndex = 32
        Me.pgAccountEntry.Visible = False
        '
        'pgInvEntry
        '
        Me.pgInvEntry.Location = New System.Drawing.Point(257, 94)
        Me.pgInvEntry.Name = "pgInvEntry"
        Me.pgInvEntry.Size = New System.Drawing.Size(248, 23)
        Me.pgInvEntry.TabIndex = 31
        Me.pgInvEntry.Visible = False
        '
        'pgAccountMast
        '
        Me.pgAccountMast.Location = New System.Drawing.Point(257, 55)
        Me.pgAccountMast.Name = "pgAccountMast"
        Me.pgAccountMast.Size = New System.Drawing.Size(248, 23)
        Me.pgAccountMast.TabIndex = 30
        Me.pgAccountMast.Visible = False
        '
        'pgInvMast
        '
        Me.pgInvMast.Location = New System.Drawing.Point(257, 14)
        Me.pgInvMast.Name = "pgInvMast"
        Me.pgInvMast.Size = New System.Drawing.Size(248, 23)
        Me.pgInvMast.TabIndex = 2
        Me.pgInvMast.Visible = False
        '
        'txtAccEntry
        '
        Me.txtAccEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtAccEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAccEntry.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccEntry.ForeColor = System.Drawing.Color.Blue
        Me.txtAccEntry.Location = New System.Drawing.Point(260, 134)
        Me.txtAccEntry.Name = "txtAccEntry"
        Me.txtAccEntry.ReadOnly = True
        Me.txtAccEntry.Size = New System.Drawing.Size(57, 30)
        Me.txtAccEntry.TabIndex = 3
        Me.txtAccEntry.Text = "YES"
        Me.txtAccEntry.Visible = False
        '
        'txtAccount
        '
        Me.txtAccount.BackColor = System.Drawing.SystemColors.Control
        Me.txtAccount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAccount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount.ForeColor = System.Drawing.Color.Blue
        Me.txtAccount.Location = New System.Drawing.Point(260, 54)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(57, 30)
        Me.txtAccount.TabIndex = 1
        Me.txtAccount.Text = "YES"
        Me.txtAccount.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 30)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Accounts Entry"
        '
        'txtInvEntry
        '
        Me.txtInvEntry.BackColor = System.Drawing.SystemColors.Control
        Me.txtInvEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvEntry.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvEntry.ForeColor = System.Drawing.Color.Blue
        Me.txtInvEntry.Location = New System.Drawing.Point(260, 93)
        Me.txtInvEntry.Name = "txtInvEntry"
        Me.txtInvEntry.ReadOnly = True
        Me.txtInvEntry.Size = New System.Drawing.Size(57, 30)
        Me.txtInvEntry.TabIndex = 2
        Me.txtInvEntry.Text = "YES"
        Me.txtInvEntry.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(210, 30)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Accounts Master"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 30)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Inventory Entry"
        '
        'txtInventory
        '
        Me.txtInventory.BackColor = System.Drawing.SystemColors.Control
        Me.txtInventory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInventory.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInventory.ForeColor = System.Drawing.Color.Blue
        Me.txtInventory.Location = New System.Drawing.Point(260, 13)
        Me.txtInventory.Name = "txtInventory"
        Me.txtInventory.ReadOnly = True
        Me.txtInventory.Size = New System.Drawing.Size(57, 30)
        Me.txtInventory.TabIndex = 0
        Me.txtInventory.Text = "YES"
        Me.txtInventory.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(210, 30)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Inventory Master"
        '
        'BtnDelete
        '
        Me.BtnDelete.BackColor = System.Drawing.Color.White
        Me.BtnDelete.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnDelete.BorderRadius = 20
        Me.BtnDelete.BorderSize = 0
        Me.BtnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDelete.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDelete.ForeColor = System.Drawing.Color.Blue
        Me.BtnDelete.Location = New System.Drawing.Point(350, 174)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(118, 37)
        Me.BtnDelete.TabIndex = 6
        Me.BtnDelete.Text = "&Delete"
        Me.BtnDelete.UseVisualStyleBackColor = False
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnQuit.BorderRadius = 20
        Me.btnQuit.BorderSize = 0
        Me.btnQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuit.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(209, 174)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(118, 37)
        Me.btnQuit.TabIndex = 5
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnSync
        '
        Me.btnSync.BackColor = System.Drawing.Color.White
        Me.btnSync.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnSync.BorderRadius = 20
        Me.btnSync.BorderSize = 0
        Me.btnSync.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSync.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSync.ForeColor = System.Drawing.Color.Blue
        Me.btnSync.Location = New System.Drawing.Point(68, 174)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Size = New System.Drawing.Size(118, 37)
        Me.btnSync.TabIndex = 4
        Me.btnSync.Text = "&Sync"
        Me.btnSync.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(539, 29)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "SYNC CONTROLS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BgwInvMast
        '
        Me.BgwInvMast.WorkerReportsProgress = True
        Me.BgwInvMast.WorkerSupportsCancellation = True
        '
        'BgwAccountMast
        '
        Me.BgwAccountMast.WorkerReportsProgress = True
        Me.BgwAccountMast.WorkerSupportsCancellation = True
        '
        'BgwInvEntry
        '
        Me.BgwInvEntry.WorkerReportsProgress = True
        Me.BgwInvEntry.WorkerSupportsCancellation = True
        '
        'BgwAccountEntry
        '
        Me.BgwAccountEntry.WorkerReportsProgress = True
        Me.BgwAccountEntry.WorkerSupportsCancellation = True
        '
        'BgwCompInfo
        '
        Me.BgwCompInfo.WorkerReportsProgress = True
        Me.BgwCompInfo.WorkerSupportsCancellation = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Blue
        Me.PictureBox1.Image = My.Resources.settings_50px
        Me.PictureBox1.Location = New System.Drawing.Point(502, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 29)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'WavesSyncForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(539, 252)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WavesSyncForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        CType(Me.PbAccEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbInvEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbAccMast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbInvMast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets handlers for these controls and workers attach through Handles clauses.
    ''' </summary>
    Friend WithEvents panelMain As Panel
    Friend WithEvents txtAccount As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtInventory As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents btnQuit As WavesButton
    Friend WithEvents btnSync As WavesButton
    Friend WithEvents lblTitle As Label
    Friend WithEvents txtAccEntry As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtInvEntry As TextBox
    Friend WithEvents Label1 As Label
    ''' <summary>
    ''' Each worker needs WorkerReportsProgress set to True in InitializeComponent, or
    ''' ReportProgress throws an InvalidOperationException.
    ''' </summary>
    Friend WithEvents BgwInvMast As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Each progress bar starts at x 257, on the same row as that row's YES box at x 260, so the
    ''' two overlap and both start hidden.
    ''' </summary>
    Friend WithEvents pgAccountEntry As ProgressBar
    Friend WithEvents pgInvEntry As ProgressBar
    Friend WithEvents pgAccountMast As ProgressBar
    Friend WithEvents pgInvMast As ProgressBar
    ''' <summary>
    ''' WorkerSupportsCancellation is also True on these workers, so CancelAsync works; without it,
    ''' CancelAsync throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents BgwAccountMast As System.ComponentModel.BackgroundWorker
    Friend WithEvents BgwInvEntry As System.ComponentModel.BackgroundWorker
    Friend WithEvents BgwAccountEntry As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Each checkmark sits at x 505, where its row's progress bar ends (257 + 248), and starts
    ''' hidden.
    ''' </summary>
    Friend WithEvents PbAccEntry As PictureBox
    Friend WithEvents PbInvEntry As PictureBox
    Friend WithEvents PbAccMast As PictureBox
    Friend WithEvents PbInvMast As PictureBox
    ''' <summary>
    ''' There are four status rows but five workers; this one has no row of its own on the panel.
    ''' </summary>
    Friend WithEvents BgwCompInfo As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Anchored top-right at x 502 with width 37, the icon ends at the form's 539-pixel edge and
    ''' stays there on resize.
    ''' </summary>
    Friend WithEvents PictureBox1 As PictureBox
    ''' <summary>
    ''' The colon labels at x 228 sit between the captions, which end at x 221 (11 + 210), and the
    ''' values.
    ''' </summary>
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' Tab order runs Sync 4, Quit 5, Delete 6, matching their left-to-right placement.
    ''' </summary>
    Friend WithEvents BtnDelete As WavesButton
End Class

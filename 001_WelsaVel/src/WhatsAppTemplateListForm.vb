''' <summary>
''' A picker window lists WhatsApp templates from the WABATemplate table in a grid and links the
''' chosen one to the setup in MySetupId by rewriting its row in WABASetups. Load_Template fills
''' MyDt and binds it to the grid. The edit action reads the hidden id and template columns back out
''' of MyDt. Typing in the grid appends to or trims the search box, and its arrow or page keys hand
''' focus back to the grid. Add and edit disable this form and open WhatsAppTemplateNewForm, while
''' selecting refreshes WhatsAppSetupsForm and then closes.
''' </summary>
Public Class WhatsAppTemplateListForm
    Public MySetupId As Double = 0
    ''' <summary>
    ''' Keeps every loaded column, including the ones hidden in the grid, so BtnEdit_Click can read
    ''' id and template from it.
    ''' </summary>
    Dim MyDt As New DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        ' Once this form is closed, the setups form that launched it is enabled again and given
        ' focus.
        Me.Close()
        WhatsAppSetupsForm.Enabled = True
        WhatsAppSetupsForm.DGV.Focus()
    End Sub

    Private Sub WhatsAppTemplateListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form on the main area, e.g. mainwidth 1000 and Width 600 give Left 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2

        ' The close button and search box live inside composite controls, so their events are
        ' wired here rather than with Handles.
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click
        AddHandler Search.TxtSearch._TextChanged, AddressOf TxtSearch_TextChanged
        AddHandler Search.TxtSearch.KeyDown, AddressOf TxtSearch_KeyDown
        Load_Template()

    End Sub
    Public Sub Load_Template()
        Try
            DGV.RowTemplate.Height = 28
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
            ' Each alternating row is 10 units darker per colour channel than the form background.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
            DGV.ColumnHeadersVisible = True

            Dim con As New OleDb.OleDbConnection
            Dim cmd As New OleDb.OleDbCommand
            Dim da As OleDb.OleDbDataAdapter
            con.ConnectionString = connectionString
            con.Open()
            cmd.Connection = con
            cmd.CommandText = "select smsId,usedfor,id,template,tHeader,misc1 from WABATemplate order by smsId"
            da = New OleDb.OleDbDataAdapter(cmd)
            MyDt = New DataTable
            da.Fill(MyDt)
            con.Close()
            DGV.DataSource = MyDt

            ' The id, template and misc1 columns are hidden but stay in MyDt for later lookup.
            DGV.Columns("id").Visible = False
            DGV.Columns("template").Visible = False

            DGV.Columns("smsId").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV.Columns("smsId").HeaderText = "Template Name"
            DGV.Columns("usedfor").Width = 200
            DGV.Columns("usedfor").HeaderText = "Used for"
            DGV.Columns("tHeader").Width = 150
            DGV.Columns("tHeader").HeaderText = "Header"
            DGV.ColumnHeadersDefaultCellStyle.Font = New Font("Calibri", 18, FontStyle.Bold)
            DGV.Columns("misc1").Visible = False
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs)
        Dim MyStr1, MyFilter1 As String
        MyStr1 = "" : MyFilter1 = ""
        Dim dv As New DataView

    End Sub
    Private Sub TxtSearch_KeyDown(sender As Object, e As KeyEventArgs)
        ' Moves focus to the grid and replays the key, so Down or PageDown in the search box moves
        ' the grid selection.
        If e.KeyCode = Keys.Down Then
            DGV.Focus()
            SendKeys.Send("{DOWN}")
        ElseIf e.KeyCode = Keys.PageDown Then
            DGV.Focus()
            SendKeys.Send("{PGDN}")
        End If
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            BtnClose_Click(TitleBar1.BtnClose, New EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            BtnSelect_Click(BtnSelect, New EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.F2 Then
            BtnAdd_Click(BtnAdd, New EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.F3 Then
            BtnEdit_Click(BtnAdd, New EventArgs)
            Exit Sub
        End If
    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim MyKey As Integer = Asc(e.KeyChar)
        Dim MyLen As Integer = 0
        ' The listed control-key codes are ignored so they never reach the search text.
        If (MyKey = 19 Or MyKey = 1 Or MyKey = 22 Or MyKey = 5 Or MyKey = 7 Or MyKey = 6 Or MyKey = 20 Or MyKey = 5) Then Exit Sub
        If (MyKey = 13 Or MyKey = 27) Then Exit Sub
        ' Backspace trims the search text by one character, e.g. "abc" becomes Mid("abc", 1, 2) =
        ' "ab"; an empty box is left as is.
        If MyKey = 8 Then
            MyLen = Len(Search.TxtSearch.Texts)
            If MyLen > 0 Then
                Search.TxtSearch.Texts = Mid(Search.TxtSearch.Texts, 1, MyLen - 1)
            End If
        ElseIf Not (MyKey = 27 Or MyKey = 13 Or MyKey = 18) Then
            ' Any other typed character is appended to the search box, so the user can type while
            ' the grid has focus.
            Search.TxtSearch.Texts = Search.TxtSearch.Texts + Chr(MyKey)
        End If
    End Sub
    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        ' This list stays disabled while the editor form is open.
        Me.Enabled = False
        WhatsAppTemplateNewForm.myTemplateTask = "new"
        WhatsAppTemplateNewForm.Show()
        WhatsAppTemplateNewForm.TxtName.Focus()
    End Sub
    Private Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Me.Enabled = False
        WhatsAppTemplateNewForm.myTemplateTask = "edit"

        Dim rows() As DataRow
        ' Filters MyDt by the current row's hidden id, then copies each matching row's fields into
        ' the editor before it is shown.
        rows = MyDt.Select("id=" & DGV.Item("id", DGV.CurrentRow.Index).Value)

        For Each r As DataRow In rows
            WhatsAppTemplateNewForm.MyTemplateId = r("id")
            WhatsAppTemplateNewForm.TxtName.Texts = r("smsid")
            WhatsAppTemplateNewForm.TxtUsedFor.Texts = r("usedfor")
            WhatsAppTemplateNewForm.TxtTemplate.Texts = r("template")
            WhatsAppTemplateNewForm.CmbHeader.Text = r("tHeader") & String.Empty
        Next

        WhatsAppTemplateNewForm.Show()
        WhatsAppTemplateNewForm.TxtName.Focus()

    End Sub
    Private Sub BtnSelect_Click(sender As Object, e As EventArgs) Handles BtnSelect.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Try
            Dim con As New OleDb.OleDbConnection
            Dim cmd As New OleDb.OleDbCommand
            con.ConnectionString = connectionString
            con.Open()
            cmd.Connection = con
            ' All existing links for this setup are deleted before one new link is inserted, so
            ' the setup ends with only the selected template. OleDb binds the ? markers by
            ' position, so parameters must be added in placeholder order.
            cmd.CommandText = "delete from WABASetups where setupid=?"
            cmd.Parameters.AddWithValue("@setupid", MySetupId)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "insert into WABASetups(setupid,templateid) values(?,?) "
            cmd.Parameters.AddWithValue("@setupid", MySetupId)
            cmd.Parameters.AddWithValue("@templateid", DGV.Item("id", DGV.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()

            con.Close()
            ' After the write, shared template data and the setups grid are reloaded before this
            ' form closes.
            DataTable_WABAs()

            WhatsAppSetupsForm.Load_WhatsApp_Setups()

            BtnClose_Click(TitleBar1.BtnClose, New EventArgs)
        Catch ex As Exception

        End Try

    End Sub


End Class

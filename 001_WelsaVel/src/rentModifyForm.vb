' Lists the saved entries of one mdis type with their party's name, city and mobile, newest
' voucher first, and lets the user filter them and open one. Load_Entries queries the database
' once into myDt. Typing in txtSearch only changes the filter on myDt's default view, so no new
' query runs. Enter copies the load mode and type fields onto rentForm, shows it and loads the
' chosen number, leaving this form disabled. Esc re-enables mainform and closes this form.
Imports System.Data.OleDb

''' <summary>
''' The list of saved entries of one type (mdis type myMdisType) with their parties; typing
''' filters on number, party or city, Enter opens the entry in rentForm to modify, Esc gives the
''' main window back.
''' </summary>
Public Class rentModifyForm
    Public meLoadAs, meLoadFrom As String
    Public myMdisType, myDisType1, myDistype2 As String
    Dim myDt As New DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub rentModifyForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0 : Me.Top = 0
        Me.Width = mainwidth : Me.Height = mainheight
        Load_Entries()
    End Sub

    ''' <summary>
    ''' Reads the entries (newest first) into the grid.
    ''' </summary>
    Public Sub Load_Entries()
        myDt = New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            ' The join is in the where clause, so an entry whose codep matches no ledgername id is
            ' left out of the list.
            Dim cmd As New OleDbCommand("select m.challan,m.date,m.voucher,l.lname,l.city,l.mobile from mdis as m,ledgername as l where m.type=? and l.id=m.codep order by m.voucher desc", cn)
            ' Appending "" turns a Nothing type into an empty string before it is bound.
            cmd.Parameters.AddWithValue("@type", myMdisType & "")
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(myDt)
        End Using
        DGV.DataSource = myDt
        DGV.Columns("voucher").Visible = False
        DGV.Columns("challan").HeaderText = "No."
        DGV.Columns("date").HeaderText = "Date"
        DGV.Columns("lname").HeaderText = "Party"
        DGV.Columns("city").HeaderText = "City"
        DGV.Columns("mobile").HeaderText = "Mobile"
        DGV.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        ' Doubling each single quote stops a typed apostrophe from ending the filter's string
        ' literal. Number and city match from the start, party anywhere in the name, and an empty
        ' box clears the filter.
        Dim s As String = txtSearch.Text.Replace("'", "''")
        myDt.DefaultView.RowFilter = IIf(s.Length = 0, "", "challan like '" & s & "%' or lname like '%" & s & "%' or city like '" & s & "%'")
    End Sub

    Private Sub Keys_Down(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown, txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            If DGV.CurrentRow Is Nothing Then Exit Sub
            Dim entryNo As String = DGV.Item("challan", DGV.CurrentRow.Index).Value & ""
            Me.Enabled = False
            ' rentForm is the VB default instance, so the same form that gets these values is the
            ' one shown and loaded below.
            rentForm.meLoadAs = "modify"
            rentForm.meLoadFrom = Me.Name
            rentForm.myMdisType = myMdisType
            rentForm.myDisType1 = myDisType1
            rentForm.myDistype2 = myDistype2
            rentForm.Show()
            rentForm.txtEntryNo.Text = entryNo
            rentForm.Load_AllDetail(entryNo)
        ElseIf e.KeyCode = Keys.Escape Then
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            Me.Close()
        ElseIf sender Is DGV AndAlso e.KeyCode = Keys.Back Then
            txtSearch.Focus()
        End If
    End Sub
End Class

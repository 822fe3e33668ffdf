' Maps imported customers to company ledgers and stores the pairs, as the first mapping step of an
' import. The opener sets meLoadAs, meLoadFor, myImportConn and both tables, shows the form, then
' calls Load_DGV_Order. Save writes only rows whose hidden code cell has been filled. It then
' routes onward in a fixed order: salesmen first, carrying the item table along so MapMrForm can
' pass it to MapItemForm; items next; otherwise Map_ResumeCaller with done=True. The caller stays
' disabled through every step and is re-enabled by whichever step ends the chain.
Imports System.Data.OleDb
''' <summary>
''' First step of an import: each imported customer (customer_name, address, city) is mapped to a
''' company ledger picked in ledgerform (Enter on a row). Save writes the pairs into mapparty, then
''' hands the salesmen (myMrTable) to MapMrForm and the items (myItemTable) to MapItemForm; when
''' nothing is left the caller named by meLoadAs goes on with its import.
''' </summary>
Public Class MapPartyForm
    Public meLoadAs As String = String.Empty
    Public meLoadFor As String = String.Empty
    Public myImportConn As OleDbConnection
    Public myMrTable As DataTable
    Public myItemTable As DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>Fills the grid with the imported parties; columns are read by name, missing ones stay blank.</summary>
    Public Sub Load_DGV_Order(dt As DataTable)
        ' Columns are rebuilt on every call. Any of customer_name, address or city missing from
        ' the table leaves that column blank.
        DGV.Columns.Clear()
        Map_AddColumn(DGV, "mapName", "Imported Party", 220)
        Map_AddColumn(DGV, "mapAdd", "Address", 140)
        Map_AddColumn(DGV, "mapCity", "City", 100)
        Map_AddColumn(DGV, "myList", "Mapped Ledger", 220)
        Map_AddColumn(DGV, "mAdd", "Ledger Address", 120)
        Map_AddColumn(DGV, "mCity", "Ledger City", 100)
        Map_AddColumn(DGV, "code", "code", 60, False)
        For Each dr As DataRow In dt.Rows
            Dim i As Integer = DGV.Rows.Add()
            DGV.Item("mapName", i).Value = If(dt.Columns.Contains("customer_name"), dr("customer_name") & String.Empty, String.Empty)
            DGV.Item("mapAdd", i).Value = If(dt.Columns.Contains("address"), dr("address") & String.Empty, String.Empty)
            DGV.Item("mapCity", i).Value = If(dt.Columns.Contains("city"), dr("city") & String.Empty, String.Empty)
        Next
        If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells("myList")
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex += 1
            ' Each Enter creates a new ledgerform in the next newLedgerForm slot. Both meLoadAs
            ' and meLoadFrom carry this form's name so the pick can be written back here.
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).meLoadFrom = Me.Name
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("All")
            newLedgerForm(ledIndex).DGV.Focus()
            ' This form is disabled only after the ledger list is loaded and focused.
            Me.Enabled = False
        ElseIf e.KeyCode = Keys.Delete AndAlso DGV.CurrentRow IsNot Nothing Then
            ' Clearing code makes Save skip the row, so a stored mapping for this party stays
            ' untouched.
            For Each c As String In {"myList", "mAdd", "mCity", "code"}
                DGV.Item(c, DGV.CurrentRow.Index).Value = String.Empty
            Next
        End If
    End Sub

    ''' <summary>Replaces the mapping of each row that has a ledger picked.</summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            For i As Integer = 0 To DGV.Rows.Count - 1
                If Map_Cell(DGV, "code", i).Length = 0 Then Continue For
                ' A mapping is keyed on name, address and city together. The same name with two
                ' different cities gives two separate mappings, and saving again replaces only the
                ' matching triple.
                Dim del As New OleDbCommand("delete from mapparty where mappartyname=? and mappartyadd=? and mappartycity=?", cn)
                del.Parameters.AddWithValue("@a", Map_Cell(DGV, "mapName", i))
                del.Parameters.AddWithValue("@b", Map_Cell(DGV, "mapAdd", i))
                del.Parameters.AddWithValue("@c", Map_Cell(DGV, "mapCity", i))
                del.ExecuteNonQuery()
                Dim ins As New OleDbCommand("insert into mapparty(mid,mypartycode,mypartyname,mappartyname,mappartyadd,mappartycity,edate) values(?,?,?,?,?,?,?)", cn)
                ' The mid is read per row on the same connection, so each insert gets one more
                ' than the last. An empty table starts at 1.
                ins.Parameters.AddWithValue("@m", Map_NextMid(cn, "mapparty"))
                ins.Parameters.AddWithValue("@c", Map_Cell(DGV, "code", i))
                ins.Parameters.AddWithValue("@n", Map_Cell(DGV, "myList", i))
                ins.Parameters.AddWithValue("@a", Map_Cell(DGV, "mapName", i))
                ins.Parameters.AddWithValue("@b", Map_Cell(DGV, "mapAdd", i))
                ins.Parameters.AddWithValue("@d", Map_Cell(DGV, "mapCity", i))
                ins.Parameters.AddWithValue("@e", Date.Today)
                ins.ExecuteNonQuery()
            Next
        End Using
        ' Routing values and both tables are copied before Close. Clearing the fields leaves this
        ' instance no tables for a later import.
        Dim loadAs As String = meLoadAs, loadFor As String = meLoadFor, conn As OleDbConnection = myImportConn
        Dim mrTable As DataTable = myMrTable, itemTable As DataTable = myItemTable
        myMrTable = Nothing
        myItemTable = Nothing
        Me.Close()
        ' An item table with no salesman rows skips MapMrForm and goes straight to MapItemForm.
        If mrTable IsNot Nothing AndAlso mrTable.Rows.Count > 0 Then
            MapMrForm.meLoadAs = loadAs
            MapMrForm.meLoadFor = loadFor
            MapMrForm.myImportConn = conn
            MapMrForm.myItemTable = itemTable
            MapMrForm.Show()
            MapMrForm.Load_DGV_Order(mrTable)
            MapMrForm.DGV.Focus()
        ElseIf itemTable IsNot Nothing AndAlso itemTable.Rows.Count > 0 Then
            MapItemForm.meLoadAs = loadAs
            MapItemForm.meLoadFor = loadFor
            MapItemForm.myImportConn = conn
            MapItemForm.Show()
            MapItemForm.Load_DGV_Order(itemTable)
            MapItemForm.DGV.Focus()
        Else
            Map_ResumeCaller(loadAs, loadFor, conn, True)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel re-enables the caller without running its next step. Neither table is passed on.
        Dim loadAs As String = meLoadAs
        Me.Close()
        Map_ResumeCaller(loadAs, meLoadFor, myImportConn, False)
    End Sub

    Private Sub MapPartyForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancel.PerformClick()
    End Sub
End Class

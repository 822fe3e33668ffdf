' Maps imported salesman names to company salesmen and stores the pairs, between the party step
' and the item step of the chain. The opener sets meLoadAs, meLoadFor, myImportConn and
' myItemTable, shows the form, then calls Load_DGV_Order. Save writes only rows whose hidden code
' cell has been filled, then forwards the routing fields and item table to MapItemForm, or resumes
' the caller through Map_ResumeCaller when there are no items.
Imports System.Data.OleDb
''' <summary>
''' Second step of an import: each imported salesman (employee_name) is mapped to a company
''' salesman picked in SalesManForm (Enter on a row). Save writes the pairs into mapmr, then hands
''' the items (myItemTable) to MapItemForm or lets the caller named by meLoadAs go on.
''' </summary>
Public Class MapMrForm
    Public meLoadAs As String = String.Empty
    Public meLoadFor As String = String.Empty
    Public myImportConn As OleDbConnection
    Public myItemTable As DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Columns are rebuilt on every call, so reusing the form adds no duplicates. A table without
    ''' employee_name gives blank names.
    ''' </summary>
    Public Sub Load_DGV_Order(dt As DataTable)
        DGV.Columns.Clear()
        Map_AddColumn(DGV, "mapName", "Imported Salesman", 300)
        Map_AddColumn(DGV, "myList", "Mapped Salesman", 300)
        Map_AddColumn(DGV, "code", "code", 60, False)
        For Each dr As DataRow In dt.Rows
            Dim i As Integer = DGV.Rows.Add()
            DGV.Item("mapName", i).Value = If(dt.Columns.Contains("employee_name"), dr("employee_name") & String.Empty, String.Empty)
        Next
        If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells("myList")
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            ' Me.Name tells SalesManForm which form gets the pick. This form stays disabled until
            ' then, and the cleared lblSearch makes DirectSerch start with an empty search.
            SalesManForm.meLoadAs = Me.Name
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.lblSearch.Text = String.Empty
            SalesManForm.DirectSerch()
            SalesManForm.DGV.Focus()
        ElseIf e.KeyCode = Keys.Delete AndAlso DGV.CurrentRow IsNot Nothing Then
            ' An empty code cell makes Save skip the row, so any mapping already stored for that
            ' name is left as it is.
            DGV.Item("myList", DGV.CurrentRow.Index).Value = String.Empty
            DGV.Item("code", DGV.CurrentRow.Index).Value = String.Empty
        End If
    End Sub

    ''' <summary>Replaces the mapping of each row that has a salesman picked.</summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            For i As Integer = 0 To DGV.Rows.Count - 1
                If Map_Cell(DGV, "code", i).Length = 0 Then Continue For
                ' Deleting by imported name first means saving again replaces the mapping instead
                ' of adding a second row.
                Dim del As New OleDbCommand("delete from mapmr where mapmrname=?", cn)
                del.Parameters.AddWithValue("@a", Map_Cell(DGV, "mapName", i))
                del.ExecuteNonQuery()
                Dim ins As New OleDbCommand("insert into mapmr(mid,mymrcode,mymrname,mapmrname,edate) values(?,?,?,?,?)", cn)
                ' Map_NextMid runs per row on the same connection. With a highest mid of 7, the
                ' first saved row gets 8 and the next 9.
                ins.Parameters.AddWithValue("@m", Map_NextMid(cn, "mapmr"))
                ins.Parameters.AddWithValue("@c", Map_Cell(DGV, "code", i))
                ins.Parameters.AddWithValue("@n", Map_Cell(DGV, "myList", i))
                ins.Parameters.AddWithValue("@a", Map_Cell(DGV, "mapName", i))
                ins.Parameters.AddWithValue("@e", Date.Today)
                ins.ExecuteNonQuery()
            Next
        End Using
        ' Routing values and the item table are copied before Close. Clearing myItemTable leaves
        ' this instance no table for a later import.
        Dim loadAs As String = meLoadAs, loadFor As String = meLoadFor, conn As OleDbConnection = myImportConn
        Dim itemTable As DataTable = myItemTable
        myItemTable = Nothing
        Me.Close()
        If itemTable IsNot Nothing AndAlso itemTable.Rows.Count > 0 Then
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

    ''' <summary>
    ''' Cancel only re-enables the caller. Its next step does not run and the item table goes
    ''' nowhere.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        Map_ResumeCaller(meLoadAs, meLoadFor, myImportConn, False)
    End Sub

    Private Sub MapMrForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancel.PerformClick()
    End Sub
End Class

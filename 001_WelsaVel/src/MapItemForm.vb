Imports System.Data.OleDb
''' <summary>
''' Last step of an import: each imported item (item_name, item_code) is mapped to a company item
''' picked in itemform (Enter on a row), which writes code, mylist (bill name) and mylistCode
''' (second name) back and sets myItemCode. Save writes the pairs into mapitem, then the caller
''' named by meLoadAs goes on with its import.
''' </summary>
Public Class MapItemForm
    Public meLoadAs As String = String.Empty
    Public meLoadFor As String = String.Empty
    Public myImportConn As OleDbConnection
    ''' <summary>"Item Code" keys the mapping on the imported code (mapitemcname), otherwise on the name.</summary>
    Public myItemSearchBase As String = String.Empty
    ''' <summary>Code of the item last picked in itemform.</summary>
    Public myItemCode As Double

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Public Sub Load_DGV_Order(dt As DataTable)
        DGV.Columns.Clear()
        Map_AddColumn(DGV, "mapName", "Imported Item", 240)
        Map_AddColumn(DGV, "mapCode", "Imported Code", 100)
        Map_AddColumn(DGV, "myList", "Mapped Item", 240)
        Map_AddColumn(DGV, "mylistCode", "Item Code", 100)
        Map_AddColumn(DGV, "code", "code", 60, False)
        For Each dr As DataRow In dt.Rows
            Dim i As Integer = DGV.Rows.Add()
            DGV.Item("mapName", i).Value = If(dt.Columns.Contains("item_name"), dr("item_name") & String.Empty, String.Empty)
            DGV.Item("mapCode", i).Value = If(dt.Columns.Contains("item_code"), dr("item_code") & String.Empty, String.Empty)
        Next
        If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells("myList")
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).meLoadAs = Me.Name
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        ElseIf e.KeyCode = Keys.Delete AndAlso DGV.CurrentRow IsNot Nothing Then
            For Each c As String In {"myList", "mylistCode", "code"}
                DGV.Item(c, DGV.CurrentRow.Index).Value = String.Empty
            Next
        End If
    End Sub

    ''' <summary>Replaces the mapping of each row that has an item picked.</summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim byCode As Boolean = myItemSearchBase = "Item Code"
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            For i As Integer = 0 To DGV.Rows.Count - 1
                If Map_Cell(DGV, "code", i).Length = 0 Then Continue For
                Dim del As New OleDbCommand(If(byCode, "delete from mapitem where mapitemcname=?", "delete from mapitem where mapitemname=?"), cn)
                del.Parameters.AddWithValue("@a", Map_Cell(DGV, If(byCode, "mapCode", "mapName"), i))
                del.ExecuteNonQuery()
                Dim ins As New OleDbCommand("insert into mapitem(mid,myitemcode,myitemname,myitemcname,mapitemname,mapitemcname,edate) values(?,?,?,?,?,?,?)", cn)
                ins.Parameters.AddWithValue("@m", Map_NextMid(cn, "mapitem"))
                ins.Parameters.AddWithValue("@c", Val(Map_Cell(DGV, "code", i)))
                ins.Parameters.AddWithValue("@n", Map_Cell(DGV, "myList", i))
                ins.Parameters.AddWithValue("@s", Map_Cell(DGV, "mylistCode", i))
                ins.Parameters.AddWithValue("@a", Map_Cell(DGV, "mapName", i))
                ins.Parameters.AddWithValue("@b", Map_Cell(DGV, "mapCode", i))
                ins.Parameters.AddWithValue("@e", Date.Today)
                ins.ExecuteNonQuery()
            Next
        End Using
        Me.Close()
        Map_ResumeCaller(meLoadAs, meLoadFor, myImportConn, True)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        Map_ResumeCaller(meLoadAs, meLoadFor, myImportConn, False)
    End Sub

    Private Sub MapItemForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancel.PerformClick()
    End Sub
End Class

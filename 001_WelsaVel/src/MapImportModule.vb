Imports System.Data.OleDb
''' <summary>
''' Shared steps of the import mapping chain MapPartyForm -> MapMrForm -> MapItemForm. Each
''' caller sets meLoadAs to its own form name (with "_Voucher" for a receipt voucher, "waves_sync"
''' for the branch sync) and stays disabled; when the last mapping step is saved the caller's next
''' step runs, and on cancel the caller is only re-enabled.
''' </summary>
Module MapImportModule

    ''' <summary>The open, disabled form whose Name starts the meLoadAs text.</summary>
    Private Function FindCaller(loadAs As String) As Form
        Dim found As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Name.Length > 0 AndAlso loadAs.StartsWith(f.Name, StringComparison.OrdinalIgnoreCase) Then
                If found Is Nothing OrElse Not f.Enabled Then found = f
            End If
        Next
        Return found
    End Function

    ''' <summary>Runs the caller's step that follows the mapping (done=True) or only re-enables it.</summary>
    Public Sub Map_ResumeCaller(loadAs As String, loadFor As String, importConn As OleDbConnection, done As Boolean)
        loadAs = loadAs & String.Empty
        Dim f As Form = FindCaller(loadAs)
        If f Is Nothing Then Return
        f.Enabled = True
        f.Focus()
        If Not done Then Return
        Dim forVoucher As Boolean = loadAs.EndsWith("_Voucher", StringComparison.OrdinalIgnoreCase)
        If TypeOf f Is ImportOrderForm Then
            If forVoucher Then DirectCast(f, ImportOrderForm).Check_MapParty_Voucher() Else DirectCast(f, ImportOrderForm).Download_Order()
        ElseIf TypeOf f Is SaleImportForm Then
            If forVoucher Then DirectCast(f, SaleImportForm).Check_MapParty_Voucher() Else DirectCast(f, SaleImportForm).Download_Order()
        ElseIf TypeOf f Is AndroidOrderImportForm Then
            DirectCast(f, AndroidOrderImportForm).Download_Order()
        ElseIf TypeOf f Is transactionform Then
            DirectCast(f, transactionform).Import_Transaction()
        ElseIf TypeOf f Is mainform Then
            If loadFor = "waves_sync" Then
                DirectCast(f, mainform).Connect_Sync_Import(importConn)
            Else
                Call loadframe()
            End If
        End If
    End Sub

    ''' <summary>Next free mid of a mapping table (mapparty, mapmr, mapitem).</summary>
    Public Function Map_NextMid(cn As OleDbConnection, table As String) As Double
        Dim cmd As New OleDbCommand("select max(mid) from " & table, cn)
        Dim v As Object = cmd.ExecuteScalar()
        Return If(IsDBNull(v) OrElse v Is Nothing, 0, CDbl(v)) + 1
    End Function

    ''' <summary>Cell text of a grid row, "" for a missing column or a null.</summary>
    Public Function Map_Cell(dgv As DataGridView, col As String, row As Integer) As String
        If Not dgv.Columns.Contains(col) Then Return String.Empty
        Return dgv.Item(col, row).Value & String.Empty
    End Function

    ''' <summary>Adds a text column to a mapping grid.</summary>
    Public Sub Map_AddColumn(dgv As DataGridView, name As String, header As String, width As Integer, Optional visible As Boolean = True)
        Dim c As New DataGridViewTextBoxColumn
        c.Name = name
        c.HeaderText = header
        c.Width = width
        c.Visible = visible
        c.SortMode = DataGridViewColumnSortMode.NotSortable
        dgv.Columns.Add(c)
    End Sub

End Module

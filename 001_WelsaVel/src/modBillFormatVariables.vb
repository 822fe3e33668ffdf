' Module-wide state for bill format variables: shared data tables and parallel arrays describing
' each variable, plus a routine that calls Variables_Rearange and then empties the mfield table.
Imports System.Data.OleDb

Partial Module modBillFormatVariables
    Public foundVariable As Boolean
 
    Public dtVariables As New DataTable
    Public dtButPath As New DataTable
    Public dtWABATemplate As New DataTable
    Public dtWABASetups As New DataTable

    Public DtTreeViewSetting As New DataTable
#Region "Variables Array"
    Public Const totalvariables As Short = 510
    Public Const totalTreeViewVariable As Short = 3

    ''' <summary>
    ''' The arrays are declared without bounds, so each stays Nothing until it is dimensioned.
    ''' </summary>
    Public Variable_Srno() As Integer
    Public Variable_Type() As String
    Public Variable_style() As String
    Public Variable_question() As String
    Public Variable_fldname() As String
    Public Variable_position() As Short
    Public Variable_lenght() As Short
    Public Variable_Answer() As String
    Public Variable_Default() As Date
    Public Variable_Defaultans() As String
#End Region


    Public Sub update_newVariables()
        Variables_Rearange()
        Dim SqlStr As String = String.Empty
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' This statement has no WHERE clause, so it removes every row of mfield after the
        ' rearrangement has run.
        SqlStr = "delete from mfield "
        Dim cmd11 As New OleDbCommand(SqlStr, cn)
        cmd11.ExecuteNonQuery()
        cn.Close()
    End Sub
   
End Module

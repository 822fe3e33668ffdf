Imports System.Reflection
Imports CaldaTro.CommonFunctions
Imports CaldaTro.DBHelper
Imports CaldaTro.Defaults
Imports CaldaTro.MasterEnum
Module WineStoreModule
    Public Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        ' Columns come from the first item's runtime type (or from T when the list is empty), and every
        ' later item must share that type for GetValue to succeed.
        Dim fields() = If(list.Count = 0, GetType(T), list.First().GetType()).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, field.PropertyType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = field.GetValue(item)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function
    Class EvsanoItemList_NewMrp
        Public Property Code As Double = 0
        Public Property Billname As String = String.Empty
        Public Property Batchno As String = String.Empty
        Public Property Mrp As Double = 0
        Public Property Mrpold As Double = 0
        Public Property Rate As Double = 0
        Public Property Groupname As String = String.Empty
    End Class
End Module

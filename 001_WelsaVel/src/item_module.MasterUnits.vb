Imports System.Data.OleDb
Partial Module item_module

    ''' <summary>
    ''' Suggestions for the unit boxes (GST details, unit editing): the units the item master
    ''' holds, filled by MasterUnits.
    ''' </summary>
    Public autoCompleteUnits As New AutoCompleteStringCollection

    ''' <summary>
    ''' Refills autoCompleteUnits with every distinct non-blank unit of the items table.
    ''' </summary>
    Public Sub MasterUnits()
        autoCompleteUnits.Clear()
        Using cn As New OleDbConnection(CompanyModule.connectionString)
            cn.Open()
            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter("select distinct unit from items where unit<>'' order by unit", cn)
            da.Fill(dt)
            For Each r As DataRow In dt.Rows
                autoCompleteUnits.Add(Trim(r("unit") & String.Empty))
            Next
        End Using
    End Sub
End Module

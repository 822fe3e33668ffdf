' Stand-in for ADODB (ActiveX Data Objects): Connection and Recordset as the program calls them. ADO reaches its data
' through OLE DB providers and ODBC drivers (here a Visual FoxPro DSN); none is installed on this machine and no served
' package reads those tables, so Open fails as ADO fails when the driver or DSN is missing.
Imports System.Runtime.InteropServices

Namespace Global.ADODB

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Public Property ConnectionString As String = ""
        Public ReadOnly Property State As ObjectStateEnum = ObjectStateEnum.adStateClosed

        ''' <summary>Opens the data source the connection string names: its ODBC DSN/driver or OLE DB provider must be installed.</summary>
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim parts = Me.ConnectionString.Split(";"c).Select(Function(p) p.Split({"="c}, 2)).Where(Function(p) p.Length = 2).
                ToDictionary(Function(p) p(0).Trim().ToUpperInvariant(), Function(p) p(1).Trim(), StringComparer.Ordinal)
            If parts.ContainsKey("DSN") OrElse parts.ContainsKey("DRIVER") Then
                Throw New COMException("[Microsoft][ODBC Driver Manager] Data source name not found and no default driver specified", &H80004005)
            End If
            Dim provider As String = Nothing
            If parts.TryGetValue("PROVIDER", provider) Then
                Throw New COMException("Provider cannot be found. It may not be properly installed. (" & provider & ")", &H800A0E7A)
            End If
            Throw New COMException("[Microsoft][ODBC Driver Manager] Data source name not found and no default driver specified", &H80004005)
        End Sub

        ''' <summary>Closes an open connection; a closed one (all here) refuses, as ADO does.</summary>
        Public Sub Close()
            If State <> ObjectStateEnum.adStateOpen Then Throw New COMException("Operation is not allowed when the object is closed.", &H800A0E78)
        End Sub
    End Class

    Public Class Recordset
        Private ReadOnly table As New Data.DataTable
        Private position As Integer

        ''' <summary>Runs Source on an open connection; a closed one (all here) refuses, as ADO does.</summary>
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As Integer = -1,
                        Optional LockType As Integer = -1, Optional Options As Integer = -1)
            Dim conn = TryCast(ActiveConnection, Connection)
            If conn Is Nothing OrElse conn.State <> ObjectStateEnum.adStateOpen Then
                Throw New COMException("Operation is not allowed when the object is closed.", &H800A0E78)
            End If
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                If EOF Then Throw New COMException("Either BOF or EOF is True, or the current record has been deleted.", &H800A0BCD)
                Return New Fields(table.Rows(position))
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New COMException("Either BOF or EOF is True, or the current record has been deleted.", &H800A0BCD)
            position += 1
        End Sub

        ''' <summary>Closes the recordset; Open never leaves one open here, so this refuses, as ADO does on a closed recordset.</summary>
        Public Sub Close()
            Throw New COMException("Operation is not allowed when the object is closed.", &H800A0E78)
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly row As Data.DataRow

        Friend Sub New(row As Data.DataRow)
            Me.row = row
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Dim col = If(TypeOf Index Is String, row.Table.Columns(CStr(Index)), row.Table.Columns(CInt(Index)))
                If col Is Nothing Then Throw New COMException("Item cannot be found in the collection corresponding to the requested name or ordinal.", &H800A0CC1)
                Return New Field(row, col)
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly row As Data.DataRow
        Private ReadOnly col As Data.DataColumn

        Friend Sub New(row As Data.DataRow, col As Data.DataColumn)
            Me.row = row
            Me.col = col
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return col.ColumnName
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return row(col)
            End Get
        End Property
    End Class

End Namespace

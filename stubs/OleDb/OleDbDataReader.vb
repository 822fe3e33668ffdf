' Stand-in for System.Data.OleDb.OleDbDataReader: the rows of an SQLite query, read at once, with
' each column typed as Jet types it (JetValues), so that DbDataAdapter.Fill builds DataTables with
' Jet's column types. Part of stubs/OleDb.
Imports System.Data.Common
Imports Microsoft.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _names As New List(Of String)
        Private ReadOnly _types As New List(Of Type)
        Private ReadOnly _rows As New List(Of Object())
        Private _pos As Integer = -1
        Private _closed As Boolean
        Private ReadOnly _affected As Integer
        Private ReadOnly _behavior As CommandBehavior
        Private ReadOnly _connection As OleDbConnection

        Friend Sub New(recordsAffected As Integer, behavior As CommandBehavior, connection As OleDbConnection)
            _affected = recordsAffected
            _behavior = behavior
            _connection = connection
        End Sub

        ''' <summary>
        ''' All rows are read from SQLite and converted when the reader is constructed, unlike the
        ''' real reader, which fetches rows as Read advances. Column types come from the declared
        ''' SQLite type names mapped through JetValues.ClrType, or are inferred from the values, not
        ''' from OLE DB column metadata.
        ''' </summary>
        Friend Sub New(r As SqliteDataReader, behavior As CommandBehavior, connection As OleDbConnection)
            _behavior = behavior
            _connection = connection
            _affected = r.RecordsAffected
            Dim n = r.FieldCount
            Dim decl(n - 1) As Type
            Dim raw As New List(Of Object())
            Dim first = True
            While r.Read()
                If first Then
                    For i = 0 To n - 1
                        decl(i) = JetValues.ClrType(r.GetDataTypeName(i))
                    Next
                    first = False
                End If
                Dim vals(n - 1) As Object
                r.GetValues(vals)
                raw.Add(vals)
                If (behavior And CommandBehavior.SingleRow) <> 0 Then Exit While
            End While
            For i = 0 To n - 1
                _names.Add(r.GetName(i))
                If first Then
                    Try
                        decl(i) = JetValues.ClrType(r.GetDataTypeName(i))
                    Catch ex As Exception
                        decl(i) = Nothing
                    End Try
                End If
                Dim col = i
                _types.Add(If(decl(i), JetValues.InferType(raw.Select(Function(v) v(col)))))
            Next
            For Each vals In raw
                Dim row(n - 1) As Object
                For i = 0 To n - 1
                    row(i) = JetValues.FromStorage(vals(i), _types(i))
                Next
                _rows.Add(row)
            Next
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _names.Count
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _affected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If _pos < _rows.Count Then _pos += 1
            Return _pos < _rows.Count
        End Function

        ''' <summary>
        ''' There is only ever one result set here, so this always returns False after skipping the
        ''' remaining rows. The real reader moves on to any further results of a batch.
        ''' </summary>
        Public Overrides Function NextResult() As Boolean
            _pos = _rows.Count
            Return False
        End Function

        Public Overrides Sub Close()
            If _closed Then Return
            _closed = True
            If (_behavior And CommandBehavior.CloseConnection) <> 0 AndAlso _connection IsNot Nothing Then _connection.Close()
        End Sub

        Private ReadOnly Property Row As Object()
            Get
                If _closed Then Throw New InvalidOperationException("Invalid attempt to read when reader is closed.")
                If _pos < 0 OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return _rows(_pos)
            End Get
        End Property

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return Row(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim r = Row
            Dim n = Math.Min(values.Length, r.Length)
            Array.Copy(r, values, n)
            Return n
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i = _names.FindIndex(Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _types(ordinal)
        End Function

        ''' <summary>
        ''' Any type not listed below, such as Double, Guid or Object, is reported as DBTYPE_R8,
        ''' whereas the real reader reports each column's actual provider type.
        ''' </summary>
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Select Case _types(ordinal).Name
                Case "String" : Return "DBTYPE_WVARCHAR"
                Case "DateTime" : Return "DBTYPE_DATE"
                Case "Decimal" : Return "DBTYPE_CY"
                Case "Boolean" : Return "DBTYPE_BOOL"
                Case "Int32" : Return "DBTYPE_I4"
                Case "Int16" : Return "DBTYPE_I2"
                Case "Byte" : Return "DBTYPE_UI1"
                Case "Int64" : Return "DBTYPE_I8"
                Case "Single" : Return "DBTYPE_R4"
                Case "Byte[]" : Return "DBTYPE_BYTES"
            End Select
            Return "DBTYPE_R8"
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf Row(ordinal) Is DBNull
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return CBool(Row(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(Row(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Dim b = CType(Row(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return CStr(Row(ordinal))(0)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Dim s = CStr(Row(ordinal))
            If buffer Is Nothing Then Return s.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, s.Length - dataOffset)))
            s.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return CDate(Row(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(Row(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(Row(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(Row(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return New Guid(CStr(Row(ordinal)))
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(Row(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(Row(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(Row(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return CStr(Row(ordinal))
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me, (_behavior And CommandBehavior.CloseConnection) <> 0)
        End Function

        ''' <summary>
        ''' This schema table has fewer columns than the real one, with no BaseTableName,
        ''' NumericPrecision or NumericScale. ColumnSize is fixed at 255 for strings and 8 for every
        ''' other type, AllowDBNull is always True, and IsKey, IsUnique and IsReadOnly are always
        ''' False.
        ''' </summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Dim t As New DataTable("SchemaTable")
            t.Columns.Add("ColumnName", GetType(String))
            t.Columns.Add("ColumnOrdinal", GetType(Integer))
            t.Columns.Add("ColumnSize", GetType(Integer))
            t.Columns.Add("DataType", GetType(Type))
            t.Columns.Add("AllowDBNull", GetType(Boolean))
            t.Columns.Add("IsKey", GetType(Boolean))
            t.Columns.Add("IsUnique", GetType(Boolean))
            t.Columns.Add("IsLong", GetType(Boolean))
            t.Columns.Add("IsReadOnly", GetType(Boolean))
            t.Columns.Add("BaseColumnName", GetType(String))
            For i = 0 To _names.Count - 1
                t.Rows.Add(_names(i), i, If(_types(i) Is GetType(String), 255, 8), _types(i), True, False, False, False, False, _names(i))
            Next
            Return t
        End Function

    End Class

End Namespace

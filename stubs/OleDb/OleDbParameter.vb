' Stand-in for System.Data.OleDb.OleDbParameter and OleDbParameterCollection (Add, AddWithValue,
' Add with an OleDbType): parameters bound by position, their names ignored, as OLE DB does.
' Part of stubs/OleDb.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private _type As OleDbType = OleDbType.VarWChar
        Friend TypeSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            ' Setting Value never sets the type here, so an AddWithValue parameter keeps VarWChar
            ' and reads DbType String even for an Integer. The library infers the type from the
            ' value while none was set.
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Property OleDbType As OleDbType
            Get
                Return _type
            End Get
            Set(value As OleDbType)
                _type = value
                TypeSet = True
            End Set
        End Property

        Public Overrides Property DbType As DbType
            Get
                Select Case _type
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return DbType.DateTime
                    Case OleDbType.Double : Return DbType.Double
                    Case OleDbType.Single : Return DbType.Single
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Decimal, OleDbType.Numeric : Return DbType.Decimal
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.SmallInt : Return DbType.Int16
                    Case OleDbType.BigInt : Return DbType.Int64
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.Char, OleDbType.VarChar, OleDbType.LongVarChar : Return DbType.AnsiString
                End Select
                Return DbType.String
            End Get
            Set(value As DbType)
                ' AnsiString falls to VarWChar here, so it doesn't read back as AnsiString, and
                ' Byte becomes SmallInt. The library maps them to VarChar and UnsignedTinyInt.
                Select Case value
                    Case DbType.Date, DbType.DateTime, DbType.DateTime2 : OleDbType = OleDbType.Date
                    Case DbType.Double : OleDbType = OleDbType.Double
                    Case DbType.Single : OleDbType = OleDbType.Single
                    Case DbType.Currency : OleDbType = OleDbType.Currency
                    Case DbType.Decimal, DbType.VarNumeric : OleDbType = OleDbType.Decimal
                    Case DbType.Int32 : OleDbType = OleDbType.Integer
                    Case DbType.Int16, DbType.Byte : OleDbType = OleDbType.SmallInt
                    Case DbType.Int64 : OleDbType = OleDbType.BigInt
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            _type = OleDbType.VarWChar
            TypeSet = False
        End Sub

        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object


        Public Overrides Function ToString() As String
            Return ParameterName
        End Function

    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        ''' <summary>
        ''' Nothing, or a parameter held by another collection, is simply added here. The library
        ''' throws ArgumentNullException or ArgumentException.
        ''' </summary>
        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            _items.Add(value)
            Return value
        End Function

        Public Overloads Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Overloads Overrides Function Add(value As Object) As Integer
            _items.Add(CType(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v In values : Add(v) : Next
        End Sub

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(name As String) As OleDbParameter
            Get
                Dim i = IndexOf(name)
                If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & name & "' is not contained by this OleDbParameterCollection.")
                Return _items(i)
            End Get
            Set(value As OleDbParameter)
                ' An unknown name gives -1, so List throws ArgumentOutOfRangeException here, as
                ' RemoveAt(name) and SetParameter(name) do. The library throws
                ' IndexOutOfRangeException.
                _items(IndexOf(name)) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return Item(parameterName)
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            ' A parameter not in the list is ignored here, where the library throws
            ' ArgumentException.
            _items.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _items(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub

    End Class

End Namespace

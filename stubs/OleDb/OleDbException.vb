' Stand-in for System.Data.OleDb.OleDbException, OleDbError and OleDbErrorCollection: the errors the
' stand-in raises with Jet's messages (wrong password, missing file, missing ISAM) or SQLite's.
' Part of stubs/OleDb.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Private ReadOnly _errors As OleDbErrorCollection

        Friend Sub New(message As String, nativeError As Integer, inner As Exception)
            MyBase.New(message, inner)
            ' HResult is the same fixed value for every error. Errors always holds exactly one
            ' OleDbError with a fixed source and SQLState, whereas the real exception carries the
            ' provider's own error records.
            HResult = -2147467259
            _errors = New OleDbErrorCollection(New OleDbError(message, nativeError, "Microsoft JET Database Engine", "3000"))
        End Sub

        Public ReadOnly Property Errors As OleDbErrorCollection
            Get
                Return _errors
            End Get
        End Property

    End Class

    <Serializable>
    Public NotInheritable Class OleDbError
        Public ReadOnly Property Message As String
        Public ReadOnly Property NativeError As Integer
        Public ReadOnly Property Source As String
        Public ReadOnly Property SQLState As String

        Friend Sub New(message As String, nativeError As Integer, source As String, sqlState As String)
            Me.Message = message
            Me.NativeError = nativeError
            Me.Source = source
            Me.SQLState = sqlState
        End Sub

        Public Overrides Function ToString() As String
            Return Message
        End Function
    End Class

    <Serializable>
    Public NotInheritable Class OleDbErrorCollection
        Implements ICollection

        Private ReadOnly _items As New List(Of OleDbError)

        Friend Sub New(ParamArray errors() As OleDbError)
            _items.AddRange(errors)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As OleDbError
            Get
                Return _items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return _items.Count
            End Get
        End Property

        Private ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return _items
            End Get
        End Property

        Private ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
            CType(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

    End Class

    ''' <summary>Stand-in for System.Data.OleDb.OleDbSchemaGuid (Mono's fields are all Guid.Empty).</summary>
    Public NotInheritable Class OleDbSchemaGuid
        ''' <summary>
        ''' Only Tables is defined here; the real class exposes many more schema GUIDs, such as
        ''' Columns, Indexes and Procedures.
        ''' </summary>
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    ''' <summary>
    ''' Stand-in for System.Data.OleDb.OleDbFactory: the provider factory that App.config registers
    ''' under the invariant name System.Data.OleDb, so that code reaching OleDb through
    ''' DbProviderFactories gets the stand-in's classes.
    ''' </summary>
    Public NotInheritable Class OleDbFactory
        Inherits DbProviderFactory

        Public Shared ReadOnly Instance As New OleDbFactory()

        Private Sub New()
        End Sub

        Public Overrides Function CreateCommand() As DbCommand
            Return New OleDbCommand()
        End Function

        Public Overrides Function CreateCommandBuilder() As DbCommandBuilder
            Return New OleDbCommandBuilder()
        End Function

        Public Overrides Function CreateConnection() As DbConnection
            Return New OleDbConnection()
        End Function

        ''' <summary>
        ''' The real factory returns an OleDbConnectionStringBuilder; here it is a plain
        ''' DbConnectionStringBuilder, with no OLE DB-specific keys.
        ''' </summary>
        Public Overrides Function CreateConnectionStringBuilder() As DbConnectionStringBuilder
            Return New DbConnectionStringBuilder()
        End Function

        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New OleDbDataAdapter()
        End Function

        Public Overrides Function CreateParameter() As DbParameter
            Return New OleDbParameter()
        End Function

    End Class

End Namespace

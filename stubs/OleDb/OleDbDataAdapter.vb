' Stand-in for System.Data.OleDb.OleDbDataAdapter and OleDbCommandBuilder: DbDataAdapter's own Fill
' and Update over the stand-in's commands. Part of stubs/OleDb.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>
        ''' RowUpdating here uses EventHandler with the base RowUpdatingEventArgs, unlike the real
        ''' adapter's OleDbRowUpdatingEventHandler with OleDbRowUpdatingEventArgs, and this stub has
        ''' no RowUpdated event.
        ''' </summary>
        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub


    End Class

    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub

        Public Sub New(adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Public Shadows Property DataAdapter As OleDbDataAdapter
            Get
                Return CType(MyBase.DataAdapter, OleDbDataAdapter)
            End Get
            Set(value As OleDbDataAdapter)
                MyBase.DataAdapter = value
            End Set
        End Property

        ''' <summary>
        ''' Only five CLR types, read from the schema row's DataType, get an OleDbType here, and any
        ''' other column keeps the parameter's existing type. The real builder takes the provider
        ''' type from the schema row and also sets precision and scale.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
            Dim t = CType(row("DataType"), Type)
            Dim p = CType(parameter, OleDbParameter)
            If t Is GetType(DateTime) Then
                p.OleDbType = OleDbType.Date
            ElseIf t Is GetType(Double) Then
                p.OleDbType = OleDbType.Double
            ElseIf t Is GetType(Decimal) Then
                p.OleDbType = OleDbType.Currency
            ElseIf t Is GetType(Boolean) Then
                p.OleDbType = OleDbType.Boolean
            ElseIf t Is GetType(Integer) Then
                p.OleDbType = OleDbType.Integer
            End If
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            Dim a = CType(adapter, OleDbDataAdapter)
            If adapter Is MyBase.DataAdapter Then
                RemoveHandler a.RowUpdating, AddressOf OnRowUpdating
            Else
                AddHandler a.RowUpdating, AddressOf OnRowUpdating
            End If
        End Sub

        Private Sub OnRowUpdating(sender As Object, e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub

    End Class

    ''' <summary>Stand-in for System.Data.OleDb.OleDbTransaction: an SQLite transaction on the connection.</summary>
    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _level As IsolationLevel
        Friend Sqlite As Microsoft.Data.Sqlite.SqliteTransaction

        Friend Sub New(connection As OleDbConnection, tx As Microsoft.Data.Sqlite.SqliteTransaction, level As IsolationLevel)
            _connection = connection
            Sqlite = tx
            _level = level
        End Sub

        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return If(Sqlite Is Nothing, Nothing, _connection)
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return _level
            End Get
        End Property

        Public Overrides Sub Commit()
            If Sqlite Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Sqlite.Commit()
            Finish()
        End Sub

        Public Overrides Sub Rollback()
            If Sqlite Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Sqlite.Rollback()
            Finish()
        End Sub

        Private Sub Finish()
            Sqlite.Dispose()
            Sqlite = Nothing
            If _connection.CurrentTransaction Is Me Then _connection.CurrentTransaction = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Sqlite IsNot Nothing Then Rollback()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace

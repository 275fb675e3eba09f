' Stand-in for System.Data.OleDb.OleDbCommand (Jet 4.0): runs the Jet SQL, translated by JetSql, on the SQLite file of its OleDbConnection.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _commandText As String = ""
        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection()
        Private _commandType As CommandType = CommandType.Text

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            _commandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            _commandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return _commandText
            End Get
            Set(ByVal value As String)
                _commandText = If(value, "")
            End Set
        End Property

        ''' <summary>
        ''' The timeout is stored but never passed to SQLite, so no command here stops after it.
        ''' </summary>
        Public Overrides Property CommandTimeout() As Integer = 30

        ''' <summary>
        ''' The type is stored but BuildInner ignores it, so StoredProcedure or TableDirect text
        ''' still runs as plain SQL, unlike OleDb.
        ''' </summary>
        Public Overrides Property CommandType() As CommandType
            Get
                Return _commandType
            End Get
            Set(ByVal value As CommandType)
                _commandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean

        Public Overrides Property UpdatedRowSource() As UpdateRowSource = UpdateRowSource.None

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows Property Transaction() As OleDbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As OleDbTransaction)
                _transaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As DbTransaction)
                _transaction = CType(value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>
        ''' Empty here: nothing is prepared ahead, unlike OleDb, which asks the provider to prepare
        ''' the command.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' Empty here, so a running command is never cancelled.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>Builds the SQLite command: saved query looked up, Jet syntax translated, ? bound by position.</summary>
        Private Function BuildInner() As SqliteCommand
            ' The message always names ExecuteReader, even from ExecuteNonQuery or ExecuteScalar,
            ' whereas OleDb names the method actually called.
            If _connection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            Dim sql As String = JetSql.Translate(_commandText, _connection.Inner)
            Dim inner As SqliteCommand = _connection.Inner.CreateCommand()
            inner.CommandText = sql
            If _transaction IsNot Nothing Then inner.Transaction = _transaction.Inner
            Dim values As Object() = JetSql.ParameterValues(sql, _parameters, _connection.Inner)
            For i As Integer = 0 To values.Length - 1
                inner.Parameters.Add(New SqliteParameter("@p" & (i + 1).ToString(), values(i)))
            Next
            Return inner
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim inner As SqliteCommand = BuildInner()
            Dim closeConnection As Boolean = (behavior And CommandBehavior.CloseConnection) = CommandBehavior.CloseConnection
            Dim reader As SqliteDataReader = inner.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
            Return New OleDbDataReader(reader, inner, If(closeConnection, _connection, Nothing))
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using inner As SqliteCommand = BuildInner()
                Return inner.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using inner As SqliteCommand = BuildInner()
                Return inner.ExecuteScalar()
            End Using
        End Function
    End Class

End Namespace

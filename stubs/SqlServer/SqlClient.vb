' Stand-in for SQL Server (not part of the program): the System.Data.SqlClient classes the program
' uses to run stored procedures. A stored procedure is a PostgreSQL function of the same name in
' database/schema.sql, called with the parameters by name (@iNian -> iNian => value); one that
' returns cursors gives one table per cursor. Only the members the program calls, and those their
' .NET base classes require.
Imports System.Data.Common
Imports SqlServerStandIn

Namespace Global.System.Data.SqlClient

    Public NotInheritable Class SqlConnection
        Inherits DbConnection

        Private sConnectionString As String = ""
        Friend Link As Npgsql.NpgsqlConnection

        Public Sub New(ByVal connectionString As String)
            sConnectionString = If(connectionString, "")
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return sConnectionString
            End Get
            Set(ByVal value As String)
                sConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return PgLink.Part(sConnectionString, "Data Source", "Server")
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return PgLink.Part(sConnectionString, "Initial Catalog", "Database")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                If Link Is Nothing Then Throw New InvalidOperationException("连接已关闭。")
                Return Link.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Link Is Nothing OrElse Link.State = ConnectionState.Closed Then Return ConnectionState.Closed
                Return ConnectionState.Open
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("连接未关闭。 连接的当前状态为打开。")
            Link = PgLink.Open(sConnectionString)
        End Sub

        Public Overrides Sub Close()
            If Link IsNot Nothing Then
                Link.Close()
                Link = Nothing
            End If
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            ' This always throws, whereas SqlConnection.ChangeDatabase switches the open
            ' connection to another database.
            Throw New NotSupportedException("ChangeDatabase")
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            ' Transactions are refused here, while SqlConnection.BeginTransaction starts a server
            ' transaction.
            Throw New NotSupportedException("BeginTransaction")
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class SqlCommand
        Inherits DbCommand

        Private ReadOnly pars As New SqlParameterCollection
        Private conn As SqlConnection

        Public Sub New(ByVal cmdText As String, ByVal connection As SqlConnection)
            CommandText = cmdText
            conn = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        ''' <summary>
        ''' A transaction stored here is never passed on to PgLink, so commands do not run inside
        ''' it, unlike SqlCommand.
        ''' </summary>
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Connection As SqlConnection
            Get
                Return conn
            End Get
            Set(ByVal value As SqlConnection)
                conn = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As DbConnection)
                conn = CType(value, SqlConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As SqlParameterCollection
            Get
                Return pars
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return pars
            End Get
        End Property

        Private Function OpenLink() As Npgsql.NpgsqlConnection
            If conn Is Nothing OrElse conn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteNonQuery 要求已打开且可用的连接。连接的当前状态为已关闭。")
            End If
            Return conn.Link
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return PgLink.NonQuery(OpenLink(), CommandText, pars.List, CommandType = CommandType.StoredProcedure, CommandTimeout)
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Dim t As DataTable() = PgLink.Results(OpenLink(), CommandText, pars.List, CommandType = CommandType.StoredProcedure, CommandTimeout)
            If t.Length = 0 OrElse t(0).Rows.Count = 0 Then Return Nothing
            Return t(0).Rows(0)(0)
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Dim t As DataTable() = PgLink.Results(OpenLink(), CommandText, pars.List, CommandType = CommandType.StoredProcedure, CommandTimeout)
            ' All results are read into tables first, and with CloseConnection the connection
            ' closes at once; SqlClient streams rows and closes the connection only when the
            ' reader is closed.
            If (behavior And CommandBehavior.CloseConnection) <> 0 Then conn.Close()
            Return New DataTableReader(t)
        End Function

        ''' <summary>
        ''' This does nothing, unlike SqlCommand.Prepare, which prepares the statement on the
        ''' server.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' This does nothing, whereas SqlCommand.Cancel tries to stop a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqlParameter
        End Function
    End Class

    Public NotInheritable Class SqlDataAdapter
        Inherits DbDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlConnection)
            MyBase.SelectCommand = New SqlCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As SqlCommand
            Get
                Return CType(MyBase.SelectCommand, SqlCommand)
            End Get
            Set(ByVal value As SqlCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

    Public NotInheritable Class SqlParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType = DbType.Object
        ''' <summary>
        ''' Direction is stored but ignored: output and return-value parameters are sent as inputs
        ''' and never written back, unlike in SqlClient.
        ''' </summary>
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class SqlParameterCollection
        Inherits DbParameterCollection

        Friend ReadOnly List As New List(Of DbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlParameter
            Dim p As New SqlParameter(parameterName, value)
            List.Add(p)
            Return p
        End Function

        Public Overrides Function Add(ByVal value As Object) As Integer
            List.Add(CType(value, DbParameter))
            Return List.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            List.Clear()
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return List
            End Get
        End Property

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return List.Contains(TryCast(value, DbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(List, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return List.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return List.IndexOf(TryCast(value, DbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return List.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            List.Insert(index, CType(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            List.Remove(CType(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            List.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            ' A name that is not in the list gives index -1, so List throws
            ' ArgumentOutOfRangeException, whereas SqlClient throws IndexOutOfRangeException.
            List.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return List(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return List(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            List(index) = value
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            List(IndexOf(parameterName)) = value
        End Sub
    End Class

End Namespace

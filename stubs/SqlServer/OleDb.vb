' Stand-in for SQL Server (not part of the program): the System.Data.OleDb classes the program uses
' with the SQLOLEDB provider (Mono has no OLE DB). They keep the program's connection strings and
' T-SQL, and hand them on to PostgreSQL through Npgsql (see PgLink and TSql). Only the members the
' program calls, and those their .NET base classes require.
Imports System.Data.Common
Imports SqlServerStandIn

Namespace Global.System.Data.OleDb

    ''' <summary>The error of a failed connection or statement.</summary>
    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits Runtime.InteropServices.ExternalException

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
            ' Every failure gets the fixed code E_FAIL here, whatever went wrong, unlike the real
            ' OleDbException, whose ErrorCode and Errors come from the provider.
            HResult = &H80004005
        End Sub
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private sConnectionString As String = ""
        Friend Link As Npgsql.NpgsqlConnection

        Public Sub New()
        End Sub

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

        ''' <summary>The server named by Data Source.</summary>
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
            Try
                Link = PgLink.Open(sConnectionString)
            Catch ex As Exception
                Link = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If Link IsNot Nothing Then
                Link.Close()
                Link = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Always throws in this stub, unlike the real OleDbConnection, which switches an open
        ''' connection to the named database.
        ''' </summary>
        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException("ChangeDatabase")
        End Sub

        ''' <summary>
        ''' Transactions are refused in this stub, while the real OleDbConnection.BeginTransaction
        ''' starts one on the provider.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException("BeginTransaction")
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private ReadOnly pars As New OleDbParameterCollection
        Private conn As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            conn = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Connection As OleDbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As OleDbConnection)
                conn = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As DbConnection)
                conn = CType(value, OleDbConnection)
            End Set
        End Property

        ''' <summary>The positional parameters: the n-th one added fills the n-th "?".</summary>
        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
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
            ' All result sets are already read into tables, so CloseConnection closes the
            ' connection at once, before the reader is used; the real OleDbDataReader closes it
            ' only when the reader is closed.
            If (behavior And CommandBehavior.CloseConnection) <> 0 Then conn.Close()
            ' a statement without a result set gives a reader of no columns, which Fill passes over
            Return New DataTableReader(If(t.Length = 0, {New DataTable}, t))
        End Function

        ''' <summary>
        ''' Does nothing in this stub, unlike the real OleDbCommand.Prepare, which needs an open
        ''' connection and prepares the statement on the provider.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, while the real OleDbCommand.Cancel asks the provider to stop
        ''' a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter
        End Function
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType = DbType.Object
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

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Friend ReadOnly List As New List(Of DbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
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

' Stand-in for SQL Server (not part of the program): what the OleDb and SqlClient stand-ins share.
' It turns the program's connection string into Npgsql's, runs the program's T-SQL (rewritten by
' TSql) on PostgreSQL, and hands results back as SQL Server would: the column names spelled as the
' query or the schema spells them, whole numbers of counts and sums as Integer.
Imports System.Data.Common
Imports Npgsql
Imports NpgsqlTypes

Namespace Global.SqlServerStandIn

    Friend Module PgLink

        ''' <summary>Npgsql's connection string for the program's OLE DB / SqlClient one.</summary>
        Public Function ToNpgsql(ByVal sProgram As String) As String
            Dim src As New DbConnectionStringBuilder
            src.ConnectionString = If(sProgram, "")
            ' An Access database file (Jet's Data Source): the database it stands for (Mdb).
            If Mdb.IsMdb(Value(src, "Data Source")) Then Return Mdb.ConnectionString(Value(src, "Data Source"))
            Dim provider As String = Value(src, "Provider")
            If provider <> "" AndAlso provider.IndexOf("SQLOLEDB", StringComparison.OrdinalIgnoreCase) < 0 AndAlso
               provider.IndexOf("SQLNCLI", StringComparison.OrdinalIgnoreCase) < 0 AndAlso
               provider.IndexOf("MSOLEDBSQL", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New InvalidOperationException("未在本地计算机上注册提供程序：" & provider)
            End If
            Dim host As String = Value(src, "Data Source", "Server", "Address", "Addr", "Network Address")
            If host = "" Then Throw New InvalidOperationException("连接字符串中没有 Data Source。")
            ' The port defaults to PostgreSQL's 5432 rather than SQL Server's 1433; a "host,port"
            ' Data Source such as "db,6000" gives port 6000.
            Dim port As Integer = 5432
            If host.ToLowerInvariant.StartsWith("tcp:") Then host = host.Substring(4)
            ' A named instance after the backslash is dropped, so every instance named on one host
            ' reaches the same server, whereas SQL Server resolves each instance to its own port.
            If host.Contains("\") Then host = host.Substring(0, host.IndexOf("\"c))
            If host.Contains(",") Then
                port = CInt(host.Substring(host.IndexOf(","c) + 1).Trim)
                host = host.Substring(0, host.IndexOf(","c))
            End If
            host = host.Trim
            If host = "." OrElse host.ToLowerInvariant = "(local)" OrElse host = "" Then host = "localhost"
            Dim b As New NpgsqlConnectionStringBuilder With {
                .Host = host,
                .Port = port,
                .Database = Value(src, "Initial Catalog", "Database"),
                .Username = Value(src, "User ID", "UID", "User"),
                .Password = Value(src, "Password", "PWD"),
                .Enlist = False}
            Dim sTimeout As String = Value(src, "Connect Timeout", "Connection Timeout", "Timeout")
            If sTimeout <> "" Then b.Timeout = CInt(sTimeout)
            Return b.ConnectionString
        End Function

        Private Function Value(ByVal b As DbConnectionStringBuilder, ByVal ParamArray keys() As String) As String
            For Each k In keys
                Dim o As Object = Nothing
                If b.TryGetValue(k, o) AndAlso o IsNot Nothing Then Return o.ToString
            Next
            Return ""
        End Function

        ''' <summary>The value of one key of the program's connection string ("" when absent).</summary>
        Public Function Part(ByVal sProgram As String, ByVal ParamArray keys() As String) As String
            Dim src As New DbConnectionStringBuilder
            Try
                src.ConnectionString = If(sProgram, "")
            Catch ex As ArgumentException
                Return ""
            End Try
            Return Value(src, keys)
        End Function

        Public Function Open(ByVal sProgram As String) As NpgsqlConnection
            Dim c As New NpgsqlConnection(ToNpgsql(sProgram))
            c.Open()
            Return c
        End Function

        ' ---- running statements -------------------------------------------------------------

        Private Function Prepare(ByVal conn As NpgsqlConnection, ByVal sql As String, ByVal pars As IList(Of DbParameter),
                                 ByVal bProc As Boolean, ByVal iTimeout As Integer) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand With {.Connection = conn, .CommandTimeout = iTimeout}
            If bProc Then
                ' A stored procedure is a function of the same name; its parameters go by name.
                Dim sb As New Text.StringBuilder("select * from " & ProcName(sql) & "(")
                For i As Integer = 0 To pars.Count - 1
                    If i > 0 Then sb.Append(", ")
                    sb.Append(pars(i).ParameterName.TrimStart("@"c).ToLowerInvariant & " => @p" & (i + 1))
                Next
                cmd.CommandText = sb.Append(")").ToString
            Else
                cmd.CommandText = TSql.Rewrite(sql)
            End If
            For i As Integer = 0 To pars.Count - 1
                cmd.Parameters.Add(ToNpgsqlParameter("p" & (i + 1), pars(i).Value))
            Next
            Trace(sql, cmd.CommandText)
            Return cmd
        End Function

        Private Function ProcName(ByVal s As String) As String
            s = s.Trim.Replace("[", "").Replace("]", "")
            If s.ToLowerInvariant.StartsWith("dbo.") Then s = s.Substring(4)
            Return """" & s.ToLowerInvariant.Replace("""", """""") & """"
        End Function

        ''' <summary>A value as SQL Server would take it: strings, numbers and dates are handed over
        ''' as untyped text, so that PostgreSQL reads them in the type of the place they go to.</summary>
        Private Function ToNpgsqlParameter(ByVal name As String, ByVal v As Object) As NpgsqlParameter
            Dim p As New NpgsqlParameter(name, NpgsqlDbType.Unknown)
            If v Is Nothing OrElse v Is DBNull.Value Then
                p.Value = DBNull.Value
            ElseIf TypeOf v Is Byte() Then
                p.NpgsqlDbType = NpgsqlDbType.Bytea
                p.Value = v
            ElseIf TypeOf v Is Date Then
                p.Value = CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
            ElseIf TypeOf v Is Boolean Then
                p.Value = If(CBool(v), "true", "false")
            ElseIf TypeOf v Is IFormattable Then
                p.Value = CType(v, IFormattable).ToString(Nothing, Globalization.CultureInfo.InvariantCulture)
            Else
                p.Value = v.ToString
            End If
            Return p
        End Function

        Private Sub Trace(ByVal sql As String, ByVal pg As String)
            Dim f As String = Environment.GetEnvironmentVariable("TELRILIO_SQL_LOG")
            If String.IsNullOrEmpty(f) Then Return
            SyncLock GetType(PgLink)
                IO.File.AppendAllText(f, sql & Environment.NewLine & "  => " & pg & Environment.NewLine)
            End SyncLock
        End Sub

        ''' <summary>The error the program's OleDb code expects, with the statement inside.</summary>
        Public Function Failure(ByVal ex As Exception, ByVal cmd As NpgsqlCommand) As Exception
            ' The program gets an OleDbException here even from SqlClient calls, whereas real
            ' SqlClient throws SqlException.
            If cmd Is Nothing Then Return New Global.System.Data.OleDb.OleDbException(ex.Message, ex)
            Return New Global.System.Data.OleDb.OleDbException(ex.Message, New InvalidOperationException("PostgreSQL: " & cmd.CommandText, ex))
        End Function

        Public Function NonQuery(ByVal conn As NpgsqlConnection, ByVal sql As String, ByVal pars As IList(Of DbParameter),
                                 ByVal bProc As Boolean, ByVal iTimeout As Integer) As Integer
            Dim cmd As NpgsqlCommand = Nothing
            Try
                cmd = Prepare(conn, sql, pars, bProc, iTimeout)
                Return cmd.ExecuteNonQuery()
            Catch ex As NpgsqlException
                Throw Failure(ex, cmd)
            Catch ex As InvalidCastException
                Throw Failure(ex, cmd)
            End Try
        End Function

        ''' <summary>Every result of the statement, read into tables. A stored procedure that returns
        ''' cursors gives one table per cursor, as SQL Server gives one per select.</summary>
        Public Function Results(ByVal conn As NpgsqlConnection, ByVal sql As String, ByVal pars As IList(Of DbParameter),
                                ByVal bProc As Boolean, ByVal iTimeout As Integer) As DataTable()
            Dim cmd As NpgsqlCommand = Nothing
            Dim tr As NpgsqlTransaction = Nothing
            Try
                cmd = Prepare(conn, sql, pars, bProc, iTimeout)
                Dim names As List(Of String) = ResultNames(sql)
                Dim spell As Dictionary(Of Long, String()) = Spellings(conn)
                If bProc Then
                    ' A procedure runs inside a transaction opened here and committed only after
                    ' its cursors are fetched, because PostgreSQL closes such cursors at the end
                    ' of the transaction; SQL Server needs no such wrapper.
                    tr = conn.BeginTransaction()
                    cmd.Transaction = tr
                End If
                Dim tables As List(Of DataTable)
                Using rd As NpgsqlDataReader = cmd.ExecuteReader()
                    tables = Read(rd, names, spell)
                End Using
                If bProc AndAlso tables.Count = 1 AndAlso tables(0).Columns.Count > 0 AndAlso
                   tables(0).Columns.Cast(Of DataColumn).All(Function(c) CStr(c.ExtendedProperties("pgtype")) = "refcursor") Then
                    Dim cursors As New List(Of String)
                    For Each row As DataRow In tables(0).Rows
                        For Each o In row.ItemArray
                            If o IsNot DBNull.Value Then cursors.Add(CStr(o))
                        Next
                    Next
                    tables = New List(Of DataTable)
                    For Each cur In cursors
                        Using fc As New NpgsqlCommand("fetch all from """ & cur.Replace("""", """""") & """", conn, tr)
                            Using rd As NpgsqlDataReader = fc.ExecuteReader()
                                tables.AddRange(Read(rd, names, spell))
                            End Using
                        End Using
                    Next
                End If
                If tr IsNot Nothing Then tr.Commit()
                Return tables.ToArray
            Catch ex As NpgsqlException
                If tr IsNot Nothing AndAlso Not tr.IsCompleted Then tr.Rollback()
                Throw Failure(ex, cmd)
            Catch ex As InvalidCastException
                If tr IsNot Nothing AndAlso Not tr.IsCompleted Then tr.Rollback()
                Throw Failure(ex, cmd)
            End Try
        End Function

        ''' <summary>The names a query spells: those of its first select list first, then the rest.</summary>
        Private Function ResultNames(ByVal sql As String) As List(Of String)
            Dim toks As List(Of Tok) = TSql.Tokenize(If(sql, ""))
            Dim head As New List(Of String)
            Dim rest As New List(Of String)
            Dim bInList As Boolean = False
            Dim bDone As Boolean = False
            Dim d As Integer = 0
            For Each t In toks
                If t.IsP("(") Then d += 1
                If t.IsP(")") Then d -= 1
                If Not bDone AndAlso t.Isw("select") Then bInList = True
                If bInList AndAlso d = 0 AndAlso t.Isw("from") Then
                    bInList = False
                    bDone = True
                End If
                If t.Kind = TokKind.Word OrElse t.Kind = TokKind.BIdent OrElse t.Kind = TokKind.QIdent Then
                    If bInList Then head.Add(t.Name) Else rest.Add(t.Name)
                End If
            Next
            head.Add(vbNullChar)
            head.AddRange(rest)
            Return head
        End Function

        Private Function Spelled(ByVal names As List(Of String), ByVal sLower As String, ByVal bListOnly As Boolean) As String
            For Each n In names
                If n = vbNullChar Then
                    If bListOnly Then Return Nothing
                    Continue For
                End If
                If String.Equals(n, sLower, StringComparison.OrdinalIgnoreCase) Then Return n
            Next
            Return Nothing
        End Function

        Private Function Read(ByVal rd As NpgsqlDataReader, ByVal names As List(Of String), ByVal spell As Dictionary(Of Long, String())) As List(Of DataTable)
            Dim tables As New List(Of DataTable)
            Do
                If rd.FieldCount = 0 Then Continue Do
                Dim schema = rd.GetColumnSchema()
                Dim n As Integer = rd.FieldCount
                Dim types(n - 1) As Type
                Dim colNames(n - 1) As String
                Dim bCount(n - 1) As Boolean
                For i As Integer = 0 To n - 1
                    Dim col = schema(i)
                    Dim raw As String = rd.GetName(i)
                    Try
                        types(i) = rd.GetFieldType(i)
                    Catch ex As Exception
                        types(i) = GetType(Object)
                    End Try
                    If types(i) Is Nothing OrElse types(i) Is GetType(DBNull) Then types(i) = GetType(Object)
                    Dim sName As String = Nothing
                    Dim tableOid As Long = CLng(col.TableOID)
                    Dim attnum As Integer = If(col.ColumnAttributeNumber, 0S)
                    Dim sp As String() = Nothing
                    If tableOid <> 0 AndAlso spell.TryGetValue(tableOid * 10000 + attnum, sp) AndAlso
                       String.Equals(sp(0), raw, StringComparison.Ordinal) Then
                        ' A column of a table as it is: the select list's spelling, else the schema's.
                        sName = If(Spelled(names, raw, True), sp(1))
                    ElseIf raw = "?column?" Then
                        ' PostgreSQL names an unnamed expression "?column?"; it becomes an empty
                        ' name, as SQL Server leaves such a column unnamed.
                        sName = ""
                    Else
                        sName = If(Spelled(names, raw, False), raw)
                    End If
                    ' A bigint that is not read straight from a table becomes an Integer column
                    ' when every value fits, so count(*) returning 42 arrives as Integer 42, as
                    ' SQL Server's int count would; a value of 3000000000 keeps the column Long.
                    If tableOid = 0 AndAlso types(i) Is GetType(Long) Then bCount(i) = True
                    colNames(i) = sName
                Next
                Dim rows As New List(Of Object())
                While rd.Read()
                    Dim v(n - 1) As Object
                    rd.GetValues(v)
                    rows.Add(v)
                    For i As Integer = 0 To n - 1
                        If bCount(i) AndAlso v(i) IsNot DBNull.Value AndAlso (CLng(v(i)) > Integer.MaxValue OrElse CLng(v(i)) < Integer.MinValue) Then bCount(i) = False
                    Next
                End While
                Dim t As New DataTable
                For i As Integer = 0 To n - 1
                    Dim sName As String = colNames(i)
                    If sName <> "" AndAlso t.Columns.Contains(sName) Then
                        Dim k As Integer = 1
                        While t.Columns.Contains(sName & k) : k += 1 : End While
                        sName = sName & k
                    End If
                    Dim dc As New DataColumn(sName, If(bCount(i), GetType(Integer), types(i)))
                    dc.ExtendedProperties("pgtype") = schema(i).DataTypeName
                    t.Columns.Add(dc)
                Next
                t.BeginLoadData()
                For Each v In rows
                    For i As Integer = 0 To n - 1
                        If bCount(i) AndAlso v(i) IsNot DBNull.Value Then v(i) = CInt(v(i))
                    Next
                    t.Rows.Add(v)
                Next
                t.EndLoadData()
                t.AcceptChanges()
                tables.Add(t)
            Loop While rd.NextResult()
            Return tables
        End Function

        ' ---- spellings of tables and columns (compat_spelling, written by compat.sql) ------------

        Private ReadOnly SpellCache As New Dictionary(Of String, Dictionary(Of Long, String()))

        ''' <summary>Reads the spellings anew (after Mdb made a schema).</summary>
        Public Sub ForgetSpellings()
            SyncLock SpellCache
                SpellCache.Clear()
            End SyncLock
        End Sub

        ''' <summary>(table oid * 10000 + column number) -> {name in PostgreSQL, spelling}.</summary>
        Private Function Spellings(ByVal conn As NpgsqlConnection) As Dictionary(Of Long, String())
            Dim key As String = conn.Host & ":" & conn.Port & "/" & conn.Database
            SyncLock SpellCache
                Dim d As Dictionary(Of Long, String()) = Nothing
                If SpellCache.TryGetValue(key, d) Then Return d
                d = New Dictionary(Of Long, String())
                Try
                    Using cmd As New NpgsqlCommand(
                        "select c.oid::bigint * 10000 + a.attnum, a.attname::text, s.spelling from compat_spelling s " &
                        "join pg_class c on c.relname = s.relname " &
                        "join pg_attribute a on a.attrelid = c.oid and a.attname = s.attname and a.attnum > 0", conn)
                        Using rd = cmd.ExecuteReader()
                            While rd.Read()
                                d(rd.GetInt64(0)) = New String() {rd.GetString(1), rd.GetString(2)}
                            End While
                        End Using
                    End Using
                Catch ex As NpgsqlException
                    ' A database without compat.sql: names stay as PostgreSQL gives them.
                End Try
                SpellCache(key) = d
                Return d
            End SyncLock
        End Function

    End Module

End Namespace

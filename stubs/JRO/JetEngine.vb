' STAND-IN for Microsoft Jet and Replication Objects (JRO), the COM library whose JetEngine compacts
' an Access database, which cannot be had here. CreateObject("JRO.JetEngine") finds JetEngine
' through its ProgId. An .mdb file is the stand-in's text file naming the PostgreSQL schema that
' holds its tables (stubs/SqlServer/Mdb.vb); compacting it rewrites those tables without their dead
' rows (VACUUM FULL) and writes the compacted database to the destination file, as Jet does.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

<ProgId("JRO.JetEngine")>
Public Class JetEngine

    ''' <summary>Compacts the database of SourceConnection into the new file of DestConnection
    ''' (Jet connection strings; the destination must not exist yet).</summary>
    Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
        Dim sSource As String = FileOf(SourceConnection)
        Dim sDest As String = FileOf(Destconnection)
        If IO.File.Exists(sDest) Then Throw New COMException("数据库已存在。", &H80040E14)
        Using cn As New OleDbConnection(SourceConnection)
            cn.Open()
            Dim tables As New List(Of String)
            Using cmd As New OleDbCommand("select quote_ident(c.relname) from pg_class c join pg_namespace n on n.oid = c.relnamespace where n.nspname = current_schema() and c.relkind = 'r'", cn)
                Using rd As DbDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        tables.Add(rd.GetString(0))
                    End While
                End Using
            End Using
            If tables.Count > 0 Then
                Using cmd As New OleDbCommand("vacuum full " & String.Join(", ", tables), cn)
                    cmd.CommandTimeout = 0
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End Using
        IO.File.Copy(sSource, sDest)
    End Sub

    Private Shared Function FileOf(ByVal sConnection As String) As String
        Dim b As New DbConnectionStringBuilder
        b.ConnectionString = sConnection
        Dim o As Object = Nothing
        If Not b.TryGetValue("Data Source", o) Then Throw New COMException("连接字符串中没有 Data Source。", &H80004005)
        Return CStr(o).Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

End Class

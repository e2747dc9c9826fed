' Stand-in for Access database files (not part of the program): Jet, which opens .mdb files, cannot
' be had here. An .mdb file is a small text file: the connection string of the PostgreSQL database
' that holds its tables, the schema they are in (Schema=) and the file the text was written for
' (File=, absolute or relative to the program's folder), e.g. FKData\TelriLioData.mdb beside
' DataSplitter:
'   Provider=SQLOLEDB.1;User ID=sa;Password=telrilio;Initial Catalog=telrilio;Data Source=127.0.0.1;Schema=public;File=FKData\TelriLioData.mdb
' A connection whose Data Source is an .mdb file works in that schema (then in public, where
' compat.sql's functions are), and so does Jet's [';database=<file>;pwd=…'].table (TSql). A copy
' of the file (File.Copy, as DataSplitter makes its backup database) names another file: the first
' time it is reached, the schema is copied (compat_copy_schema: the tables with their rows, the
' views) into one of its own, named after the copy, and the copy is rewritten to name that schema
' and itself. A file whose schema is gone (the database was made anew) does not open.
Imports System.Data.Common
Imports System.IO
Imports Npgsql

Namespace Global.SqlServerStandIn

    Friend Module Mdb

        Public Function IsMdb(ByVal sDataSource As String) As Boolean
            Return sDataSource IsNot Nothing AndAlso sDataSource.Trim.EndsWith(".mdb", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Npgsql's connection string for the database an .mdb file stands for.</summary>
        Public Function ConnectionString(ByVal sFile As String) As String
            Dim sServer As String = Nothing
            Dim sSchema As String = Resolve(sFile, sServer)
            Dim b As New NpgsqlConnectionStringBuilder(PgLink.ToNpgsql(sServer))
            b.SearchPath = """" & sSchema & """,public"
            Return b.ConnectionString
        End Function

        ''' <summary>The schema that holds an .mdb file's tables.</summary>
        Public Function SchemaOf(ByVal sFile As String) As String
            Return Resolve(sFile, Nothing)
        End Function

        ''' <summary>The file's full path; as on Windows, a name differing only in case finds it.</summary>
        Private Function FullPath(ByVal sFile As String) As String
            Dim s As String = sFile.Trim.Replace("\"c, Path.DirectorySeparatorChar)
            Dim sPath As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, s))
            If File.Exists(sPath) Then Return sPath
            Dim sDir As String = Path.GetPathRoot(sPath)
            For Each sPart As String In sPath.Substring(sDir.Length).Split(Path.DirectorySeparatorChar)
                Dim sNext As String = Path.Combine(sDir, sPart)
                If Not File.Exists(sNext) AndAlso Not Directory.Exists(sNext) AndAlso Directory.Exists(sDir) Then
                    sNext = If(Directory.GetFileSystemEntries(sDir).FirstOrDefault(Function(x) String.Equals(Path.GetFileName(x), sPart, StringComparison.OrdinalIgnoreCase)), sNext)
                End If
                sDir = sNext
            Next
            Return sDir
        End Function

        Private Function Resolve(ByVal sFile As String, ByRef sServer As String) As String
            SyncLock GetType(Mdb)
                Dim sPath As String = FullPath(sFile)
                If Not File.Exists(sPath) Then Throw New FileNotFoundException("找不到文件：" & sFile, sFile)
                Dim b As New DbConnectionStringBuilder
                b.ConnectionString = File.ReadAllText(sPath).Trim
                Dim sSchema As String = CStr(If(b.ContainsKey("Schema"), b("Schema"), "public"))
                Dim sOwn As String = CStr(If(b.ContainsKey("File"), b("File"), ""))
                b.Remove("Schema")
                b.Remove("File")
                sServer = b.ConnectionString
                Using c As New NpgsqlConnection(PgLink.ToNpgsql(sServer))
                    c.Open()
                    If Not String.Equals(FullPath(sOwn), sPath, StringComparison.OrdinalIgnoreCase) Then
                        ' A copy: a schema of its own, a copy of the one the original stood for.
                        Dim sCopy As String = CopyName(sPath)
                        Using cmd As New NpgsqlCommand("select compat_copy_schema(@src, @dst)", c)
                            cmd.Parameters.AddWithValue("src", sSchema)
                            cmd.Parameters.AddWithValue("dst", sCopy)
                            cmd.ExecuteNonQuery()
                        End Using
                        PgLink.ForgetSpellings()
                        sSchema = sCopy
                        b("Schema") = sSchema
                        b("File") = sPath
                        File.WriteAllText(sPath, b.ConnectionString)
                    End If
                    Using cmd As New NpgsqlCommand("select count(*) from pg_namespace where nspname = @s", c)
                        cmd.Parameters.AddWithValue("s", sSchema)
                        If CLng(cmd.ExecuteScalar()) = 0 Then Throw New InvalidOperationException("不是有效的数据库（其中的表不存在）：" & sFile)
                    End Using
                End Using
                Return sSchema
            End SyncLock
        End Function

        ''' <summary>The schema of a copy: its file name and a mark of its folder.</summary>
        Private Function CopyName(ByVal sPath As String) As String
            Dim sName As New Text.StringBuilder
            For Each ch As Char In Path.GetFileNameWithoutExtension(sPath).ToLowerInvariant
                sName.Append(If(Char.IsLetterOrDigit(ch), ch, "_"c))
            Next
            Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
                Dim h As Byte() = md5.ComputeHash(Text.Encoding.UTF8.GetBytes(sPath.ToLowerInvariant))
                Return sName.ToString & "_" & BitConverter.ToString(h, 0, 4).Replace("-", "").ToLowerInvariant
            End Using
        End Function

    End Module

End Namespace

' Stand-in for SQL Server (not part of the program): rewrites the T-SQL forms that PostgreSQL
' cannot parse into PostgreSQL, and nothing else. SQL Server's functions, operators and implicit
' conversions that PostgreSQL can parse as they stand are met in compat.sql instead.
'   [name]                     -> "name" (lower case, as the schema's names are folded)
'   [dbo].x, dbo.x             -> x
'   N'text'                    -> 'text'
'   ?                          -> @p1, @p2, … (positional OleDb parameters)
'   select [distinct] top N …  -> select [distinct] … limit N (at the end of that select)
'   datediff(second, …)        -> datediff('second', …)
'   convert(nvarchar, x)       -> cast(x as varchar)
'   2024and                    -> 2024 and
' and the Jet (Access) forms of the program's .mdb jobs (see Mdb):
'   #2015-12-31#               -> '2015-12-31'
'   now                        -> localtimestamp(0)
'   [';database=f.mdb;pwd=…'].t -> "<schema of f.mdb>".t
Imports System.Text

Namespace Global.SqlServerStandIn

    Friend Enum TokKind
        Space
        Comment
        Str
        NStr
        QIdent
        BIdent
        Word
        Num
        Param
        Punct
    End Enum

    Friend Class Tok
        Public Kind As TokKind
        Public Text As String
        Public Sub New(ByVal k As TokKind, ByVal t As String)
            Kind = k
            Text = t
        End Sub
        Public Function Isw(ByVal w As String) As Boolean
            Return Kind = TokKind.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
        End Function
        Public Function IsP(ByVal p As String) As Boolean
            Return Kind = TokKind.Punct AndAlso Text = p
        End Function
        ''' <summary>The name an identifier token stands for (brackets and quotes taken off).</summary>
        Public ReadOnly Property Name As String
            Get
                Select Case Kind
                    Case TokKind.BIdent, TokKind.QIdent : Return Text.Substring(1, Text.Length - 2)
                    Case Else : Return Text
                End Select
            End Get
        End Property
    End Class

    Friend Module TSql

        Private ReadOnly TypeMap As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"nvarchar", "varchar"}, {"nchar", "char"}, {"ntext", "text"}, {"datetime", "timestamp"},
            {"smalldatetime", "timestamp"}, {"datetime2", "timestamp"}, {"bit", "boolean"},
            {"tinyint", "smallint"}, {"money", "numeric(19,4)"}, {"smallmoney", "numeric(10,4)"},
            {"uniqueidentifier", "uuid"}, {"image", "bytea"}, {"varbinary", "bytea"}, {"float", "double precision"}}

        Private ReadOnly DateParts As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"datediff"}

        Private Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
        End Function

        ''' <summary>Splits T-SQL into tokens; joining their texts gives the statement back.</summary>
        Public Function Tokenize(ByVal s As String) As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim i As Integer = 0
            Dim n As Integer = s.Length
            While i < n
                Dim c As Char = s(i)
                Dim j As Integer
                If Char.IsWhiteSpace(c) Then
                    j = i
                    While j < n AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                    r.Add(New Tok(TokKind.Space, s.Substring(i, j - i)))
                ElseIf c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
                    j = s.IndexOf(ControlChars.Lf, i)
                    If j < 0 Then j = n
                    r.Add(New Tok(TokKind.Comment, s.Substring(i, j - i)))
                ElseIf c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
                    j = s.IndexOf("*/", i + 2, StringComparison.Ordinal)
                    j = If(j < 0, n, j + 2)
                    r.Add(New Tok(TokKind.Comment, s.Substring(i, j - i)))
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c AndAlso (i = 0 OrElse Not IsWordChar(s(i - 1)))) Then
                    Dim k As TokKind = If(c = "'"c, TokKind.Str, TokKind.NStr)
                    j = If(c = "'"c, i + 1, i + 2)
                    While j < n
                        If s(j) = "'"c Then
                            If j + 1 < n AndAlso s(j + 1) = "'"c Then
                                j += 2
                                Continue While
                            End If
                            j += 1
                            Exit While
                        End If
                        j += 1
                    End While
                    r.Add(New Tok(k, s.Substring(i, j - i)))
                ElseIf c = "["c Then
                    j = s.IndexOf("]"c, i + 1)
                    j = If(j < 0, n, j + 1)
                    r.Add(New Tok(TokKind.BIdent, s.Substring(i, j - i)))
                ElseIf c = """"c Then
                    j = s.IndexOf(""""c, i + 1)
                    j = If(j < 0, n, j + 1)
                    r.Add(New Tok(TokKind.QIdent, s.Substring(i, j - i)))
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
                    j = i
                    While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
                    If j < n AndAlso s(j) = "."c Then
                        j += 1
                        While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
                    End If
                    r.Add(New Tok(TokKind.Num, s.Substring(i, j - i)))
                ElseIf c = "#"c AndAlso JetDate(s, i) > i Then
                    ' Jet's date literal #2015-12-31#.
                    j = JetDate(s, i)
                    r.Add(New Tok(TokKind.Str, "'" & s.Substring(i + 1, j - i - 2) & "'"))
                ElseIf IsWordChar(c) Then
                    j = i
                    While j < n AndAlso IsWordChar(s(j)) : j += 1 : End While
                    r.Add(New Tok(TokKind.Word, s.Substring(i, j - i)))
                ElseIf c = "?"c Then
                    r.Add(New Tok(TokKind.Param, "?"))
                    j = i + 1
                Else
                    j = i + 1
                    If j < n Then
                        Dim two As String = s.Substring(i, 2)
                        If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "::" OrElse two = "||" Then j = i + 2
                    End If
                    r.Add(New Tok(TokKind.Punct, s.Substring(i, j - i)))
                End If
                i = j
            End While
            Return r
        End Function

        ''' <summary>The end (after the closing #) of a Jet date literal #…# at i, else i.</summary>
        Private Function JetDate(ByVal s As String, ByVal i As Integer) As Integer
            Dim m = RegularExpressions.Regex.Match(s.Substring(i), "^#\d{1,4}[-/]\d{1,2}[-/]\d{1,4}( \d{1,2}:\d{2}(:\d{2})?)?#")
            Return If(m.Success, i + m.Length, i)
        End Function

        ''' <summary>The identifiers a statement names, with their spelling, in order.</summary>
        Public Function Identifiers(ByVal toks As List(Of Tok)) As List(Of String)
            Dim r As New List(Of String)
            For Each t In toks
                If t.Kind = TokKind.Word OrElse t.Kind = TokKind.BIdent OrElse t.Kind = TokKind.QIdent Then r.Add(t.Name)
            Next
            Return r
        End Function

        Private Function NextSig(ByVal t As List(Of Tok), ByVal i As Integer) As Integer
            i += 1
            While i < t.Count AndAlso (t(i).Kind = TokKind.Space OrElse t(i).Kind = TokKind.Comment)
                i += 1
            End While
            Return i
        End Function

        Private Function At(ByVal t As List(Of Tok), ByVal i As Integer) As Tok
            If i < t.Count Then Return t(i)
            Return New Tok(TokKind.Space, "")
        End Function

        ''' <summary>Index of the ")" that closes the "(" at i.</summary>
        Private Function Closing(ByVal t As List(Of Tok), ByVal i As Integer) As Integer
            Dim d As Integer = 0
            For k As Integer = i To t.Count - 1
                If t(k).IsP("(") Then d += 1
                If t(k).IsP(")") Then
                    d -= 1
                    If d = 0 Then Return k
                End If
            Next
            Return t.Count
        End Function

        ''' <summary>Rewrites one command text; the positional parameters become @p1…@pN.</summary>
        Public Function Rewrite(ByVal sql As String) As String
            Return Join(RewriteToks(Tokenize(sql)))
        End Function

        Public Function Join(ByVal t As List(Of Tok)) As String
            Dim sb As New StringBuilder
            For Each x In t
                sb.Append(x.Text)
            Next
            Return sb.ToString
        End Function

        Private Function RewriteToks(ByVal src As List(Of Tok)) As List(Of Tok)
            Dim t As New List(Of Tok)
            Dim iParam As Integer = 0
            ' Pass 1: one token at a time.
            Dim i As Integer = 0
            While i < src.Count
                Dim x As Tok = src(i)
                Select Case x.Kind
                    Case TokKind.BIdent, TokKind.Word
                        If String.Equals(x.Name, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso At(src, i + 1).IsP(".") Then
                            i += 2
                            Continue While
                        End If
                        Dim sJetDb As String = JetDatabase(x)
                        If sJetDb IsNot Nothing Then
                            t.Add(New Tok(TokKind.QIdent, """" & Mdb.SchemaOf(sJetDb).Replace("""", """""") & """"))
                        ElseIf x.Isw("now") AndAlso Not At(src, NextSig(src, i)).IsP("(") AndAlso Not (t.Count > 0 AndAlso t(t.Count - 1).IsP(".")) Then
                            t.Add(New Tok(TokKind.Word, "localtimestamp(0)"))
                        ElseIf x.Kind = TokKind.BIdent Then
                            t.Add(New Tok(TokKind.QIdent, """" & x.Name.ToLowerInvariant.Replace("""", """""") & """"))
                        Else
                            t.Add(x)
                        End If
                    Case TokKind.NStr
                        t.Add(New Tok(TokKind.Str, x.Text.Substring(1)))
                    Case TokKind.Param
                        iParam += 1
                        t.Add(New Tok(TokKind.Param, "@p" & iParam))
                    Case TokKind.Num
                        Dim iAs As Integer = t.Count - 1
                        While iAs >= 0 AndAlso t(iAs).Kind = TokKind.Space
                            iAs -= 1
                        End While
                        If At(src, i + 1).Kind = TokKind.Word AndAlso iAs >= 0 AndAlso t(iAs).Isw("as") Then
                            ' An alias that begins with a digit (as 1月借方发生数量) is one name.
                            t.Add(New Tok(TokKind.QIdent, """" & x.Text & src(i + 1).Text & """"))
                            i += 2
                            Continue While
                        End If
                        t.Add(x)
                        If At(src, i + 1).Kind = TokKind.Word Then t.Add(New Tok(TokKind.Space, " "))
                    Case Else
                        t.Add(x)
                End Select
                i += 1
            End While
            t = RewriteFunctions(t)
            t = RewriteTop(t)
            Return t
        End Function

        ''' <summary>The file of Jet's [';database=file;pwd=…'] source, else Nothing.</summary>
        Private Function JetDatabase(ByVal x As Tok) As String
            If x.Kind <> TokKind.BIdent Then Return Nothing
            For Each part As String In x.Name.Trim("'"c).Split(";"c)
                If part.Trim.StartsWith("database=", StringComparison.OrdinalIgnoreCase) Then Return part.Trim.Substring(9)
            Next
            Return Nothing
        End Function

        ''' <summary>datediff(part,…) and convert(type, x).</summary>
        Private Function RewriteFunctions(ByVal t As List(Of Tok)) As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim i As Integer = 0
            While i < t.Count
                Dim x As Tok = t(i)
                Dim p As Integer = NextSig(t, i)
                If x.Kind = TokKind.Word AndAlso At(t, p).IsP("(") Then
                    Dim a As Integer = NextSig(t, p)
                    If DateParts.Contains(x.Text) AndAlso At(t, a).Kind = TokKind.Word Then
                        For k As Integer = i To a - 1 : r.Add(t(k)) : Next
                        r.Add(New Tok(TokKind.Str, "'" & t(a).Text.ToLowerInvariant & "'"))
                        i = a + 1
                        Continue While
                    End If
                    If x.Isw("convert") AndAlso At(t, a).Kind = TokKind.Word Then
                        Dim e As Integer = Closing(t, p)
                        Dim args As List(Of List(Of Tok)) = SplitArgs(t, p + 1, e)
                        If args.Count >= 2 Then
                            r.Add(New Tok(TokKind.Word, "cast"))
                            r.Add(New Tok(TokKind.Punct, "("))
                            r.AddRange(RewriteFunctions(args(1)))
                            r.Add(New Tok(TokKind.Word, " as "))
                            r.AddRange(MapType(args(0)))
                            r.Add(New Tok(TokKind.Punct, ")"))
                            i = e + 1
                            Continue While
                        End If
                    End If
                End If
                r.Add(x)
                i += 1
            End While
            Return r
        End Function

        Private Function MapType(ByVal arg As List(Of Tok)) As List(Of Tok)
            Dim r As New List(Of Tok)
            For Each x In arg
                If x.Kind = TokKind.Word AndAlso TypeMap.ContainsKey(x.Text) Then
                    r.Add(New Tok(TokKind.Word, TypeMap(x.Text)))
                ElseIf x.Kind <> TokKind.Space Then
                    r.Add(x)
                End If
            Next
            Return r
        End Function

        ''' <summary>The comma-separated arguments between tokens a and e (exclusive).</summary>
        Private Function SplitArgs(ByVal t As List(Of Tok), ByVal a As Integer, ByVal e As Integer) As List(Of List(Of Tok))
            Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}
            Dim d As Integer = 0
            For k As Integer = a To Math.Min(e, t.Count) - 1
                If t(k).IsP("(") Then d += 1
                If t(k).IsP(")") Then d -= 1
                If d = 0 AndAlso t(k).IsP(",") Then
                    r.Add(New List(Of Tok))
                Else
                    r(r.Count - 1).Add(t(k))
                End If
            Next
            Return r
        End Function

        ''' <summary>select [distinct] top N … -> select [distinct] … limit N, at the end of that select.</summary>
        Private Function RewriteTop(ByVal t As List(Of Tok)) As List(Of Tok)
            Dim i As Integer = 0
            While i < t.Count
                If t(i).Isw("select") Then
                    Dim a As Integer = NextSig(t, i)
                    If At(t, a).Isw("distinct") OrElse At(t, a).Isw("all") Then a = NextSig(t, a)
                    If At(t, a).Isw("top") Then
                        Dim nStart As Integer = a
                        Dim b As Integer = NextSig(t, a)
                        Dim sCount As String = Nothing
                        Dim nEnd As Integer
                        If At(t, b).Kind = TokKind.Num OrElse At(t, b).Kind = TokKind.Param Then
                            sCount = t(b).Text
                            nEnd = b
                        ElseIf At(t, b).IsP("(") Then
                            Dim e As Integer = Closing(t, b)
                            sCount = Join(t.GetRange(b, Math.Min(e, t.Count - 1) - b + 1))
                            nEnd = e
                        End If
                        If sCount IsNot Nothing AndAlso Not At(t, NextSig(t, nEnd)).Isw("percent") Then
                            ' End of this select: an unmatched ")", a union at its level, ";" or the end.
                            Dim d As Integer = 0
                            Dim k As Integer = nEnd + 1
                            Dim bUnion As Boolean = False
                            While k < t.Count
                                If t(k).IsP("(") Then d += 1
                                If t(k).IsP(")") Then
                                    If d = 0 Then Exit While
                                    d -= 1
                                End If
                                If d = 0 AndAlso (t(k).IsP(";") OrElse t(k).Isw("union") OrElse t(k).Isw("except") OrElse t(k).Isw("intersect")) Then
                                    bUnion = Not t(k).IsP(";")
                                    Exit While
                                End If
                                k += 1
                            End While
                            t.Insert(k, New Tok(TokKind.Word, " limit " & sCount & If(bUnion, ")", "") & " "))
                            t.RemoveRange(nStart, nEnd - nStart + 1)
                            If bUnion Then t.Insert(i, New Tok(TokKind.Punct, "("))
                            i += 1
                            Continue While
                        End If
                    End If
                End If
                i += 1
            End While
            Return t
        End Function

    End Module

End Namespace

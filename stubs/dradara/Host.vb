' Stand-in for the web server (xsp4, which does not start under this Mono): serves this folder's
' fks.asmx on 127.0.0.1 through Mono's own ASP.NET runtime. Usage: mono bin/Dradara.exe PORT
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Web.Hosting

Public Class Host
    Inherits MarshalByRefObject

    Public Shared Sub Main(ByVal args As String())
        Dim sRoot As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        sRoot = Path.GetDirectoryName(sRoot)
        Dim aspHost As Host = CType(ApplicationHost.CreateApplicationHost(GetType(Host), "/", sRoot), Host)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & If(args.Length > 0, args(0), "8088") & "/")
        listener.Start()
        Console.WriteLine("serving " & sRoot)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Dim body As New MemoryStream
                ctx.Request.InputStream.CopyTo(body)
                Dim headers As New List(Of String)
                For Each k As String In ctx.Request.Headers.AllKeys
                    headers.Add(k & ":" & ctx.Request.Headers(k))
                Next
                Dim iStatus As Integer, sType As String = Nothing
                Dim result As Byte() = Nothing
                For iTry As Integer = 1 To 2
                    Try
                        result = aspHost.Process(ctx.Request.HttpMethod, ctx.Request.Url.AbsolutePath.TrimStart("/"c),
                            ctx.Request.Url.Query.TrimStart("?"c), headers.ToArray, body.ToArray, iStatus, sType)
                        Exit For
                    Catch ex As Exception When iTry = 1
                        ' ASP.NET unloads the application when its bin folder changes (a rebuild of the
                        ' solution), and the host there is gone: a new one serves on.
                        aspHost = CType(ApplicationHost.CreateApplicationHost(GetType(Host), "/", sRoot), Host)
                    End Try
                Next
                ctx.Response.StatusCode = iStatus
                If sType IsNot Nothing Then ctx.Response.ContentType = sType
                ctx.Response.OutputStream.Write(result, 0, result.Length)
            Catch ex As Exception
                Console.WriteLine(ex)
                ctx.Response.StatusCode = 500
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    ''' <summary>Runs one request through ASP.NET, in the web application's domain.</summary>
    Public Function Process(ByVal sVerb As String, ByVal sPage As String, ByVal sQuery As String, ByVal headers As String(), ByVal body As Byte(), ByRef iStatus As Integer, ByRef sType As String) As Byte()
        Dim output As New MemoryStream
        Dim wr As New WorkerRequest(sPage, sQuery, sVerb, headers, body, output)
        HttpRuntime.ProcessRequest(wr)
        wr.Done.WaitOne()
        iStatus = wr.Status
        sType = wr.ContentType
        Return output.ToArray
    End Function

    Private Class WorkerRequest
        Inherits SimpleWorkerRequest

        Private ReadOnly sVerb As String
        Private ReadOnly headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly body As Byte()
        Private ReadOnly output As Stream
        Public Status As Integer = 200
        Public ContentType As String
        Public ReadOnly Done As New Threading.ManualResetEvent(False)

        Public Sub New(ByVal sPage As String, ByVal sQuery As String, ByVal sVerb As String, ByVal aHeaders As String(), ByVal body As Byte(), ByVal output As Stream)
            MyBase.New(sPage, sQuery, New StringWriter)
            Me.sVerb = sVerb
            Me.body = body
            Me.output = output
            For Each h As String In aHeaders
                headers(h.Substring(0, h.IndexOf(":"c))) = h.Substring(h.IndexOf(":"c) + 1)
            Next
        End Sub

        Public Overrides Function GetHttpVerbName() As String
            Return sVerb
        End Function

        Public Overrides Function GetKnownRequestHeader(ByVal index As Integer) As String
            Dim v As String = Nothing
            headers.TryGetValue(GetKnownRequestHeaderName(index), v)
            Return v
        End Function

        Public Overrides Function GetUnknownRequestHeader(ByVal name As String) As String
            Dim v As String = Nothing
            headers.TryGetValue(name, v)
            Return v
        End Function

        Public Overrides Function GetPreloadedEntityBody() As Byte()
            Return body
        End Function

        Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
            Return True
        End Function

        Public Overrides Sub SendStatus(ByVal statusCode As Integer, ByVal statusDescription As String)
            Status = statusCode
        End Sub

        Public Overrides Sub SendKnownResponseHeader(ByVal index As Integer, ByVal value As String)
            If index = HeaderContentType Then ContentType = value
        End Sub

        Public Overrides Sub SendResponseFromMemory(ByVal data As Byte(), ByVal length As Integer)
            output.Write(data, 0, length)
        End Sub

        Public Overrides Sub EndOfRequest()
            Done.Set()
        End Sub
    End Class

End Class

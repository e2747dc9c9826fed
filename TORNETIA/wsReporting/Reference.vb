' Calls a reporting SOAP service with two operations through generated methods, using the same
' credential and async handling as the other client. HelloWorld sends an empty argument array and
' reads a string; reproting sends four strings and reads a DataSet. Each async call passes a
' cached callback delegate to InvokeAsync, and the callback raises an event whose typed args class
' checks for errors before it gives out the result. The two delegate types declared at the end of
' the file are the handler signatures for those events.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsReporting
    
    ''' <summary>
    ''' Client for the reportingSoap binding. It has the same credential and async pattern as the
    ''' dradara client, but uses a different namespace and address setting.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="reportingSoap", [Namespace]:="https://service.example/")>  _
    Public Class reporting
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback cache for HelloWorld, set on the first async call.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for reproting, set on the first async call.
        ''' </summary>
        Private reprotingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set to False only when the constructor enabled default credentials for a localhost
        ''' address with port 1024 or higher.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Reads the reporting address from its own application setting, then applies the same
            ' credential check through the shadowed Url setter.
            Me.Url = My.MySettings.Default.TORNETIA_wsReporting_reporting
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Must come before the flag reset on the next line, because the shadowed setter
                ' sets the flag to True.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Turns off default credentials only when they were switched on automatically and
                ' the address moves from a local high port to a non-local address.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here records that the caller chose the value, which stops the Url setter
        ''' from changing it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event reprotingCompleted As reprotingCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/HelloWorld", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an array with no elements, so the request carries no parameter
            ' elements.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Also sends an empty argument array, matching the blocking HelloWorld.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises HelloWorldCompleted only if a handler is attached; otherwise the result is
        ''' dropped.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/reproting", RequestNamespace:="https://service.example/", ResponseNamespace:="https://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function reproting(ByVal sToken As String, ByVal sLoginInfo As String, ByVal sReportName As String, ByVal sPara As String) As System.Data.DataSet
            ' The order token, sLoginInfo, sReportName, sPara must match the parameter list,
            ' because Invoke maps the array by position.
            Dim results() As Object = Me.Invoke("reproting", New Object() {sToken, sLoginInfo, sReportName, sPara})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub reprotingAsync(ByVal sToken As String, ByVal sLoginInfo As String, ByVal sReportName As String, ByVal sPara As String)
            Me.reprotingAsync(sToken, sLoginInfo, sReportName, sPara, Nothing)
        End Sub
        
        Public Overloads Sub reprotingAsync(ByVal sToken As String, ByVal sLoginInfo As String, ByVal sReportName As String, ByVal sPara As String, ByVal userState As Object)
            If (Me.reprotingOperationCompleted Is Nothing) Then
                Me.reprotingOperationCompleted = AddressOf Me.OnreprotingOperationCompleted
            End If
            ' Uses the same argument order as the blocking reproting call, with userState carried
            ' to the callback.
            Me.InvokeAsync("reproting", New Object() {sToken, sLoginInfo, sReportName, sPara}, Me.reprotingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the outcome in reprotingCompletedEventArgs, so a failure appears only when a
        ''' handler reads Result.
        ''' </summary>
        Private Sub OnreprotingOperationCompleted(ByVal arg As Object)
            If (Not (Me.reprotingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent reprotingCompleted(Me, New reprotingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with the given userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Only localhost at port 1024 or higher counts as local; for example, localhost:8080
            ' counts, while localhost on port 80 does not.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' This has the same name as the HelloWorld args type in the dradara namespace. Importing both
    ''' namespaces makes the unqualified name ambiguous.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Filled from InvokeCompletedEventArgs.Results and read only after the error check in
        ''' Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the reply array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class reprotingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, so only code in this assembly, such as the completion callback,
        ''' creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws if the call failed or was cancelled; otherwise returns the DataSet from
                ' the reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for HelloWorldCompleted; the args type resolves to the one in this
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for reprotingCompleted; sender is the reporting client that raised the
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub reprotingCompletedEventHandler(ByVal sender As Object, ByVal e As reprotingCompletedEventArgs)
    
End Namespace

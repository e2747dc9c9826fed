' Client proxy for a remote SOAP web service over HTTP, offering seven operations, each as a
' blocking call and as an event-based asynchronous call. At construction, Service reads its
' endpoint from the application's configuration file. It switches UseDefaultCredentials on when
' that endpoint is a localhost service on port 1024 or above, and records whether the credentials
' choice counts as the caller's, so later Url changes do not override it. A blocking call packs
' its arguments into an object array in parameter order, passes it to Invoke, and casts the first
' reply element. An asynchronous call hands a cached completion delegate to InvokeAsync; that
' delegate raises the matching Completed event with a typed args object whose Result property
' throws on failure or cancellation before casting the first reply element.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dradara
    
    ''' <summary>
    ''' Service inherits the HTTP transport, SOAP envelope building and XML serialization from
    ''' SoapHttpClientProtocol. The binding attribute ties the operations below to the ServiceSoap
    ''' binding, and each operation's SoapDocumentMethod attribute gives the action and namespaces
    ''' of its request.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://service.example/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This field and the six after it each hold one operation's completion delegate. Each
        ''' starts as Nothing, is created on the first call of that operation's two-argument Async
        ''' overload, and is reused by every later call.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private NewLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckPhoneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateNewUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credentials choice counts as the caller's: any write through the shadowed
        ''' UseDefaultCredentials setter sets it, and so does the constructor when the starting
        ''' endpoint is not local. While it is False, the Url setter may switch default credentials
        ''' off when the endpoint moves from a local service to a non-local one.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the program's application-scoped setting TelriLio_dradara_Service,
            ' so it can be changed in the config file. This one copy of the proxy is built into Freedom,
            ' below TelriLio, so it reads that setting from the config file itself (under Mono the
            ' settings section cannot be had through ConfigurationManager once MyBase.New has set up
            ' System.Web's configuration). The assignment runs through the shadowed setter below.
            Dim config As New Global.System.Xml.XmlDocument()
            ' Loads the running application's configuration file as plain XML; if the file is
            ' missing or is not well-formed XML, Load throws and no proxy is built.
            config.Load(Global.System.AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
            ' The XPath picks the value element of the setting named TelriLio_dradara_Service
            ' inside the TelriLio.My.MySettings section. If no such node exists, SelectSingleNode
            ' returns Nothing and reading InnerText throws a NullReferenceException.
            Me.Url = config.SelectSingleNode("/configuration/applicationSettings/TelriLio.My.MySettings/setting[@name='TelriLio_dradara_Service']/value").InnerText
            ' Only a localhost endpoint on port 1024 or above turns on the process's default
            ' credentials; any other endpoint leaves credentials as the base class set them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed setter on the line above has just set the flag to True, so it must
                ' be cleared here, after that call. Swapping the two lines would leave the flag
                ' True and stop the Url setter from ever switching these credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local starting endpoint the flag is True from the start, so later Url
                ' changes never alter UseDefaultCredentials by themselves.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that every assignment made through a Service reference, the
        ''' constructor's included, passes the credential check in the setter. Code holding the
        ''' object as a base-class reference reaches the base property instead and skips the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials go off only when all three conditions hold: the old URL is local,
                ' the flag is still False, and the new URL is not local. Example: built with a
                ' localhost URL on port 8080, so credentials are on and the flag is False; setting
                ' a URL that names another host turns them off, while a localhost URL on port 9000
                ' leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through the
                    ' shadowed setter would mark the choice as the caller's.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old URL has to be tested before this assignment replaces it, which is why
                ' the check comes first.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any write made through a Service reference also marks
        ''' the choice as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any write, even of the value already in force, sets the flag on the next line,
                ' after which the Url setter leaves credentials alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloVersionCompleted As HelloVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloCompleted As HelloCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        '''<remarks/>
        Public Event NewLoginCompleted As NewLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckPhoneCompleted As CheckPhoneCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateNewUserCompleted As CreateNewUserCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/HelloWorld", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld(ByVal sToken As String) As String
            ' Invoke finds the method whose SoapDocumentMethod attribute matches the name,
            ' serializes the array elements as the wrapped request's parameters in array order,
            ' sends the request and blocks for the reply. A SOAP fault or HTTP failure surfaces
            ' here as an exception.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object() {sToken})
            ' Element 0 of the reply array is the operation's return value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal sToken As String)
            ' Forwards with Nothing as user state. The base keeps pending calls keyed by user
            ' state, so a second call made while one with the same state is still pending is
            ' rejected.
            Me.HelloWorldAsync(sToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal sToken As String, ByVal userState As Object)
            ' The delegate is built once and cached, so every asynchronous HelloWorld call shares
            ' one instance.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync starts the request and returns at once. When the reply arrives, the base
            ' calls the cached delegate with an InvokeCompletedEventArgs, posted through the
            ' synchronization context that was current when the call started, so a caller on a UI
            ' thread gets its event on that thread.
            Me.InvokeAsync("HelloWorld", New Object() {sToken}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden backing field that Visual Basic creates for
            ' the HelloWorldCompleted event; it is Nothing when no handler is attached, and the
            ' outcome is then dropped.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs passed back by the base: Results
                ' carries the reply, Error any failure, and Cancelled whether CancelAsync stopped
                ' the call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args keep the raw Results array and defer the cast to their Result
                ' property, so a failed call throws only when a handler reads Result.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/HelloVersion", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloVersion(ByVal sToken As String) As String
            ' The token is the only request parameter, and the reply is a single string in element
            ' 0.
            Dim results() As Object = Me.Invoke("HelloVersion", New Object() {sToken})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloVersionAsync(ByVal sToken As String)
            ' Forwards to the overload below with Nothing as the user state.
            Me.HelloVersionAsync(sToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloVersionAsync(ByVal sToken As String, ByVal userState As Object)
            If (Me.HelloVersionOperationCompleted Is Nothing) Then
                Me.HelloVersionOperationCompleted = AddressOf Me.OnHelloVersionOperationCompleted
            End If
            ' Passes the caller's user state through unchanged; it comes back as UserState on the
            ' event args and is the key that CancelAsync uses.
            Me.InvokeAsync("HelloVersion", New Object() {sToken}, Me.HelloVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloVersionOperationCompleted(ByVal arg As Object)
            ' Without a HelloVersionCompleted handler, the reply is discarded.
            If (Not (Me.HelloVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloVersionCompleted(Me, New HelloVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/Hello", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Hello(ByVal sToken As String, ByVal bBackup As Boolean) As String
            ' The Boolean is boxed into the array and sent as the second request parameter; the
            ' array order must match the declared parameter order.
            Dim results() As Object = Me.Invoke("Hello", New Object() {sToken, bBackup})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloAsync(ByVal sToken As String, ByVal bBackup As Boolean)
            Me.HelloAsync(sToken, bBackup, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloAsync(ByVal sToken As String, ByVal bBackup As Boolean, ByVal userState As Object)
            If (Me.HelloOperationCompleted Is Nothing) Then
                Me.HelloOperationCompleted = AddressOf Me.OnHelloOperationCompleted
            End If
            ' Same two-element array as the blocking Hello, so a change to the parameters has to
            ' be made in both places.
            Me.InvokeAsync("Hello", New Object() {sToken, bBackup}, Me.HelloOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result stays unread inside HelloCompletedEventArgs until a handler
                ' asks for Result.
                RaiseEvent HelloCompleted(Me, New HelloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/Login", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer) As System.Data.DataSet
            ' Five arguments in declared order. The reply is deserialized into a DataSet, and the
            ' cast throws InvalidCastException if element 0 holds some other type.
            Dim results() As Object = Me.Invoke("Login", New Object() {sToken, sName, sSubName, sPWS, bPhone})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer)
            ' Forwards with Nothing as the user state, as the other single-call overloads do.
            Me.LoginAsync(sToken, sName, sSubName, sPWS, bPhone, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' Same five-element array as Login, in the same order.
            Me.InvokeAsync("Login", New Object() {sToken, sName, sSubName, sPWS, bPhone}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the reply in LoginCompletedEventArgs, whose Result casts element 0 to
                ' DataSet.
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/NewLogin", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NewLogin(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer, ByVal sVersion As String) As System.Data.DataSet
            ' Same request as Login with sVersion as a sixth parameter. The server sees the array
            ' order, so inserting a parameter means editing the blocking and asynchronous arrays
            ' alike.
            Dim results() As Object = Me.Invoke("NewLogin", New Object() {sToken, sName, sSubName, sPWS, bPhone, sVersion})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub NewLoginAsync(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer, ByVal sVersion As String)
            Me.NewLoginAsync(sToken, sName, sSubName, sPWS, bPhone, sVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub NewLoginAsync(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer, ByVal sVersion As String, ByVal userState As Object)
            If (Me.NewLoginOperationCompleted Is Nothing) Then
                Me.NewLoginOperationCompleted = AddressOf Me.OnNewLoginOperationCompleted
            End If
            ' Six-element array matching NewLogin, with sVersion last.
            Me.InvokeAsync("NewLogin", New Object() {sToken, sName, sSubName, sPWS, bPhone, sVersion}, Me.NewLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnNewLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.NewLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NewLoginCompleted(Me, New NewLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/CheckPhone", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckPhone(ByVal sToken As String, ByVal regPhone As String) As Boolean
            ' CType unboxes the Boolean in element 0; under Visual Basic conversion rules a
            ' Nothing element would give False rather than throw.
            Dim results() As Object = Me.Invoke("CheckPhone", New Object() {sToken, regPhone})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckPhoneAsync(ByVal sToken As String, ByVal regPhone As String)
            Me.CheckPhoneAsync(sToken, regPhone, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckPhoneAsync(ByVal sToken As String, ByVal regPhone As String, ByVal userState As Object)
            If (Me.CheckPhoneOperationCompleted Is Nothing) Then
                Me.CheckPhoneOperationCompleted = AddressOf Me.OnCheckPhoneOperationCompleted
            End If
            ' Sends the token and regPhone in that order, with the caller's user state.
            Me.InvokeAsync("CheckPhone", New Object() {sToken, regPhone}, Me.CheckPhoneOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckPhoneOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckPhoneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean result stays boxed inside the args until Result unboxes it.
                RaiseEvent CheckPhoneCompleted(Me, New CheckPhoneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/CreateNewUser", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNewUser(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer) As System.Data.DataSet
            ' Seven request parameters in declared order, with iUserNumber last, sent as an
            ' integer.
            Dim results() As Object = Me.Invoke("CreateNewUser", New Object() {sToken, regPhone, regPWS, comName, eMail, sVIP, iUserNumber})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateNewUserAsync(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer)
            Me.CreateNewUserAsync(sToken, regPhone, regPWS, comName, eMail, sVIP, iUserNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateNewUserAsync(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer, ByVal userState As Object)
            If (Me.CreateNewUserOperationCompleted Is Nothing) Then
                Me.CreateNewUserOperationCompleted = AddressOf Me.OnCreateNewUserOperationCompleted
            End If
            ' Seven-element array matching CreateNewUser's parameter order.
            Me.InvokeAsync("CreateNewUser", New Object() {sToken, regPhone, regPWS, comName, eMail, sVIP, iUserNumber}, Me.CreateNewUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateNewUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateNewUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the reply in CreateNewUserCompletedEventArgs; any error stays hidden until
                ' Result is read.
                RaiseEvent CreateNewUserCompleted(Me, New CreateNewUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes the base the user state given to a pending Async call, which the base uses to
            ' find and abort that call; with no matching pending call there is nothing to abort.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string both count as not local, without building a Uri.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException,
            ' which reaches whoever called the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply array taken from InvokeCompletedEventArgs and kept as given; it is read only
        ''' after the guard in Result has passed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so these args can be created only within this assembly, here by the proxy's
        ''' completion handler; exception, cancelled and userState go to the base for its guard and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error if
                ' the call failed, or an InvalidOperationException if it was cancelled, so element
                ' 0 is read only after a completed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the reply array as given; Result reads element 0 once the base's error and
            ' cancellation checks pass.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before any cast is tried.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the reply array for a later read through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' After the guard, element 0 is cast to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the reply array; nothing is deserialized further here.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A failed or cancelled Login throws here rather than returning Nothing.
                Me.RaiseExceptionIfNecessary
                ' Throws InvalidCastException if element 0 is not a DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NewLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the NewLogin reply array until Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Same guard and DataSet cast as the Login args.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckPhoneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array holding the boxed Boolean.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean only after the guard has passed.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateNewUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the CreateNewUser reply array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Failure or cancellation surfaces here, on first read, not when the event is
                ' raised.
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to DataSet; a reply of another type throws InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace

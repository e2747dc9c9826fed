' Wraps a remote SOAP service over HTTP so that the rest of the program can call six operations as
' ordinary methods. Each operation has a blocking method that sends its arguments in a fixed order
' through Invoke and casts the first element of the reply. It also has two async overloads that
' pass the same arguments to InvokeAsync. When an async call finishes, a callback wraps the
' outcome in a typed args class and raises the matching event. The address comes from an
' application setting, and a private flag decides whether a later Url change may switch off
' default credentials that the constructor switched on by itself.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dradara
    
    ''' <summary>
    ''' SOAP client for the ServiceSoap binding; every request is tagged with the service.example
    ''' namespace set here and in each operation's attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://service.example/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' These six callback fields each cache a delegate to the completion handler of one
        ''' operation; each is created on the first async call of its operation and reused after
        ''' that.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckPhoneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateNewUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor itself enabled default credentials for a localhost
        ''' address; any write through the shadowed UseDefaultCredentials property sets it to True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url property runs its credential check, then stores
            ' the configured address in the base class.
            Me.Url = My.MySettings.Default.TORNETIA_dradara_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This write goes through the shadowed property, which sets the flag to True, so
                ' the next line must reset it to False; swapping the two lines would leave the
                ' flag True.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Once the flag is True, the Url setter never changes UseDefaultCredentials for
                ' this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows means the credential rule runs only when the object is used as Service; code
        ''' that holds it as SoapHttpClientProtocol sets the base Url directly and skips the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The condition needs all three parts: the current address is a local high port,
                ' the credentials were switched on automatically, and the new address is not
                ' local. For example, moving from localhost:8080 to a remote host switches them
                ' off, while moving to localhost:5000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing to MyBase instead of Me keeps the flag False, so a later move back
                    ' to a local address still counts as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the value already set, marks the setting as chosen by the caller
        ''' and stops the Url setter from changing it.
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
        
        ''' <summary>
        ''' These six events fire only for calls made through the Async overloads, and only if a
        ''' handler is attached when the call completes.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event HelloVersionCompleted As HelloVersionCompletedEventHandler
        
        Public Event HelloCompleted As HelloCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event CheckPhoneCompleted As CheckPhoneCompletedEventHandler
        
        Public Event CreateNewUserCompleted As CreateNewUserCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the parameters are serialized as child elements of one
        ''' HelloWorld element, and the SOAP action is the first string in the attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/HelloWorld", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld(ByVal sToken As String) As String
            ' Invoke finds this attribute by the method name, so the name string must match the
            ' method; the array order must match the parameter list. A SOAP fault or transport
            ' error surfaces as an exception thrown from here.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object() {sToken})
            ' results(0) holds the return value of the operation; the cast fails if the reply
            ' deserializes to another type.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so this call cannot be told apart from other state-less
        ''' calls in CancelAsync.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal sToken As String)
            Me.HelloWorldAsync(sToken, Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal sToken As String, ByVal userState As Object)
            ' The delegate is created lazily and kept, so repeated calls reuse one delegate
            ' instead of allocating a new one.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Returns at once; the reply arrives later through the callback, which receives this
            ' same userState.
            Me.InvokeAsync("HelloWorld", New Object() {sToken}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs built by the base class; if nothing subscribes to
        ''' the event, the result and any error are discarded without notice.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the backing delegate field that Visual Basic generates
            ' for the HelloWorldCompleted event.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply array, error, cancel flag and userState are handed to the typed args,
                ' whose Result getter rethrows the error instead of this callback.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped-literal shape as HelloWorld, with its own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/HelloVersion", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloVersion(ByVal sToken As String) As String
            ' Sends one element, the token, and expects a string back.
            Dim results() As Object = Me.Invoke("HelloVersion", New Object() {sToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloVersionAsync(ByVal sToken As String)
            Me.HelloVersionAsync(sToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy-delegate-then-InvokeAsync order as HelloWorldAsync, with its own
        ''' callback field.
        ''' </summary>
        Public Overloads Sub HelloVersionAsync(ByVal sToken As String, ByVal userState As Object)
            If (Me.HelloVersionOperationCompleted Is Nothing) Then
                Me.HelloVersionOperationCompleted = AddressOf Me.OnHelloVersionOperationCompleted
            End If
            Me.InvokeAsync("HelloVersion", New Object() {sToken}, Me.HelloVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloVersionCompleted(Me, New HelloVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a token and a Boolean, sent as two child elements in this order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/Hello", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Hello(ByVal sToken As String, ByVal bBackup As Boolean) As String
            ' The Boolean is boxed into the object array, and the serializer writes it as an XML
            ' boolean.
            Dim results() As Object = Me.Invoke("Hello", New Object() {sToken, bBackup})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloAsync(ByVal sToken As String, ByVal bBackup As Boolean)
            Me.HelloAsync(sToken, bBackup, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must match the blocking Hello call element for element, or the async
        ''' request differs from the blocking one.
        ''' </summary>
        Public Overloads Sub HelloAsync(ByVal sToken As String, ByVal bBackup As Boolean, ByVal userState As Object)
            If (Me.HelloOperationCompleted Is Nothing) Then
                Me.HelloOperationCompleted = AddressOf Me.OnHelloOperationCompleted
            End If
            Me.InvokeAsync("Hello", New Object() {sToken, bBackup}, Me.HelloOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloCompleted(Me, New HelloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet deserialized from the reply; its tables and columns depend entirely on
        ''' the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/Login", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer) As System.Data.DataSet
            ' Five arguments in a fixed order: token, name, sub-name, password string, then the
            ' Integer bPhone.
            Dim results() As Object = Me.Invoke("Login", New Object() {sToken, sName, sSubName, sPWS, bPhone})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub LoginAsync(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer)
            Me.LoginAsync(sToken, sName, sSubName, sPWS, bPhone, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same five-argument order as Login, with userState appended for the completion callback.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            Me.InvokeAsync("Login", New Object() {sToken, sName, sSubName, sPWS, bPhone}, Me.LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises LoginCompleted with args whose Result is a DataSet.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean built from the reply element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/CheckPhone", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckPhone(ByVal sToken As String, ByVal regPhone As String) As Boolean
            Dim results() As Object = Me.Invoke("CheckPhone", New Object() {sToken, regPhone})
            ' The boxed Boolean from the reply is converted with CType.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckPhoneAsync(ByVal sToken As String, ByVal regPhone As String)
            Me.CheckPhoneAsync(sToken, regPhone, Nothing)
        End Sub
        
        ''' <summary>
        ''' The token and phone string are sent in the same order as in the blocking CheckPhone.
        ''' </summary>
        Public Overloads Sub CheckPhoneAsync(ByVal sToken As String, ByVal regPhone As String, ByVal userState As Object)
            If (Me.CheckPhoneOperationCompleted Is Nothing) Then
                Me.CheckPhoneOperationCompleted = AddressOf Me.OnCheckPhoneOperationCompleted
            End If
            Me.InvokeAsync("CheckPhone", New Object() {sToken, regPhone}, Me.CheckPhoneOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckPhoneOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckPhoneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckPhoneCompleted(Me, New CheckPhoneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The widest operation: six strings and one Integer, returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/CreateNewUser", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNewUser(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer) As System.Data.DataSet
            ' Order is token, phone, password, company name, e-mail, sVIP, user number; reordering
            ' this array sends values under the wrong element names.
            Dim results() As Object = Me.Invoke("CreateNewUser", New Object() {sToken, regPhone, regPWS, comName, eMail, sVIP, iUserNumber})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub CreateNewUserAsync(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer)
            Me.CreateNewUserAsync(sToken, regPhone, regPWS, comName, eMail, sVIP, iUserNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Copies the seven arguments into the same order as CreateNewUser before handing them to
        ''' InvokeAsync.
        ''' </summary>
        Public Overloads Sub CreateNewUserAsync(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer, ByVal userState As Object)
            If (Me.CreateNewUserOperationCompleted Is Nothing) Then
                Me.CreateNewUserOperationCompleted = AddressOf Me.OnCreateNewUserOperationCompleted
            End If
            Me.InvokeAsync("CreateNewUser", New Object() {sToken, regPhone, regPWS, comName, eMail, sVIP, iUserNumber}, Me.CreateNewUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateNewUserCompleted; as with the other callbacks, nothing happens if no
        ''' handler is attached.
        ''' </summary>
        Private Sub OnCreateNewUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateNewUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateNewUserCompleted(Me, New CreateNewUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call started with this same
        ''' userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only when the host is localhost (compared ordinally, ignoring case) and the port is
        ''' 1024 or higher. Nothing gives False; a string that is not an absolute URI makes the Uri
        ''' constructor throw UriFormatException.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' An address with no explicit port takes the scheme default (80 for http, 443 for
            ' https), both below 1024, so such addresses never count as local here.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Holds the outcome of one async HelloWorld call and exposes the reply string through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The reply array from InvokeCompletedEventArgs, kept so that Result can read it only
        ''' after the error check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed (wrapping Error in a TargetInvocationException) or was
                ' cancelled (InvalidOperationException), so results(0) is read only for a
                ' successful reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the HelloWorld args, for HelloVersion replies.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Errors and cancellation surface here, when the handler reads Result, not when
                ' the event is raised.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for Hello; Result is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for Login; Result is the DataSet from the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Result in a handler without first checking Error or Cancelled throws
                ' whenever the call failed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for CheckPhone; Result unboxes the Boolean from the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckPhoneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Args for CreateNewUser; Result is the DataSet from the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateNewUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Checks for an error or cancellation before casting results(0) to DataSet.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace

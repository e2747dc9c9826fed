' Declares callback signatures for the completion events of XML web service calls, with one
' delegate per remote operation. Each delegate takes the raising object and an event argument type
' specific to that operation. Option Strict Off allows late binding and implicit narrowing in this
' file.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dradara
    
    ''' <summary>
    ''' A handler must take exactly LoginCompletedEventArgs; a handler for another operation's
    ''' arguments will not match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CreateNewUserCompletedEventHandler(ByVal sender As Object, ByVal e As CreateNewUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub NewLoginCompletedEventHandler(ByVal sender As Object, ByVal e As NewLoginCompletedEventArgs)
    
    ''' <summary>
    ''' The phone check has its own argument type, separate from the login delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CheckPhoneCompletedEventHandler(ByVal sender As Object, ByVal e As CheckPhoneCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloCompletedEventHandler(ByVal sender As Object, ByVal e As HelloCompletedEventArgs)
    
    ''' <summary>
    ''' The last delegate follows the same sender-plus-arguments pattern as the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloVersionCompletedEventHandler(ByVal sender As Object, ByVal e As HelloVersionCompletedEventArgs)
    
End Namespace

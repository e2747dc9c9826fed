' Declares a handler signature for each remote operation's completion notification, pairing the
' sender with that operation's own completion-argument type so handlers receive a typed result
' instead of a bare object; Option Strict forbids implicit narrowing conversions and late binding
' in this file.
Option Strict On
Option Explicit On


Namespace dradara
    
    ''' <summary>
    ''' Each delegate differs only in its second parameter, so a handler written for one operation's
    ''' completion arguments must be retyped to serve another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CheckPhoneCompletedEventHandler(ByVal sender As Object, ByVal e As CheckPhoneCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CreateNewUserCompletedEventHandler(ByVal sender As Object, ByVal e As CreateNewUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloCompletedEventHandler(ByVal sender As Object, ByVal e As HelloCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloVersionCompletedEventHandler(ByVal sender As Object, ByVal e As HelloVersionCompletedEventArgs)
    
End Namespace

' The routine completion pieces of the generated proxy: the callback fields, events, handler
' delegates and event-args classes that its <Op>Async methods and On<Op>OperationCompleted
' callbacks use, written in the same shape as the proxy's existing ones; and, where no part of the
' client class carries it, its WebServiceBinding attribute, without which the proxy cannot be created.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace YesIntent

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub EncryptCompletedEventHandler(ByVal sender As Object, ByVal e As EncryptCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CheckUpiIntentStatusCompletedEventHandler(ByVal sender As Object, ByVal e As CheckUpiIntentStatusCompletedEventArgs)

End Namespace

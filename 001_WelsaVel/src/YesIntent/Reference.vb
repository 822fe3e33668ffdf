' Declares the handler signature for completion of an asynchronous RegisterUpiIntent web service
' call.
Option Strict On
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace YesIntent
    
    ''' <summary>
    ''' Any method taking an Object sender and RegisterUpiIntentCompletedEventArgs can serve as the
    ''' completion handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub RegisterUpiIntentCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterUpiIntentCompletedEventArgs)
    
End Namespace

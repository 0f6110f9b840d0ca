' Declares the handler signature, a sender plus wsActionRouterCompletedEventArgs, for
' wsActionRouter completion notifications.
Option Strict On
Option Explicit On


Namespace AutoETagHSMV
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub wsActionRouterCompletedEventHandler(ByVal sender As Object, ByVal e As wsActionRouterCompletedEventArgs)
    
End Namespace

' Declares the completion callback signatures for four asynchronous cancellation calls: one
' cancellation, one by CSD, a bulk cancellation and the acknowledgment query. Each handler
' receives the sender and an event-args object named after its operation.
Option Strict Off
Option Explicit On

Namespace wsCancelacionRetenc

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CancelaUnoCompletedEventHandler(ByVal sender As Object, ByVal e As CancelaUnoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CancelaUnoCSDCompletedEventHandler(ByVal sender As Object, ByVal e As CancelaUnoCSDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub CancelacionMasivaCompletedEventHandler(ByVal sender As Object, ByVal e As CancelacionMasivaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ConsultaAcuseCancelacionCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaAcuseCancelacionCompletedEventArgs)

End Namespace

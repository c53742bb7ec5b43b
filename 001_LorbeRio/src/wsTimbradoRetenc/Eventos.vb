' Declares the callback signatures for the completion events of the two retention-stamping
' operations; each receives the sender and that operation's completed-event arguments.
Option Strict Off
Option Explicit On

Namespace wsTimbradoRetenc

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TimbrarRetencionXMLCompletedEventHandler(ByVal sender As Object, ByVal e As TimbrarRetencionXMLCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TimbrarRetencionXMLV2CompletedEventHandler(ByVal sender As Object, ByVal e As TimbrarRetencionXMLV2CompletedEventArgs)

End Namespace

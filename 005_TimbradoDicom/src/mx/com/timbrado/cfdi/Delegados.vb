' Declares the handler signature for GeneraTimbre completion: the sender plus a
' GeneraTimbreCompletedEventArgs.
Namespace mx.com.timbrado.cfdi
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub GeneraTimbreCompletedEventHandler(ByVal sender As Object, ByVal e As GeneraTimbreCompletedEventArgs)
End Namespace

' Handler signature for cancelaCFDi completion here: the sender plus this namespace's
' cancelaCFDiCompletedEventArgs.
Namespace mx.timbrefiscal.cancelacion
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub cancelaCFDiCompletedEventHandler(ByVal sender As Object, ByVal e As cancelaCFDiCompletedEventArgs)
End Namespace

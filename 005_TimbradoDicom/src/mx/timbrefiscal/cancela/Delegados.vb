' Handler signatures for generaCFDi and cancelaCFDi completion, each taking the sender and its
' matching CompletedEventArgs. This cancelaCFDi type is separate from the one in
' mx.timbrefiscal.cancelacion.
Namespace mx.timbrefiscal.cancela
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub generaCFDiCompletedEventHandler(ByVal sender As Object, ByVal e As generaCFDiCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub cancelaCFDiCompletedEventHandler(ByVal sender As Object, ByVal e As cancelaCFDiCompletedEventArgs)
End Namespace

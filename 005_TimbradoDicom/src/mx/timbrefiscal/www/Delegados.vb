' Handler signature for timbradoCFD completion; its arguments expose Result as a
' TimbreFiscalDigital.
Namespace mx.timbrefiscal.www
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub timbradoCFDCompletedEventHandler(ByVal sender As Object, ByVal e As timbradoCFDCompletedEventArgs)
End Namespace

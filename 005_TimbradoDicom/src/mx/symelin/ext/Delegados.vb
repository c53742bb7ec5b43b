' Handler signatures for the completion of ext_venta, ext_traspaso and consultar_saldo. Each takes
' the sender and the completion arguments type that shares its name.
Namespace mx.symelin.ext
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub ext_ventaCompletedEventHandler(ByVal sender As Object, ByVal e As ext_ventaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub ext_traspasoCompletedEventHandler(ByVal sender As Object, ByVal e As ext_traspasoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub consultar_saldoCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_saldoCompletedEventArgs)
End Namespace

' Seven handler signatures, one per ...Completed notification of the operations named. Each takes
' the sender and the EventArgs class whose name begins like the delegate's. A handler method with
' a matching signature can be attached through the delegate type of the same name.
Namespace mx.symelin.ext.avz
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub traspaso_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As traspaso_solicitarCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub venta_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As venta_solicitarCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub cargo_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As cargo_solicitarCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub consultar_solicitudCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_solicitudCompletedEventArgs)
    
    ''' <summary>
    ''' consultar_saldoCompletedEventHandler is also declared in mx.symelin.ext. The two are
    ''' distinct types, so an instance of one cannot be assigned where the other is expected, though
    ''' one method with the right signature can back either.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub consultar_saldoCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_saldoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub envio_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As envio_solicitarCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub consultar_envioCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_envioCompletedEventArgs)
End Namespace

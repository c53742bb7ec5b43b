Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mx.symelin.ext.avz
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub cargo_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As cargo_solicitarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultar_envioCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_envioCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultar_saldoCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_saldoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub consultar_solicitudCompletedEventHandler(ByVal sender As Object, ByVal e As consultar_solicitudCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub envio_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As envio_solicitarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub traspaso_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As traspaso_solicitarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub venta_solicitarCompletedEventHandler(ByVal sender As Object, ByVal e As venta_solicitarCompletedEventArgs)
    
End Namespace

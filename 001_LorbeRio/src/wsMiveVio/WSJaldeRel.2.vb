' Declares one part of a partial SOAP client class built on SoapHttpClientProtocol, adding a
' public completion event for each named remote operation. Each event takes its handler signature
' from its own delegate type, so handlers must match that delegate. In Visual Basic only the
' declaring class can raise its events, so any RaiseEvent for these must come from code within
' WSJaldeRel; outside code can only subscribe.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Subscribers attach with AddHandler or a WithEvents field; raising an event that has no
        ''' handlers does nothing and does not throw.
        ''' </summary>
        Public Event DesactiveCardCompleted As DesactiveCardCompletedEventHandler
        
        Public Event GetTarjetaVirtualCompleted As GetTarjetaVirtualCompletedEventHandler
        
        Public Event GetCardVitaMedicaCompleted As GetCardVitaMedicaCompletedEventHandler
        
        Public Event GetNotificacionMailCompleted As GetNotificacionMailCompletedEventHandler
        
        Public Event Cancel_Sales_DetailsCompleted As Cancel_Sales_DetailsCompletedEventHandler
        
        Public Event Cancel_Sales_FolioCompleted As Cancel_Sales_FolioCompletedEventHandler
        
        ''' <summary>
        ''' The pre-cancel and reversal events are distinct from the cancel events, so a handler on
        ''' one receives none of the others' notifications.
        ''' </summary>
        Public Event PreCancel_SalesRFPCompleted As PreCancel_SalesRFPCompletedEventHandler
        
        Public Event Reversa_CardRFPCompleted As Reversa_CardRFPCompletedEventHandler
        
        Public Event GetInfoDevolucionProductosCompleted As GetInfoDevolucionProductosCompletedEventHandler
        
        Public Event GetInfoMessagesCompleted As GetInfoMessagesCompletedEventHandler
        
        Public Event GetReposicionesCadenaCompleted As GetReposicionesCadenaCompletedEventHandler
        
        Public Event GetReposicionesSucursalCompleted As GetReposicionesSucursalCompletedEventHandler
        
        ''' <summary>
        ''' TestConnect and TestService have separate events, so each handler must be attached to
        ''' the one it needs.
        ''' </summary>
        Public Event TestConnectCompleted As TestConnectCompletedEventHandler
        
        Public Event TestServiceCompleted As TestServiceCompletedEventHandler
        
        Public Event GetCurpListCompleted As GetCurpListCompletedEventHandler
        
        Public Event Get_MedicoCedulaCompleted As Get_MedicoCedulaCompletedEventHandler
        
        Public Event IngresarMedicoCompleted As IngresarMedicoCompletedEventHandler
        
        Public Event TransferBenefCompleted As TransferBenefCompletedEventHandler
        
        Public Event TransferVentasCompleted As TransferVentasCompletedEventHandler
        
        Public Event Get_CATMEDICOSCompleted As Get_CATMEDICOSCompletedEventHandler
        
        Public Event Get_CedulasMedicoCompleted As Get_CedulasMedicoCompletedEventHandler
        
        ''' <summary>
        ''' These event names are public members, so renaming one breaks every caller that
        ''' subscribes to it.
        ''' </summary>
        Public Event GetColoniasListCompleted As GetColoniasListCompletedEventHandler
        
    End Class
    
End Namespace

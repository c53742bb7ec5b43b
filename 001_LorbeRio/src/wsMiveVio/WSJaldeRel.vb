' Declares one completion event per service operation on a partial SOAP client proxy class that
' inherits SoapHttpClientProtocol, the .NET base that sends SOAP requests over HTTP. Each event
' has its own handler delegate type, so handlers for different operations are attached separately.
' Option Strict Off permits late binding and implicit narrowing conversions here, and Option
' Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A Visual Basic RaiseEvent with no attached handler does nothing, so code that raises
        ''' these events does not need to check for subscribers first.
        ''' </summary>
        Public Event GetInfoCardPremiumCompleted As GetInfoCardPremiumCompletedEventHandler
        
        Public Event SearchByPhoneCompleted As SearchByPhoneCompletedEventHandler
        
        Public Event ActivateCardCodigoCompleted As ActivateCardCodigoCompletedEventHandler
        
        Public Event SendCodigoSMSCompleted As SendCodigoSMSCompletedEventHandler
        
        Public Event GetInfoPatientCompleted As GetInfoPatientCompletedEventHandler
        
        Public Event UpdatePatientCompleted As UpdatePatientCompletedEventHandler
        
        Public Event UpdatePatientPremiumCompleted As UpdatePatientPremiumCompletedEventHandler
        
        Public Event UpdatePatientWebCompleted As UpdatePatientWebCompletedEventHandler
        
        Public Event UpdatePatientIphoneCompleted As UpdatePatientIphoneCompletedEventHandler
        
        Public Event GetStatementPatientProductsCompleted As GetStatementPatientProductsCompletedEventHandler
        
        Public Event GetStatementGralPatientCompleted As GetStatementGralPatientCompletedEventHandler
        
        Public Event GetBonusProductCompleted As GetBonusProductCompletedEventHandler
        
        Public Event GetBonusProductListCompleted As GetBonusProductListCompletedEventHandler
        
        Public Event GetInfoProductCompleted As GetInfoProductCompletedEventHandler
        
        ''' <summary>
        ''' Visual Basic identifiers are case-insensitive, so no other member anywhere in this
        ''' partial class can be named GetVersionCompleted.
        ''' </summary>
        Public Event getVersionCompleted As getVersionCompletedEventHandler
        
        Public Event GetPromocionesEspecialesVigentesCompleted As GetPromocionesEspecialesVigentesCompletedEventHandler
        
        Public Event GetPromocionesEspecialesCompleted As GetPromocionesEspecialesCompletedEventHandler
        
        Public Event GetInfoFarmaciaCompleted As GetInfoFarmaciaCompletedEventHandler
        
        Public Event GetInfoEstadoCtaCompleted As GetInfoEstadoCtaCompletedEventHandler
        
        Public Event GetInfoPromocionProductCompleted As GetInfoPromocionProductCompletedEventHandler
        
        Public Event Create_Sales_Folio_RecetaCompleted As Create_Sales_Folio_RecetaCompletedEventHandler
        
        ''' <summary>
        ''' Events declared in one part of a partial class can be raised or handled by code in any
        ''' other part of it.
        ''' </summary>
        Public Event UpdateMedicoCompletoCompleted As UpdateMedicoCompletoCompletedEventHandler
        
    End Class
    
End Namespace

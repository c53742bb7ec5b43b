' Acts as a SOAP client for the service binding named in the class attributes, inheriting HTTP
' transport and XML serialization of calls from SoapHttpClientProtocol. Private SendOrPostCallback
' fields and public events carry matching operation names, pairing each remote operation with a
' completion slot and a notification. The constructor reads the endpoint address from application
' settings. A private flag records whether UseDefaultCredentials was chosen by a caller or set
' automatically because the address is a local file path. The shadowed Url setter reads that flag,
' so an automatic choice is undone when the address leaves the file system, while an explicit
' choice is kept.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WSJaldeRelSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Reposicion()))>  _
    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these fields holds a SendOrPostCallback, the delegate type a
        ''' SynchronizationContext posts. The name of each field is the operation name plus
        ''' "OperationCompleted", matching an event of the same operation below.
        ''' </summary>
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateCardUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateCardUserWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateCardUserIphoneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidDataUserRFPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateMedicoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateCardUserPremiumOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoProductCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoCardCountVentaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoCardPremiumOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchByPhoneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateCardCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendCodigoSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoPatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePatientPremiumOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePatientWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePatientIphoneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetStatementPatientProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetStatementGralPatientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBonusProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBonusProductListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPromocionesEspecialesVigentesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPromocionesEspecialesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoFarmaciaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoEstadoCtaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoPromocionProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Create_Sales_Folio_RecetaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateMedicoCompletoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DesactiveCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTarjetaVirtualOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCardVitaMedicaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNotificacionMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Cancel_Sales_DetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Cancel_Sales_FolioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PreCancel_SalesRFPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Reversa_CardRFPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoDevolucionProductosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoMessagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReposicionesCadenaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetReposicionesSucursalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestConnectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestServiceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCurpListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_MedicoCedulaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IngresarMedicoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferBenefOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferVentasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_CATMEDICOSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Get_CedulasMedicoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetColoniasListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDireccionListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEstadosListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferBenefitsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPatientPointsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProgramaPointsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductoAcumulanOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductoRedimenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInfoProductoProgramaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBonusRFPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBonusRFPListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is true once a caller has set UseDefaultCredentials through the shadowed
        ''' property or the starting address was not local. While it is false, the Url setter may
        ''' reset credentials on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order matters here: the address is set first, and the credential choice then depends
        ''' on what kind of address it is.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Me.Url goes through the shadowed setter below rather than straight to the base
            ' class. This means the credential check runs even for the first address.
            Me.Url = Global.LorbeRio.My.MySettings.Default.LorbeRio_WebReference1_WSJaldeRel
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed property sets the flag to true as a side effect, so
                ' the next line must follow it.
                Me.UseDefaultCredentials = true
                ' This undoes the side effect of the line above and marks the credential choice as
                ' automatic. A later move to a non-local address can then switch it off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting address, the flag is set to true, so no later Url
                ' change will alter UseDefaultCredentials on its own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property, so only callers that hold a WSJaldeRel reference get
        ''' the credential handling. Code that holds the base type sets the address directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current address is local, credentials were
                ' set automatically, and the new address is not local. For example, with a local
                ' file address, the flag false, and an http address as value, credentials are
                ' switched off. Going from one local address to another leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes through MyBase so that the shadowed setter does not mark the
                    ' choice as explicit. The flag stays false after the reset.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is assigned only after the check, because the test above must read
                ' the old address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is also shadowed, so that any assignment made through this class counts as a
        ''' deliberate caller choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once this is true, the Url setter never changes credentials again for this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' There is one public event for each operation name, declared with its own handler type.
        ''' Subscribers must therefore match the signature of each handler delegate separately.
        ''' </summary>
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event LogoutCompleted As LogoutCompletedEventHandler
        
        Public Event ActivateCardUserCompleted As ActivateCardUserCompletedEventHandler
        
        Public Event ActivateCardUserWebCompleted As ActivateCardUserWebCompletedEventHandler
        
        Public Event ActivateCardUserIphoneCompleted As ActivateCardUserIphoneCompletedEventHandler
        
        Public Event ValidDataUserRFPCompleted As ValidDataUserRFPCompletedEventHandler
        
        Public Event ActivateMedicoCompleted As ActivateMedicoCompletedEventHandler
        
        Public Event ActivateCardUserPremiumCompleted As ActivateCardUserPremiumCompletedEventHandler
        
        Public Event GetInfoProductCardCompleted As GetInfoProductCardCompletedEventHandler
        
        ''' <summary>
        ''' GetInfoCard, GetInfoCardCountVenta and GetInfoProductCard each have their own event and
        ''' handler type, so a handler attached to one is not raised for the others.
        ''' </summary>
        Public Event GetInfoCardCompleted As GetInfoCardCompletedEventHandler
        
        Public Event GetInfoCardCountVentaCompleted As GetInfoCardCountVentaCompletedEventHandler
        
    End Class
    
End Namespace

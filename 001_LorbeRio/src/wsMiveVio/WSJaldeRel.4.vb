' Wraps a SOAP web service as a client proxy, where each remote operation appears as three
' members: a blocking function, a pair of asynchronous overloads, and a private completion
' handler. The blocking function packs its arguments into an object array, sends them through the
' inherited Invoke, and casts the first returned element to the operation's result type. The
' asynchronous overloads lazily create one callback delegate per operation, store it in a field,
' and pass it to InvokeAsync together with the caller's userState. When the reply arrives, that
' callback wraps the raw completion data in an operation-specific event-args object and raises the
' matching Completed event, but only if something is subscribed. Option Strict Off lets the
' object-to-result casts and the late-bound event field checks compile without explicit narrowing.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the ActivateCardUserPremium asynchronous call, in the same shape
        ''' as every other On...OperationCompleted handler below. InvokeAsync calls it once per
        ''' finished, failed or cancelled request, and it turns the raw completion data into the
        ''' typed ActivateCardUserPremiumCompleted event.
        ''' </summary>
        Private Sub OnActivateCardUserPremiumOperationCompleted(ByVal arg As Object)
            ' In VB, ActivateCardUserPremiumCompletedEvent is the hidden delegate field behind the
            ' ActivateCardUserPremiumCompleted event, and it is Nothing when no handler has been
            ' added. With no subscribers the reply is simply dropped, so no event-args object is
            ' built.
            If (Not (Me.ActivateCardUserPremiumCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback a plain Object, so this cast recovers the
                ' InvokeCompletedEventArgs it actually passed; it would throw InvalidCastException
                ' if the handler were ever called with anything else.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so a subscriber
                ' must check Error and Cancelled before reading the typed result, because Results
                ' carries no usable value when the call failed or was cancelled.
                RaiseEvent ActivateCardUserPremiumCompleted(Me, New ActivateCardUserPremiumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoProductCard", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoProductCard(ByVal Sesion As String, ByVal NoTarjeta As String) As ResponseInfoProductCard()
            ' Invoke blocks until the reply arrives and looks up the SOAP action, namespaces and
            ' Wrapped style from the attribute on this method. The array must list the arguments
            ' in the same order as the method's parameters, because Invoke matches them to the
            ' parameters by position. A SOAP fault from the server surfaces here as a
            ' SoapException.
            Dim results() As Object = Me.Invoke("GetInfoProductCard", New Object() {Sesion, NoTarjeta})
            ' The serializer puts the return value at index 0. Here it is an array of
            ' ResponseInfoProductCard, and if results(0) is Nothing, CType yields Nothing rather
            ' than an empty array, so callers should check for it.
            Return CType(results(0),ResponseInfoProductCard())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoProductCardAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Convenience overload that passes Nothing as userState, so the completion event
            ' reports UserState = Nothing and overlapping calls started this way cannot be told
            ' apart by their state.
            Me.GetInfoProductCardAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoProductCardAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and then reused for
            ' every later one. The Nothing check means the field only ever holds this single
            ' handler.
            If (Me.GetInfoProductCardOperationCompleted Is Nothing) Then
                ' AddressOf binds the private handler on this instance, so completions are always
                ' reported by the same proxy object that started the call.
                Me.GetInfoProductCardOperationCompleted = AddressOf Me.OnGetInfoProductCardOperationCompleted
            End If
            ' InvokeAsync returns at once. Under the event-based async pattern the callback is
            ' posted through the synchronization context in effect when the call started, so in a
            ' UI application the Completed event fires on the thread that started the request.
            Me.InvokeAsync("GetInfoProductCard", New Object() {Sesion, NoTarjeta}, Me.GetInfoProductCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetInfoProductCard. It follows the same subscriber check, cast
        ''' and event-args wrapping as the handler above.
        ''' </summary>
        Private Sub OnGetInfoProductCardOperationCompleted(ByVal arg As Object)
            ' Skips all work when nothing is attached to GetInfoProductCardCompleted, which is
            ' detected through the implicit backing field of that event.
            If (Not (Me.GetInfoProductCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event-args type exposes results(0) as a ResponseInfoProductCard array, so
                ' subscribers see the same value the blocking GetInfoProductCard would have
                ' returned.
                RaiseEvent GetInfoProductCardCompleted(Me, New GetInfoProductCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoCard", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoCard(ByVal Sesion As String, ByVal NoTarjeta As String) As Tarjeta
            ' Sends the session and card number as the two wrapped child elements of the
            ' GetInfoCard request. Their element names come from the parameter names Sesion and
            ' NoTarjeta, so renaming a parameter changes what the service receives.
            Dim results() As Object = Me.Invoke("GetInfoCard", New Object() {Sesion, NoTarjeta})
            ' Returns a single Tarjeta rather than an array. When the response carries no value,
            ' the cast passes Nothing through to the caller.
            Return CType(results(0),Tarjeta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoCardAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Starts GetInfoCard without a caller state object; see the three-argument overload
            ' below for the actual dispatch.
            Me.GetInfoCardAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoCardAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' The callback is created lazily, as for every operation, so the first asynchronous
            ' GetInfoCard call pays the small cost of building the delegate once.
            If (Me.GetInfoCardOperationCompleted Is Nothing) Then
                Me.GetInfoCardOperationCompleted = AddressOf Me.OnGetInfoCardOperationCompleted
            End If
            ' The argument array must match the blocking version's order, Sesion then NoTarjeta,
            ' because both paths map the array positionally to the parameters of the attributed
            ' GetInfoCard method.
            Me.InvokeAsync("GetInfoCard", New Object() {Sesion, NoTarjeta}, Me.GetInfoCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns a finished GetInfoCard request into the GetInfoCardCompleted event.
        ''' </summary>
        Private Sub OnGetInfoCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellations are reported through the event-args rather than thrown,
                ' so exceptions from the asynchronous path never reach the code that started the
                ' call.
                RaiseEvent GetInfoCardCompleted(Me, New GetInfoCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoCardCountVenta", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoCardCountVenta(ByVal Sesion As String, ByVal NoTarjeta As String) As TarjetaVenta
            ' Same two inputs as GetInfoCard, but it targets the GetInfoCardCountVenta action and
            ' expects a TarjetaVenta element in the response.
            Dim results() As Object = Me.Invoke("GetInfoCardCountVenta", New Object() {Sesion, NoTarjeta})
            ' A reply whose payload cannot be deserialized as TarjetaVenta fails inside Invoke,
            ' before this cast is reached.
            Return CType(results(0),TarjetaVenta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoCardCountVentaAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Forwards to the state-taking overload with userState set to Nothing.
            Me.GetInfoCardCountVentaAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoCardCountVentaAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' Creates the GetInfoCardCountVenta callback only once per proxy instance.
            If (Me.GetInfoCardCountVentaOperationCompleted Is Nothing) Then
                Me.GetInfoCardCountVentaOperationCompleted = AddressOf Me.OnGetInfoCardCountVentaOperationCompleted
            End If
            ' Dispatches asynchronously with the same two-element argument array as the blocking
            ' call.
            Me.InvokeAsync("GetInfoCardCountVenta", New Object() {Sesion, NoTarjeta}, Me.GetInfoCardCountVentaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises GetInfoCardCountVentaCompleted when a subscriber exists.
        ''' </summary>
        Private Sub OnGetInfoCardCountVentaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoCardCountVentaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed result for subscribers is a TarjetaVenta read from Results(0) by the
                ' event-args class.
                RaiseEvent GetInfoCardCountVentaCompleted(Me, New GetInfoCardCountVentaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoCardPremium", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoCardPremium(ByVal Sesion As String, ByVal NoTarjeta As String) As Tarjeta
            ' Takes the same inputs and returns the same Tarjeta type as GetInfoCard; only the
            ' SOAP action name differs, so the server decides which card data comes back.
            Dim results() As Object = Me.Invoke("GetInfoCardPremium", New Object() {Sesion, NoTarjeta})
            ' Casts the first deserialized value to Tarjeta, and Nothing passes through unchanged.
            Return CType(results(0),Tarjeta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoCardPremiumAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Overload without caller state, forwarding to the full GetInfoCardPremiumAsync.
            Me.GetInfoCardPremiumAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoCardPremiumAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' Lazily creates and caches the GetInfoCardPremium completion delegate.
            If (Me.GetInfoCardPremiumOperationCompleted Is Nothing) Then
                Me.GetInfoCardPremiumOperationCompleted = AddressOf Me.OnGetInfoCardPremiumOperationCompleted
            End If
            ' Starts the premium card lookup and returns at once; the result arrives only through
            ' GetInfoCardPremiumCompleted.
            Me.InvokeAsync("GetInfoCardPremium", New Object() {Sesion, NoTarjeta}, Me.GetInfoCardPremiumOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetInfoCardPremium, in the same pattern as the others.
        ''' </summary>
        Private Sub OnGetInfoCardPremiumOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoCardPremiumCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data so subscribers read a Tarjeta result, plus the Error
                ' and Cancelled flags.
                RaiseEvent GetInfoCardPremiumCompleted(Me, New GetInfoCardPremiumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SearchByPhone", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchByPhone(ByVal Sesion As String, ByVal Telefono As String, ByVal FechaNacimiento As String, ByVal CP As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Email As String) As SearchByTelefonoInfo
            ' Eight strings go out as wrapped child elements in the listed order. FechaNacimiento
            ' is passed as a String here, unlike ActivateCardCodigo where it is a Date, so its
            ' text format is whatever the caller supplies.
            Dim results() As Object = Me.Invoke("SearchByPhone", New Object() {Sesion, Telefono, FechaNacimiento, CP, Nombre, ApellidoPaterno, ApellidoMaterno, Email})
            ' Returns one SearchByTelefonoInfo; a missing value comes back as Nothing rather than
            ' raising an error.
            Return CType(results(0),SearchByTelefonoInfo)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SearchByPhoneAsync(ByVal Sesion As String, ByVal Telefono As String, ByVal FechaNacimiento As String, ByVal CP As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Email As String)
            ' Forwards all eight search fields with a Nothing userState.
            Me.SearchByPhoneAsync(Sesion, Telefono, FechaNacimiento, CP, Nombre, ApellidoPaterno, ApellidoMaterno, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SearchByPhoneAsync(ByVal Sesion As String, ByVal Telefono As String, ByVal FechaNacimiento As String, ByVal CP As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Email As String, ByVal userState As Object)
            ' Caches the SearchByPhone callback delegate on first use.
            If (Me.SearchByPhoneOperationCompleted Is Nothing) Then
                Me.SearchByPhoneOperationCompleted = AddressOf Me.OnSearchByPhoneOperationCompleted
            End If
            ' The asynchronous array repeats the eight fields in exactly the blocking call's
            ' order; swapping any two strings would still compile but would send them under the
            ' wrong element names.
            Me.InvokeAsync("SearchByPhone", New Object() {Sesion, Telefono, FechaNacimiento, CP, Nombre, ApellidoPaterno, ApellidoMaterno, Email}, Me.SearchByPhoneOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SearchByPhoneCompleted for a finished asynchronous search.
        ''' </summary>
        Private Sub OnSearchByPhoneOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchByPhoneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the SearchByTelefonoInfo result through the event-args, or
                ' the Error that ended the call.
                RaiseEvent SearchByPhoneCompleted(Me, New SearchByPhoneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateCardCodigo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateCardCodigo(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal CodigoSMS As String) As ResponseActivateCard
            ' Twelve values are sent in declaration order. FechaNacimiento is a Date, so the XML
            ' serializer writes it as an xs:dateTime value rather than free text, and the
            ' remaining fields, including CodigoSMS, go out as strings.
            Dim results() As Object = Me.Invoke("ActivateCardCodigo", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, CodigoSMS})
            ' Casts the reply to ResponseActivateCard. Any success or failure detail the service
            ' reports lives inside that object, not in an exception.
            Return CType(results(0),ResponseActivateCard)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateCardCodigoAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal CodigoSMS As String)
            ' Forwards all twelve activation fields and a Nothing userState to the full overload.
            Me.ActivateCardCodigoAsync(Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, CodigoSMS, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateCardCodigoAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal CodigoSMS As String, ByVal userState As Object)
            ' Builds the ActivateCardCodigo completion delegate on the first asynchronous
            ' activation only.
            If (Me.ActivateCardCodigoOperationCompleted Is Nothing) Then
                Me.ActivateCardCodigoOperationCompleted = AddressOf Me.OnActivateCardCodigoOperationCompleted
            End If
            ' Sends the same twelve-element array asynchronously; its order must stay in step with
            ' the blocking ActivateCardCodigo and the attributed method signature.
            Me.InvokeAsync("ActivateCardCodigo", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, CodigoSMS}, Me.ActivateCardCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for ActivateCardCodigo.
        ''' </summary>
        Private Sub OnActivateCardCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateCardCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands subscribers the ResponseActivateCard result together with the caller's
                ' UserState from ActivateCardCodigoAsync.
                RaiseEvent ActivateCardCodigoCompleted(Me, New ActivateCardCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendCodigoSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendCodigoSMS(ByVal Sesion As String, ByVal Telefono As String, ByVal Email As String) As ResponseCodigoSMS
            ' Sends the session, phone number and e-mail as the three wrapped request elements of
            ' SendCodigoSMS.
            Dim results() As Object = Me.Invoke("SendCodigoSMS", New Object() {Sesion, Telefono, Email})
            ' The response is a ResponseCodigoSMS object. Any code-sending outcome is reported
            ' inside it, and only transport or SOAP faults raise exceptions.
            Return CType(results(0),ResponseCodigoSMS)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendCodigoSMSAsync(ByVal Sesion As String, ByVal Telefono As String, ByVal Email As String)
            ' Starts SendCodigoSMS asynchronously with no caller state.
            Me.SendCodigoSMSAsync(Sesion, Telefono, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendCodigoSMSAsync(ByVal Sesion As String, ByVal Telefono As String, ByVal Email As String, ByVal userState As Object)
            ' Creates the SendCodigoSMS callback once and reuses it afterwards.
            If (Me.SendCodigoSMSOperationCompleted Is Nothing) Then
                Me.SendCodigoSMSOperationCompleted = AddressOf Me.OnSendCodigoSMSOperationCompleted
            End If
            ' Queues the request and returns without waiting; completion comes through
            ' SendCodigoSMSCompleted.
            Me.InvokeAsync("SendCodigoSMS", New Object() {Sesion, Telefono, Email}, Me.SendCodigoSMSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SendCodigoSMSCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnSendCodigoSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendCodigoSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event-args expose the ResponseCodigoSMS reply from Results(0).
                RaiseEvent SendCodigoSMSCompleted(Me, New SendCodigoSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoPatient", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInfoPatient(ByVal Sesion As String, ByVal NoTarjeta As String) As InfoPaciente
            ' Looks up a patient by session and card number, using the same two inputs as the card
            ' queries.
            Dim results() As Object = Me.Invoke("GetInfoPatient", New Object() {Sesion, NoTarjeta})
            ' Returns an InfoPaciente, which is Nothing when the reply has no value.
            Return CType(results(0),InfoPaciente)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInfoPatientAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Forwards to the state-taking GetInfoPatientAsync with userState Nothing.
            Me.GetInfoPatientAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInfoPatientAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' Lazily caches the GetInfoPatient completion delegate.
            If (Me.GetInfoPatientOperationCompleted Is Nothing) Then
                Me.GetInfoPatientOperationCompleted = AddressOf Me.OnGetInfoPatientOperationCompleted
            End If
            ' Dispatches GetInfoPatient asynchronously with the same two-element array.
            Me.InvokeAsync("GetInfoPatient", New Object() {Sesion, NoTarjeta}, Me.GetInfoPatientOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises GetInfoPatientCompleted.
        ''' </summary>
        Private Sub OnGetInfoPatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoPatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the InfoPaciente result or the error that stopped the call.
                RaiseEvent GetInfoPatientCompleted(Me, New GetInfoPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePatient", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePatient(ByVal sesion As String, ByVal paciente As RequestUpdatePatient) As ResponseUpdatePatient
            ' The lowercase names sesion and paciente become the element names in the wrapped
            ' request. The RequestUpdatePatient object is serialized as a nested element, so its
            ' public members decide what data is sent.
            Dim results() As Object = Me.Invoke("UpdatePatient", New Object() {sesion, paciente})
            ' Returns ResponseUpdatePatient, the same response type shared by all four update
            ' operations in this class.
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient)
            ' Forwards the update with a Nothing userState.
            Me.UpdatePatientAsync(sesion, paciente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient, ByVal userState As Object)
            ' Builds the UpdatePatient callback once per proxy instance.
            If (Me.UpdatePatientOperationCompleted Is Nothing) Then
                Me.UpdatePatientOperationCompleted = AddressOf Me.OnUpdatePatientOperationCompleted
            End If
            ' Sends the patient object asynchronously. The reference is held until serialization
            ' happens, so changing the object right after this call may affect what is sent.
            Me.InvokeAsync("UpdatePatient", New Object() {sesion, paciente}, Me.UpdatePatientOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UpdatePatient.
        ''' </summary>
        Private Sub OnUpdatePatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises UpdatePatientCompleted with the ResponseUpdatePatient result and the
                ' caller's state.
                RaiseEvent UpdatePatientCompleted(Me, New UpdatePatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePatientPremium", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePatientPremium(ByVal sesion As String, ByVal paciente As RequestUpdatePatient) As ResponseUpdatePatient
            ' Takes the same request and response types as UpdatePatient and differs only in the
            ' UpdatePatientPremium action, so the server side chooses how the premium variant
            ' behaves.
            Dim results() As Object = Me.Invoke("UpdatePatientPremium", New Object() {sesion, paciente})
            ' Casts the first deserialized value to ResponseUpdatePatient.
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientPremiumAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient)
            ' Overload without caller state for UpdatePatientPremiumAsync.
            Me.UpdatePatientPremiumAsync(sesion, paciente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientPremiumAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient, ByVal userState As Object)
            ' Keeps a separate cached delegate for the premium update, so its completions raise
            ' only UpdatePatientPremiumCompleted and never the plain update event.
            If (Me.UpdatePatientPremiumOperationCompleted Is Nothing) Then
                Me.UpdatePatientPremiumOperationCompleted = AddressOf Me.OnUpdatePatientPremiumOperationCompleted
            End If
            ' Asynchronously invokes the UpdatePatientPremium action with the session and patient
            ' request.
            Me.InvokeAsync("UpdatePatientPremium", New Object() {sesion, paciente}, Me.UpdatePatientPremiumOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the premium update.
        ''' </summary>
        Private Sub OnUpdatePatientPremiumOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePatientPremiumCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in UpdatePatientPremiumCompletedEventArgs for
                ' subscribers.
                RaiseEvent UpdatePatientPremiumCompleted(Me, New UpdatePatientPremiumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePatientWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePatientWeb(ByVal sesion As String, ByVal paciente As RequestUpdatePatient) As ResponseUpdatePatient
            ' Another UpdatePatient variant that sends the same two wrapped elements, here under
            ' the UpdatePatientWeb action.
            Dim results() As Object = Me.Invoke("UpdatePatientWeb", New Object() {sesion, paciente})
            ' Returns the shared ResponseUpdatePatient type.
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientWebAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient)
            ' Forwards with a Nothing userState.
            Me.UpdatePatientWebAsync(sesion, paciente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientWebAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient, ByVal userState As Object)
            ' Lazily caches the UpdatePatientWeb completion delegate.
            If (Me.UpdatePatientWebOperationCompleted Is Nothing) Then
                Me.UpdatePatientWebOperationCompleted = AddressOf Me.OnUpdatePatientWebOperationCompleted
            End If
            ' Starts the UpdatePatientWeb request and returns immediately.
            Me.InvokeAsync("UpdatePatientWeb", New Object() {sesion, paciente}, Me.UpdatePatientWebOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises UpdatePatientWebCompleted.
        ''' </summary>
        Private Sub OnUpdatePatientWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePatientWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the ResponseUpdatePatient result or the Error from these
                ' event-args.
                RaiseEvent UpdatePatientWebCompleted(Me, New UpdatePatientWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePatientIphone", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePatientIphone(ByVal sesion As String, ByVal paciente As RequestUpdatePatient) As ResponseUpdatePatient
            ' The last UpdatePatient variant, carrying the same session and patient payload to the
            ' UpdatePatientIphone action.
            Dim results() As Object = Me.Invoke("UpdatePatientIphone", New Object() {sesion, paciente})
            ' Casts results(0) to ResponseUpdatePatient.
            Return CType(results(0),ResponseUpdatePatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientIphoneAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient)
            ' Starts UpdatePatientIphone asynchronously without caller state.
            Me.UpdatePatientIphoneAsync(sesion, paciente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePatientIphoneAsync(ByVal sesion As String, ByVal paciente As RequestUpdatePatient, ByVal userState As Object)
            ' Creates the UpdatePatientIphone callback on first use.
            If (Me.UpdatePatientIphoneOperationCompleted Is Nothing) Then
                Me.UpdatePatientIphoneOperationCompleted = AddressOf Me.OnUpdatePatientIphoneOperationCompleted
            End If
            ' Sends the asynchronous request; the outcome arrives only through
            ' UpdatePatientIphoneCompleted.
            Me.InvokeAsync("UpdatePatientIphone", New Object() {sesion, paciente}, Me.UpdatePatientIphoneOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UpdatePatientIphone.
        ''' </summary>
        Private Sub OnUpdatePatientIphoneOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePatientIphoneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event with the typed response, cancellation flag and UserState.
                RaiseEvent UpdatePatientIphoneCompleted(Me, New UpdatePatientIphoneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetStatementPatientProducts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatementPatientProducts(ByVal Sesion As String, ByVal NoTarjeta As String) As ResponseStatementPatientProducts
            ' Requests the product statement for one card, sending the same two inputs as the card
            ' lookups.
            Dim results() As Object = Me.Invoke("GetStatementPatientProducts", New Object() {Sesion, NoTarjeta})
            ' Returns a single ResponseStatementPatientProducts, which may be Nothing if the reply
            ' has no value.
            Return CType(results(0),ResponseStatementPatientProducts)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetStatementPatientProductsAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Forwards to the full asynchronous overload with userState Nothing.
            Me.GetStatementPatientProductsAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetStatementPatientProductsAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' Caches the GetStatementPatientProducts callback delegate.
            If (Me.GetStatementPatientProductsOperationCompleted Is Nothing) Then
                Me.GetStatementPatientProductsOperationCompleted = AddressOf Me.OnGetStatementPatientProductsOperationCompleted
            End If
            ' Dispatches the product statement request asynchronously.
            Me.InvokeAsync("GetStatementPatientProducts", New Object() {Sesion, NoTarjeta}, Me.GetStatementPatientProductsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises GetStatementPatientProductsCompleted.
        ''' </summary>
        Private Sub OnGetStatementPatientProductsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetStatementPatientProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event-args give subscribers the ResponseStatementPatientProducts result.
                RaiseEvent GetStatementPatientProductsCompleted(Me, New GetStatementPatientProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetStatementGralPatient", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatementGralPatient(ByVal Sesion As String, ByVal NoTarjeta As String) As ResponseStatementGralPatient
            ' Requests the general statement for a card under the GetStatementGralPatient action.
            Dim results() As Object = Me.Invoke("GetStatementGralPatient", New Object() {Sesion, NoTarjeta})
            ' Casts the reply to ResponseStatementGralPatient.
            Return CType(results(0),ResponseStatementGralPatient)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetStatementGralPatientAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            ' Starts GetStatementGralPatient asynchronously with no caller state.
            Me.GetStatementGralPatientAsync(Sesion, NoTarjeta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetStatementGralPatientAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            ' Lazily creates the GetStatementGralPatient completion delegate.
            If (Me.GetStatementGralPatientOperationCompleted Is Nothing) Then
                Me.GetStatementGralPatientOperationCompleted = AddressOf Me.OnGetStatementGralPatientOperationCompleted
            End If
            ' Sends the general statement request without blocking.
            Me.InvokeAsync("GetStatementGralPatient", New Object() {Sesion, NoTarjeta}, Me.GetStatementGralPatientOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetStatementGralPatient.
        ''' </summary>
        Private Sub OnGetStatementGralPatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetStatementGralPatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetStatementGralPatientCompleted with the typed result and status flags.
                RaiseEvent GetStatementGralPatientCompleted(Me, New GetStatementGralPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBonusProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBonusProduct(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Sku As String, ByVal Piezas As Long) As ResponseBonus()
            ' Piezas is a Long, so it is written as a 64-bit xs:long value; Sku travels as text
            ' next to the session and card number, in this exact order.
            Dim results() As Object = Me.Invoke("GetBonusProduct", New Object() {Sesion, NoTarjeta, Sku, Piezas})
            ' The result is an array of ResponseBonus. An absent array comes back as Nothing, so
            ' callers should test for Nothing before looping over it.
            Return CType(results(0),ResponseBonus())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBonusProductAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Sku As String, ByVal Piezas As Long)
            ' Forwards the bonus query with a Nothing userState.
            Me.GetBonusProductAsync(Sesion, NoTarjeta, Sku, Piezas, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBonusProductAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Sku As String, ByVal Piezas As Long, ByVal userState As Object)
            ' Caches the GetBonusProduct callback on the first asynchronous request.
            If (Me.GetBonusProductOperationCompleted Is Nothing) Then
                Me.GetBonusProductOperationCompleted = AddressOf Me.OnGetBonusProductOperationCompleted
            End If
            ' Sends the four-element argument array asynchronously, in the same order as the
            ' blocking GetBonusProduct.
            Me.InvokeAsync("GetBonusProduct", New Object() {Sesion, NoTarjeta, Sku, Piezas}, Me.GetBonusProductOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetBonusProduct.
        ''' </summary>
        Private Sub OnGetBonusProductOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBonusProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the ResponseBonus array through
                ' GetBonusProductCompletedEventArgs, after checking Error and Cancelled.
                RaiseEvent GetBonusProductCompleted(Me, New GetBonusProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace

' Calls a remote SOAP service through SoapHttpClientProtocol, giving each remote operation one
' blocking method and two asynchronous overloads. The blocking method passes its arguments to
' Invoke, which serializes them as a wrapped, literal document request and returns the decoded
' reply as the first element of an object array. The asynchronous path goes through InvokeAsync
' with a per-operation callback delegate that is created on first use. When the reply arrives,
' that callback repackages the InvokeCompletedEventArgs into an operation-specific args object and
' raises the matching Completed event. Each short async overload just forwards Nothing as the
' userState.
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Login", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal Usuario As String, ByVal Password As String, ByVal CodigoCadena As String, ByVal CodigoSucursal As String) As ResponseLogin
            ' Invoke finds this method's SOAP metadata by the name "Login" and maps the array to
            ' its parameters by position, so the name string, the method name and the element
            ' order must stay in step. A SOAP fault comes back as an exception from Invoke, not as
            ' a return value.
            Dim results() As Object = Me.Invoke("Login", New Object() {Usuario, Password, CodigoCadena, CodigoSucursal})
            ' With the wrapped style the response element holds a single result, so index 0 is the
            ' whole return value; any out values would follow it in the array.
            Return CType(results(0),ResponseLogin)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal Usuario As String, ByVal Password As String, ByVal CodigoCadena As String, ByVal CodigoSucursal As String)
            ' Nothing as userState means the caller gets no correlation token back in the
            ' LoginCompleted args.
            Me.LoginAsync(Usuario, Password, CodigoCadena, CodigoSucursal, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal Usuario As String, ByVal Password As String, ByVal CodigoCadena As String, ByVal CodigoSucursal As String, ByVal userState As Object)
            ' The delegate is built once and reused, so every later LoginAsync call passes the
            ' same callback instance to InvokeAsync.
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' InvokeAsync returns at once; the callback runs later on the synchronization context
            ' that was current when this call was made, which is why UI handlers can touch
            ' controls. A non-Nothing userState should differ between calls that overlap.
            Me.InvokeAsync("Login", New Object() {Usuario, Password, CodigoCadena, CodigoSucursal}, Me.LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs as the SendOrPostCallback target, so arg is typed Object even though InvokeAsync
        ''' always supplies an InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            ' LoginCompletedEvent is the hidden backing field of the LoginCompleted event; when no
            ' handler is attached the reply is dropped without building an args object.
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged, so a failed or cancelled call
                ' still raises the event and handlers must check them before using Results.
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Logout", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Logout(ByVal Sesion As String) As Boolean
            ' The one-element array carries only the session token; for example Logout("abc")
            ' sends {"abc"} as the Sesion element.
            Dim results() As Object = Me.Invoke("Logout", New Object() {Sesion})
            ' Under VB conversion rules a Nothing result becomes False, so an empty reply reads
            ' the same as a refused logout.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LogoutAsync(ByVal Sesion As String)
            ' Forwards to the full overload with no userState, sharing its lazily created
            ' callback.
            Me.LogoutAsync(Sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LogoutAsync(ByVal Sesion As String, ByVal userState As Object)
            ' Same one-time delegate setup as LoginAsync; the two operations keep separate
            ' callback fields and so never raise each other's events.
            If (Me.LogoutOperationCompleted Is Nothing) Then
                Me.LogoutOperationCompleted = AddressOf Me.OnLogoutOperationCompleted
            End If
            ' The argument array must mirror Logout's single parameter exactly, since the same
            ' SOAP metadata is used for both paths.
            Me.InvokeAsync("Logout", New Object() {Sesion}, Me.LogoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogoutOperationCompleted(ByVal arg As Object)
            ' Skips the work when nothing subscribes to LogoutCompleted, so a fire-and-forget
            ' LogoutAsync costs only the request.
            If (Not (Me.LogoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object wraps the raw Results array; the Boolean is read from it later,
                ' not here.
                RaiseEvent LogoutCompleted(Me, New LogoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateCardUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateCardUser(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String) As ResponseActivateCard
            ' Eleven values are sent in signature order; FechaNacimiento is a Date value type and
            ' so is always serialized, while any String left as Nothing is handled by the
            ' serializer.
            Dim results() As Object = Me.Invoke("ActivateCardUser", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP})
            ' The same response type is returned by ActivateCardUserPremium, so code reading
            ' ResponseActivateCard serves both operations.
            Return CType(results(0),ResponseActivateCard)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String)
            ' Passes all eleven fields straight through with a Nothing userState.
            Me.ActivateCardUserAsync(Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal userState As Object)
            ' The delegate field is filled only once; later calls reuse it, so clearing it would
            ' just cause it to be rebuilt here.
            If (Me.ActivateCardUserOperationCompleted Is Nothing) Then
                Me.ActivateCardUserOperationCompleted = AddressOf Me.OnActivateCardUserOperationCompleted
            End If
            ' The array repeats the blocking call's order; swapping two String arguments would
            ' compile but send values under the wrong element names.
            Me.InvokeAsync("ActivateCardUser", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP}, Me.ActivateCardUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the generic completion data into ActivateCardUserCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnActivateCardUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateCardUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is handed back as given, so callers that start several activations can
                ' tell the replies apart by it.
                RaiseEvent ActivateCardUserCompleted(Me, New ActivateCardUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateCardUserWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateCardUserWeb(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal Password As String) As ResponseActivateCardWeb
            ' Same fields as ActivateCardUser plus Password as a twelfth element at the end; its
            ' position matters because Invoke maps parameters by index.
            Dim results() As Object = Me.Invoke("ActivateCardUserWeb", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Password})
            ' The reply decodes to ResponseActivateCardWeb, a type also returned by
            ' ActivateCardUserIphone.
            Return CType(results(0),ResponseActivateCardWeb)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserWebAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal Password As String)
            ' Forwards the twelve fields with no userState.
            Me.ActivateCardUserWebAsync(Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserWebAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal Password As String, ByVal userState As Object)
            ' One-time creation of the completion callback for this operation, in the same way as
            ' the other async methods.
            If (Me.ActivateCardUserWebOperationCompleted Is Nothing) Then
                Me.ActivateCardUserWebOperationCompleted = AddressOf Me.OnActivateCardUserWebOperationCompleted
            End If
            ' Password travels in the SOAP body like every other element, with no separate
            ' handling in this method.
            Me.InvokeAsync("ActivateCardUserWeb", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Password}, Me.ActivateCardUserWebOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateCardUserWebOperationCompleted(ByVal arg As Object)
            ' Builds event args only when ActivateCardUserWebCompleted has a subscriber.
            If (Not (Me.ActivateCardUserWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results stays an object array inside the args; index 0 holds the
                ' ResponseActivateCardWeb when Error is Nothing.
                RaiseEvent ActivateCardUserWebCompleted(Me, New ActivateCardUserWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateCardUserIphone", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateCardUserIphone(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal Password As String) As ResponseActivateCardWeb
            ' The parameter list matches ActivateCardUserWeb exactly; only the SOAP operation name
            ' differs, so the server decides any difference in behavior.
            Dim results() As Object = Me.Invoke("ActivateCardUserIphone", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Password})
            ' Casting to ResponseActivateCardWeb lets callers treat replies from this operation
            ' and the Web one alike.
            Return CType(results(0),ResponseActivateCardWeb)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserIphoneAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal Password As String)
            ' Short overload: identical arguments, Nothing for userState.
            Me.ActivateCardUserIphoneAsync(Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserIphoneAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal Password As String, ByVal userState As Object)
            ' Creates the callback once per proxy instance, so repeated async calls do not
            ' allocate new delegates.
            If (Me.ActivateCardUserIphoneOperationCompleted Is Nothing) Then
                Me.ActivateCardUserIphoneOperationCompleted = AddressOf Me.OnActivateCardUserIphoneOperationCompleted
            End If
            ' The twelve-element array must keep Password last to match the signature above.
            Me.InvokeAsync("ActivateCardUserIphone", New Object() {Sesion, Usuario, NoTarjeta, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Password}, Me.ActivateCardUserIphoneOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateCardUserIphoneOperationCompleted(ByVal arg As Object)
            ' No subscriber means no args object and no event.
            If (Not (Me.ActivateCardUserIphoneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel unchanged, so a failed call still reaches
                ' ActivateCardUserIphoneCompleted handlers.
                RaiseEvent ActivateCardUserIphoneCompleted(Me, New ActivateCardUserIphoneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ValidDataUserRFP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidDataUserRFP(ByVal Sesion As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String) As ResponseValidateData
            ' Sends nine values: the session plus personal data, with no Usuario or NoTarjeta, so
            ' this operation checks the data without naming a card.
            Dim results() As Object = Me.Invoke("ValidDataUserRFP", New Object() {Sesion, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP})
            ' Returns ResponseValidateData, a type used by no other operation in this class.
            Return CType(results(0),ResponseValidateData)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ValidDataUserRFPAsync(ByVal Sesion As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String)
            ' Forwards the nine fields and a Nothing userState.
            Me.ValidDataUserRFPAsync(Sesion, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ValidDataUserRFPAsync(ByVal Sesion As String, ByVal Nombre As String, ByVal ApellidoPaterno As String, ByVal ApellidoMaterno As String, ByVal Telefono As String, ByVal Email As String, ByVal Sexo As String, ByVal FechaNacimiento As Date, ByVal CP As String, ByVal userState As Object)
            ' Lazily fills the callback field the first time an asynchronous validation is
            ' started.
            If (Me.ValidDataUserRFPOperationCompleted Is Nothing) Then
                Me.ValidDataUserRFPOperationCompleted = AddressOf Me.OnValidDataUserRFPOperationCompleted
            End If
            ' The order here must stay identical to the blocking call's array, since both use the
            ' same SOAP method description.
            Me.InvokeAsync("ValidDataUserRFP", New Object() {Sesion, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo, FechaNacimiento, CP}, Me.ValidDataUserRFPOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidDataUserRFPOperationCompleted(ByVal arg As Object)
            ' Checks the backing field of ValidDataUserRFPCompleted before doing any work.
            If (Not (Me.ValidDataUserRFPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in ValidDataUserRFPCompletedEventArgs and raises the event on
                ' the caller's synchronization context.
                RaiseEvent ValidDataUserRFPCompleted(Me, New ValidDataUserRFPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateMedico", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateMedico(ByVal sesion As String, ByVal medico As RequestActivarMedico) As ResponseActivaMedico
            ' Unlike the flat operations, medico is a single RequestActivarMedico object that
            ' XmlSerializer writes as a nested element, so its public members decide the request
            ' shape.
            Dim results() As Object = Me.Invoke("ActivateMedico", New Object() {sesion, medico})
            ' The first result element is cast to ResponseActivaMedico; a reply of another type
            ' would fail this cast.
            Return CType(results(0),ResponseActivaMedico)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateMedicoAsync(ByVal sesion As String, ByVal medico As RequestActivarMedico)
            ' Passes the request object through unchanged with Nothing as userState.
            Me.ActivateMedicoAsync(sesion, medico, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateMedicoAsync(ByVal sesion As String, ByVal medico As RequestActivarMedico, ByVal userState As Object)
            ' Same one-time callback setup as the other operations, in its own field.
            If (Me.ActivateMedicoOperationCompleted Is Nothing) Then
                Me.ActivateMedicoOperationCompleted = AddressOf Me.OnActivateMedicoOperationCompleted
            End If
            ' The medico reference goes into the array as is; the object is read when the request
            ' is written, so changing it afterwards can race with serialization.
            Me.InvokeAsync("ActivateMedico", New Object() {sesion, medico}, Me.ActivateMedicoOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateMedicoOperationCompleted(ByVal arg As Object)
            ' Raises nothing when ActivateMedicoCompleted has no handlers.
            If (Not (Me.ActivateMedicoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass into
                ' ActivateMedicoCompletedEventArgs unchanged.
                RaiseEvent ActivateMedicoCompleted(Me, New ActivateMedicoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateCardUserPremium", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateCardUserPremium(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String) As ResponseActivateCard
            ' Sends only four values, the session, user, card number and name, far fewer than
            ' ActivateCardUser, yet it decodes to the same response type.
            Dim results() As Object = Me.Invoke("ActivateCardUserPremium", New Object() {Sesion, Usuario, NoTarjeta, Nombre})
            ' Index 0 holds the decoded ResponseActivateCard.
            Return CType(results(0),ResponseActivateCard)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserPremiumAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String)
            ' Forwards the four values and a Nothing userState to the full overload.
            Me.ActivateCardUserPremiumAsync(Sesion, Usuario, NoTarjeta, Nombre, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateCardUserPremiumAsync(ByVal Sesion As String, ByVal Usuario As String, ByVal NoTarjeta As String, ByVal Nombre As String, ByVal userState As Object)
            ' Fills the Premium callback field on first use, so every later call reuses that
            ' delegate.
            If (Me.ActivateCardUserPremiumOperationCompleted Is Nothing) Then
                Me.ActivateCardUserPremiumOperationCompleted = AddressOf Me.OnActivateCardUserPremiumOperationCompleted
            End If
            ' Starts the Premium request without blocking; the reply comes back through the
            ' callback stored above.
            Me.InvokeAsync("ActivateCardUserPremium", New Object() {Sesion, Usuario, NoTarjeta, Nombre}, Me.ActivateCardUserPremiumOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

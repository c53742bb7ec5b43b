' Wraps a SOAP web service in a client proxy, together with the XML-serializable request and
' response types it exchanges. Each remote operation has a blocking method that calls Invoke and
' casts the first result slot. It also has two Async overloads that call InvokeAsync with a
' per-operation callback, and that callback turns the base class's InvokeCompletedEventArgs into
' an operation-specific Completed event. Each callback delegate is created on the first async call
' of its operation and reused afterwards. The data classes are property bags that XmlSerializer
' fills from the SOAP body, and most responses pair a payload with HuboError and MensajeError.
Namespace wsMiveVio

    Partial Public Class WSJaldeRel
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each Completed event fires once per finished Async call of its operation, whether the
        ''' call succeeded, failed or was cancelled. A handler added after the call started still
        ''' receives it, because the callback reads the subscriber list only when the reply arrives.
        ''' </summary>
        Public Event GetDireccionListCompleted As GetDireccionListCompletedEventHandler

        Public Event GetEstadosListCompleted As GetEstadosListCompletedEventHandler

        ''' <summary>
        ''' The args for this event are built from the results of a TransferBenefits call, so the
        ''' payload a handler reads is the ResponseTranferCard that the blocking method would have
        ''' returned.
        ''' </summary>
        Public Event TransferBenefitsCompleted As TransferBenefitsCompletedEventHandler

        Public Event GetPatientPointsCompleted As GetPatientPointsCompletedEventHandler

        Public Event GetProgramaPointsCompleted As GetProgramaPointsCompletedEventHandler

        Public Event GetProductoAcumulanCompleted As GetProductoAcumulanCompletedEventHandler

        Public Event GetProductoRedimenCompleted As GetProductoRedimenCompletedEventHandler

        Public Event GetInfoProductoProgramaCompleted As GetInfoProductoProgramaCompletedEventHandler

        ''' <summary>
        ''' GetBonusRFPCompleted and GetBonusRFPListCompleted are separate events, so a handler on
        ''' one never sees replies to the other, even though both operations return
        ''' ResponseBonusRFPList arrays.
        ''' </summary>
        Public Event GetBonusRFPCompleted As GetBonusRFPCompletedEventHandler

        Public Event GetBonusRFPListCompleted As GetBonusRFPListCompletedEventHandler

        ''' <summary>
        ''' Callback handed to InvokeAsync for GetDireccionList. VB exposes the event's delegate
        ''' list as GetDireccionListCompletedEvent; when it is Nothing no one is subscribed, and the
        ''' reply is dropped without building event args.
        ''' </summary>
        Private Sub OnGetDireccionListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDireccionListCompletedEvent) Is Nothing) Then
                ' The base class passes this callback an InvokeCompletedEventArgs typed as Object,
                ' so the cast is required. Results holds the deserialized return values in order,
                ' and Error carries the exception when the call failed.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Sender is this proxy instance, so a handler shared by several proxies can tell
                ' which one finished. UserState is the object the caller passed to the long Async
                ' overload, or Nothing from the short one.
                RaiseEvent GetDireccionListCompleted(Me, New GetDireccionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The SOAP action and the request and response namespaces must match the service contract
        ''' exactly. With Literal use and Wrapped style, the operation name becomes the request
        ''' element and each parameter becomes a child element named after that parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetEstadosList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetEstadosList(ByVal Sesion As String) As ResponseEstadosList
            ' Invoke blocks until the reply is parsed. It maps the array entries to the method's
            ' parameters by position, so the array order must follow the signature order.
            Dim results() As Object = Me.Invoke("GetEstadosList", New Object() {Sesion})
            ' Slot 0 holds the operation's return value. A SOAP fault surfaces earlier, as a
            ' SoapException thrown by Invoke, and never reaches this cast.
            Return CType(results(0), ResponseEstadosList)
        End Function

        ''' <summary>
        ''' Every call made through this overload reports UserState as Nothing. Callers that keep
        ''' several GetEstadosList calls in flight need the longer overload to tell the replies
        ''' apart.
        ''' </summary>
        Public Overloads Sub GetEstadosListAsync(ByVal Sesion As String)
            Me.GetEstadosListAsync(Sesion, Nothing)
        End Sub

        Public Overloads Sub GetEstadosListAsync(ByVal Sesion As String, ByVal userState As Object)
            ' The delegate is created on the first async call and stored, so later calls reuse one
            ' delegate instead of allocating a new one each time.
            If (Me.GetEstadosListOperationCompleted Is Nothing) Then
                Me.GetEstadosListOperationCompleted = AddressOf Me.OnGetEstadosListOperationCompleted
            End If
            ' Returns at once. The reply arrives later through OnGetEstadosListOperationCompleted,
            ' which raises GetEstadosListCompleted if anyone is subscribed.
            Me.InvokeAsync("GetEstadosList", New Object() {Sesion}, Me.GetEstadosListOperationCompleted, userState)
        End Sub

        Private Sub OnGetEstadosListOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is attached, so an unobserved async call
            ' costs nothing beyond the request itself.
            If (Not (Me.GetEstadosListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEstadosListCompleted(Me, New GetEstadosListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same binding settings as the other operations; only the action name differs. It must
        ''' stay equal to the string passed to Invoke and InvokeAsync below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferBenefits", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TransferBenefits(ByVal sesion As String, ByVal paciente As RequestTransferCard) As ResponseTranferCard
            ' The RequestTransferCard object goes out as a single child element, and XmlSerializer
            ' writes its Membresia_anterior and Membresia_actual properties inside it.
            Dim results() As Object = Me.Invoke("TransferBenefits", New Object() {sesion, paciente})
            ' ResponseTranferCard carries an Actualizado flag next to HuboError and MensajeError,
            ' so the outcome of a transfer lives in two separate booleans.
            Return CType(results(0), ResponseTranferCard)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing user state. Use the three-argument overload to tag concurrent
        ''' transfers.
        ''' </summary>
        Public Overloads Sub TransferBenefitsAsync(ByVal sesion As String, ByVal paciente As RequestTransferCard)
            Me.TransferBenefitsAsync(sesion, paciente, Nothing)
        End Sub

        Public Overloads Sub TransferBenefitsAsync(ByVal sesion As String, ByVal paciente As RequestTransferCard, ByVal userState As Object)
            If (Me.TransferBenefitsOperationCompleted Is Nothing) Then
                Me.TransferBenefitsOperationCompleted = AddressOf Me.OnTransferBenefitsOperationCompleted
            End If
            ' Both arguments travel in the same order as in the blocking TransferBenefits, so the
            ' two call paths serialize identical requests.
            Me.InvokeAsync("TransferBenefits", New Object() {sesion, paciente}, Me.TransferBenefitsOperationCompleted, userState)
        End Sub

        Private Sub OnTransferBenefitsOperationCompleted(ByVal arg As Object)
            ' Checks the event's delegate list when the reply arrives, not when the call was made.
            If (Not (Me.TransferBenefitsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransferBenefitsCompleted(Me, New TransferBenefitsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPatientPoints", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPatientPoints(ByVal Sesion As String, ByVal NoTarjeta As String) As ResponsePoints
            ' Sesion is sent before NoTarjeta. Swapping the array entries would put each value
            ' under the other's element name.
            Dim results() As Object = Me.Invoke("GetPatientPoints", New Object() {Sesion, NoTarjeta})
            ' ResponsePoints holds an array of ResponsePoint entries, each pairing a Programa
            ' string with a Decimal Saldo.
            Return CType(results(0), ResponsePoints)
        End Function

        Public Overloads Sub GetPatientPointsAsync(ByVal Sesion As String, ByVal NoTarjeta As String)
            Me.GetPatientPointsAsync(Sesion, NoTarjeta, Nothing)
        End Sub

        ''' <summary>
        ''' The stored GetPatientPoints callback is shared by every concurrent call of this
        ''' operation; only userState separates them.
        ''' </summary>
        Public Overloads Sub GetPatientPointsAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal userState As Object)
            If (Me.GetPatientPointsOperationCompleted Is Nothing) Then
                Me.GetPatientPointsOperationCompleted = AddressOf Me.OnGetPatientPointsOperationCompleted
            End If
            Me.InvokeAsync("GetPatientPoints", New Object() {Sesion, NoTarjeta}, Me.GetPatientPointsOperationCompleted, userState)
        End Sub

        Private Sub OnGetPatientPointsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPatientPointsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPatientPointsCompleted(Me, New GetPatientPointsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProgramaPoints", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetProgramaPoints(ByVal Sesion As String) As ResponseProgramasPoint
            ' Takes only the Sesion string; nothing else narrows the request.
            Dim results() As Object = Me.Invoke("GetProgramaPoints", New Object() {Sesion})
            ' ResponseProgramasPoint lists ProgramaPoint entries, each with Laboratorio, Programa
            ' and Vigencia.
            Return CType(results(0), ResponseProgramasPoint)
        End Function

        Public Overloads Sub GetProgramaPointsAsync(ByVal Sesion As String)
            Me.GetProgramaPointsAsync(Sesion, Nothing)
        End Sub

        Public Overloads Sub GetProgramaPointsAsync(ByVal Sesion As String, ByVal userState As Object)
            If (Me.GetProgramaPointsOperationCompleted Is Nothing) Then
                Me.GetProgramaPointsOperationCompleted = AddressOf Me.OnGetProgramaPointsOperationCompleted
            End If
            Me.InvokeAsync("GetProgramaPoints", New Object() {Sesion}, Me.GetProgramaPointsOperationCompleted, userState)
        End Sub

        Private Sub OnGetProgramaPointsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProgramaPointsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProgramaPointsCompleted(Me, New GetProgramaPointsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProductoAcumulan", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetProductoAcumulan(ByVal Sesion As String) As ResponseProductosSuman
            ' Operation name on the wire is GetProductoAcumulan, while the reply is cast to
            ' ResponseProductosSuman. Renaming either side independently breaks the call.
            Dim results() As Object = Me.Invoke("GetProductoAcumulan", New Object() {Sesion})
            ' The Productos array in the reply holds Productos_Acumular_Puntos entries.
            Return CType(results(0), ResponseProductosSuman)
        End Function

        Public Overloads Sub GetProductoAcumulanAsync(ByVal Sesion As String)
            Me.GetProductoAcumulanAsync(Sesion, Nothing)
        End Sub

        Public Overloads Sub GetProductoAcumulanAsync(ByVal Sesion As String, ByVal userState As Object)
            If (Me.GetProductoAcumulanOperationCompleted Is Nothing) Then
                Me.GetProductoAcumulanOperationCompleted = AddressOf Me.OnGetProductoAcumulanOperationCompleted
            End If
            Me.InvokeAsync("GetProductoAcumulan", New Object() {Sesion}, Me.GetProductoAcumulanOperationCompleted, userState)
        End Sub

        Private Sub OnGetProductoAcumulanOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductoAcumulanCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductoAcumulanCompleted(Me, New GetProductoAcumulanCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProductoRedimen", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetProductoRedimen(ByVal Sesion As String) As ResponseProductosRedimen
            ' Mirrors GetProductoAcumulan with the same single Sesion argument, but targets a
            ' different operation and reply shape.
            Dim results() As Object = Me.Invoke("GetProductoRedimen", New Object() {Sesion})
            ' ResponseProductosRedimen holds Productos_Redimir_Puntos entries, which add a
            ' Nivel_Redencion integer that the accumulate entries lack.
            Return CType(results(0), ResponseProductosRedimen)
        End Function

        Public Overloads Sub GetProductoRedimenAsync(ByVal Sesion As String)
            Me.GetProductoRedimenAsync(Sesion, Nothing)
        End Sub

        Public Overloads Sub GetProductoRedimenAsync(ByVal Sesion As String, ByVal userState As Object)
            If (Me.GetProductoRedimenOperationCompleted Is Nothing) Then
                Me.GetProductoRedimenOperationCompleted = AddressOf Me.OnGetProductoRedimenOperationCompleted
            End If
            Me.InvokeAsync("GetProductoRedimen", New Object() {Sesion}, Me.GetProductoRedimenOperationCompleted, userState)
        End Sub

        Private Sub OnGetProductoRedimenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductoRedimenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductoRedimenCompleted(Me, New GetProductoRedimenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInfoProductoPrograma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetInfoProductoPrograma(ByVal Sesion As String, ByVal Sku As String) As ResponseInfoProductosPrograma
            ' Sku is sent after Sesion as a plain string element; no format check happens on this
            ' side.
            Dim results() As Object = Me.Invoke("GetInfoProductoPrograma", New Object() {Sesion, Sku})
            ' The reply's Recompensa array holds Puntos entries, one per tipo value the service
            ' returns for that Sku.
            Return CType(results(0), ResponseInfoProductosPrograma)
        End Function

        Public Overloads Sub GetInfoProductoProgramaAsync(ByVal Sesion As String, ByVal Sku As String)
            Me.GetInfoProductoProgramaAsync(Sesion, Sku, Nothing)
        End Sub

        Public Overloads Sub GetInfoProductoProgramaAsync(ByVal Sesion As String, ByVal Sku As String, ByVal userState As Object)
            If (Me.GetInfoProductoProgramaOperationCompleted Is Nothing) Then
                Me.GetInfoProductoProgramaOperationCompleted = AddressOf Me.OnGetInfoProductoProgramaOperationCompleted
            End If
            Me.InvokeAsync("GetInfoProductoPrograma", New Object() {Sesion, Sku}, Me.GetInfoProductoProgramaOperationCompleted, userState)
        End Sub

        Private Sub OnGetInfoProductoProgramaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInfoProductoProgramaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInfoProductoProgramaCompleted(Me, New GetInfoProductoProgramaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBonusRFP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetBonusRFP(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Sku As String, ByVal Piezas As Long) As ResponseBonusRFPList()
            ' Piezas is a Long, so it serializes as a 64-bit integer element. The four values must
            ' stay in signature order: Sesion, NoTarjeta, Sku, Piezas.
            Dim results() As Object = Me.Invoke("GetBonusRFP", New Object() {Sesion, NoTarjeta, Sku, Piezas})
            ' Unlike most operations here, this one returns a bare array rather than a response
            ' object, so there is no HuboError flag at this level for the caller to check.
            Return CType(results(0), ResponseBonusRFPList())
        End Function

        Public Overloads Sub GetBonusRFPAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Sku As String, ByVal Piezas As Long)
            Me.GetBonusRFPAsync(Sesion, NoTarjeta, Sku, Piezas, Nothing)
        End Sub

        ''' <summary>
        ''' Piezas is boxed into the Object array; its Long type is kept, so the serializer still
        ''' writes it as a 64-bit value.
        ''' </summary>
        Public Overloads Sub GetBonusRFPAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Sku As String, ByVal Piezas As Long, ByVal userState As Object)
            If (Me.GetBonusRFPOperationCompleted Is Nothing) Then
                Me.GetBonusRFPOperationCompleted = AddressOf Me.OnGetBonusRFPOperationCompleted
            End If
            Me.InvokeAsync("GetBonusRFP", New Object() {Sesion, NoTarjeta, Sku, Piezas}, Me.GetBonusRFPOperationCompleted, userState)
        End Sub

        Private Sub OnGetBonusRFPOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBonusRFPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBonusRFPCompleted(Me, New GetBonusRFPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBonusRFPList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetBonusRFPList(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Productos() As BonusProductList) As ResponseBonusRFPList()
            ' Productos is an array of BonusProductList sent as one element with a child per
            ' entry. It lets one call carry several products where GetBonusRFP takes a single Sku
            ' and Piezas pair.
            Dim results() As Object = Me.Invoke("GetBonusRFPList", New Object() {Sesion, NoTarjeta, Productos})
            ' Cast to the same array type as GetBonusRFP, so code that reads the reply can serve
            ' both operations.
            Return CType(results(0), ResponseBonusRFPList())
        End Function

        Public Overloads Sub GetBonusRFPListAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Productos() As BonusProductList)
            Me.GetBonusRFPListAsync(Sesion, NoTarjeta, Productos, Nothing)
        End Sub

        ''' <summary>
        ''' The Productos array is passed by reference into the argument list. Changing its entries
        ''' before the request is written would change what is sent.
        ''' </summary>
        Public Overloads Sub GetBonusRFPListAsync(ByVal Sesion As String, ByVal NoTarjeta As String, ByVal Productos() As BonusProductList, ByVal userState As Object)
            If (Me.GetBonusRFPListOperationCompleted Is Nothing) Then
                Me.GetBonusRFPListOperationCompleted = AddressOf Me.OnGetBonusRFPListOperationCompleted
            End If
            Me.InvokeAsync("GetBonusRFPList", New Object() {Sesion, NoTarjeta, Productos}, Me.GetBonusRFPListOperationCompleted, userState)
        End Sub

        Private Sub OnGetBonusRFPListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBonusRFPListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBonusRFPListCompleted(Me, New GetBonusRFPListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method only to forward to it. The base class cancels the pending call
        ''' that was started with this same userState, and that call's Completed event then reports
        ''' Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Returns True only for an absolute URL whose host is localhost (compared
        ''' case-insensitively) on port 1024 or above. Nothing and the String.Empty instance return
        ''' False before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing) _
                        OrElse (url Is String.Empty)) Then
                Return False
            End If
            ' The System.Uri constructor throws UriFormatException for a relative or malformed
            ' string, so this needs an absolute URL.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: a localhost URL on port 8080 passes both tests and returns True. The same
            ' host with no port falls back to the http default of 80, which is below 1024, so it
            ' returns False.
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            End If
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Login reply with an error flag, an error message and a Sesion string. XmlType places the
    ''' type in the service namespace, and Serializable also allows binary serialization of its
    ''' private fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseLogin

        ''' <summary>
        ''' When the reply omits this element, XmlSerializer leaves the field at False, so a missing
        ''' flag reads as no error.
        ''' </summary>
        Private huboErrorField As Boolean

        Private mensajeErrorField As String

        ''' <summary>
        ''' Stays Nothing if the reply has no Sesion element; callers get no empty-string default.
        ''' </summary>
        Private sesionField As String

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property

        Public Property Sesion() As String
            Get
                Return Me.sesionField
            End Get
            Set(ByVal value As String)
                Me.sesionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One reward entry. The lowercase property names become lowercase element names, so renaming a
    ''' property changes which XML element it reads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class Puntos

        Private tipoField As String

        ''' <summary>
        ''' A 32-bit Integer. A value in the XML beyond its range makes deserialization of the whole
        ''' reply fail.
        ''' </summary>
        Private puntosField As Integer

        ''' <summary>
        ''' Decimal keeps fractional values exact, so a figure like 12.5 round-trips without binary
        ''' rounding.
        ''' </summary>
        Private porcpuntosField As Decimal

        ''' <summary>
        ''' A Date that the reply omits stays at Date.MinValue rather than Nothing, because Date is
        ''' a value type.
        ''' </summary>
        Private vigenciaField As Date

        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        Public Property puntos() As Integer
            Get
                Return Me.puntosField
            End Get
            Set(ByVal value As Integer)
                Me.puntosField = value
            End Set
        End Property

        Public Property porcpuntos() As Decimal
            Get
                Return Me.porcpuntosField
            End Get
            Set(ByVal value As Decimal)
                Me.porcpuntosField = value
            End Set
        End Property

        Public Property vigencia() As Date
            Get
                Return Me.vigenciaField
            End Get
            Set(ByVal value As Date)
                Me.vigenciaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of GetInfoProductoPrograma. The Recompensa array is Nothing when the service sends no
    ''' entries, so callers must check it before indexing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseInfoProductosPrograma

        Private recompensaField() As Puntos

        Private mensajeErrorField As String

        Private huboErrorField As Boolean

        ''' <summary>
        ''' The getter returns the stored array itself, so changes a caller makes to its elements
        ''' show up in this response.
        ''' </summary>
        Public Property Recompensa() As Puntos()
            Get
                Return Me.recompensaField
            End Get
            Set(ByVal value As Puntos())
                Me.recompensaField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Product entry used by GetProductoRedimen. It carries Valor_puntos, Porcent_puntos and a
    ''' Nivel_Redencion level next to the shared Laboratorio, Codigo, Descripcion and Vigencia.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class Productos_Redimir_Puntos

        Private laboratorioField As String

        Private codigoField As String

        ''' <summary>
        ''' Integer point value. It defaults to 0 when absent, which reads the same as an explicit
        ''' zero.
        ''' </summary>
        Private valor_puntosField As Integer

        Private descripcionField As String

        Private porcent_puntosField As Decimal

        ''' <summary>
        ''' Also defaults to 0 when the element is missing, so level 0 and an absent level look the
        ''' same.
        ''' </summary>
        Private nivel_RedencionField As Integer

        Private vigenciaField As Date

        Public Property Laboratorio() As String
            Get
                Return Me.laboratorioField
            End Get
            Set(ByVal value As String)
                Me.laboratorioField = value
            End Set
        End Property

        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(ByVal value As String)
                Me.codigoField = value
            End Set
        End Property

        Public Property Valor_puntos() As Integer
            Get
                Return Me.valor_puntosField
            End Get
            Set(ByVal value As Integer)
                Me.valor_puntosField = value
            End Set
        End Property

        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set(ByVal value As String)
                Me.descripcionField = value
            End Set
        End Property

        Public Property Porcent_puntos() As Decimal
            Get
                Return Me.porcent_puntosField
            End Get
            Set(ByVal value As Decimal)
                Me.porcent_puntosField = value
            End Set
        End Property

        Public Property Nivel_Redencion() As Integer
            Get
                Return Me.nivel_RedencionField
            End Get
            Set(ByVal value As Integer)
                Me.nivel_RedencionField = value
            End Set
        End Property

        Public Property Vigencia() As Date
            Get
                Return Me.vigenciaField
            End Get
            Set(ByVal value As Date)
                Me.vigenciaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of GetProductoRedimen: the product array plus the usual error pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseProductosRedimen

        ''' <summary>
        ''' Nothing until XmlSerializer sets it. An empty Productos element or a missing one both
        ''' need a Nothing check on the caller's side.
        ''' </summary>
        Private productosField() As Productos_Redimir_Puntos

        Private mensajeErrorField As String

        Private huboErrorField As Boolean

        Public Property Productos() As Productos_Redimir_Puntos()
            Get
                Return Me.productosField
            End Get
            Set(ByVal value As Productos_Redimir_Puntos())
                Me.productosField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Accumulate-side product entry. It has the same fields as Productos_Redimir_Puntos without
    ''' Nivel_Redencion, and declares Descripcion before Valor_puntos, which fixes the element order
    ''' XmlSerializer writes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class Productos_Acumular_Puntos

        Private laboratorioField As String

        Private codigoField As String

        Private descripcionField As String

        Private valor_puntosField As Integer

        Private porcent_puntosField As Decimal

        Private vigenciaField As Date

        Public Property Laboratorio() As String
            Get
                Return Me.laboratorioField
            End Get
            Set(ByVal value As String)
                Me.laboratorioField = value
            End Set
        End Property

        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(ByVal value As String)
                Me.codigoField = value
            End Set
        End Property

        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set(ByVal value As String)
                Me.descripcionField = value
            End Set
        End Property

        Public Property Valor_puntos() As Integer
            Get
                Return Me.valor_puntosField
            End Get
            Set(ByVal value As Integer)
                Me.valor_puntosField = value
            End Set
        End Property

        Public Property Porcent_puntos() As Decimal
            Get
                Return Me.porcent_puntosField
            End Get
            Set(ByVal value As Decimal)
                Me.porcent_puntosField = value
            End Set
        End Property

        Public Property Vigencia() As Date
            Get
                Return Me.vigenciaField
            End Get
            Set(ByVal value As Date)
                Me.vigenciaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of GetProductoAcumulan, holding Productos_Acumular_Puntos entries with HuboError and
    ''' MensajeError.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseProductosSuman

        Private productosField() As Productos_Acumular_Puntos

        Private mensajeErrorField As String

        Private huboErrorField As Boolean

        Public Property Productos() As Productos_Acumular_Puntos()
            Get
                Return Me.productosField
            End Get
            Set(ByVal value As Productos_Acumular_Puntos())
                Me.productosField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Program entry returned inside ResponseProgramasPoint: three plain values with no behavior.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ProgramaPoint

        Private laboratorioField As String

        Private programaField As String

        ''' <summary>
        ''' A Date left at Date.MinValue if the reply omits it, so a missing Vigencia looks like the
        ''' earliest possible date.
        ''' </summary>
        Private vigenciaField As Date

        Public Property Laboratorio() As String
            Get
                Return Me.laboratorioField
            End Get
            Set(ByVal value As String)
                Me.laboratorioField = value
            End Set
        End Property

        Public Property Programa() As String
            Get
                Return Me.programaField
            End Get
            Set(ByVal value As String)
                Me.programaField = value
            End Set
        End Property

        Public Property Vigencia() As Date
            Get
                Return Me.vigenciaField
            End Get
            Set(ByVal value As Date)
                Me.vigenciaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of GetProgramaPoints. Programas may be Nothing even when HuboError is False, since the
    ''' two are set independently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseProgramasPoint

        Private programasField() As ProgramaPoint

        Private mensajeErrorField As String

        Private huboErrorField As Boolean

        Public Property Programas() As ProgramaPoint()
            Get
                Return Me.programasField
            End Get
            Set(ByVal value As ProgramaPoint())
                Me.programasField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Balance line inside ResponsePoints: a program name and a Decimal Saldo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponsePoint

        Private programaField As String

        ''' <summary>
        ''' Decimal keeps the balance exact; it defaults to 0 when absent.
        ''' </summary>
        Private saldoField As Decimal

        Public Property Programa() As String
            Get
                Return Me.programaField
            End Get
            Set(ByVal value As String)
                Me.programaField = value
            End Set
        End Property

        Public Property Saldo() As Decimal
            Get
                Return Me.saldoField
            End Get
            Set(ByVal value As Decimal)
                Me.saldoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of GetPatientPoints. Its Puntos property is an array of ResponsePoint, unrelated to
    ''' the Puntos class used by ResponseInfoProductosPrograma despite the shared name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponsePoints

        Private puntosField() As ResponsePoint

        Private mensajeErrorField As String

        Private huboErrorField As Boolean

        Public Property Puntos() As ResponsePoint()
            Get
                Return Me.puntosField
            End Get
            Set(ByVal value As ResponsePoint())
                Me.puntosField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of TransferBenefits. Actualizado and HuboError both default to False, so a reply
    ''' missing both elements reads as not updated and not failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseTranferCard

        Private actualizadoField As Boolean

        Private huboErrorField As Boolean

        Private mensajeErrorField As String

        Public Property Actualizado() As Boolean
            Get
                Return Me.actualizadoField
            End Get
            Set(ByVal value As Boolean)
                Me.actualizadoField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request body for TransferBenefits: two membership strings. Neither is checked here, and a
    ''' Nothing property is simply left out of the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class RequestTransferCard

        Private membresia_anteriorField As String

        Private membresia_actualField As String

        Public Property Membresia_anterior() As String
            Get
                Return Me.membresia_anteriorField
            End Get
            Set(ByVal value As String)
                Me.membresia_anteriorField = value
            End Set
        End Property

        Public Property Membresia_actual() As String
            Get
                Return Me.membresia_actualField
            End Get
            Set(ByVal value As String)
                Me.membresia_actualField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of GetEstadosList. The Estados array holds plain strings, one per entry the service
    ''' returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ResponseEstadosList

        Private estadosField() As String

        Private huboErrorField As Boolean

        Private mensajeErrorField As String

        ''' <summary>
        ''' Returns the stored array itself rather than a copy, so edits through this reference
        ''' change the response object.
        ''' </summary>
        Public Property Estados() As String()
            Get
                Return Me.estadosField
            End Get
            Set(ByVal value As String())
                Me.estadosField = value
            End Set
        End Property

        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set(ByVal value As Boolean)
                Me.huboErrorField = value
            End Set
        End Property

        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set(ByVal value As String)
                Me.mensajeErrorField = value
            End Set
        End Property
    End Class

End Namespace

' Defines the completion plumbing for the asynchronous calls of the loyalty service client: a
' callback delegate per operation and, for most, an AsyncCompletedEventArgs subclass holding the
' raw results array. The client builds each args object from what the call returned plus any
' error, cancellation flag and user state, and passes it to the handler. Reading Result first
' calls RaiseExceptionIfNecessary, so a failed or cancelled call throws instead of returning data;
' otherwise the first element of the array is cast to that operation's response type. Several
' operations share one response type.
Option Strict Off
Option Explicit On

Namespace wsMiveVio

    ''' <summary>
    ''' A handler receives the sender and the args for one finished GetDireccionList call; one
    ''' delegate is attached per completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetDireccionListCompletedEventHandler(ByVal sender As Object, ByVal e As GetDireccionListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDireccionListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw values returned by the call; only element 0 is read, so the array must have at least
        ''' one element or Result throws IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly builds these args; the error, cancel flag and user
        ''' state go to the base class, and the results array is kept as is.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' This is how a handler gets the decoded answer. It must not be read before checking the
        ''' error, because RaiseExceptionIfNecessary throws InvalidOperationException when the call
        ''' was cancelled. When the call failed, it throws TargetInvocationException with the
        ''' original error as InnerException.
        ''' </summary>
        Public ReadOnly Property Result() As InfoPacientecp
            Get
                Me.RaiseExceptionIfNecessary
                ' CType of element 0 to InfoPacientecp. A Nothing element gives Nothing; an
                ' element of another type throws InvalidCastException.
                Return CType(Me.results(0),InfoPacientecp)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature of the completion callback for GetEstadosList.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetEstadosListCompletedEventHandler(ByVal sender As Object, ByVal e As GetEstadosListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEstadosListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Yields a ResponseEstadosList only after a successful, uncancelled call; the same check
        ''' happens on every read, not just the first.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseEstadosList
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseEstadosList)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for TransferBenefits; the args carry a ResponseTranferCard, spelled as
    ''' the type is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TransferBenefitsCompletedEventHandler(ByVal sender As Object, ByVal e As TransferBenefitsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TransferBenefitsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Element 0 is cast to ResponseTranferCard; a failed call throws before the cast is
        ''' reached.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseTranferCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseTranferCard)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetPatientPoints, whose answer is a ResponsePoints.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetPatientPointsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPatientPointsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPatientPointsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws on error or cancellation, otherwise returns element 0 as ResponsePoints, or
        ''' Nothing if the service returned no element value.
        ''' </summary>
        Public ReadOnly Property Result() As ResponsePoints
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponsePoints)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetProgramaPoints, answered with a ResponseProgramasPoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProgramaPointsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProgramaPointsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProgramaPointsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same guard-then-cast pattern: the exception check runs before any access to the results
        ''' array.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseProgramasPoint
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseProgramasPoint)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetProductoAcumulan, answered with a ResponseProductosSuman.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProductoAcumulanCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductoAcumulanCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductoAcumulanCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A handler that reads Result inside its own Try can tell a service failure
        ''' (TargetInvocationException) from a cancellation (InvalidOperationException).
        ''' </summary>
        Public ReadOnly Property Result() As ResponseProductosSuman
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseProductosSuman)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetProductoRedimen, answered with a ResponseProductosRedimen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetProductoRedimenCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductoRedimenCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductoRedimenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Element 0 is returned as ResponseProductosRedimen; nothing else in the results array is
        ''' used.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseProductosRedimen
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseProductosRedimen)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for the asynchronous GetInfoProductoPrograma call, taking the sender and
    ''' its own completion args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoProductoProgramaCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoProductoProgramaCompletedEventArgs)

    ''' <summary>
    ''' Callback signature for GetBonusRFP completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBonusRFPCompletedEventHandler(ByVal sender As Object, ByVal e As GetBonusRFPCompletedEventArgs)

    ''' <summary>
    ''' Callback signature for GetBonusRFPList completions, separate from GetBonusRFP so each can
    ''' have its own handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBonusRFPListCompletedEventHandler(ByVal sender As Object, ByVal e As GetBonusRFPListCompletedEventArgs)

    ''' <summary>
    ''' Callback signature for Login; the args below carry a ResponseLogin.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the returned values untouched; decoding waits until a handler reads Result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The login answer is exposed only after the error and cancellation check, so a failed
        ''' login surfaces as an exception on this read.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseLogin
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseLogin)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Logout, whose answer is a plain Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub LogoutCompletedEventHandler(ByVal sender As Object, ByVal e As LogoutCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LogoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Converting Nothing to Boolean gives False, so a missing value reads the same as a False
        ''' answer; only an exception marks a failed call.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ActivateCardUser, answered with a ResponseActivateCard.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ActivateCardUserCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCardUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateCardUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' ResponseActivateCard is also the Result type of ActivateCardUserPremium and
        ''' ActivateCardCodigo, so one handler body can process all three.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivateCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivateCard)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ActivateCardUserWeb, answered with a ResponseActivateCardWeb.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ActivateCardUserWebCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCardUserWebCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateCardUserWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as ResponseActivateCardWeb after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivateCardWeb
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivateCardWeb)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ActivateCardUserIphone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ActivateCardUserIphoneCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCardUserIphoneCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateCardUserIphoneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Shares ResponseActivateCardWeb with ActivateCardUserWeb; the two args classes differ
        ''' only in their name.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivateCardWeb
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivateCardWeb)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ValidDataUserRFP, answered with a ResponseValidateData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ValidDataUserRFPCompletedEventHandler(ByVal sender As Object, ByVal e As ValidDataUserRFPCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidDataUserRFPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws on error or cancellation; otherwise casts element 0 to ResponseValidateData.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseValidateData
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseValidateData)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ActivateMedico, answered with a ResponseActivaMedico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ActivateMedicoCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateMedicoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateMedicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' ResponseActivaMedico is also returned by IngresarMedico and UpdateMedicoCompleto, so
        ''' code that reads it serves all three completions.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivaMedico
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivaMedico)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ActivateCardUserPremium.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ActivateCardUserPremiumCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCardUserPremiumCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateCardUserPremiumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same response type as ActivateCardUser, which makes the premium and regular activations
        ''' interchangeable for a handler reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivateCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivateCard)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoProductCard, whose answer is an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoProductCardCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoProductCardCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoProductCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the array of ResponseInfoProductCard itself; the caller gets the same array
        ''' object on every read, so changes to its elements are seen by later reads.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseInfoProductCard()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast targets an array type; an element 0 of another type throws
                ' InvalidCastException, and Nothing gives Nothing rather than an empty array.
                Return CType(Me.results(0),ResponseInfoProductCard())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoCard, answered with a Tarjeta.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoCardCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoCardCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Tarjeta is shared with GetInfoCardPremium; either completion can feed the same
        ''' card-display code.
        ''' </summary>
        Public ReadOnly Property Result() As Tarjeta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Tarjeta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoCardCountVenta, answered with a TarjetaVenta.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoCardCountVentaCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoCardCountVentaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoCardCountVentaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as TarjetaVenta once the call is known to have succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As TarjetaVenta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TarjetaVenta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for DesactiveCard.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub DesactiveCardCompletedEventHandler(ByVal sender As Object, ByVal e As DesactiveCardCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DesactiveCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The answer is a ResponseUpdatePatient, the type also used by the patient update,
        ''' transfer and premium/web/iPhone update calls.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetTarjetaVirtual, answered with a ResponseTarjetaV.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetTarjetaVirtualCompletedEventHandler(ByVal sender As Object, ByVal e As GetTarjetaVirtualCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTarjetaVirtualCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Element 0 is cast to ResponseTarjetaV; a cancelled request throws here instead of
        ''' returning an empty value.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseTarjetaV
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseTarjetaV)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetCardVitaMedica, answered with a CardVitaMedicaV.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetCardVitaMedicaCompletedEventHandler(ByVal sender As Object, ByVal e As GetCardVitaMedicaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCardVitaMedicaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Guard, then cast of element 0 to CardVitaMedicaV.
        ''' </summary>
        Public ReadOnly Property Result() As CardVitaMedicaV
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CardVitaMedicaV)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetNotificacionMail, answered with a ResponseMailMod.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetNotificacionMailCompletedEventHandler(ByVal sender As Object, ByVal e As GetNotificacionMailCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNotificacionMailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns ResponseMailMod only for a completed, error-free call.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseMailMod
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseMailMod)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Cancel_Sales_Details.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Cancel_Sales_DetailsCompletedEventHandler(ByVal sender As Object, ByVal e As Cancel_Sales_DetailsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Cancel_Sales_DetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' ResponseCancela is shared by Cancel_Sales_Details, Cancel_Sales_Folio and
        ''' PreCancel_SalesRFP, so the args type, not the Result type, tells which cancellation
        ''' finished.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseCancela
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseCancela)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Cancel_Sales_Folio.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Cancel_Sales_FolioCompletedEventHandler(ByVal sender As Object, ByVal e As Cancel_Sales_FolioCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Cancel_Sales_FolioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same ResponseCancela result as the detail cancellation, reached through the same
        ''' check-then-cast.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseCancela
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseCancela)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for PreCancel_SalesRFP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub PreCancel_SalesRFPCompletedEventHandler(ByVal sender As Object, ByVal e As PreCancel_SalesRFPCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PreCancel_SalesRFPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Third operation answered with ResponseCancela; element 0 is the only value read.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseCancela
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseCancela)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Reversa_CardRFP, answered with a ResponseReversa.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Reversa_CardRFPCompletedEventHandler(ByVal sender As Object, ByVal e As Reversa_CardRFPCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Reversa_CardRFPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as ResponseReversa after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseReversa
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseReversa)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoDevolucionProductos.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoDevolucionProductosCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoDevolucionProductosCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoDevolucionProductosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts element 0 to ResponseGetInfoDevolucionesProductos, whose name differs slightly
        ''' from the operation's.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseGetInfoDevolucionesProductos
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseGetInfoDevolucionesProductos)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoMessages, answered with a ResponseGetInfoMessages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoMessagesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoMessagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws for a failed or cancelled call; otherwise returns the ResponseGetInfoMessages in
        ''' element 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseGetInfoMessages
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseGetInfoMessages)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetReposicionesCadena.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetReposicionesCadenaCompletedEventHandler(ByVal sender As Object, ByVal e As GetReposicionesCadenaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetReposicionesCadenaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' ResponseReposiciones is shared with GetReposicionesSucursal; the args class tells
        ''' whether the answer is for the chain or the branch query.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseReposiciones
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseReposiciones)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetReposicionesSucursal.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetReposicionesSucursalCompletedEventHandler(ByVal sender As Object, ByVal e As GetReposicionesSucursalCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetReposicionesSucursalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same ResponseReposiciones cast as the chain query, behind the same guard.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseReposiciones
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseReposiciones)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for TestConnect, whose answer is a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TestConnectCompletedEventHandler(ByVal sender As Object, ByVal e As TestConnectCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestConnectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' As with Logout, a Nothing element converts to False, so False alone does not show
        ''' whether the service answered; a failure appears as the exception thrown here.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for TestService, answered with a ResponseTest object instead of a
    ''' Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TestServiceCompletedEventHandler(ByVal sender As Object, ByVal e As TestServiceCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as ResponseTest after the guard.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseTest
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseTest)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetCurpList, answered with a ResponseCurpList.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetCurpListCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurpListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCurpListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Guard, then cast of element 0 to ResponseCurpList.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseCurpList
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseCurpList)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Get_MedicoCedula.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Get_MedicoCedulaCompletedEventHandler(ByVal sender As Object, ByVal e As Get_MedicoCedulaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_MedicoCedulaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' CedulasMedicos is also the Result of Get_CATMEDICOS; Get_CedulasMedico returns the
        ''' differently named MedicosCedulas.
        ''' </summary>
        Public ReadOnly Property Result() As CedulasMedicos
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CedulasMedicos)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for IngresarMedico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub IngresarMedicoCompletedEventHandler(ByVal sender As Object, ByVal e As IngresarMedicoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IngresarMedicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the ResponseActivaMedico shared with ActivateMedico and UpdateMedicoCompleto.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivaMedico
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivaMedico)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for TransferBenef, separate from TransferBenefits, which returns
    ''' ResponseTranferCard.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TransferBenefCompletedEventHandler(ByVal sender As Object, ByVal e As TransferBenefCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TransferBenefCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Unlike TransferBenefits, this answer is cast to ResponseUpdatePatient.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for TransferVentas.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub TransferVentasCompletedEventHandler(ByVal sender As Object, ByVal e As TransferVentasCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TransferVentasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Also returns ResponseUpdatePatient, after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Get_CATMEDICOS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Get_CATMEDICOSCompletedEventHandler(ByVal sender As Object, ByVal e As Get_CATMEDICOSCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_CATMEDICOSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same CedulasMedicos cast as Get_MedicoCedula.
        ''' </summary>
        Public ReadOnly Property Result() As CedulasMedicos
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CedulasMedicos)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Get_CedulasMedico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Get_CedulasMedicoCompletedEventHandler(ByVal sender As Object, ByVal e As Get_CedulasMedicoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_CedulasMedicoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts to MedicosCedulas, not CedulasMedicos; a handler written for the other two lookups
        ''' cannot take this Result unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As MedicosCedulas
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MedicosCedulas)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetColoniasList, answered with a ResponseColoniasList.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetColoniasListCompletedEventHandler(ByVal sender As Object, ByVal e As GetColoniasListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetColoniasListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws on error or cancellation; otherwise returns element 0 as ResponseColoniasList.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseColoniasList
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseColoniasList)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoCardPremium.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoCardPremiumCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoCardPremiumCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoCardPremiumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns a Tarjeta, the same type as GetInfoCard.
        ''' </summary>
        Public ReadOnly Property Result() As Tarjeta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Tarjeta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for SearchByPhone, answered with a SearchByTelefonoInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub SearchByPhoneCompletedEventHandler(ByVal sender As Object, ByVal e As SearchByPhoneCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchByPhoneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Only element 0 is read, as a SearchByTelefonoInfo; any further elements in the results
        ''' array are ignored.
        ''' </summary>
        Public ReadOnly Property Result() As SearchByTelefonoInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SearchByTelefonoInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for ActivateCardCodigo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub ActivateCardCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateCardCodigoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateCardCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Third operation answered with ResponseActivateCard, after the usual guard.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivateCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivateCard)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for SendCodigoSMS, answered with a ResponseCodigoSMS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub SendCodigoSMSCompletedEventHandler(ByVal sender As Object, ByVal e As SendCodigoSMSCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendCodigoSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as ResponseCodigoSMS once the call has completed without error.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseCodigoSMS
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseCodigoSMS)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoPatient, answered with an InfoPaciente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoPatientCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoPatientCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoPatientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts to InfoPaciente, not to the InfoPacientecp of GetDireccionList.
        ''' </summary>
        Public ReadOnly Property Result() As InfoPaciente
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),InfoPaciente)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for UpdatePatient.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdatePatientCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePatientCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdatePatientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns ResponseUpdatePatient, the type shared by the four update variants and the card
        ''' and transfer calls.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for UpdatePatientPremium.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdatePatientPremiumCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePatientPremiumCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdatePatientPremiumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same ResponseUpdatePatient cast as UpdatePatient, behind the same check.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for UpdatePatientWeb.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdatePatientWebCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePatientWebCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdatePatientWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' ResponseUpdatePatient again; only the args class distinguishes this completion from the
        ''' other updates.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for UpdatePatientIphone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdatePatientIphoneCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePatientIphoneCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdatePatientIphoneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Last of the update variants; element 0 is returned as ResponseUpdatePatient.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseUpdatePatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseUpdatePatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetStatementPatientProducts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetStatementPatientProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetStatementPatientProductsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetStatementPatientProductsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns a ResponseStatementPatientProducts after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseStatementPatientProducts
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseStatementPatientProducts)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetStatementGralPatient.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetStatementGralPatientCompletedEventHandler(ByVal sender As Object, ByVal e As GetStatementGralPatientCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetStatementGralPatientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts element 0 to ResponseStatementGralPatient.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseStatementGralPatient
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseStatementGralPatient)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetBonusProduct, whose answer is an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBonusProductCompletedEventHandler(ByVal sender As Object, ByVal e As GetBonusProductCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBonusProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the ResponseBonus array held in element 0; Nothing there gives Nothing, not a
        ''' zero-length array, so callers must test for it.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseBonus()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseBonus())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetBonusProductList, also answered with an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetBonusProductListCompletedEventHandler(ByVal sender As Object, ByVal e As GetBonusProductListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBonusProductListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the ResponseBonusList array in element 0, after the guard.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseBonusList()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseBonusList())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoProduct, answered with an Articulo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoProductCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoProductCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Guard, then cast of element 0 to Articulo.
        ''' </summary>
        Public ReadOnly Property Result() As Articulo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Articulo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for getVersion, whose answer is a plain string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub getVersionCompletedEventHandler(ByVal sender As Object, ByVal e As getVersionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A missing value gives Nothing, not an empty string, so callers that concatenate or
        ''' compare should allow for it.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetPromocionesEspecialesVigentes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetPromocionesEspecialesVigentesCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionesEspecialesVigentesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPromocionesEspecialesVigentesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts to GetPromocionesResponse0, a type distinct from the GetPromocionesResponse of
        ''' GetPromocionesEspeciales.
        ''' </summary>
        Public ReadOnly Property Result() As GetPromocionesResponse0
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetPromocionesResponse0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetPromocionesEspeciales.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetPromocionesEspecialesCompletedEventHandler(ByVal sender As Object, ByVal e As GetPromocionesEspecialesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPromocionesEspecialesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as GetPromocionesResponse after the guard.
        ''' </summary>
        Public ReadOnly Property Result() As GetPromocionesResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetPromocionesResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoFarmacia, answered with a ResponseFarmacia.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoFarmaciaCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoFarmaciaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoFarmaciaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws for a failed or cancelled call; otherwise returns element 0 as ResponseFarmacia.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseFarmacia
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseFarmacia)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoEstadoCta, answered with a ResponseEstadoCuentaP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoEstadoCtaCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoEstadoCtaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoEstadoCtaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Guard, then cast of element 0 to ResponseEstadoCuentaP.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseEstadoCuentaP
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseEstadoCuentaP)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for GetInfoPromocionProduct, answered with a GetPromocionCurrentResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub GetInfoPromocionProductCompletedEventHandler(ByVal sender As Object, ByVal e As GetInfoPromocionProductCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInfoPromocionProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns element 0 as GetPromocionCurrentResponse once the call has succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As GetPromocionCurrentResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetPromocionCurrentResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for Create_Sales_Folio_Receta, answered with a ResponseSales.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Create_Sales_Folio_RecetaCompletedEventHandler(ByVal sender As Object, ByVal e As Create_Sales_Folio_RecetaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Create_Sales_Folio_RecetaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Casts element 0 to ResponseSales after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseSales
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseSales)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Callback signature for UpdateMedicoCompleto.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub UpdateMedicoCompletoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateMedicoCompletoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateMedicoCompletoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Third operation returning ResponseActivaMedico, behind the same guard as every Result
        ''' here.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivaMedico
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResponseActivaMedico)
            End Get
        End Property
    End Class

End Namespace

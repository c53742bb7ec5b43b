Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsMiveVio
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetallePoint
        
        ''' <summary>
        ''' The date arrives as text and is kept exactly as received, so any date parsing or
        ''' formatting is left to whoever reads it.
        ''' </summary>
        Private fechaField As String
        
        Private codigoField As String
        
        Private presentacionField As String
        
        ''' <summary>
        ''' XML deserialization leaves this at 0 when the points element is missing, so a zero here
        ''' can mean either no points or no value sent.
        ''' </summary>
        Private puntosField As Decimal
        
        Private programaField As String
        
        Private tipoField As String
        
        ''' <summary>
        ''' Fecha and the other properties only read and write their backing fields. The XML
        ''' serializer fills the object through these public properties, so a renamed or removed
        ''' property stops that element from being read.
        ''' </summary>
        Public Property Fecha() As String
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property Presentacion() As String
            Get
                Return Me.presentacionField
            End Get
            Set
                Me.presentacionField = value
            End Set
        End Property
        
        Public Property Puntos() As Decimal
            Get
                Return Me.puntosField
            End Get
            Set
                Me.puntosField = value
            End Set
        End Property
        
        Public Property Programa() As String
            Get
                Return Me.programaField
            End Get
            Set
                Me.programaField = value
            End Set
        End Property
        
        Public Property Tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseStatementPoints
        
        ''' <summary>
        ''' Nothing in this class creates the array, so Detalles can be Nothing when the response
        ''' has no detail lines; callers must check for it before looping.
        ''' </summary>
        Private detallesField() As DetallePoint
        
        Private mensajeErrorField As String
        
        ''' <summary>
        ''' This flag defaults to False. When it is True, MensajeError carries the explanation and
        ''' Detalles should not be relied on.
        ''' </summary>
        Private huboErrorField As Boolean
        
        ''' <summary>
        ''' Each DetallePoint is one line of the statement. The array order is whatever order the
        ''' service sent.
        ''' </summary>
        Public Property Detalles() As DetallePoint()
            Get
                Return Me.detallesField
            End Get
            Set
                Me.detallesField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResponseActivatePROMASS
        
        ''' <summary>
        ''' The error flag and the activation flag are separate. A call can finish without an error
        ''' and still report Activada as False.
        ''' </summary>
        Private huboErrorField As Boolean
        
        Private mensajeErrorField As String
        
        Private activadaField As Boolean
        
        ''' <summary>
        ''' The card number is kept as a string, so leading zeros and non-digit characters are
        ''' preserved.
        ''' </summary>
        Private noTarjetaField As String
        
        Public Property HuboError() As Boolean
            Get
                Return Me.huboErrorField
            End Get
            Set
                Me.huboErrorField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        Public Property Activada() As Boolean
            Get
                Return Me.activadaField
            End Get
            Set
                Me.activadaField = value
            End Set
        End Property
        
        Public Property NoTarjeta() As String
            Get
                Return Me.noTarjetaField
            End Get
            Set
                Me.noTarjetaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers with this signature receive the ActivateUserPROMASS completion. They should read
    ''' e.Error or e.Cancelled before reading e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActivateUserPROMASSCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateUserPROMASSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateUserPROMASSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The operation's return values are held here. Index 0 is the only element this class
        ''' reads.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can create these arguments. The
        ''' base constructor stores the exception, the cancellation flag and the caller's user
        ''' state, and Result later depends on them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result first calls RaiseExceptionIfNecessary. That throws an
        ''' InvalidOperationException if the call was cancelled and a TargetInvocationException
        ''' wrapping Error if it failed, so the cast only runs on a successful completion.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseActivatePROMASS
            Get
                Me.RaiseExceptionIfNecessary()
                ' The cast expects a ResponseActivatePROMASS. A Nothing in slot 0 comes back as
                ' Nothing, and a different type throws InvalidCastException.
                Return CType(Me.results(0),ResponseActivatePROMASS)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetStatementPatientPointsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This works the same way as the activation arguments. Slot 0 holds the
        ''' ResponseStatementPoints for this call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Even when no exception is raised, the returned statement can still have HuboError set to
        ''' True. A transport success does not mean the service succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As ResponseStatementPoints
            Get
                Me.RaiseExceptionIfNecessary()
                ' If results is empty or Nothing, this line throws before the cast.
                Return CType(Me.results(0),ResponseStatementPoints)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers with this signature receive the GetStatementPatientPoints completion event through
    ''' its event arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetStatementPatientPointsCompletedEventHandler(ByVal sender As Object, ByVal e As GetStatementPatientPointsCompletedEventArgs)
    
End Namespace

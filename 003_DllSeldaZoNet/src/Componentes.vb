' Opens the library's dialogs modally and hands back values read from them, and passes stock reads
' and writes on to another class. Callers set V2ExistenciasExternas's fields through its
' properties before calling a method. Each dialog then gets either selected values or the instance
' itself through mvClase, so it can read those fields. Every dialog method creates its form, shows
' it with ShowDialog, reads any result from a label while the form still exists, then disposes it.
' Procesos opens a dashboard window without waiting for it.
Imports System
Imports System.Data.SqlClient
Imports System.ComponentModel


Public Class V2ExistenciasExternas
    ''' <summary>
    ''' Outside the properties, the only flag this class passes on itself is mvEsConsulta, which
    ''' goes to frmDelProducto in AjustarProducto and ConsultarProducto; the other values reach
    ''' forms only through the properties.
    ''' </summary>
    Private mvEsConsulta As Boolean = False
    Private mvEsCancelacion As Boolean = False
    Private mvEsReubicacion As Boolean = False
    Private mvPartida As Short
    Private mvProducto As String
    Private mvTipoMov As String
    Private mvTablaTemp As String

    Public Property EsCancelacion() As Boolean
        Get
            EsCancelacion = mvEsCancelacion
        End Get
        Set(ByVal Value As Boolean)
            mvEsCancelacion = Value
        End Set
    End Property
    Public Property EsConsulta() As Boolean
        Get
            EsConsulta = mvEsConsulta
        End Get
        Set(ByVal Value As Boolean)
            mvEsConsulta = Value
        End Set
    End Property
    Public Property EsReubicacion() As Boolean
        Get
            EsReubicacion = mvEsReubicacion
        End Get
        Set(ByVal Value As Boolean)
            mvEsReubicacion = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only from outside. PedirCantidadesExE sets it and Reubicaciones resets it to 0, so
    ''' frmParaMovimientos, which is given Me, can read which partida it is working on.
    ''' </summary>
    Public ReadOnly Property Partida() As Short
        Get
            Partida = mvPartida
        End Get
    End Property
    Public Property Producto() As String
        Get
            Producto = mvProducto
        End Get
        Set(ByVal Value As String)
            mvProducto = Value
        End Set
    End Property
    Public Property TablaTemporal() As String
        Get
            TablaTemporal = mvTablaTemp
        End Get
        Set(ByVal Value As String)
            mvTablaTemp = (Value)
        End Set
    End Property
    Public Property TipoMovimiento() As String
        Get
            TipoMovimiento = mvTipoMov
        End Get
        Set(ByVal Value As String)
            mvTipoMov = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows the product dialog with the given temp table and stock. It returns the number jlVal
    ''' parses from lblSumaExist once the dialog closes. The label is read before Dispose because
    ''' the form's controls are released there.
    ''' </summary>
    Public Function AjustarProducto(ByVal elProducto As String, _
                    ByVal dbExistencia As Double, ByVal laTablaTmpEEs As String) As Double

        Dim laForma As New frmDelProducto

        laForma.pbTablaExistencias = laTablaTmpEEs
        laForma.pbConsulta = mvEsConsulta
        laForma.pbProducto = elProducto
        laForma.lblExistencia.Text = CStr(dbExistencia)

        laForma.ShowDialog()
        AjustarProducto = jlVal(laForma.lblSumaExist.Text)
        laForma.Dispose()
    End Function

    Public Sub CatalogoProcesosCarne()
        Dim laForma As New frmCrneCatProcesos

        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    ''' <summary>
    ''' Colores, Tallas, Lotes, Series and Pedimentos all use frmCatalogo. They differ only in the
    ''' mvQueEs code set before ShowDialog: 1, 2, 3, 4 and 5 respectively.
    ''' </summary>
    Public Sub Colores()
        Dim laForma As New frmCatalogo

        ' *
        ' * Identificar que tipo de catalogo se va a ver
        ' *
        laForma.mvQueEs = 1
        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    Public Function Configurar() As Boolean
        Dim laForma As New frmConfiguracion
        laForma.ShowDialog()
        laForma.Dispose()
        ' Returns True only when the shared pblVar holds "S" after the configuration dialog
        ' closes. Any other value, including Nothing, gives False.
        Configurar = pblVar = "S"
    End Function
    ''' <summary>
    ''' Uses the same dialog as AjustarProducto, but sets no temp table and reads nothing back.
    ''' </summary>
    Public Sub ConsultarProducto(ByVal elProducto As String, _
            ByVal dbExistencia As Double)

        Dim laForma As New frmDelProducto

        laForma.pbConsulta = mvEsConsulta
        laForma.pbProducto = elProducto
        laForma.lblExistencia.Text = CStr(dbExistencia)
        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    Public Sub Lotes()
        Dim laForma As New frmCatalogo

        ' *
        ' * Identificar que tipo de catalogo se va a ver
        ' *
        laForma.mvQueEs = 3
        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    Public Sub Pedimentos()
        Dim laForma As New frmCatalogo

        ' *
        ' * Identificar que tipo de catalogo se va a ver
        ' *
        laForma.mvQueEs = 5
        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    Public Sub Series()
        Dim laForma As New frmCatalogo

        ' *
        ' * Identificar que tipo de catalogo se va a ver
        ' *
        laForma.mvQueEs = 4
        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    Public Sub Tallas()
        Dim laForma As New frmCatalogo

        ' *
        ' * Identificar que tipo de catalogo se va a ver
        ' *
        laForma.mvQueEs = 2
        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    Public Sub Ubicaciones()
        Dim laForma As New frmUbicaciones

        laForma.ShowDialog()
        laForma.Dispose()
    End Sub
    ''' <summary>
    ''' Creates a new ExistenciasVariadas for each call and forwards all arguments unchanged, as
    ''' ObtenerExistenciaEx does too.
    ''' </summary>
    Public Sub GrabarExistenciaDeLista(ByVal elTipo As Byte, _
                ByVal stReferencia As String, _
                ByVal IdProducto As Integer, _
                ByVal IdAlmacen As Integer, _
                ByVal IdUbicacion As Integer, _
                ByVal Existencia As Double, _
                ByVal Caducidad As String)

        Dim elDato As New ExistenciasVariadas

        elDato.GrabarExistenciaDeLista(elTipo, stReferencia, _
                IdProducto, IdAlmacen, IdUbicacion, _
                Existencia, Caducidad)
    End Sub
    Public Function ObtenerExistenciaEx(ByVal IdProducto As Integer, _
                ByVal IdRefColor As Integer, _
                ByVal IdRefTalla As Integer, _
                ByVal IdRefLote As Integer, _
                ByVal IdRefSerie As Integer, _
                ByVal IdRefPedimento As Integer, _
                ByVal IdAlmacen As Integer, _
                ByVal IdUbicacion As Integer) As Double

        Dim elDato As New ExistenciasVariadas

        ObtenerExistenciaEx = elDato.ObtenerExistenciaEx(IdProducto, _
                IdRefColor, IdRefTalla, IdRefLote, IdRefSerie, IdRefPedimento, _
                IdAlmacen, IdUbicacion)
    End Function
    ''' <summary>
    ''' CShort raises OverflowException when inPartida is outside -32768 to 32767, before the dialog
    ''' is shown. The result is the text of lblEnLaReja parsed by jlVal, read before Dispose.
    ''' </summary>
    Public Function PedirCantidadesExE(ByVal inPartida As Integer) As Double
        Dim laConsulta As New frmParaMovimientos

        mvPartida = CShort(inPartida)
        laConsulta.mvClase = Me
        laConsulta.ShowDialog()
        PedirCantidadesExE = jlVal(laConsulta.lblEnLaReja.Text)
        laConsulta.Dispose()
    End Function
    ''' <summary>
    ''' Opens the same movement form with Partida reset to 0 and reads nothing back.
    ''' </summary>
    Public Sub Reubicaciones()
        Dim laConsulta As New frmParaMovimientos

        mvPartida = 0
        laConsulta.mvClase = Me
        laConsulta.ShowDialog()
        laConsulta.Dispose()
    End Sub

End Class
Public Class Procesos
    Public Sub DshBrdProcesos()
        ' The window opens only if VentanaAbierta returns False for the name frmDshBrdProducto.
        ' Show does not wait, so the call returns at once and this method never disposes the
        ' window.
        If Not VentanaAbierta("frmDshBrdProducto", True) Then
            Dim elTablero As New frmCrneMenuFlat
            elTablero.Show()
        End If
    End Sub
End Class

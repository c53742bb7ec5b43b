''' <summary>
''' Exposes the library to a host program. The write-only properties and deBasesDDs copy settings
''' into the shared pblDG and deBdD holders, not into the instance, so the values set last from any
''' instance apply to all of them. The other methods either open the library's forms or pass stock
''' requests on to ExistenciasVariadas. Dialog forms are created, shown modally and disposed within
''' one call. The five catalogue methods share frmCatalogo and differ only in the mvQueEs code, 1 to
''' 5, that they pass.
''' </summary>
Public Class DllSeldaZoNet
    Public WriteOnly Property ArchivoINI() As String
        Set(ByVal Value As String)
            pblDG.cElINI = Value
        End Set
    End Property
    Public WriteOnly Property ModulosDelUsuario() As String
        Set(ByVal Value As String)
            pblDG.cModulosUsuario = Value
        End Set
    End Property
    Public WriteOnly Property Usuario() As String
        Set(ByVal Value As String)
            pblDG.Usuario = Value
        End Set
    End Property
    Public WriteOnly Property RutaPZ() As String
        Set(ByVal Value As String)
            pblDG.RutaPZ = Value
            ' Adds a trailing backslash, so "C:\Datos" is stored as "C:\Datos\". An empty or
            ' Nothing value is stored unchanged, because VB treats Nothing and "" as equal in this
            ' comparison.
            If Value <> Nothing And Microsoft.VisualBasic.Right(pblDG.RutaPZ, 1) <> "\" Then pblDG.RutaPZ &= "\"
        End Set
    End Property
    Public WriteOnly Property ArchivoCoordenadas() As String
        Set(ByVal Value As String)
            pblDG.cArchivoCoordenadas = Value
        End Set
    End Property
    Public ReadOnly Property Version() As String
        Get
            ' The version is fixed at "1". The value given to VersionDeEste is stored separately
            ' and does not affect it.
            Version = "1"
        End Get
    End Property
    Public WriteOnly Property VersionDeEste() As String
        Set(ByVal Value As String)
            pblDG.VersionDeEste = Value
        End Set
    End Property
    Public WriteOnly Property ColorFondo() As Integer
        Set(ByVal Value As Integer)
            pblDG.ColorFondo = Value
        End Set
    End Property
    Public Sub deBasesDDs(ByVal shPuerto As Short, ByVal stPassword As String, _
    ByVal stUsuario As String, ByVal stRuta As String, ByVal stBaseDeDatos As String)
        ' Only copies the connection settings into the shared deBdD object; nothing is opened or
        ' checked here.
        deBdD.cPuerto = shPuerto
        deBdD.cPassword = stPassword
        deBdD.cUsuario = stUsuario
        deBdD.cRuta = stRuta
        deBdD.cMiBase = stBaseDeDatos
    End Sub
    Public Function Configurar() As Boolean
        Dim frmEsta As New frmConfiguracion()
        frmEsta.ShowDialog()
        frmEsta.Dispose()
        ' The result is read from the shared pblVar after the dialog closes: True only when it
        ' holds "S".
        Return pblVar = "S"
    End Function
    Public Sub CatalogoProcesosCarne()
        Dim frmEsta As New frmCrneCatProcesos()
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub ConsultarProducto(ByVal elProducto As String, ByVal dbExistencia As Double)
        Dim frmEsta As New frmDelProducto()
        frmEsta.pbProducto = elProducto
        ' The Double is converted implicitly to text using the current culture, so 12.5 shows as
        ' "12.5" or as "12,5".
        frmEsta.lblExistencia.Text = dbExistencia
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub DshBrdProcesos()
        ' Opens frmCrneMenuFlat modeless, and only when VentanaAbierta returns False for
        ' "frmDshBrdProducto". It is not disposed here, because it stays open after the call
        ' returns.
        If Not VentanaAbierta("frmDshBrdProducto", True) Then
            Dim frmEsta As New frmCrneMenuFlat()
            frmEsta.Show()
        End If
    End Sub
    Public Sub Colores()
        Dim frmEsta As New frmCatalogo()
        ' mvQueEs selects the catalogue that frmCatalogo edits: 1 here for colours, then 2 sizes,
        ' 3 lots, 4 serials and 5 customs entries in the methods below.
        frmEsta.mvQueEs = 1
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub Tallas()
        Dim frmEsta As New frmCatalogo()
        frmEsta.mvQueEs = 2
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub Lotes()
        Dim frmEsta As New frmCatalogo()
        frmEsta.mvQueEs = 3
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub Series()
        Dim frmEsta As New frmCatalogo()
        frmEsta.mvQueEs = 4
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub Pedimentos()
        Dim frmEsta As New frmCatalogo()
        frmEsta.mvQueEs = 5
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub Ubicaciones()
        Dim frmEsta As New frmUbicaciones()
        frmEsta.ShowDialog()
        frmEsta.Dispose()
    End Sub
    Public Sub GrabarExistenciaDeLista(ByVal elTipo As Byte, ByVal stReferencia As String, _
        ByVal IdProducto As Integer, ByVal IdAlmacen As Integer, _
        ByVal IdUbicacion As Integer, ByVal Existencia As Double, _
        ByVal Caducidad As String)
        ' Each call creates a fresh ExistenciasVariadas and forwards the arguments unchanged, so
        ' no state is kept between calls.
        Dim pxExistVariada As New ExistenciasVariadas()
        pxExistVariada.GrabarExistenciaDeLista(elTipo, stReferencia, IdProducto, _
                                                 IdAlmacen, IdUbicacion, _
                                                 Existencia, Caducidad)
    End Sub
    Public Function ObtenerExistenciaEx(ByVal IdProducto As Integer, ByVal IdRefColor As Integer, _
         ByVal IdRefTalla As Integer, ByVal IdRefLote As Integer, ByVal IdRefSerie As Integer, _
         ByVal IdRefPedimento As Integer, ByVal IdAlmacen As Integer, _
         ByVal IdUbicacion As Integer) As Double
        ' Uses the same forwarding pattern; the Double stock figure comes straight from
        ' ExistenciasVariadas.ObtenerExistenciaEx.
        Dim pxExistVariada As New ExistenciasVariadas()
        Return pxExistVariada.ObtenerExistenciaEx(IdProducto, IdRefColor, _
                                                  IdRefTalla, IdRefLote, IdRefSerie, IdRefPedimento, _
                                                  IdAlmacen, IdUbicacion)
    End Function
End Class

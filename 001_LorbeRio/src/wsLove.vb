' Calls a set of HTTP endpoints for articles, categories and brands, all under one base URL, and
' also uploads a file by FTP. Each public method first stores an HTTP verb in prMetodo, then
' builds a query-string URL and hands it to LeerWebServiceGET. That method sends the request with
' the stored verb and keeps the response body in mvRetorno or the exception text in mvError. The
' public method then returns mvRetorno, which is Nothing after a failure. Because the verb and the
' results live in instance fields, calls that overlap on the same instance would overwrite each
' other's state.
Imports System.Net
Imports System.IO

Public Class WSlove
    Private prMetodo As String

    Private mvError As String
    Private mvRetorno As String
    ''' <summary>
    ''' Base address that every endpoint file name is appended to, so a replacement set through URL
    ''' needs a trailing slash.
    ''' </summary>
    Private mvURL As String = "https://www.tienda.example/ws/"


    Sub New()
        ' ServicePointManager is process-wide, so building any instance forces TLS 1.2 for every
        ' later request in the process.
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    ''' <summary>
    ''' Despite the name, sends whatever verb prMetodo holds. Returns True and fills mvRetorno with
    ''' the body, or returns False and fills mvError.
    ''' </summary>
    Private Function LeerWebServiceGET(ByVal URL As String) As Boolean
        Dim Ok As Boolean = True
        Dim myHttpWebRequest As HttpWebRequest
        Dim myStreamReader As StreamReader

        ' Cleared first so a failed call cannot return the body left over from the previous call.
        mvRetorno = Nothing
        mvError = Nothing

        Try
            myHttpWebRequest = System.Net.WebRequest.Create(URL)
            With myHttpWebRequest
                ' Every parameter travels in the query string, even for POST and PUT; no request
                ' body is written.
                .Method = prMetodo
                .KeepAlive = False
                .ContentType = "application/x-www-form-urlencoded"
            End With
            ' GetResponse throws WebException for an error status such as 404 or 500, so those
            ' replies end up in the Catch, not in mvRetorno.
            Using myHttpWebResponse As HttpWebResponse = myHttpWebRequest.GetResponse()
                myStreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
                Using myStreamReader
                    mvRetorno = myStreamReader.ReadToEnd
                    myStreamReader.Close()
                End Using
            End Using
        Catch x As Exception
            Ok = False
            mvError = x.Message
            ' Failures are also shown in a modal message box, which blocks the calling thread
            ' until it is dismissed.
            MsgBox(mvError)
        End Try
        Return Ok
    End Function

    Public WriteOnly Property URL() As String
        Set(value As String)
            mvURL = value
        End Set
    End Property

    Public Function Articulos() As String
        prMetodo = "GET"
        ' Both paths return mvRetorno: the body on success, and Nothing on failure because it was
        ' reset beforehand.
        If LeerWebServiceGET(mvURL + "articulos.php") Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function ArticuloClave(Clave As String) As String
        prMetodo = "GET"
        ' The code is URL-encoded, so a value such as "A B" is sent as "A+B".
        If LeerWebServiceGET(mvURL + "articulos.php?codigo=" + WebUtility.UrlEncode(Clave)) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function ArticuloInventario(Clave As String, Inventario As String) As String
        prMetodo = "PUT"
        ' Only the code is encoded; Inventario is appended exactly as given.
        If LeerWebServiceGET(mvURL + "articulos.php?codigo=" + WebUtility.UrlEncode(Clave) + "&inventario=" + Inventario) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function ArticuloQuitar(Clave As String) As String
        prMetodo = "DELETE"
        If LeerWebServiceGET(mvURL + "articulos.php?codigo=" + WebUtility.UrlEncode(Clave)) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function ArticuloAgrega(Codigo As String, Nombre As String, Texto As String, Descrip As String, TextoCorto As String, IdCatego As String, IdMarca As String, CostoRegules As String, Costo As String, Inventario As String, Estatus As String) As String
        prMetodo = "POST"
        ' Text fields are URL-encoded. The id, cost, inventory and status values are appended raw,
        ' so they must already be safe for a query string.
        If LeerWebServiceGET(mvURL + "articulos.php?codigo=" + WebUtility.UrlEncode(Codigo) + "&nombre=" + WebUtility.UrlEncode(Nombre) + "&texto=" + WebUtility.UrlEncode(Texto) + "&descripcion=" + WebUtility.UrlEncode(Descrip) + "&texto_corto=" + WebUtility.UrlEncode(TextoCorto) + "&id_categoria=" + IdCatego + "&id_marca=" + IdMarca + "&costo_regular=" + CostoRegules + "&costo=" + Costo + "&inventario=" + Inventario + "&estatus=" + Estatus) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function Categorias() As String
        prMetodo = "GET"
        If LeerWebServiceGET(mvURL + "categorias.php") Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function CategoriaId(Id As String) As String
        prMetodo = "GET"
        If LeerWebServiceGET(mvURL + "categorias.php?id_categoria=" + Id) Then Return mvRetorno
        Return mvRetorno
    End Function
    ''' <summary>
    ''' Declared without a return type, so it returns Object holding the response string or Nothing.
    ''' </summary>
    Public Function CategoriaAgregar(Id As String, Nombre As String, Estatus As String)
        prMetodo = "POST"
        If LeerWebServiceGET(mvURL + "categorias.php?id_categoria=" + Id + "&nombre=" + WebUtility.UrlEncode(Nombre) + "&estatus=" + Estatus) Then Return mvRetorno
        Return mvRetorno
    End Function

    Public Function CategoriaCambiar(IdCategoria As String, Nombre As String, Estatus As String) As String
        prMetodo = "PUT"
        If LeerWebServiceGET(mvURL + "categorias.php?id_categoria=" + IdCategoria + "&nombre=" + WebUtility.UrlEncode(Nombre) + "&estatus=" + Estatus) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function CategoriaQuitar(IdCatego As String) As String
        prMetodo = "DELETE"
        If LeerWebServiceGET(mvURL + "categorias.php?id_categoria=" + IdCatego) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function Marcas() As String
        prMetodo = "GET"
        If LeerWebServiceGET(mvURL + "marcas.php") Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function MarcaId(Id As String) As String
        prMetodo = "GET"
        If LeerWebServiceGET(mvURL + "marcas.php?id_marca=" + Id) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function MarcaNueva(IdMarca As String, Nombre As String, Estatus As String) As String
        prMetodo = "POST"
        If LeerWebServiceGET(mvURL + "marcas.php?id_marca=" + IdMarca + "&nombre=" + WebUtility.UrlEncode(Nombre) + "&estatus=" + Estatus) Then Return mvRetorno
        ' Returns Nothing explicitly on failure, which is the same value mvRetorno holds in that
        ' case.
        Return Nothing
    End Function
    Public Function MarcaCambiar(IdMarca As String, Nombre As String, Estatus As String) As String
        prMetodo = "PUT"
        If LeerWebServiceGET(mvURL + "marcas.php?id_marca=" + IdMarca + "&nombre=" + WebUtility.UrlEncode(Nombre) + "&estatus=" + Estatus) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function MarcaQuitar(IdMarca As String) As String
        prMetodo = "DELETE"
        If LeerWebServiceGET(mvURL + "marcas.php?id_marca=" + IdMarca) Then Return mvRetorno
        Return mvRetorno
    End Function
    Public Function GuardaImagenes() As String
        ' Replace drops every occurrence of "ws/" with nothing, so a base ending in ws/ turns into
        ' its parent folder before the script name is appended.
        Dim ruta As String = Replace(mvURL, "ws/", Nothing)
        prMetodo = "POST"
        If LeerWebServiceGET(ruta + "copiar_a_galeria.php") Then Return mvRetorno
        Return mvRetorno
    End Function
    ''' <summary>
    ''' Uploads one local file over FTP to the server and path given, returning True only if both
    ''' request setup and the write succeed.
    ''' </summary>
    Public Function SubirArchivo(DeQueRuta As String, NombreArchivo As String, ServidorFTP As String, UsuarioFTP As String, PasswordFTP As String, RutaImagenes As String) As Boolean
        ' Ensures a backslash separator, so a folder C:\img with file a.jpg becomes C:\img\a.jpg.
        If Right(DeQueRuta, 1) <> "\" Then DeQueRuta = DeQueRuta + "\"
        Dim archivo As String = DeQueRuta + NombreArchivo
        Dim myFile As New FileInfo(archivo)
        Dim myFtp As FtpWebRequest
        Dim Ok As Boolean = True
        ' Both parts get a trailing slash, so server S, path P and file a.jpg combine into
        ' S/P/a.jpg.
        If Right(ServidorFTP, 1) <> "/" Then ServidorFTP = ServidorFTP + "/"
        If Right(RutaImagenes, 1) <> "/" Then RutaImagenes = RutaImagenes + "/"
        Try
            ' A malformed address makes the Uri constructor throw; the Catch turns this into False
            ' and the upload is skipped.
            myFtp = WebRequest.Create(New Uri(ServidorFTP + RutaImagenes + NombreArchivo))
            myFtp.Credentials = New NetworkCredential(UsuarioFTP, PasswordFTP)
            myFtp.KeepAlive = False
            ' Active mode: the server opens the data connection back to this machine.
            myFtp.UsePassive = False
            myFtp.Method = WebRequestMethods.Ftp.UploadFile
            myFtp.UseBinary = True
        Catch x As Exception
            Ok = False
        End Try

        If Ok Then
            Try
                ' The whole file is read into memory first; a missing or locked file throws and
                ' gives False.
                Dim fileContents As Byte() = System.IO.File.ReadAllBytes(archivo)
                Using writer As Stream = myFtp.GetRequestStream()
                    writer.Write(fileContents, 0, fileContents.Length)
                    writer.Close()
                    writer.Dispose()
                End Using
                Ok = True
            Catch x As Exception
                Ok = False
            End Try
        End If
        Return Ok
    End Function

End Class

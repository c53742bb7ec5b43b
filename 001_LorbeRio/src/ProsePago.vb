' Sends a payment request as a multipart form POST to a local HTTP service and interprets its JSON
' reply. CobrarProsepagoServicio clears the previous result and builds two form fields: the
' caller's JSON under "url" and a fixed "api" value. It posts them, then keeps the raw reply in
' JSONrespuesta and an explanation in TextoError. It returns True only when the reply has Result
' true, resultoperacion "200" and estatus 2.
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Web.Script.Serialization


Public Class ProsePago
    Private mvMensajeError As String
    Private mvJSONrespuesta As String

    Public Sub New()
    End Sub
   Public ReadOnly Property JSONrespuesta() As String
        Get
            JSONrespuesta = mvJSONrespuesta
        End Get
    End Property

    Public ReadOnly Property TextoError() As String
        Get
            TextoError = mvMensajeError
        End Get
    End Property

    Public Function CobrarProsepagoServicio(ByVal json As String) As Boolean
        Dim bResultado As Boolean = False
        ' The boundary comes from the current tick count in hexadecimal, so it is unique per call;
        ' it must match the one put in the Content-Type header below.
        Dim stLimite = "---------------------------" & DateTime.Now.Ticks.ToString("x")
        Dim sb = New StringBuilder()
        Dim request As HttpWebRequest
        Dim responseData As String

        mvMensajeError = Nothing
        mvJSONrespuesta = Nothing

        '' ' Preparamos el cuerpo HTTP

        sb.AppendLine("--" + stLimite)
        ' The extra vbCrLf leaves the blank line that multipart requires between a part's headers
        ' and its body.
        sb.AppendLine("Content-Disposition: form-data; name=""url""" & vbCrLf)
        sb.AppendLine(json)

        sb.AppendLine("--" + stLimite)
        sb.AppendLine("Content-Disposition: form-data; name=""api""" & vbCrLf)
        sb.AppendLine("prosepago")

        sb.AppendLine("--" + stLimite + "--")

        '' Establecemos los datos de la petición
        Try
            request = CType(WebRequest.Create("http://localhost:8888"), HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "multipart/form-data; boundary=" + stLimite
            ' The length is counted in UTF-8 bytes, the same encoding used to write the body, so
            ' non-ASCII characters in the JSON are counted correctly.
            request.ContentLength = Encoding.UTF8.GetByteCount(sb.ToString())

            '' Enviamos la peticón
            Using requestStream = request.GetRequestStream()
                Dim data As Byte() = Encoding.UTF8.GetBytes(sb.ToString())
                requestStream.Write(data, 0, data.Length)
            End Using

        Catch ex As Exception
            mvMensajeError = ex.Message
            ' A failure while connecting or sending returns False with the exception message,
            ' before any response is read.
            Return bResultado
        End Try

        '' Leemos la respuesta
        Try
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)

                Using reader As New IO.StreamReader(response.GetResponseStream())
                    responseData = reader.ReadToEnd()
                    mvJSONrespuesta = responseData

                    '' Parse data                    
                    Dim js As New JavaScriptSerializer

                    '' Comprobamos la respuesta
                    Dim resp As Dictionary(Of String, Object) = js.Deserialize(Of Dictionary(Of String, Object))(responseData)

                    ' Comprobamos si ha habido respuesta
                    If resp("Result") = True Then
                        Dim data As Dictionary(Of String, Object) = CType(resp("Data"), Dictionary(Of String, Object))
                        Dim inEstatus = CType(data("estatus"), Integer)
                        If CStr(data("resultoperacion")) = "200" Then
                            ' Estatus values other than 1 or 2 leave the result False and
                            ' TextoError still Nothing.
                            If inEstatus = 2 Then
                                bResultado = True
                                mvMensajeError = "Estatus 2"
                            ElseIf inEstatus = 1 Then
                                Dim causaDenegada As [String] = CStr(data("causaDenegada"))

                                bResultado = False
                                mvMensajeError = "Estatus 1: " & causaDenegada
                            End If

                        Else
                            mvMensajeError = "Error del servicio"
                            bResultado = False
                        End If
                    Else
                        mvMensajeError = "Error de ejecución del servicio"
                        bResultado = False
                    End If
                End Using
            End Using
        Catch err As WebException
            ' For HTTP error statuses the server's body becomes the error text. When there is no
            ' response at all, reading it throws and the exception message is used instead.
            bResultado = False
            Try
                Using reader As New IO.StreamReader(err.Response.GetResponseStream())
                    mvMensajeError = reader.ReadToEnd()
                End Using
            Catch ex As Exception
                bResultado = False
                mvMensajeError = ex.Message
            End Try

        End Try

            CobrarProsepagoServicio = bResultado

    End Function
End Class

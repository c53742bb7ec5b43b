Imports System.IO
Imports System.Runtime.InteropServices
''' <summary>
''' Stamps a CFDI through the timbrefiscal SOAP service. Callers set the issuer and receiver RFC,
''' the series, the reference id, the XML source, the service URL and, optionally, a PFX certificate
''' with its password, then call Timbrar. Timbrar builds a RequestTimbradoCFDType from these fields,
''' attaches the certificate as a client certificate, sends the request and copies the returned
''' TimbreFiscalDigital values into the read-only properties. It returns 0 on success and -1 when
''' the call fails, leaving the exception text in eError.
''' </summary>
<ComClass()>
Public Class Timbrado
#Region "Atributos"
    Dim vRFCEmisor As String = Space(0)
    Dim vRFCReceptor As String = Space(0)
    Dim vSerie As String = Space(0)
    Dim vRefID As String = Space(0)
    Dim vXML As String = Space(0)
    Dim vContraseñaPFX As String = Space(0)
    Dim vURLWebService As String = Space(0)

    ''' <summary>
    ''' These fields are filled only by a successful Timbrar; a failed call leaves the values from
    ''' any earlier success in place.
    ''' </summary>
    Dim vSelloSAT As String = Space(0)
    Dim vSelloCFD As String = Space(0)
    Dim vFechaTimbrado As String = Space(0)
    Dim vUUID As String = Space(0)
    Dim vVersion As String = Space(0)
    Dim vNoCertificadoSAT As String = Space(0)

    Dim vPFX As String = Space(0)
    ''' <summary>
    ''' Holds the full exception text, stack trace included, of the last failed Timbrar. A later
    ''' success does not clear it, so read it only after a -1 return.
    ''' </summary>
    Dim vError As String = Space(0)
#End Region

#Region "Propiedades"
    WriteOnly Property URLWebService() As String
        Set(ByVal value As String)
            vURLWebService = value
        End Set
    End Property
    WriteOnly Property ContraseñaPFX() As String
        Set(ByVal value As String)
            vContraseñaPFX = value
        End Set
    End Property
    WriteOnly Property PFX() As String
        Set(ByVal value As String)
            vPFX = value
        End Set
    End Property
    ReadOnly Property eError() As String
        Get
            Return vError
        End Get
    End Property
    WriteOnly Property RFCEmisor() As String
        Set(ByVal value As String)
            vRFCEmisor = value
        End Set
    End Property
    WriteOnly Property RFCReceptor() As String
        Set(ByVal value As String)
            vRFCReceptor = value
        End Set
    End Property
    WriteOnly Property Serie() As String
        Set(ByVal value As String)
            vSerie = value
        End Set
    End Property
    Property RefID() As String
        Get
            Return vRefID
        End Get
        Set(ByVal value As String)
            vRefID = value
        End Set
    End Property
    WriteOnly Property XMl() As String
        Set(ByVal value As String)
            vXML = value
        End Set
    End Property
    ReadOnly Property SelloSAT() As String
        Get
            Return vSelloSAT
        End Get
    End Property
    ReadOnly Property SelloCFD() As String
        Get
            Return vSelloCFD
        End Get
    End Property
    ReadOnly Property FechaTimbrado() As String
        Get
            Return vFechaTimbrado
        End Get
    End Property
    ReadOnly Property UUID() As String
        Get
            Return vUUID
        End Get
    End Property
    ReadOnly Property Version() As String
        Get
            Return vVersion
        End Get
    End Property
    ReadOnly Property NoCertificadoSAT() As String
        Get
            Return vNoCertificadoSAT
        End Get
    End Property
#End Region

#Region "Métodos"
    ''' <summary>
    ''' The XML is loaded and the certificate opened before the Try, so failures in FileToMemory or
    ''' in reading the PFX propagate to the caller instead of producing -1.
    ''' </summary>
    Public Function Timbrar() As Int16
        'Este método realiza el proceso de timbrado a través del PAC

        Dim vlDatosPFX As System.Security.Cryptography.X509Certificates.X509Certificate2

        Dim vTimbreFiscalDigital As New mx.timbrefiscal.www.TimbreFiscalDigital
        Dim vRequestTimbradoCFDType As New mx.timbrefiscal.www.RequestTimbradoCFDType
        Dim vTimbradoCFDI As New mx.timbrefiscal.www.TimbradoCFDI

        ' vXML is handed to FileToMemory, and the stream's whole content becomes the document
        ' bytes sent to the service.
        Dim vMemoryStream As MemoryStream = FileToMemory(vXML)
        Dim vResultado As Int16
        vError = Space(0)

        vRequestTimbradoCFDType = New mx.timbrefiscal.www.RequestTimbradoCFDType
        vResultado = 0
        vRequestTimbradoCFDType.InfoBasica = New mx.timbrefiscal.www.InfoBasicaType
        vRequestTimbradoCFDType.InfoBasica.RfcEmisor = vRFCEmisor
        vRequestTimbradoCFDType.InfoBasica.RfcReceptor = vRFCReceptor
        vRequestTimbradoCFDType.InfoBasica.Serie = vSerie
        vRequestTimbradoCFDType.RefID = vRefID
        vRequestTimbradoCFDType.Documento = New mx.timbrefiscal.www.DocumentoType
        vRequestTimbradoCFDType.Documento.Archivo = vMemoryStream.ToArray()
        ' A certificate is attached only when PFX was set. The file is opened with ContraseñaPFX,
        ' and a wrong password throws here.
        If vPFX <> Space(0) Then
            vlDatosPFX = New System.Security.Cryptography.X509Certificates.X509Certificate2(
                                vPFX, vContraseñaPFX)
            vTimbradoCFDI.ClientCertificates.Add(vlDatosPFX)
        End If

        ' Overrides the proxy's endpoint with URLWebService on every call.
        vTimbradoCFDI.Url = vURLWebService

        Try
            vTimbreFiscalDigital = vTimbradoCFDI.timbradoCFD(vRequestTimbradoCFDType)

            vSelloSAT = vTimbreFiscalDigital.selloSAT
            vSelloCFD = vTimbreFiscalDigital.selloCFD
            vFechaTimbrado = CStr(vTimbreFiscalDigital.FechaTimbrado)
            vUUID = vTimbreFiscalDigital.UUID
            vVersion = vTimbreFiscalDigital.version
            vNoCertificadoSAT = vTimbreFiscalDigital.noCertificadoSAT
        Catch ex As Exception
            ' Any exception from the service, including a SOAP fault, is caught here; -1 tells the
            ' caller to read eError.
            vResultado = -1
            vError = ex.ToString
        End Try

        Return vResultado
    End Function
#End Region
End Class

Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.VisualBasic

''' <summary>
''' COM clients set the write-only inputs, call Cancelar, then read FechaCancelacion and eError for
''' the outcome.
''' </summary>
<ComClass()> _
Public Class Cancelado
    Private vURLWebService As String
    Private vRFCEmisor As String
    Private vRFCReceptor As String
    Private vRefID As String
    Private vUUID As String
    Private vPFX As String
    Private vContraseñaPFX As String
    ''' <summary>
    ''' vError is cleared at the start of each call and only assigned on failure, so after a
    ''' successful call it is empty.
    ''' </summary>
    Private vError As String
    Private vFechaCanc As String

    Public ReadOnly Property FechaCancelacion() As String
        Get
            FechaCancelacion = vFechaCanc
        End Get
    End Property
    Public WriteOnly Property URLWebService() As String
        Set(ByVal Value As String)
            vURLWebService = Value
        End Set
    End Property
    Public WriteOnly Property ContraseñaPFX() As String
        Set(ByVal Value As String)
            vContraseñaPFX = Value
        End Set
    End Property
    Public WriteOnly Property RFCEmisor() As String
        Set(ByVal Value As String)
            vRFCEmisor = Value
        End Set
    End Property
    Public WriteOnly Property RFCReceptor() As String
        Set(ByVal Value As String)
            vRFCReceptor = Value
        End Set
    End Property
    Public Property RefID() As String
        Get
            RefID = vRefID
        End Get
        Set(ByVal Value As String)
            vRefID = Value
        End Set
    End Property
    Public WriteOnly Property UUID() As String
        Set(ByVal Value As String)
            vUUID = Value
        End Set
    End Property
    Public WriteOnly Property PFX() As String
        Set(ByVal Value As String)
            vPFX = Value
        End Set
    End Property
    Public ReadOnly Property eError() As String
        Get
            eError = vError
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when the provider reports the invoice canceled, the provider's first message code
    ''' when it does not, or -1 when the request or reading the response throws.
    ''' </summary>
    Public Function Cancelar() As Short

        Dim oCertificate As X509Certificate2
        Dim srvCanc As TimbradoDicom.mx.timbrefiscal.cancelacion.BuzonFiscalCorporativoWS
        Dim reqCanc As TimbradoDicom.mx.timbrefiscal.cancelacion.RequestCancelaCFDiType
        Dim respCanc As New TimbradoDicom.mx.timbrefiscal.cancelacion.ResponseCancelaCFDiType
        Dim intReturn As Short
        Dim vCode As Integer


        srvCanc = New TimbradoDicom.mx.timbrefiscal.cancelacion.BuzonFiscalCorporativoWS
        reqCanc = New TimbradoDicom.mx.timbrefiscal.cancelacion.RequestCancelaCFDiType
        intReturn = 0

        ' Clearing the date first means a thrown call leaves FechaCancelacion empty rather than
        ' holding a previous call's date.
        vFechaCanc = Space(0)
        vError = Space(0)


        reqCanc.rfcEmisor = vRFCEmisor
        reqCanc.rfcReceptor = vRFCReceptor
        reqCanc.uuid = vUUID
        reqCanc.refID = vRefID


        ' Space(0) is the empty string, and VB string comparison treats Nothing as equal to it, so
        ' an unset PFX sends the request without a client certificate.
        If vPFX <> Space(0) Then
            ' This line is outside the Try, so a wrong path or password raises to the caller
            ' instead of returning -1.
            oCertificate = New X509Certificate2(vPFX, vContraseñaPFX)
            srvCanc.ClientCertificates.Add(oCertificate)
        End If

        srvCanc.Url = vURLWebService

        Try

            'http://www.buzonfiscal.com/files/Buzon-FiscalCorporativoWS-Manual-hd-param-metodos-bfcorpcfdiws-019.pdf
            'Método cancelaCFDi
            respCanc = srvCanc.cancelaCFDi(reqCanc)


            If respCanc.canceled = False Then
                vCode = respCanc.Result.Message(0).code
                ' A code of 1205 returns 1205, while a code outside the Short range throws
                ' OverflowException, which the Catch turns into -1.
                intReturn = CShort(vCode)
                vError = respCanc.Result.Message(0).message
            End If

            ' The date is read whether or not the invoice was canceled.
            vFechaCanc = respCanc.fecha.ToString

        Catch ex As Exception
            intReturn = -1 'Error
            vError = ex.ToString
        End Try

        Return intReturn

    End Function

End Class

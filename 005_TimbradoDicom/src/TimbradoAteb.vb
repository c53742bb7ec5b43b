Imports System.Runtime.InteropServices
Imports TimbradoDicom.mx.com.timbrado.cfdi
''' <summary>
''' Stamps a CFDI through the Service1 SOAP client and exposes the reply as text. Timbrar sends the
''' XML as UTF-8 bytes with the user and password in the authentication header, keeps the reply in
''' vCFDI and treats a Codigo of 301 or higher as an error. Each stamp property runs ExtraerDato
''' over vCFDI on every read, so the values come from the last reply received and are empty before
''' the first call.
''' </summary>
<ComClass()>
Public Class TimbradoAteb
#Region "Atributos"
    Dim vUsuario As String = Space(0)
    Dim vPassword As String = Space(0)
    Dim vError As String = Space(0)
    Dim vCFDI As String = Space(0)
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Uses only the first case-insensitive match. With Atributo False, it returns the text between
    ''' the first two double quotes after stBuscar, so UUID="A1" gives A1. With Atributo True, it
    ''' returns the text between the next &gt; and &lt;, so
    ''' &lt;DescripcionError&gt;Bad&lt;/DescripcionError&gt; gives Bad. A missing search term gives
    ''' an empty string. A missing closing delimiter makes Left fail, which Resume Next skips, so
    ''' the result is also empty.
    ''' </summary>
    Private Function ExtraerDato(ByVal stTexto As String, ByVal stBuscar As String,
                                 Optional ByVal Atributo As Boolean = False) As String
        On Error Resume Next

        Dim inPos As Integer

        ExtraerDato = Space(0)
        inPos = InStr(1, stTexto, stBuscar, CompareMethod.Text)
        If inPos > 0 Then
            stTexto = Mid(stTexto, inPos)
            If Atributo Then
                inPos = InStr(1, stTexto, ">", CompareMethod.Text)
            Else
                inPos = InStr(1, stTexto, Chr(34), CompareMethod.Text)
            End If
            If inPos > 0 Then
                stTexto = Mid(stTexto, inPos + 1)
                If Atributo Then
                    inPos = InStr(1, stTexto, "<", CompareMethod.Text)
                Else
                    inPos = InStr(1, stTexto, Chr(34), CompareMethod.Text)
                End If
                ExtraerDato = Left(stTexto, inPos - 1)
            End If
        End If

        On Error GoTo 0
    End Function
#End Region

#Region "Propiedades"
    ReadOnly Property SelloSAT() As String
        Get
            Return ExtraerDato(vCFDI, "SelloSAT")
        End Get
    End Property
    ReadOnly Property SelloCFD() As String
        Get
            Return ExtraerDato(vCFDI, "SelloCFD")
        End Get
    End Property
    ReadOnly Property FechaTimbrado() As String
        Get
            Return ExtraerDato(vCFDI, "FechaTimbrado")
        End Get
    End Property
    ReadOnly Property UUID() As String
        Get
            Return ExtraerDato(vCFDI, "UUID")
        End Get
    End Property
    ReadOnly Property Version() As String
        Get
            Return ExtraerDato(Mid(vCFDI, InStr(vCFDI, "?>") + 1), "Version")
        End Get
    End Property
    ReadOnly Property noCertificadoSAT() As String
        Get
            Return ExtraerDato(vCFDI, "noCertificadoSAT")
        End Get
    End Property
    ReadOnly Property CFDI() As String
        Get
            Return vCFDI
        End Get
    End Property
    ReadOnly Property eError() As String
        Get
            Return vError
        End Get
    End Property
    WriteOnly Property Usuario() As String
        Set(ByVal value As String)
            vUsuario = value
        End Set
    End Property
    WriteOnly Property Password() As String
        Set(ByVal value As String)
            vPassword = value
        End Set
    End Property
#End Region

#Region "Métodos"
    Public Function Timbrar(ByVal XML As String) As Boolean
        'Este método realiza el proceso de timbrado a través del PAC

        Dim vAuth As New TimbradoDicom.mx.com.timbrado.cfdi.AuthenticationHeader
        Dim vlError As Boolean = False
        vError = Space(0)

        Dim codigo As Int16
        ' A new client is created for each call, so the endpoint always comes from the application
        ' settings.
        Dim vWebService As New TimbradoDicom.mx.com.timbrado.cfdi.Service1
        Dim vByXML() As Byte = System.Text.Encoding.UTF8.GetBytes(XML)

        vAuth.UserName = vUsuario
        vAuth.Password = vPassword
        vWebService.AuthenticationHeaderValue = vAuth

        Try
            ' vCFDI keeps the raw reply even when it carries an error code; if the call throws,
            ' the previous reply stays.
            vCFDI = vWebService.GeneraTimbre(vByXML)
            ' Val reads the leading digits, so a reply without Codigo gives 0 and counts as
            ' success. A code above 32767 overflows CShort and is caught as an error.
            codigo = CShort(Val(ExtraerDato(vCFDI, "Codigo=")))
            If codigo >= 301 Then 'Es error el que haya devuelto
                vlError = True
                vError = ExtraerDato(vCFDI, "DescripcionError", True)
            End If
        Catch ex As Exception
            vlError = True
            vError = ex.ToString
        End Try

        Return Not vlError
    End Function
#End Region
End Class

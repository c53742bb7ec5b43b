Imports System
Imports System.Windows
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.XPath

Imports System.Xml.Schema
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices
Imports System.Xml.Xsl
Imports System.Text.RegularExpressions
Imports System.Text

''' <summary>
''' Loads an X.509 certificate from a file path and keeps its subject, issuer, validity, serial,
''' thumbprint, key size and key-usage flags in private fields behind read-only properties.
''' Separately, it decrypts a password-protected PKCS#8 RSA key file and signs text with it. Key
''' decoding walks the DER bytes by hand: DecodeEncryptedPrivateKeyInfo checks the PBES2, PBKDF2 and
''' des-EDE3-CBC structure, DecryptPBKDF2 derives the Triple DES key and decrypts, and
''' DecodePrivateKeyInfo and DecodeRSAPrivateKey build the RSA provider, helped by LeeyerDelKey,
''' GetIntegerSize and NormalizeInteger. The intended order is AbrirCertificado, then AbrirLlave to
''' test the password, then GeneraCadenaOriginal to turn invoice XML into a string, then Sellar to
''' sign it. Most failures are reported through the shared HayError and TextoError state, which each
''' call overwrites.
''' </summary>
Public Class CertificadosCSD

    ''' <summary>
    ''' True only when the key-usage flags read in AbrirCertificado equal exactly 216; it is reset
    ''' to False on every open.
    ''' </summary>
    Private mvEsFIEL As Boolean = False
    ''' <summary>
    ''' Shared by AbrirCertificado and Sellar (and so by AbrirLlave); each clears it at the start,
    ''' so it reflects only the most recent call.
    ''' </summary>
    Private mvError As Boolean = False

    ''' <summary>
    ''' Date-only values taken from the certificate's NotBefore and NotAfter; the string fields
    ''' below keep the time part.
    ''' </summary>
    Private mvVigenciaInicio As Date
    Private mvVigenciaFin As Date

    Private mvTamañoClave As Integer
    Private mvUsoClave As Integer


    Private mvPersona As String
    Private mvEmisor As String
    Private mvSerial As String
    Private mvSerie As String
    Private mvHash As String

    Private mvTextoError As String

    ''' <summary>
    ''' Filled by implicit conversion of the Date values to text, so their format follows the
    ''' current culture.
    ''' </summary>
    Private mvCadenaVigenciaInicio As String
    Private mvCadenaVigenciaFin As String
    ''' <summary>
    ''' Value after "=" of the first subject part starting with "OID"; mvContribuyente holds the
    ''' value of the "CN=" part.
    ''' </summary>
    Private mvRFC As String
    Private mvContribuyente As String

    ''' <summary>
    ''' Base64 text of the raw certificate file bytes, as read by elCertificadoX.
    ''' </summary>
    Private mvElCertificado As String

    ReadOnly Property CadenaVigenciaFin As String
        Get
            Return mvCadenaVigenciaFin
        End Get
    End Property

    ReadOnly Property Contribuyente As String
        Get
            Return mvContribuyente
        End Get
    End Property

    ReadOnly Property CadenaVigenciaInicio As String
        Get
            Return mvCadenaVigenciaInicio
        End Get
    End Property

    ReadOnly Property ElCertificado As String
        Get
            Return mvElCertificado
        End Get
    End Property

    ReadOnly Property Emisor As String
        Get
            Return mvEmisor
        End Get
    End Property

    ReadOnly Property EsFiel As Boolean
        Get
            Return mvEsFIEL
        End Get
    End Property

    ReadOnly Property Hash As String
        Get
            Return mvHash
        End Get
    End Property

    ReadOnly Property HayError As Boolean
        Get
            Return mvError
        End Get
    End Property

    ReadOnly Property Persona As String
        Get
            Return mvPersona
        End Get
    End Property

    ReadOnly Property RFC As String
        Get
            Return mvRFC
        End Get
    End Property

    ReadOnly Property Serial As String
        Get
            Return mvSerial
        End Get
    End Property


    ''' <summary>
    ''' Only decimal digits of the serial, every second one starting with the second; see OtraSerie.
    ''' </summary>
    ReadOnly Property Serie As String
        Get
            Return mvSerie
        End Get
    End Property

    ReadOnly Property TamañoClave() As Integer
        Get
            Return mvTamañoClave
        End Get
    End Property

    ReadOnly Property TextoError() As String
        Get
            Return mvTextoError
        End Get
    End Property

    ReadOnly Property VigenciaFin() As Date
        Get
            Return mvVigenciaFin
        End Get
    End Property

    ReadOnly Property VigenciaInicio() As Date
        Get
            Return mvVigenciaInicio
        End Get
    End Property

    ''' <summary>
    ''' Integer value of the X509KeyUsageFlags; zero when no key-usage extension was matched.
    ''' </summary>
    ReadOnly Property UsoClave() As Integer
        Get
            Return mvUsoClave
        End Get
    End Property

    ''' <summary>
    ''' Returns True on success; otherwise it returns False and puts the exception message in
    ''' TextoError. Every field is reset first, so a failed open never leaves values from an earlier
    ''' certificate; the two dates default to Now.
    ''' </summary>
    Function AbrirCertificado(ByVal stCert As String) As Boolean
        mvTextoError = Nothing
        mvError = False
        mvEsFIEL = False

        mvTamañoClave = 0
        mvUsoClave = 0

        mvPersona = Nothing
        mvEmisor = Nothing
        mvSerie = Nothing
        mvSerial = Nothing
        mvHash = Nothing

        mvCadenaVigenciaInicio = Nothing
        mvCadenaVigenciaFin = Nothing
        mvRFC = Nothing
        mvContribuyente = Nothing

        mvVigenciaInicio = Now
        mvVigenciaFin = Now

        mvElCertificado = Nothing

        Try
            ' The constructor throws if the file is missing or is not a certificate, which lands
            ' in the Catch below with the fields still at their reset values.
            Dim mvObjCert As New X509Certificate2(stCert)

            ' Reads the file a second time to keep its exact bytes as Base64.
            mvElCertificado = elCertificadoX(stCert)

            mvPersona = mvObjCert.Subject
            mvEmisor = mvObjCert.Issuer

            ' DateValue drops the time of day, so VigenciaInicio and VigenciaFin are calendar
            ' dates.
            mvVigenciaInicio = DateValue(mvObjCert.NotBefore)
            mvVigenciaFin = DateValue(mvObjCert.NotAfter)

            mvCadenaVigenciaInicio = mvObjCert.NotBefore
            mvCadenaVigenciaFin = mvObjCert.NotAfter

            mvTamañoClave = mvObjCert.PublicKey.Key.KeySize
            mvSerial = mvObjCert.SerialNumber
            mvSerie = OtraSerie(mvSerial)

            mvHash = mvObjCert.Thumbprint

            ' Splits the subject on commas; for each part, only its first three characters and the
            ' text after its first "=" are used, e.g. "CN=ABC".
            Dim vPartes As Object = Split(mvPersona, ",")

            ' Counts the values ObtenDato has extracted; the loop stops once two are found, so
            ' later CN or OID parts are ignored.
            Dim byDatos As Byte = 0
            For Each Parte In vPartes
                Parte = Trim$(Parte.ToString)
                If Left$(Parte.ToString, 3).ToLower = "CN=".ToLower Then
                    mvContribuyente = ObtenDato(Parte.ToString, byDatos)
                ElseIf Left$(Parte.ToString, 3).ToLower = "OID".ToLower Then
                    ' Keeps the first OID value. In VB, a string compared "= Nothing" is also True
                    ' when empty, so an empty value can be replaced by a later OID part.
                    If mvRFC = Nothing Then
                        mvRFC = ObtenDato(Parte.ToString, byDatos)
                    End If
                End If
                If byDatos = 2 Then Exit For
            Next

            For Each extension As X509Extension In mvObjCert.Extensions
                ' Matches the key-usage extension by its type, which does not depend on the
                ' display language.
                If TypeOf extension Is X509KeyUsageExtension Then
                    Dim objKeyUsage As X509KeyUsageExtension = CType(extension, X509KeyUsageExtension)
                    ' CInt gives the combined integer value of the flags; EsFiel is True only when
                    ' that total is exactly 216, so any extra or missing flag makes it False.
                    mvUsoClave = CInt(objKeyUsage.KeyUsages)
                    mvEsFIEL = (mvUsoClave = 216)
                End If
            Next

        Catch ex0 As Exception
            mvTextoError = ex0.Message
            mvError = True
        End Try

        Return (Not mvError)
    End Function

    ''' <summary>
    ''' Tests the key file and password by signing a fixed dummy string through Sellar and
    ''' discarding the signature; success is read from the error flag Sellar sets. This also clears
    ''' any error left by AbrirCertificado.
    ''' </summary>
    Function AbrirLlave(ByVal ArchivoClavePrivada As String, ByVal lPassword As String) As Boolean

        Sellar("elSuperYuyus", ArchivoClavePrivada, lPassword)

        Return (Not mvError)
    End Function

    ''' <summary>
    ''' Compares lengths first, so b(i) is never indexed past its end; a ReadBytes call that hit the
    ''' end of the stream returns a shorter array and fails here.
    ''' </summary>
    Private Function CompareBytearrays(ByVal a() As Byte, ByVal b() As Byte) As Boolean
        If a.Length <> b.Length Then
            Return False
        End If
        Dim i As Integer = 0
        For Each c In a
            If c <> b(i) Then
                Return False
            End If
            i += 1
        Next
        Return True
    End Function

    ''' <summary>
    ''' Skips a DER SEQUENCE header with a long-form length. ReadUInt16 reads little-endian, so
    ''' bytes 30 81 become &amp;H8130 with one length byte to skip, and 30 82 become &amp;H8230 with
    ''' two.
    ''' </summary>
    Private Function LeeyerDelKey(ByRef binr As BinaryReader) As Boolean
        Dim twobytes As Boolean = True
        Dim bt As UShort = binr.ReadUInt16

        If bt = &H8130 Then   'data read as little endian order (actual data order for Sequence is 30 81)
            binr.ReadByte()    'advance 1 byte
        ElseIf bt = &H8230 Then
            binr.ReadInt16()   'advance 2 bytes
        Else
            ' Both header bytes are already consumed and not rewound, so a short-form header such
            ' as 30 2E is skipped completely too; callers that ignore the result rely on that.
            twobytes = False
        End If

        Return twobytes
    End Function

    ''' <summary>
    ''' Accepts only PBES2 with PBKDF2 and des-EDE3-CBC, then decrypts and decodes the key; any
    ''' mismatch, exception or failed decryption returns Nothing, and the reader is closed in
    ''' Finally.
    ''' </summary>
    Private Function DecodeEncryptedPrivateKeyInfo(ByVal encpkcs8() As Byte, ByVal securePassword As SecureString) As RSACryptoServiceProvider

        Dim OIDpkcs5PBES2 As Byte() = New Byte() {&H6, &H9, &H2A, &H86, &H48, &H86,
                                                 &HF7, &HD, &H1, &H5, &HD}    'OID for pkcs-5 PBES2

        Dim OIDpkcs5PBKDF2 As Byte() = New Byte() {&H6, &H9, &H2A, &H86, &H48, &H86,
                                                  &HF7, &HD, &H1, &H5, &HC}    'OID for pkcs-5 PBKDF2

        Dim OIDdesEDE3CBC As Byte() = New Byte() {&H6, &H8, &H2A, &H86, &H48, &H86,
                                                 &HF7, &HD, &H3, &H7}    'OID for des-EDE3-CBC

        Dim encryptionOID As Byte() = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0,
                                            &H0, &H0, &H0, &H0, &H0}

        Dim seq As Byte() = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0,
                                        &H0, &H0, &H0, &H0, &H0, &H0}

        ' --- read asn.1 encoding bytes as well as salt, IV, Cipher
        Dim salt() As Byte
        Dim IV() As Byte
        Dim Cipher() As Byte
        Dim pkcs8() As Byte
        Dim cipherLength, iterations As Integer
        Dim binr As New BinaryReader(New MemoryStream(encpkcs8))
        Dim flbytes As Integer = CInt(binr.BaseStream.Length)
        Dim bt As Byte = 0
        Dim Resp As RSACryptoServiceProvider
        Try
            ' Only the outer header must use the 81 or 82 length form; later headers are skipped
            ' whatever their form.
            If Not LeeyerDelKey(binr) Then Return Nothing

            LeeyerDelKey(binr)


            'get the pkcs#5 PBES2 Oid from the SEQUENCE
            seq = binr.ReadBytes(11)
            ' The eleven bytes read are the OID tag, its length byte and nine content bytes,
            ' compared whole with the table above.
            If Not CompareBytearrays(seq, OIDpkcs5PBES2) Then
                Return Nothing
            End If

            ' Skips the PBES2 parameters SEQUENCE and then the key-derivation SEQUENCE that
            ' precedes the PBKDF2 OID.
            LeeyerDelKey(binr)

            LeeyerDelKey(binr)

            'get the Oid from the SEQUENCE
            seq = binr.ReadBytes(11)
            If Not CompareBytearrays(seq, OIDpkcs5PBKDF2) Then
                Return Nothing
            End If


            ' next byte should be an OCTET STRING
            LeeyerDelKey(binr)

            bt = binr.ReadByte()      ' should be OCTET STRING
            If bt <> &H4 Then
                Return Nothing
            End If

            ' The salt length must be a single short-form byte; e.g. 08 gives an 8-byte salt.
            Dim salt_size As Integer = binr.ReadByte()     ' read salt size value
            salt = binr.ReadBytes(salt_size)               ' read salt

            ' next byte should be an integer

            bt = binr.ReadByte()           ' should be INTEGER
            If bt <> &H2 Then
                Return Nothing
            End If

            Dim IterationCount_size As Integer = binr.ReadByte()

            ' The iteration count is one byte or two big-endian bytes, e.g. 02 08 00 gives 8*256+0
            ' = 2048; any other size returns Nothing.
            If IterationCount_size = &H1 Then
                iterations = binr.ReadByte()
            Else
                If IterationCount_size = &H2 Then
                    iterations = 256 * binr.ReadByte() + binr.ReadByte()
                Else
                    Return Nothing
                End If
            End If

            ' Skips the encryption-scheme SEQUENCE; the des-EDE3-CBC OID that follows is ten bytes
            ' including tag and length.
            LeeyerDelKey(binr)

            ' get next Oid
            encryptionOID = binr.ReadBytes(10)

            If Not CompareBytearrays(encryptionOID, OIDdesEDE3CBC) Then
                Return Nothing
            End If


            ' next should be OCTECT STRING
            bt = binr.ReadByte()
            If bt <> &H4 Then
                Return Nothing
            End If

            ' The IV length is one short-form byte; Triple DES in CBC mode needs an 8-byte IV.
            Dim IV_size As Integer = binr.ReadByte()
            IV = binr.ReadBytes(IV_size)

            bt = binr.ReadByte()     ' should be OCTET STRING
            If bt <> &H4 Then
                Return Nothing
            End If


            ' Example: 82 04 D0 gives 4*256+208 = 1232 encrypted bytes, while a single byte such
            ' as 60 means 96.
            bt = binr.ReadByte()     ' If its 0x81 or 0x82, read more bytes to get the length of the encrypted key; otherwise this value is the length
            If bt = &H81 Then
                cipherLength = binr.ReadByte()
            ElseIf bt = &H82 Then
                cipherLength = 256 * binr.ReadByte() + binr.ReadByte()
            Else
                cipherLength = bt
            End If

            Cipher = binr.ReadBytes(cipherLength)  'now get the encrypted key value
            ' A wrong password usually surfaces here as Nothing, because decryption throws inside
            ' DecryptPBKDF2.
            pkcs8 = DecryptPBKDF2(Cipher, salt, IV, securePassword, iterations)
            If IsNothing(pkcs8) Then
                Return Nothing
            End If
            Resp = DecodePrivateKeyInfo(pkcs8)
            Return Resp
        Catch ex As Exception
            Return Nothing
        Finally
            binr.Close()
        End Try
    End Function

    ''' <summary>
    ''' Fits a big-endian unsigned integer to exactly length bytes: shorter input is left-padded
    ''' with zeros, which keeps its value, and longer input loses its leading bytes. E.g. a 127-byte
    ''' P with length 128 is copied to offset 1 behind one zero byte.
    ''' </summary>
    Private Function NormalizeInteger(ByVal input() As Byte, ByVal length As Integer) As Byte()
        If input.Length = length Then
            Return input
        ElseIf input.Length < length Then
            Dim output(length - 1) As Byte
            Buffer.BlockCopy(input, 0, output, length - input.Length, input.Length)

            Return output
        Else
            Return input.Skip(input.Length - length).ToArray()
        End If
    End Function

    ''' <summary>
    ''' Unwraps a decrypted PrivateKeyInfo: it checks the version and the fixed 15-byte algorithm
    ''' identifier, skips the OCTET STRING header and hands every remaining byte to
    ''' DecodeRSAPrivateKey.
    ''' </summary>
    Private Function DecodePrivateKeyInfo(ByVal pkcs8() As Byte) As RSACryptoServiceProvider
        Dim SeqOID As Byte() = New Byte(14) {&H30, &HD, &H6, &H9, &H2A, &H86,
                                            &H48, &H86, &HF7, &HD, &H1, &H1,
                                            &H1, &H5, &H0}
        Dim seq As Byte() = New Byte(15) {}
        Dim binr As New BinaryReader(New MemoryStream(pkcs8)) ' wrap Memory stream With binary reader
        Dim flbytes As Integer = binr.BaseStream.Length
        Dim bt As Byte = 0
        Dim Resp As RSACryptoServiceProvider


        Try
            LeeyerDelKey(binr)


            ' version must be 0
            bt = binr.ReadByte()
            If bt <> &H2 Then Return Nothing
            ' Little-endian read of bytes 01 00, which are the length 1 and value 0 of the version
            ' INTEGER.
            If binr.ReadUInt16 <> &H1 Then Return Nothing

            ' read the sequence ID

            seq = binr.ReadBytes(15)
            ' The identifier is compared byte for byte, its own tag and length included.
            If Not CompareBytearrays(seq, SeqOID) Then 'PKCS8 OID must match
                Return Nothing
            End If

            bt = binr.ReadByte()
            If bt <> &H4 Then   ' ReadOctetString
                Return Nothing
            End If

            ' The OCTET STRING length is not needed, since the key runs to the end of the data, so
            ' the 81 and 82 forms only have their extra length bytes skipped.
            bt = binr.ReadByte()

            If bt = &H81 Then
                binr.ReadByte()
            ElseIf bt = &H82 Then
                binr.ReadUInt16()
            End If

            ' ------  at this stage, the remaining sequence should be the RSA private key
            Dim RSAPRIVKey() As Byte = binr.ReadBytes(CInt(flbytes - binr.BaseStream.Position))
            Resp = DecodeRSAPrivateKey(RSAPRIVKey)
            Return Resp
        Catch ex As Exception
            Return Nothing    ' return Nothing in case of any error
        End Try

    End Function

    ''' <summary>
    ''' Reads version 0 and then eight INTEGERs in fixed order (modulus, public exponent, private
    ''' exponent, the two primes, the two CRT exponents and the coefficient), then imports them into
    ''' a new RSACryptoServiceProvider; returns Nothing on any mismatch or exception.
    ''' </summary>
    Private Function DecodeRSAPrivateKey(ByVal privkey() As Byte) As RSACryptoServiceProvider
        Dim MODULUS, E, D, P, Q, DP, DQ, IQ As Byte()

        ' ---------  Set up stream to read the asn.1 encoded RSAPrivateKey blob  ------
        Dim mem As New MemoryStream(privkey)
        Dim binr As New BinaryReader(mem)    'wrap Memory Stream with BinaryReader for easy reading 
        Dim bt As Byte = 0
        Dim twobytes As UInt16 = 0
        Dim elems As Integer = 0
        Dim Resp As RSACryptoServiceProvider

        Try

            If Not LeeyerDelKey(binr) Then Return Nothing

            twobytes = binr.ReadUInt16
            ' Bytes 02 01 read little-endian give &H102, an INTEGER of length 1 whose value byte
            ' must then be 00.
            If twobytes <> &H102 Then 'version number
                Return Nothing
            End If

            bt = binr.ReadByte
            If bt <> &H0 Then
                Return Nothing
            End If

            '------  all private key components are Integer sequences ----
            elems = GetIntegerSize(binr)
            ' GetIntegerSize leaves the stream on the first significant byte, so each ReadBytes
            ' takes the value without leading zero bytes.
            MODULUS = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            E = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            D = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            P = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            Q = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            DP = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            DQ = binr.ReadBytes(elems)

            elems = GetIntegerSize(binr)
            IQ = binr.ReadBytes(elems)


            ' ------- create RSACryptoServiceProvider instance and initialize with private key -----
            Dim rsacsp As New RSACryptoServiceProvider()
            Dim RSAparams As New RSAParameters
            ' The fixed sizes of 256 and 128 bytes match a 2048-bit modulus; ImportParameters
            ' needs Modulus and D of one length and the five CRT values at half that length. The
            ' exponent is passed as read.
            RSAparams.Modulus = NormalizeInteger(MODULUS, 256)
            RSAparams.Exponent = E
            RSAparams.D = NormalizeInteger(D, 256)
            RSAparams.P = NormalizeInteger(P, 128)
            RSAparams.Q = NormalizeInteger(Q, 128)
            RSAparams.DP = NormalizeInteger(DP, 128)
            RSAparams.DQ = NormalizeInteger(DQ, 128)
            RSAparams.InverseQ = NormalizeInteger(IQ, 128)
            rsacsp.ImportParameters(RSAparams)
            Resp = rsacsp
            Return Resp
        Catch ex As Exception
            Return Nothing
        Finally
            binr.Close()
        End Try

    End Function

    ''' <summary>
    ''' Derives a 24-byte Triple DES key with PBKDF2 (Rfc2898DeriveBytes) from the password bytes,
    ''' salt and iteration count, then decrypts edata in the default CBC mode with the given IV;
    ''' returns Nothing if anything throws.
    ''' </summary>
    Private Function DecryptPBKDF2(ByVal edata() As Byte, ByVal salt() As Byte, ByVal IV() As Byte, ByVal secpswd As SecureString, ByVal iterations As Integer) As Byte()
        Dim unmanagedPswd As IntPtr = IntPtr.Zero
        Dim psbytes(secpswd.Length) As Byte

        ' Copies the password out as ANSI bytes through an unmanaged buffer that is zeroed and
        ' freed right after the copy.
        unmanagedPswd = Marshal.SecureStringToGlobalAllocAnsi(secpswd)
        Marshal.Copy(unmanagedPswd, psbytes, 0, psbytes.Length)
        Marshal.ZeroFreeGlobalAllocAnsi(unmanagedPswd)

        Try
            Dim kd As New Rfc2898DeriveBytes(psbytes, salt, iterations)
            Dim decAlg = TripleDES.Create()
            decAlg.Key = kd.GetBytes(24)
            decAlg.IV = IV
            Dim rawKey() As Byte = Nothing

            Dim PKCS8 As New MemoryStream
            Dim cs As New CryptoStream(PKCS8, decAlg.CreateDecryptor(), CryptoStreamMode.Write)
            cs.Write(edata, 0, edata.Length)
            cs.Flush()
            ' Close writes the final block and removes its padding; a wrong key normally leaves
            ' invalid padding, so it throws here and Nothing is returned.
            cs.Close()

            rawKey = PKCS8.ToArray
            Return rawKey
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole file unchanged as Base64; a read error throws to the caller, which is
    ''' inside AbrirCertificado's Try.
    ''' </summary>
    Private Function elCertificadoX(ByVal ArchivoCER As String) As String
        Dim lObjByteCert As Byte() = File.ReadAllBytes(ArchivoCER)

        Return Convert.ToBase64String(lObjByteCert)
    End Function

    ''' <summary>
    ''' Reads an INTEGER header and returns the number of value bytes left after dropping leading
    ''' zeros, leaving the stream on the first nonzero byte; a wrong tag returns 0 after consuming
    ''' one byte.
    ''' </summary>
    Private Function GetIntegerSize(ByVal binr As BinaryReader) As Integer
        Dim bt As Byte
        Dim lowbyte As Byte
        Dim highbyte As Byte
        Dim count As Integer


        bt = binr.ReadByte()
        If bt <> &H2 Then         ' expect integer
            Return 0
        End If

        bt = binr.ReadByte()
        If bt = &H81 Then
            count = binr.ReadByte()

        ElseIf bt = &H82 Then
            highbyte = binr.ReadByte()
            lowbyte = binr.ReadByte()
            ' Rebuilds the big-endian two-byte length by passing the low byte first to
            ' BitConverter, which assumes a little-endian machine; 82 01 01 gives 257.
            count = BitConverter.ToInt32(New Byte() {lowbyte, highbyte, &H0, &H0}, 0)
        Else
            count = CInt(bt) ' we already have the data size
        End If

        ' Example: 02 81 81 00 C3 gives count 129; the leading 00 is dropped to give 128, and the
        ' Seek backs up over the C3 just read.
        While binr.ReadByte() = &H0 ' remove high order zeros in data
            count -= 1          'last byte has valid data
        End While
        binr.BaseStream.Seek(-1, SeekOrigin.Current)
        Return count
    End Function

    ''' <summary>
    ''' Returns the text after the first "=" and adds one to byCuantos; without "=" it returns
    ''' Nothing and leaves the count unchanged. E.g. "CN=ABC" gives "ABC".
    ''' </summary>
    Private Function ObtenDato(ByVal deOnde As String, ByRef byCuantos As Byte) As String
        Dim shPosIgual As Short = InStr(deOnde, "=")
        Dim dato As String = Nothing


        If shPosIgual > 0 Then
            dato = Mid$(deOnde, shPosIgual + 1)
            byCuantos += 1
        End If

        ObtenDato = dato
    End Function

    ''' <summary>
    ''' Keeps only the decimal digits of Serie, then returns every second digit starting with the
    ''' second. Example: "3330303031" yields the digits at indexes 1, 3, 5, 7 and 9, giving "30001".
    ''' </summary>
    Private Function OtraSerie(ByVal Serie As Object) As String
        Dim laCadena, laOtraCadena As String

        For Each Digito As Char In Serie
            Select Case Digito
                Case Is = "0"
                    laCadena &= Digito
                Case Is = "1"
                    laCadena &= Digito
                Case Is = "2"
                    laCadena &= Digito
                Case Is = "3"
                    laCadena &= Digito
                Case Is = "4"
                    laCadena &= Digito
                Case Is = "5"
                    laCadena &= Digito
                Case Is = "6"
                    laCadena &= Digito
                Case Is = "7"
                    laCadena &= Digito
                Case Is = "8"
                    laCadena &= Digito
                Case Is = "9"
                    laCadena &= Digito
            End Select
        Next

        ' inLargo is raised both here and by Next, so Substring sees 2, 4, 6 and so on, and the last
        ' character of each prefix is the digit at index inLargo-1. With one digit, Nothing is
        ' returned; with none, laCadena is Nothing and Length throws, which AbrirCertificado
        ' catches.
        For inLargo As Integer = 1 To laCadena.Length - 1
            inLargo += 1
            Dim stPrefijo As String = laCadena.Substring(0, inLargo)
            laOtraCadena &= stPrefijo.Substring(stPrefijo.Length - 1, 1)
        Next

        Return laOtraCadena
    End Function

    ''' <summary>
    ''' Applies the stylesheet at path elXSLT to the XML at path elXML and removes CR LF pairs from
    ''' the output, while lone LF characters stay. There is no Try, so errors throw to the caller.
    ''' </summary>
    Function GeneraCadenaOriginal(ByVal elXML As String, ByVal elXSLT As String) As String
        Dim docXSLT As New XmlDocument()
        Dim docPadre As New XmlDocument()
        ' With no resolver, loading the invoice XML fetches no external resources such as a DTD.
        docPadre.XmlResolver = Nothing
        docPadre.Load(elXML)
        docXSLT.Load(elXSLT)

        Dim transformador As New System.Xml.Xsl.XslCompiledTransform()

        ' Enables the document() function and embedded script in the stylesheet, and the
        ' XmlUrlResolver lets xsl:include and xsl:import load other files.
        Dim settings As New System.Xml.Xsl.XsltSettings(True, True)
        Dim resolver As New System.Xml.XmlUrlResolver()

        transformador.Load(docXSLT, settings, resolver)

        Dim resultadoXSLT As New StringWriter()
        transformador.Transform(docPadre, Nothing, resultadoXSLT)

        Return resultadoXSLT.ToString.Replace(vbCrLf, Nothing)
    End Function

    ''' <summary>
    ''' Signs the UTF-8 bytes of CadenaOriginal with SHA-256 and the decrypted RSA key, using PKCS#1
    ''' v1.5 as RSACryptoServiceProvider does, and returns the signature in Base64. On failure it
    ''' returns Nothing with HayError set; a failed key-file read or a Nothing password throws
    ''' before the Try and reaches the caller.
    ''' </summary>
    Function Sellar(ByVal CadenaOriginal As String, ByVal ArchivoClavePrivada As String, ByVal lPassword As String) As String

        Dim lObjByteKey As Byte() = File.ReadAllBytes(ArchivoClavePrivada)

        Dim firma As Byte()

        Dim secPassword As New SecureString


        Dim sha256Obj As New SHA256Managed()

        mvError = False
        mvTextoError = Nothing

        secPassword.Clear()

        For Each Character As Char In lPassword.ToCharArray
            secPassword.AppendChar(Character)
        Next

        secPassword.MakeReadOnly()


        Dim rsaObjPriv As RSACryptoServiceProvider
        ' When decoding fails this is Nothing and SignData below throws, which is how a wrong
        ' password or a malformed key becomes an error in HayError.
        rsaObjPriv = DecodeEncryptedPrivateKeyInfo(lObjByteKey, secPassword)

        Dim Resp As String = Nothing

        Try
            firma = rsaObjPriv.SignData(System.Text.Encoding.UTF8.GetBytes(CadenaOriginal), sha256Obj)
            Resp = Convert.ToBase64String(firma)
        Catch ex As Exception
            mvError = True
            mvTextoError = ex.Message
        End Try
        Return Resp
    End Function

End Class

''' <summary>
''' Helper routines for a setup form: they run external programs and wait for them, configure a
''' MySQL service, and update Form1's notice panel, explanation label and picture boxes. Abrir is
''' the central step: it checks the file with HayArchivo, can poll for it with Pausando, and shows
''' Form1.grbAviso while the process runs. CrearBat and Configurar both go through Abrir, so each
''' command finishes before the next one starts.
''' </summary>
Public Class Auxiliar

    ''' <summary>
    ''' Writes one command line to laUdeDD &amp; "MiBatimovil" &amp; byNum &amp; ".bat" (for example
    ''' "C:\" and 1 give "C:\MiBatimovil1.bat"). Abrir runs it and waits for it to exit, and only
    ''' then is the file deleted, so the same number can be reused.
    ''' </summary>
    Private Sub CrearBat(ByVal elComando As String, ByVal laUdeDD As String, ByVal byNum As Byte)
        Dim intFicheroSalida As Short = FreeFile()
        Dim elArchiBat As String = laUdeDD & "MiBatimovil" & byNum.ToString & ".bat"
        FileOpen(intFicheroSalida, elArchiBat, OpenMode.Output, OpenAccess.Write)
        PrintLine(intFicheroSalida, elComando)
        FileClose(intFicheroSalida)
        Abrir(elArchiBat)
        Kill(elArchiBat)
    End Sub

    ''' <summary>
    ''' Busy-waits while calling DoEvents so the form keeps responding. The loop stops once the
    ''' second count passes 4, which takes about four to five seconds.
    ''' </summary>
    Private Sub Pausando()
        Dim momento As Date = Now
        Dim time As Date
        Do
            time = Now
            Application.DoEvents()
        Loop While DateDiff(DateInterval.Second, momento, time) <= 4
    End Sub

    ''' <summary>
    ''' Because the parameter is ByRef, this replaces the caller's text with the shared opening used
    ''' by cases 1 and 2.
    ''' </summary>
    Private Sub TextoIni1y2(ByRef elTexto As String)
        elTexto = "Esta opción instala SeldaZo junto con los demás programas." & vbNewLine & vbNewLine
    End Sub

    Public Sub Abrir(ByVal ruta As String, Optional ByVal parametro As String = Nothing, Optional ByVal blSeDebeCrear As Boolean = False)
        Try
            If blSeDebeCrear Then
                ' Polls up to five times with a pause after each miss, so a file that another
                ' process is still creating gets about 25 seconds to appear.
                For i As Byte = 1 To 5
                    If HayArchivo(ruta) Then Exit For
                    Pausando()
                Next
            End If
            If HayArchivo(ruta) Then
                Form1.grbAviso.Visible = True
                Dim myApp As Process
                myApp = Process.Start(ruta, parametro)
                ' Blocks until the started program exits, so the notice panel stays visible for
                ' the whole run.
                myApp.WaitForExit()
                myApp.Dispose()
                Form1.grbAviso.Visible = False
            Else
                MsgBox("No fue posible localizar el archivo" & vbNewLine & vbNewLine & ruta, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Atención")
            End If
        Catch
            MsgBox("Error, ejecutando " & ruta, MsgBoxStyle.Critical, "ERROR")
        End Try
    End Sub

    Public Function Configurar(ByVal is64bit As Boolean, ByVal laUdeDD As String) As Boolean
        Dim strEx86 As String = Nothing
        Dim strServiceName As String = "MySQLPZ"
        ' On a 64-bit system the path goes to "Program Files (x86)"; otherwise strEx86 stays
        ' Nothing and adds nothing to the path.
        If is64bit Then strEx86 = " (x86)"
        Form1.grbAviso.Visible = True
        Abrir(laUdeDD & "Program Files" & strEx86 & "\MySQL\MySQL Server 5.1\bin\MySQLInstanceConfig.exe", _
              "-i -q """ & "-l" & laUdeDD & "BitacoraInstalacionInstancia.txt" & """ ServerType=DEVELOPMENT DatabaseType=MYISAM " & _
              "ConnectionUsage=DSS Port=3306 ServiceName=" & strServiceName & " RootPassword=<ROOT_PASSWORD> RootCurrentPassword=", _
              True)
        ' These run in order, each waiting for the previous one: start the service, set it to
        ' start automatically, then restart it after 60000 ms on each of three failures and reset
        ' the failure count after 86400 seconds.
        CrearBat("net start " & strServiceName, laUdeDD, 1)
        CrearBat("sc config " & strServiceName & " start=auto", laUdeDD, 2)
        CrearBat("sc failure " & strServiceName & " actions=restart/60000/restart/60000/restart/60000 reset=86400", laUdeDD, 2)
        Form1.grbAviso.Visible = False
    End Function

    Public Function DameTexto(ByVal byTexto As Byte, ByVal elPictureBox As PictureBox) As String
        Dim strElTexto1 As String = Nothing
        ' Aligns the explanation label with the picture box the text describes.
        Form1.lblExplica.Top = elPictureBox.Top
        Select Case byTexto
            Case 1
                TextoIni1y2(strElTexto1)
                strElTexto1 = strElTexto1 & "Se instala además el motor de bases de datos en el equipo actual, el cual funcionará como SERVIDOR."
            Case 2
                TextoIni1y2(strElTexto1)
                strElTexto1 = strElTexto1 & "No instalará el motor de bases de datos, por lo que el equipo actual funcionará como una TERMINAL de la red."
            Case 3
                strElTexto1 = "Inicia el proceso de instalación de SeldaZo"
            Case 4
                strElTexto1 = "Inicia la instalación automática de todos los programas, según la opción elegida (servidor o terminal)."
            Case 5
                strElTexto1 = "Herramienta auxiliar (opcional), para control de la información contenida en las bases de datos y sus tablas."
            Case 6
                strElTexto1 = "Instala el motor de bases de datos, MySQL."
            Case 7
                strElTexto1 = "Instalación del software «SeldaZo» con todos sus componentes."
            Case 8
                strElTexto1 = "Este software se requiere para conectar a «SeldaZo» y sus reportes, con las bases de datos de MySQL."
            Case 9
                strElTexto1 = "Crystal Reports es necesario para editar los reportes y formatos de impresión de «SeldaZo», así como para crear nuevos formatos o reportes."
            Case 10
                strElTexto1 = "Este software se utiliza para abrir los archivos de certificados de sellos digitales (CSD), así como para generar el sello digital de un documento CFDI (Comprobante Fiscal Digital por Internet)."
            Case 11
                strElTexto1 = "PDFCreator es una 'impresora virtual' por medio de la cual es posible generar archivos PDF (Portable Document Format), requeridos en 'facturación electrónica' o para exportar a este formato la información de cualquiera de los reportes de «SeldaZo»."
            Case 12
                strElTexto1 = "Permite elegir los programas que desea instalar."
        End Select
        Return strElTexto1
    End Function

    Public Function GetOSArchitecture() As String
        Dim objClass As Management.ManagementClass = Nothing
        ' This default is returned if no instance has an OSArchitecture property; on an exception
        ' the result becomes an empty string.
        Dim strSO As String = "32 bits"
        Try
            objClass = New Management.ManagementClass("Win32_OperatingSystem")
            For Each objOperatingSystem As Management.ManagementObject In objClass.GetInstances
                For Each osProperty As Management.PropertyData In objOperatingSystem.Properties
                    If osProperty.Name = "OSArchitecture" Then
                        strSO = osProperty.Value.ToString
                        ' This leaves only the property loop; the outer loop goes on to any other
                        ' instances.
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            strSO = String.Empty
        Finally
            If objClass IsNot Nothing Then objClass.Dispose()
        End Try
        Return strSO
    End Function

    Public Function HayArchivo(ByVal Archivo As String) As Boolean
        HayArchivo = False
        Try
            If Archivo <> Space(0) Then
                ' Dir$ returns the matched name only when the file exists. Errors such as a
                ' malformed path are swallowed, so the result stays False.
                HayArchivo = (Dir$(Archivo, vbNormal) <> Space(0))
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Sub LosProgsRestantes(ByVal blServidor As Boolean, ByVal blMostrar As Boolean)
        With Form1
            If blMostrar Then
                ' PictureBox4 is shown only when both blMostrar and blServidor are true;
                ' PictureBox5 to PictureBox9 simply follow blMostrar.
                .PictureBox4.Visible = blServidor
            Else
                .PictureBox4.Visible = False
            End If
            .PictureBox5.Visible = blMostrar
            .PictureBox6.Visible = blMostrar
            .PictureBox7.Visible = blMostrar
            .PictureBox8.Visible = blMostrar
            .PictureBox9.Visible = blMostrar
        End With
    End Sub

End Class

Imports System.Windows.Forms

''' <summary>
''' Builds the side menu from buttons kept in creation order. Each button's Tag holds "parent
''' flag,index,parent index,procedure", which BotonClick reads back.
''' </summary>
Public Class DashBoard
#Region "VARIABLES"
  ''' <summary>
  ''' Starts True, so the menu counts as expanded and the first MenuClick collapses it.
  ''' </summary>
  Private blAnchote As Boolean = True
  Private objControl As Control
  Private shUltimoTop As Short
  Private shUltimoPadre As Short
  Private shAnchoPanelMnu As Short
  Private mBotones(-1) As Button
#End Region

#Region "PROPIEDADES"
  Dim mvAltoBoton As Byte = 40
  Dim mvBotonesPlanos As Boolean = True
  Dim mvColorFondo As Color
  Dim mvColorLetras As Color
  Dim mvEspaciosTextoBot As Byte = 5
  Dim mvForm As Form
  Dim mvFont As Font
  Dim mvImgList As ImageList
  Dim mvMargen As Byte = 20
  Dim mvMouseDownBackColor As Color = Color.Transparent
  Dim mvMouseOverBackColor As Color = Color.Transparent
  Dim mvNombrePanelLogo As String = "pnlLogo"
  Dim mvNombrePanelMenu As String = "pnlPrincipal"
  Dim mvNombrePanelPrincipal As String = "panelCompleto"
  Dim mvObjProcedimientos As Object = Nothing
  Dim mvPaddingIzquierdo As Byte = 25
  Dim mvSeparacionEntreBot As Byte = 5

  '/// Indica la altura que tendrán los botones dentro del menu
  Public WriteOnly Property AltoBoton() As Byte
    Set(ByVal value As Byte)
      mvAltoBoton = value
    End Set
  End Property

  '/// Indica si los botones se dibujaran planos o 3D (tipo Windows XP)
  Public WriteOnly Property BotonesPlanos() As Boolean
    Set(ByVal value As Boolean)
      mvBotonesPlanos = value
    End Set
  End Property

  '/// Indica el color de fondo del menu
  Public WriteOnly Property ColorFondo() As Color
    Set(ByVal value As Color)
      mvColorFondo = value
    End Set
  End Property

  '/// Indica el color de las letras contenidas dentro de los botones
  Public WriteOnly Property ColorLetras() As Color
    Set(ByVal value As Color)
      mvColorLetras = value
    End Set
  End Property

  '/// Indica el numero de espacios que habrá entre la imagen y el texto del botón
  Public WriteOnly Property EspaciosAntesDelTexto() As Byte
    Set(ByVal value As Byte)
      mvEspaciosTextoBot = value
    End Set
  End Property

  '/// Indica la tipografía de las letras del menu
  Public WriteOnly Property Font() As Font
    Set(ByVal value As Font)
      mvFont = value
    End Set
  End Property

  '/// Indica cual será el formulario contenedor del menu
  Public WriteOnly Property FormularioDB() As Form
    Set(ByVal value As Form)
      mvForm = value
    End Set
  End Property

  '/// Indica la lista de imagenes que se utilizaran
  Public WriteOnly Property ListaDeImagenes() As ImageList
    Set(ByVal value As ImageList)
      mvImgList = value
    End Set
  End Property

  '/// Indica los pixeles de separación entre el borde del menu y los botones
  Public WriteOnly Property Margen() As Byte
    Set(ByVal value As Byte)
      mvMargen = value
    End Set
  End Property

  '/// Indica que color tendra el menu al pulsar un boton
  Public WriteOnly Property MouseDownBackColor() As Color
    Set(ByVal value As Color)
      mvMouseDownBackColor = value
    End Set
  End Property

  '/// Indica que color tendra el menu al pasar el mouse por cada boton
  Public WriteOnly Property MouseOverBackColor() As Color
    Set(ByVal value As Color)
      mvMouseOverBackColor = value
    End Set
  End Property

  '/// Indica el objeto a cuyos métodos invocará al pulsar cada boton
  Public WriteOnly Property ObjetoDeProcedimientos() As Object
    Set(ByVal value As Object)
      mvObjProcedimientos = value
    End Set
  End Property

  '/// Indica los pixeles de separación entre el borde izquierdo del botón con el texto del mismo
  Public WriteOnly Property PaddingIzquierdo() As Byte
    Set(ByVal value As Byte)
      mvPaddingIzquierdo = value
    End Set
  End Property

  '/// Indica el nombre del panel (Drawing.Panel) que hará el choro como logo del menu
  Public WriteOnly Property PanelLogo() As String
    Set(ByVal value As String)
      mvNombrePanelLogo = value
    End Set
  End Property

  '/// Indica el nombre del panel (Drawing.Panel) que fungirá como Dashboard
  Public WriteOnly Property PanelMenu() As String
    Set(ByVal value As String)
      mvNombrePanelMenu = value
      ' FormularioDB and PanelPrincipal must be set before this, because the panel is looked up
      ' through them. The width read here is the expanded width that MenuClick returns to.
      objControl = mvForm.Controls(mvNombrePanelPrincipal).Controls(mvNombrePanelMenu)
      shAnchoPanelMnu = objControl.Width
    End Set
  End Property

  '/// Indica el nombre del panel (Drawing.Panel) contenedor de todo
  Public WriteOnly Property PanelPrincipal() As String
    Set(ByVal value As String)
      mvNombrePanelPrincipal = value
    End Set
  End Property

  '/// Indica los pixeles de separación en Y entre cada botón
  Public WriteOnly Property SeparacionBotones() As Byte
    Set(ByVal value As Byte)
      mvSeparacionEntreBot = value
    End Set
  End Property

#End Region

#Region "MÉTODOS PÚBLICOS"
  ''' <summary>
  ''' Only a form that is not yet visible is embedded, and TopLevel must be False before it can be
  ''' added to the panel. A form that is already visible is only restored and brought to the front.
  ''' </summary>
  Public Sub AbrirFormulario(ByVal Formulario As Form, ByVal ColorFondo As Color, ByVal PanelContenedor As Panel)
    'se lanza un formulario en el panel indicado
    If Formulario.Visible = False Then
      Formulario.TopLevel = False
      Formulario.Dock = DockStyle.Fill
      Formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
      Formulario.BackColor = ColorFondo
      PanelContenedor.Controls.Add(Formulario)
    End If

    Formulario.WindowState = FormWindowState.Normal
    Formulario.BringToFront()
    Formulario.Show()
  End Sub

  Public Sub BorrarBotones()
    '/// Quitamos todos los botones y RE-dimensionamos el arreglo
    For X As Integer = 0 To mBotones.Length - 1
      With mBotones(X)
        .Parent.Controls.Remove(mBotones(X))
        If .Image IsNot Nothing Then .Image.Dispose()
        .Dispose()
      End With
    Next
    ' Leaves an empty array, so the next CrearBoton starts again at index 0 and re-reads the logo
    ' position.
    ReDim mBotones(-1)
  End Sub

  '/// Añade un botón al panel destinado como menu
  Public Sub CrearBoton(ByVal TieneAcceso As Boolean, ByVal Texto As String, ByVal Nombre As String, Optional ByVal blPadre As Boolean = True, Optional ByVal Imagen As Short = -1, Optional ByVal Procedimiento As String = Nothing)
    ' Without access no button is made and no index is used.
    If TieneAcceso = True Then
      '/// Redimensionamos el arreglo de Botones
      Dim iCantBot As Integer = mBotones.Length
      ReDim Preserve mBotones(iCantBot)
      '/// Creamos al nuevo Boton y nos ahorramos ciclos (mBotones en vez de mBotones(iCantBot))
      mBotones(iCantBot) = New Button
      With mBotones(iCantBot)
        ' The first button goes under the logo panel: a logo at Top 0 with Height 60 and
        ' separation 5 gives Top 65. It also becomes the current parent even when blPadre is
        ' False.
        If iCantBot = 0 Then
          shUltimoPadre = iCantBot
          objControl = mvForm.Controls(mvNombrePanelPrincipal).Controls(mvNombrePanelMenu).Controls(mvNombrePanelLogo)
          shUltimoTop = objControl.Top + objControl.Height + mvSeparacionEntreBot
          .Top = shUltimoTop
        Else
          ' Only parents move the running Top down, using the first button's height: 65 + 40 + 5 =
          ' 110. Children share their parent's Top and are placed when the group expands.
          If blPadre = True Then
            shUltimoTop += mBotones(0).Height + mvSeparacionEntreBot
            shUltimoPadre = iCantBot
          End If
          .Top = shUltimoTop
        End If
        objControl = mvForm.Controls(mvNombrePanelPrincipal).Controls(mvNombrePanelMenu)
        .Name = Nombre
        .Parent = objControl
        .Width = objControl.Width - mvMargen
        .Height = mvAltoBoton
        .BackColor = Color.Transparent
        .Left = 3
        If mvBotonesPlanos = True Then
          .FlatStyle = FlatStyle.Flat
          .BackColor = mvColorFondo
          .FlatAppearance.BorderSize = 0
          .FlatAppearance.MouseOverBackColor = mvMouseOverBackColor
          .FlatAppearance.MouseDownBackColor = mvMouseDownBackColor
        Else
          .FlatStyle = FlatStyle.System
          .Width -= 25
          .Left += 5
        End If
        .Padding = New System.Windows.Forms.Padding(IIf(blPadre = True, 0, mvPaddingIzquierdo), 0, 0, 0)
        .Text = Space(mvEspaciosTextoBot) & Texto
        .Font = mvFont
        .ForeColor = mvColorLetras
        ' Children record the most recent parent, so each child must be created right after its
        ' parent and before the next parent. The procedure name cannot contain commas, since it is
        ' read back as the fourth field.
        .Tag = IIf(blPadre = True, 1, 0).ToString & "," & iCantBot.ToString & "," & IIf(blPadre = True, -1, shUltimoPadre).ToString & "," & Procedimiento
        .TextAlign = ContentAlignment.MiddleLeft
        If Imagen <> -1 Then
          .ImageAlign = ContentAlignment.MiddleLeft
          ' ListaDeImagenes must be set whenever Imagen is not -1.
          .Image = mvImgList.Images(Imagen)
        End If
        ' Children stay hidden until their parent is clicked.
        .Visible = blPadre

        AddHandler mBotones(iCantBot).Click, AddressOf BotonClick
        objControl.Controls.Add(mBotones(iCantBot))
      End With
    End If
  End Sub

  '/// Contraer y expandir el menu
  Public Sub MenuClick()
    Dim U As New Utilerias
    Dim X As Short
    Dim intDel As Short
    Dim intPasoFinal As Short
    Dim intPaso As Short
    Dim mvIncremento As Short = 5

    ' With a panel width of 200, expanding steps through 25, 45 ... 185 and collapsing through
    ' 180, 160 ... 20. The line after the loop sets the exact end width (200 or 5), which the
    ' steps skip.
    blAnchote = Not blAnchote
    objControl = mvForm.Controls(mvNombrePanelPrincipal).Controls(mvNombrePanelMenu)
    If shAnchoPanelMnu = 0 Then shAnchoPanelMnu = objControl.Width
    If blAnchote = True Then
      intPaso = 20
      intDel = mvIncremento + intPaso
      intPasoFinal = shAnchoPanelMnu
    Else
      intPaso = -20
      intDel = shAnchoPanelMnu + intPaso
      intPasoFinal = mvIncremento
    End If

    For X = intDel To intPasoFinal Step intPaso
      objControl.Width = X
      ' Repaints on each step because the loop does not return to the message loop between steps.
      mvForm.Refresh()
      U.Sleep(9)
    Next
    objControl.Width = intPasoFinal
    U = Nothing
  End Sub

  '/// Cierra un formulario en el panel indicado que fungirá como contenedor
  Public Sub QuitarFormulario(ByVal Formulario As Form, ByVal PanelContenedor As Panel)
    'se remueve un formulario del panel
    Formulario.Hide()
    PanelContenedor.Controls.Remove(Formulario)
  End Sub

#End Region

#Region "MÉTODOS PRIVADOS"
  '/// Evento de click a cada botón en el DashBoard
  Private Sub BotonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim boton As Button = CType(sender, Button)
    Dim arrTag() As String = Split(boton.Tag, ",")
    ' A parent with children only shows or hides them. Its procedure runs only when it is the last
    ' button or the next button is another parent.
    Dim boEsPadre As Boolean = (arrTag(0) = 1)
    Dim intIDBoton As String = arrTag(1)
    '/// Obtenemos el metodo/procedimiento
    Dim StrProc As String = arrTag(3)

    '/// Si es boton padre
    If boEsPadre = True Then
      Dim blNoExecute As Boolean = False
      '/// Sí no es el último botón
      If intIDBoton < mBotones.Length - 1 Then
        Dim X As Short
        Dim Arr() As String = Split(mBotones(intIDBoton + 1).Tag, ",")
        ' The first child's visibility decides whether the group opens or closes.
        Dim blVisible As Boolean = mBotones(intIDBoton + 1).Visible

        If Arr(0) = 0 Then
          ' Visible buttons below are restacked from just under the clicked one. Hidden buttons of
          ' other groups keep their old Top.
          Dim t As Integer = boton.Top + boton.Height + mvSeparacionEntreBot
          blNoExecute = True
          For X = intIDBoton + 1 To mBotones.Length - 1
            Arr = Split(mBotones(X).Tag, ",")

            If blVisible = True Then
              If Arr(2) = intIDBoton Then
                mBotones(X).Visible = False
              Else
                If mBotones(X).Visible = True Then
                  mBotones(X).Top = t
                  t = t + (mBotones(X).Height + mvSeparacionEntreBot)
                End If
              End If
            Else
              If Arr(2) = intIDBoton Then
                mBotones(X).Top = t
                mBotones(X).Visible = True
                t = t + (mBotones(X).Height + mvSeparacionEntreBot)
              Else
                If mBotones(X).Visible = True Then
                  mBotones(X).Top = t
                  t = t + (mBotones(X).Height + mvSeparacionEntreBot)
                End If
              End If
            End If
          Next
        End If
      End If

      If blNoExecute = False Then
        EjecutarMetodo(StrProc, boton.Name)
      End If
    Else
      EjecutarMetodo(StrProc, boton.Name)
    End If
  End Sub

  Private Sub EjecutarMetodo(ByVal Procedimiento As String, ByVal NombreBoton As String)
    ' An empty or blank procedure name means the button calls nothing.
    If Trim(Procedimiento) <> Nothing Then
      Try
        mvForm.Controls(mvNombrePanelPrincipal).Focus()
        ' Late-bound call that passes the button name, so the target must be a public method
        ' taking one String argument.
        CallByName(mvObjProcedimientos, Procedimiento, _
                   CallType.Method, NombreBoton)
      Catch ex As Exception
        MsgBox("Sucedió un error al intentar ejecutar el método «" + Procedimiento + "()», con el objeto «" + _
               NombreObjeto() + "»." + vbCrLf + vbCrLf + _
               "El método, o el objeto, es incorrecto; o tiene errores en el código.", MsgBoxStyle.Critical, "Error detectado")
      End Try
    End If
  End Sub

  Private Function NombreObjeto() As String
    Try
      Return CStr(mvObjProcedimientos.name)
    Catch
      Return TypeName(mvObjProcedimientos)
    End Try
  End Function
#End Region

End Class

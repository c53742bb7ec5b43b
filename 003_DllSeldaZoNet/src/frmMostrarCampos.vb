Imports System.IO
Imports System.Threading

''' <summary>
''' Fills the grid from a saved quotation file and sends a screenshot of itself. Load picks and
''' orders the columns from the "configura" settings, then reads the file and looks each key up in
''' the products table. The send button captures the window and passes it to mWhatsAppMsge.
''' </summary>
Public Class frmMostrarCampos

    Dim prDatosProducto As String = Nothing
    ''' <summary>
    ''' Path of the quotation file read in Load, so it must be set before the form is shown. The
    ''' file holds six lines of totals, then four lines per item.
    ''' </summary>
    Public pbArchivo As String
    ''' <summary>
    ''' Passed as the first argument to SendMsg when the send button is clicked.
    ''' </summary>
    Public pbTelesforoCte As String


    Private Sub btnCancelar_Click(ByVal sender As System.Object,
                                  ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Disposing the form closes it and releases its controls.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Adds a field only when its "CT-" setting is greater than zero, so zero or a negative value
    ''' hides that column. Both collections grow together, which keeps a field name and its order at
    ''' the same index. For example, if CT-Marca reads 3, "Marca" is added with order 3.
    ''' </summary>
    Private Sub SiAgrega(ByRef clnCampos As Collection,
                         ByVal Dato As String,
                         clnOrdens As Collection)

        Dim prmOrden As Short

        prmOrden = LeeDato("CT-" & Dato, "configura")
        If prmOrden > 0 Then
            clnOrdens.Add(prmOrden)
            clnCampos.Add(Dato)
        End If

    End Sub

    Private Sub frmMostrarCampos_Load(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles MyBase.Load

        Dim clnCampos As New Collection
        Dim clnOrdens As New Collection
        Dim prmCampos() As String
        Dim prmOrdens() As Short
        Dim prmI, prmJ As Integer, prmTmpN As Byte
        Dim prmTmpS As String
        Dim prmTotalColumnas As Byte
        Dim prmRenglon As Short
        Dim prmClave As String
        Dim prmCantidad, prmPrecio As Single
        Dim prmRsProducto As Odbc.OdbcDataReader
        Dim prmRsTmp As Odbc.OdbcDataReader

        ' The form fills the screen less 100 pixels in each direction and is centered. On a
        ' 1920-wide screen it is 1820 wide with Left = 50.
        Me.Width = My.Computer.Screen.Bounds.Width - 100
        Me.Height = My.Computer.Screen.Bounds.Height - 100
        Me.BackColor = System.Drawing.ColorTranslator.FromWin32(pblDG.ColorFondo)
        Me.Left = (My.Computer.Screen.Bounds.Width - Me.Width) \ 2
        Me.Top = (My.Computer.Screen.Bounds.Height - Me.Height) \ 2
        ' Opened before any AbrirConsulta call below.
        AbrirBdD(True)

        SiAgrega(clnCampos, "Clave", clnOrdens)
        SiAgrega(clnCampos, "Descrip", clnOrdens)
        SiAgrega(clnCampos, "Costo", clnOrdens)
        SiAgrega(clnCampos, "Existencia", clnOrdens)
        ' Empty arrays with Length 0, so the copy loop below can append by growing each one a slot
        ' at a time.
        ReDim prmCampos(-1)
        ReDim prmOrdens(-1)
        For prmI = 1 To 5
            SiAgrega(clnCampos, "Precio" & prmI.ToString, clnOrdens)
        Next
        SiAgrega(clnCampos, "Marca", clnOrdens)
        SiAgrega(clnCampos, "Medida", clnOrdens)
        SiAgrega(clnCampos, "Ubicacion", clnOrdens)
        SiAgrega(clnCampos, "Cantidad", clnOrdens)
        SiAgrega(clnCampos, "ElPrecio", clnOrdens)
        SiAgrega(clnCampos, "Importe", clnOrdens)

        prmTotalColumnas = clnCampos.Count
        ' Collection items are 1-based while the arrays are 0-based. Each pass grows both arrays
        ' by one and fills the new last slot.
        For prmI = 1 To prmTotalColumnas
            ReDim Preserve prmCampos(0 To prmCampos.Length)
            prmCampos(prmCampos.Length - 1) = clnCampos.Item(prmI)
            ReDim Preserve prmOrdens(0 To prmOrdens.Length)
            prmOrdens(prmOrdens.Length - 1) = clnOrdens.Item(prmI)
        Next

        ' Bubble sort by ascending order that swaps the names in the same step, so each name stays
        ' with its order. Equal orders keep the candidate order above because only a strictly
        ' greater value swaps. For example, Clave=3, Descrip=1, Costo=2 becomes Descrip, Costo,
        ' Clave.
        For prmI = 0 To prmOrdens.Length - 2
            For prmJ = 0 To prmOrdens.Length - 2
                If prmOrdens(prmJ) > prmOrdens(prmJ + 1) Then
                    prmTmpN = prmOrdens(prmJ)
                    prmOrdens(prmJ) = prmOrdens(prmJ + 1)
                    prmOrdens(prmJ + 1) = prmTmpN

                    prmTmpS = prmCampos(prmJ)
                    prmCampos(prmJ) = prmCampos(prmJ + 1)
                    prmCampos(prmJ + 1) = prmTmpS
                End If
            Next
        Next

        With Me.dtgCotizacion
            .Rows.Clear()
            .Columns.Clear()
            .RowTemplate.Height = 25
            .Font = New Font("Microsoft Sans Serif", 10)
            .BackgroundColor = System.Drawing.ColorTranslator.FromWin32(pblDG.ColorFondo)
            .RowsDefaultCellStyle.BackColor = Color.White
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

            ' Columns are named Col0, Col1... by sorted position, and column index prmI matches
            ' prmCampos(prmI) when the rows are filled. Only Descrip and ElPrecio get a friendlier
            ' header.
            For prmI = 0 To prmOrdens.Length - 1
                prmTmpS = prmCampos(prmI)
                If prmTmpS.ToUpper = "descrip".ToUpper Then
                    prmTmpS = "Descripción"
                Else
                    If prmTmpS.ToUpper = "ElPrecio".ToUpper Then
                        prmTmpS = "Precio vta."
                    End If
                End If
                .Columns.Add("Col" & prmI.ToString, prmTmpS)
                ' Any field containing "Precio" (Precio1-5 and ElPrecio), plus Importe and
                ' Cantidad, is right-aligned with two decimals. 1234.5 shows as 1,234.50 in a
                ' culture that uses those separators. Costo and Existencia stay left-aligned and
                ' unformatted.
                If InStr(prmCampos(prmI).ToUpper, "Precio".ToUpper) > 0 Or prmCampos(prmI).ToUpper = "Importe".ToUpper Or prmCampos(prmI).ToUpper = "Cantidad".ToUpper Then
                    .Columns("Col" & prmI.ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns("Col" & prmI.ToString).DefaultCellStyle.Format = "#,0.00"
                Else
                    .Columns("Col" & prmI.ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            Next
        End With

        Using prmArchivo As New StreamReader(pbArchivo)
            ' An empty file leaves the totals and the grid blank.
            If Not (prmArchivo.EndOfStream) Then

                ' The six total lines are shown exactly as stored, with no parsing.
                lblSubtotal.Text = prmArchivo.ReadLine
                Descuento.Text = prmArchivo.ReadLine
                Subtotal.Text = prmArchivo.ReadLine
                IVA.Text = prmArchivo.ReadLine
                IEPS.Text = prmArchivo.ReadLine
                Total.Text = prmArchivo.ReadLine

                Do While Not (prmArchivo.EndOfStream)
                    ' Grows the grid by one row, then turns prmRenglon into the 0-based index of
                    ' that new row.
                    prmRenglon = dtgCotizacion.RowCount + 1
                    dtgCotizacion.RowCount = prmRenglon
                    prmRenglon -= 1
                    ' Each record is four lines: key, quantity, an ignored line, and sale price.
                    ' Quantity and price are converted implicitly, so non-numeric text throws.
                    prmClave = prmArchivo.ReadLine
                    prmCantidad = prmArchivo.ReadLine
                    prmArchivo.ReadLine()
                    prmPrecio = prmArchivo.ReadLine

                    ' Single quotes in the key are doubled for the SQL literal. If AbrirConsulta
                    ' returns False, the row that was just added stays empty.
                    If AbrirConsulta(prmRsProducto, "productos WHERE Clave = '" & prmClave.Replace("'", "''") & "' LIMIT 1", "*") Then
                        ' Key, quantity and sale price come from the file. Importe is computed.
                        ' Medida and Marca come from a second lookup. Every other field is read
                        ' from the product row under its own name.
                        For prmI = 0 To prmCampos.Length - 1
                            If prmCampos(prmI).ToUpper = "Clave".ToUpper Then
                                dtgCotizacion.Item(prmI, prmRenglon).Value = prmClave
                            Else
                                If prmCampos(prmI).ToUpper = "Descrip".ToUpper Then
                                    dtgCotizacion.Item(prmI, prmRenglon).Value = prmRsProducto.Item("Descrip")
                                Else
                                    If prmCampos(prmI).ToUpper = "Cantidad".ToUpper Then
                                        dtgCotizacion.Item(prmI, prmRenglon).Value = prmCantidad
                                    Else
                                        If prmCampos(prmI).ToUpper = "ElPrecio".ToUpper Then
                                            dtgCotizacion.Item(prmI, prmRenglon).Value = prmPrecio
                                        Else
                                            If prmCampos(prmI).ToUpper = "Importe".ToUpper Then
                                                ' For example, a price of 40 and a quantity of 2.5
                                                ' give 100.
                                                dtgCotizacion.Item(prmI, prmRenglon).Value = prmPrecio * prmCantidad
                                            Else
                                                If prmCampos(prmI).ToUpper = "Medida".ToUpper Then
                                                    ' The unit comes from the medidas row whose Id is
                                                    ' the product's UnidadMedida, read from its Medida
                                                    ' column.
                                                    If AbrirConsulta(prmRsTmp, "medidas WHERE Id = " & prmRsProducto.Item("UnidadMedida") & " LIMIT 1", "*") Then
                                                        dtgCotizacion.Item(prmI, prmRenglon).Value = prmRsTmp.Item(prmCampos(prmI))
                                                    End If
                                                Else
                                                    If prmCampos(prmI).ToUpper = "Marca".ToUpper Then
                                                        ' The product's Marca value is the Id used to look
                                                        ' up marcas, and that row's Marca column is shown.
                                                        If AbrirConsulta(prmRsTmp, "marcas WHERE Id = " & prmRsProducto.Item(prmCampos(prmI)) & " LIMIT 1", "*") Then
                                                            dtgCotizacion.Item(prmI, prmRenglon).Value = prmRsTmp.Item(prmCampos(prmI))
                                                        End If
                                                    Else
                                                        dtgCotizacion.Item(prmI, prmRenglon).Value = prmRsProducto.Item(prmCampos(prmI))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If

                Loop
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Blocks the UI thread for the whole wait. A Short limits the wait to 32767 ms.
    ''' </summary>
    Private Sub Sleep(ByVal Milisegundos As Short)
        ' Pausa el proceso la cantidad que yo le diga en milisegundos.
        Thread.Sleep(Milisegundos)
    End Sub


    Private Sub btnWA_Click(ByVal sender As System.Object,
                            ByVal e As System.EventArgs) Handles btnWA.Click

        Dim prmMensaje As New mWhatsAppMsge

        ' Hidden so the button does not appear in the capture, and DoEvents repaints the form
        ' before the keystroke.
        btnWA.Visible = False
        Application.DoEvents()
        ' Alt+Print Screen puts an image of the active window on the clipboard. The clipboard is
        ' emptied first and then checked every 900 ms, ten times at most, until the image arrives.
        Clipboard.Clear()
        SendKeys.SendWait("%{PRTSC}")
        Dim prmEsperas As Integer = 0
        Do
            Sleep(900)
            prmEsperas += 1
        Loop Until Clipboard.ContainsImage() OrElse prmEsperas = 10
        prmMensaje.Images.Add(CType(Clipboard.GetDataObject().GetData("Bitmap"), System.Drawing.Bitmap))
        ' The caption, the 10000 value and the CT-WA-Desktop setting are passed to SendMsg
        ' unchanged.
        prmMensaje.SendMsg(pbTelesforoCte, "Datos de la cotización", 10000, LeeDato("CT-WA-Desktop", "configura"))
        btnCancelar.Visible = True
        ' Both buttons are shown again once SendMsg returns.
        btnWA.Visible = True
        Application.DoEvents()

    End Sub

End Class

' Lets the user pick a destination warehouse and position for relocating products, and returns the
' choice through public fields rather than a return value. Cancel leaves pbReubicatumEst False. A
' confirmed relocation sets it True and overwrites pbAlmacen and pbPosicion, which until then hold
' the values the selection is checked against. Window coordinates are loaded when the handle is
' created, and saved, with the database closed, on disposal.
Imports System.Windows.Forms

Public Class frmReubicar
    ''' <summary>
    ''' True only after a confirmed relocation; callers check it before reading pbAlmacen and
    ''' pbPosicion.
    ''' </summary>
    Public pbReubicatumEst As Boolean = False
    Public pbAlmacen As String
    Public pbPosicion As String

    Private Sub frmReubicar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = Color.Bisque
    End Sub

    Private Sub frmReubicar_HandleCreated(sender As Object, e As EventArgs) Handles MyBase.HandleCreated
        Dim miClaseFormularios As New pelmeDex.deFormularios()

        miClaseFormularios.LeerCoordenadas(Me, Principal.pblDG.cArchivoCoordenadas, Nothing, True)
    End Sub

    Private Sub frmReubicar_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        Dim miClaseFormularios As New pelmeDex.deFormularios()

        Principal.CierraBdD()
        miClaseFormularios.GrabarCoordenadas(Me, Principal.pblDG.cArchivoCoordenadas)
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        pbReubicatumEst = False

        Me.Hide()
    End Sub

    Private Sub frmReubicar_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim miClaseFormularios As New pelmeDex.deFormularios() With {.Formulario = Me}
        miClaseFormularios.MoverFormulario(e)
    End Sub

    Private Sub btnReubicar_Click(sender As System.Object, e As System.EventArgs) Handles btnReubicar.Click
        ' Rejects a destination whose warehouse and position texts both equal the stored origin
        ' values.
        If cmbAlmacenes.Text = pbAlmacen And cmbPosiciones.Text = pbPosicion Then
            Principal.jlMsgBox("Los datos para reubicar productos son incorrectos (son los mismos de origen, al parecer)", "Alerta", Nothing, MessageBoxIcon.Exclamation, 5, 1, 2, True)
            Exit Sub
        End If

        If Principal.SiOno("Confirme si desea reubicar productos", "Reubicar productos", True) Then
            ReubicarProductos()
            ' Disposing runs the Disposed handler, so the database closes and coordinates are
            ' saved right after the result fields are set.
            Me.Dispose()
        End If
    End Sub

    Private Sub cmbAlmacenes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAlmacenes.SelectedIndexChanged
        Dim rReader As Odbc.OdbcDataReader = Nothing

        cmbPosiciones.Items.Clear()

        ' Index 0 counts as no warehouse chosen, so the position list stays empty.
        If cmbAlmacenes.SelectedIndex > 0 Then
            ' Quotes are doubled to keep the name a valid SQL literal; the first column gives the
            ' warehouse Id for the next query.
            If Principal.AbrirConsulta(rReader, Principal.CambXXX("v2ee_almacenes WHERE Almacen = 'XXX'", cmbAlmacenes.Text.Replace("'", "''")), "Id") Then
                Dim iAlm As Integer = rReader(0)

                If Principal.AbrirConsulta(rReader, "v2ee_ubicaciones WHERE IdAlmacen = " & iAlm.ToString, "Ubicacion") Then
                    ' Sits at index 0 and is preselected, standing for any position.
                    cmbPosiciones.Items.Add("*** Indistinto")

                    While rReader.Read
                        cmbPosiciones.Items.Add(rReader(0))
                    End While

                    cmbPosiciones.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub ReubicarProductos()
        pbAlmacen = Nothing
        pbPosicion = Nothing

        ' A hidden or unselected combo leaves the field Nothing, so callers must handle a missing
        ' value.
        If cmbAlmacenes.Visible Then
            If cmbAlmacenes.SelectedIndex >= 0 Then
                pbAlmacen = cmbAlmacenes.Text
            End If
        End If

        If cmbPosiciones.Visible Then
            If cmbPosiciones.SelectedIndex >= 0 Then
                pbPosicion = cmbPosiciones.Text
            End If
        End If

        pbReubicatumEst = True

        Me.Hide()
    End Sub
End Class

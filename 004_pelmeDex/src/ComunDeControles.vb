''' <summary>
''' Common behaviour given to an edit control by Crear: Enter and the key template through
''' Controles.jlEnter, no border when TextBoxSinBorde, an empty value refused on leaving when
''' PermitirVacio is False, and the text formatted with Mascara on leaving when one is given.
''' </summary>
Public Class ComunDeControles
    Public Property TextBoxSinBorde As Boolean

    Public Sub Crear(ByVal ctrl As Control, Optional ByVal Plantilla As String = "", Optional ByVal PermitirVacio As Boolean = True,
                     Optional ByVal Mascara As String = "")
        If TextBoxSinBorde AndAlso TypeOf ctrl Is TextBox Then CType(ctrl, TextBox).BorderStyle = BorderStyle.None
        Dim deControles As New Controles
        AddHandler ctrl.KeyPress, Sub(s, e) deControles.jlEnter(e, Plantilla)
        AddHandler ctrl.Validating, Sub(s, e)
                                        If Not PermitirVacio AndAlso Trim(ctrl.Text) = "" Then e.Cancel = True
                                        If Mascara <> "" AndAlso Trim(ctrl.Text) <> "" Then ctrl.Text = Format(New Cadenas().jlVal(ctrl.Text), Mascara)
                                    End Sub
    End Sub
End Class

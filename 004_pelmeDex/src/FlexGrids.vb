Imports System.Windows.Forms

''' <summary>
''' Wraps a DataGridView with flex-grid style members. Every member takes an optional grid that
''' overrides and replaces the stored one.
''' </summary>
Public Class FlexGrids
  Private mvDataGrid As DataGridView = Nothing

  '/// Intercambia el valor de la propiedad con el argumento, y viceversa
  Private Sub SwapDtG(ByRef xDtG As DataGridView)
    ' ByRef: a passed grid becomes the stored default, and a missing one is filled from it. If
    ' both are missing, a message is shown and the callers then fail on the null grid; only the
    ' Rows setter checks for that.
    If IsNothing(xDtG) Then
      If Not IsNothing(mvDataGrid) Then xDtG = mvDataGrid
    Else
      mvDataGrid = xDtG
    End If

    If IsNothing(xDtG) Then
      MsgBox("El objeto DataGridView no se indicó como argumento o propiedad y no fue inicializado" & _
             vbCrLf & vbCrLf & "En otras propiedades o mètodos usados sucederàn errores relacionados a este mismo", _
             MsgBoxStyle.OkOnly, "ERROR")
    End If
  End Sub

#Region "PROPIEDADES"
  '/// Get: Devuelve el número de columnas del DataGridView ó
  ''/// Set: Cambia el número de columnas dentro del DataGridView
  Public Property Cols(Optional ByVal DtG As DataGridView = Nothing) As Integer
    Get
      SwapDtG(DtG)
      Return DtG.Columns.Count
    End Get
    Set(ByVal value As Integer)
      SwapDtG(DtG)
      If value > DtG.Columns.Count Then
        ' Column names are 1-based, so growing from 2 to 4 columns adds "Col3" and "Col4" at
        ' indexes 2 and 3.
        For c As Integer = DtG.Columns.Count + 1 To value
          DtG.Columns.Add("Col" & c.ToString, Nothing)
          DtG.Columns(c - 1).HeaderText = Nothing
        Next
      ElseIf value < DtG.Columns.Count Then
        ' Removes from the last column down to index value, so going from 5 to 2 removes indexes
        ' 4, 3 and 2.
        For c As Integer = DtG.Columns.Count - 1 To value Step -1
          DtG.Columns.Remove(DtG.Columns(c).Name)
        Next
      End If
    End Set
  End Property

  '/// Indica cuál será el contenedor de la dataGrid
  Public WriteOnly Property DataGrid() As DataGridView
    Set(ByVal value As DataGridView)
      mvDataGrid = value
    End Set
  End Property

  '/// Indica el número de columna activa en el FlexGrid
  Public Property Col(Optional ByVal DtG As DataGridView = Nothing) As Integer
    Get
      SwapDtG(DtG)
      ' Throws when the grid has no current cell; the same holds for Row and Text.
      Return DtG.CurrentCell.ColumnIndex
    End Get
    Set(ByVal value As Integer)
      ' Errors are swallowed, and an out-of-range column is ignored.
      Try
        SwapDtG(DtG)
        If (value >= 0) And (value <= DtG.Columns.Count - 1) Then
          DtG.CurrentCell = DtG.Rows(DtG.CurrentCell.RowIndex).Cells(value)
        End If
      Catch ex As Exception
      End Try
    End Set
  End Property

  '/// Indica el número de fila activa en el FlexGrid
  Public Property Row(Optional ByVal DtG As DataGridView = Nothing) As Integer
    Get
      SwapDtG(DtG)
      Return DtG.CurrentCell.RowIndex
    End Get
    Set(ByVal value As Integer)
      SwapDtG(DtG)
      If (value >= 0) And (value <= DtG.Rows.Count - 1) Then
        DtG.CurrentCell = DtG.Rows(value).Cells(DtG.CurrentCell.ColumnIndex)
      End If
    End Set
  End Property

  '/// Indica el número de filas que contendrá la cuadrícula
  Public Property Rows(Optional ByVal DtG As DataGridView = Nothing) As Integer
    Get
      '/// CON ESTA propiedad NO se puede cambiar el valor del contenido del campo (Cells().Value)
      SwapDtG(DtG)
      ' Includes the new-row placeholder when AllowUserToAddRows is on.
      Return DtG.Rows.Count
    End Get
    Set(ByVal value As Integer)
      SwapDtG(DtG)
      If Not IsNothing(DtG) Then DtG.RowCount = value
    End Set
  End Property

  '/// Extrae (ó establece si se quiere) el texto de la celda activa
  Public Property Text(Optional ByVal DtG As DataGridView = Nothing) As String
    Get
      SwapDtG(DtG)
      Return DtG.CurrentCell.Value
    End Get
    Set(ByVal value As String)
      SwapDtG(DtG)
      DtG.CurrentCell.Value = value
    End Set
  End Property

  '/// Indica el valor dentro de cada celda de la cuadrícula
  Public Property TextMatrix(ByVal Renglon As Integer, ByVal Columna As Integer, _
                             Optional ByVal DtG As DataGridView = Nothing) As String
    Get
      Dim StrVal As String = Nothing
      SwapDtG(DtG)
      If (Renglon >= 0) And (Renglon <= DtG.Rows.Count - 1) And _
         (Columna >= 0) And (Columna <= DtG.Columns.Count - 1) Then
        ' The grid indexer takes the column first, unlike this property's arguments. Out-of-range
        ' reads give Nothing and out-of-range writes are ignored.
        StrVal = DtG(Columna, Renglon).Value
      End If
      Return StrVal
    End Get
    Set(ByVal value As String)
      SwapDtG(DtG)
      If (Renglon >= 0) And (Renglon <= DtG.Rows.Count - 1) And _
         (Columna >= 0) And (Columna <= DtG.Columns.Count - 1) Then
        DtG(Columna, Renglon).Value = value
      End If
    End Set
  End Property

#End Region

#Region "MÉTODOS PÚBLICOS"
  '/// Mueve la celda activa a una columna y fila específica
  Public Sub IrAcelda(ByVal Columna As Integer, ByVal Renglon As Integer, _
                      Optional ByVal DtG As DataGridView = Nothing)
    SwapDtG(DtG)
    ' The column is set before the row so that the row move keeps the new column. The argument
    ' order here is column, then row.
    Col(DtG) = Columna
    Row(DtG) = Renglon
  End Sub

  '/// Cambia el color de fondo (y el color del texto si se requiere) de una celda dentro del DataGridView
  Public Sub PintarCelda(ByVal Renglon As Integer, ByVal Columna As Integer, _
                         ByVal ColorFondo As Color, Optional ByVal ColorTexto As Color = Nothing, _
                         Optional ByVal DtG As DataGridView = Nothing)
    SwapDtG(DtG)
    ' No range check here, unlike PintarRenglon, which ignores bad rows.
    DtG.Rows(Renglon).Cells(Columna).Style.BackColor = ColorFondo
    ' The color defaults to Empty, which leaves the text color unchanged.
    If Not ColorTexto.IsEmpty Then
      DtG.Rows(Renglon).Cells(Columna).Style.ForeColor = ColorTexto
    End If
  End Sub

  '/// Cambia el color de fondo (y el color del texto si se requiere) de toda una fila dentro del DataGridView
  Public Sub PintarRenglon(ByVal Renglon As Integer, ByVal ColorFondo As Color, _
                           Optional ByVal ColorTexto As Color = Nothing, Optional ByVal DtG As DataGridView = Nothing)
    SwapDtG(DtG)
    If (Renglon >= 0) And (Renglon <= DtG.Rows.Count - 1) Then
      DtG.Rows(Renglon).DefaultCellStyle.BackColor = ColorFondo
      If Not ColorTexto.IsEmpty Then
        DtG.Rows(Renglon).DefaultCellStyle.ForeColor = ColorTexto
      End If
    End If
  End Sub
#End Region

End Class

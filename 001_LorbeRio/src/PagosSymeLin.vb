''' <summary>
''' An empty public class that keeps only its version remarks, with no members or behavior.
''' </summary>
Public Class PagosSymeLin
    'VERSION 14.06.22.03 Para Ws de Ventas
    'VERSION 18.06.22.0 Para Ws de Pagos Qr
    'VERSION 14.07.22.0 Para Ws de Pagos WebService Enotes
    'VERSION 21.11.22.0 Para Ws Sulfuro /ADMINISTRACION-ANULACION /


End Class

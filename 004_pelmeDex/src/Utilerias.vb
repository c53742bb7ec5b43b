''' <summary>
''' General helpers. Sleep pauses the calling thread, as DashBoard.MenuClick does between the
''' steps of its animation.
''' </summary>
Public Class Utilerias
  Public Sub Sleep(ByVal Milisegundos As Integer)
    System.Threading.Thread.Sleep(Milisegundos)
  End Sub
End Class

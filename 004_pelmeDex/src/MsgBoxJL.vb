Public Class MsgBoxJL
End Class

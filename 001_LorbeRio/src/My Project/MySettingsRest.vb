' Adds the GestoPagoProtocolo application setting, which is "https" by default and can be changed
' only in app.config, read through the settings indexer and returned as String.
Option Strict On
Option Explicit On


Namespace My

    Partial Friend NotInheritable Class MySettings

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https")>  _
        Public ReadOnly Property GestoPagoProtocolo() As String
            Get
                Return CType(Me("GestoPagoProtocolo"),String)
            End Get
        End Property
    End Class
End Namespace

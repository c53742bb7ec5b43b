Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cfdi.smartweb.com.mx/Account/wsAccount.asmx")>  _
        Public ReadOnly Property LorbeRio_mx_com_smartweb_cfdi_wsAccount1() As String
            Get
                Return CType(Me("LorbeRio_mx_com_smartweb_cfdi_wsAccount1"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cfdi.smartweb.com.mx/Autenticacion/wsAutenticacion.asmx")>  _
        Public ReadOnly Property LorbeRio_mx_com_smartweb_cfdi_wsAutenticacion() As String
            Get
                Return CType(Me("LorbeRio_mx_com_smartweb_cfdi_wsAutenticacion"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cfdi.smartweb.com.mx/Cancelacion/CancelacionRetencion.svc")>  _
        Public ReadOnly Property LorbeRio_wsCancelacionRetenc_CancelacionRetencion() As String
            Get
                Return CType(Me("LorbeRio_wsCancelacionRetenc_CancelacionRetencion"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cfdi.smartweb.com.mx/Timbrado/wcfTimbradoRetenciones.svc")>  _
        Public ReadOnly Property LorbeRio_wsTimbradoRetenc_wcfTimbradoRetenciones() As String
            Get
                Return CType(Me("LorbeRio_wsTimbradoRetenc_wcfTimbradoRetenciones"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ws.jalderel.example/WSJaldeRel.asmx")>  _
        Public ReadOnly Property LorbeRio_WebReference1_WSJaldeRel() As String
            Get
                Return CType(Me("LorbeRio_WebReference1_WSJaldeRel"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP")>  _
        Public ReadOnly Property LorbeRio_mx_symelin_ext_pyxter() As String
            Get
                Return CType(Me("LorbeRio_mx_symelin_ext_pyxter"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ext.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP")>  _
        Public ReadOnly Property LorbeRio_mx_symelin_ext1_pyxter() As String
            Get
                Return CType(Me("LorbeRio_mx_symelin_ext1_pyxter"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://skathi.calratra.com/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP")>  _
        Public ReadOnly Property LorbeRio_com_calratra_skathi_pyxter() As String
            Get
                Return CType(Me("LorbeRio_com_calratra_skathi_pyxter"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://sandbox.reportes.example/ajax/api_reportes_estadisticos/buscar_datos_conn_evo.php")>  _
        Public ReadOnly Property UrlReportesPZ() As String
            Get
                Return CType(Me("UrlReportesPZ"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.LorbeRio.My.MySettings
            Get
                Return Global.LorbeRio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.buzonfiscal.com")>  _
        Public ReadOnly Property TimbradoDicom_mx_timbrefiscal_www_TimbradoCFDI() As String
            Get
                Return CType(Me("TimbradoDicom_mx_timbrefiscal_www_TimbradoCFDI"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://test.timbrado.com.mx/cfdi/wsTimbrado.asmx")>  _
        Public ReadOnly Property TimbradoDicom_mx_com_timbrado_test_ServicioTimbradoPruebas() As String
            Get
                Return CType(Me("TimbradoDicom_mx_com_timbrado_test_ServicioTimbradoPruebas"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cfdi.timbrado.com.mx/cfdi/wsTimbrado.asmx")>  _
        Public ReadOnly Property TimbradoDicom_mx_com_timbrado_cfdi_Service1() As String
            Get
                Return CType(Me("TimbradoDicom_mx_com_timbrado_cfdi_Service1"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://203.0.113.20:8080/ServisimTest/TimbradoCFDi")>  _
        Public ReadOnly Property TimbradoDicom_WebReference_ITimbradoService() As String
            Get
                Return CType(Me("TimbradoDicom_WebReference_ITimbradoService"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://203.0.113.20:8080/ServisimTest/TimbradoCFDi")>  _
        Public ReadOnly Property TimbradoDicom_WebReference1_ITimbradoService() As String
            Get
                Return CType(Me("TimbradoDicom_WebReference1_ITimbradoService"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://demonegocios.buzonfiscal.com/bfcorpcfdiws")>  _
        Public ReadOnly Property TimbradoDicom_mx_timbrefiscal_cancela_BuzonFiscalCorporativoWS() As String
            Get
                Return CType(Me("TimbradoDicom_mx_timbrefiscal_cancela_BuzonFiscalCorporativoWS"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://demonegocios.buzonfiscal.com/bfcorpcfdiws")>  _
        Public ReadOnly Property TimbradoDicom_mx_com_timbrefiscal_cancelacion_BuzonFiscalCorporativoWS() As String
            Get
                Return CType(Me("TimbradoDicom_mx_com_timbrefiscal_cancelacion_BuzonFiscalCorporativoWS"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://tethys.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP&NUSOAP=PYXTER:C5A.GTW" & _ 
            ".SHARED.WS_BASICO")>  _
        Public ReadOnly Property TimbradoDicom_mx_symelin_ext_pyxter() As String
            Get
                Return CType(Me("TimbradoDicom_mx_symelin_ext_pyxter"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://tethys.symelin.mx/index.php?ACTION=WEBSERVICE:LOAD_NUSOAP&NUSOAP=PYXTER:C5A.GTW.S"& _ 
            "HARED.WS_AVANZADO")>  _
        Public ReadOnly Property TimbradoDicom_mx_symelin_ext_avz_pyxter() As String
            Get
                Return CType(Me("TimbradoDicom_mx_symelin_ext_avz_pyxter"),String)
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
        Friend ReadOnly Property Settings() As Global.TimbradoDicom.My.MySettings
            Get
                Return Global.TimbradoDicom.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

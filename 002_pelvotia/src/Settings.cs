// The part's settings, read from the host's config file (applicationSettings/pelvotia.Properties.Settings).
using System.Configuration;

namespace pelvotia.Properties
{
    /// <summary>
    /// Exposes the application-scoped settings through one synchronized Default instance.
    /// ConsultaCFDIService is read-only here and falls back to the SAT consultation service WSDL
    /// when the config file sets no value.
    /// </summary>
    public sealed class Settings : ApplicationSettingsBase
    {
        public static readonly Settings Default = (Settings)Synchronized(new Settings());

        [ApplicationScopedSetting]
        [DefaultSettingValue("https://consultaqr.facturaelectronica.sat.gob.mx/ConsultaCFDIService.svc?wsdl")]
        public string ConsultaCFDIService { get { return (string)this["ConsultaCFDIService"]; } }
    }
}

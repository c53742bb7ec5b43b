/*
 * Wraps four values in a SOAP envelope, posts it over HTTPS and returns the reply body as text.
 * SoapAsync builds the envelope and calls PostSOAPRequestAsync. On any exception that method
 * passes the same URL and envelope to resend for one more attempt, and both use CreateWebRequest.
 * Both attempts change process-wide ServicePointManager settings, which then apply to every later
 * request in the process. Every failure comes back as a returned string, never as an exception.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Xml;

namespace pelvotia
{
    public class sopafactura
    {
        public string SoapAsync(string re, string rr, string tt, string id)
        {
            string response = string.Empty;
            // The values are joined as-is; the CDATA section lets the raw ampersands get through
            // LoadXml without escaping.
            string datos = "<![CDATA[?re=" + re + "&rr=" + rr + "&tt=" + tt + "&id=" + id + "]]>";
            string url = Properties.Settings.Default.ConsultaCFDIService;
            StringBuilder sobre = new StringBuilder();
            sobre.Append("<soapenv:Envelope xmlns:soapenv=\"http://schemas.xmlsoap.org/soap/envelope/\" xmlns:tem=\"http://tempuri.org/\">\r\n    <soapenv:Header/><soapenv:Body><tem:Consulta><tem:expresionImpresa>").Append(datos).Append("</tem:expresionImpresa></tem:Consulta></soapenv:Body></soapenv:Envelope>");
            try
            {
                // Callers get either the reply XML or a string beginning "ERROR: " or "Error ", so
                // they must check the prefix.
                response = PostSOAPRequestAsync(url, sobre.ToString());
            }
            catch (Exception ex)
            {
                response = "ERROR: " + ex.Message;
            }
            return response;
        }

        private string PostSOAPRequestAsync(string url, string text)
        {
            string result = string.Empty;
            try
            {
                // This setting is global and has to be in place before the request is created so
                // the connection uses TLS 1.2.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                WebRequest webRequest = CreateWebRequest(url);
                XmlDocument xmlDocument = new XmlDocument();
                // The envelope is parsed before any network call, so malformed text throws here,
                // fails again the same way in resend, and comes back as an error string.
                xmlDocument.LoadXml(text);
                using (Stream stream = webRequest.GetRequestStream())
                {
                    xmlDocument.Save(stream);
                }
                using (WebResponse response = webRequest.GetResponse())
                {
                    using (StreamReader streamReader = new StreamReader(response.GetResponseStream()))
                    {
                        result = streamReader.ReadToEnd();
                    }
                }
            }
            catch (Exception ex)
            {
                (ex as WebException)?.Response?.Dispose();
                // Parse errors, connection failures and HTTP error statuses from GetResponse all
                // lead to exactly one retry.
                result = this.resend(url, text);
            }
           
            return result;
        }

        private string resend(string url,string text)
        {
            string result = string.Empty;
            try
            {
                // The callback accepts a certificate only when there are no policy errors, and it
                // stays in force for the whole process after this call.
                ServicePointManager.ServerCertificateValidationCallback = (object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                WebRequest webRequest = CreateWebRequest(url);
                XmlDocument xmlDocument = new XmlDocument();
                xmlDocument.LoadXml(text);
                using (Stream stream = webRequest.GetRequestStream())
                {
                    xmlDocument.Save(stream);
                }
                using (WebResponse response = webRequest.GetResponse())
                {
                    using (StreamReader streamReader = new StreamReader(response.GetResponseStream()))
                    {
                        result = streamReader.ReadToEnd();
                    }
                }
            }
            catch (Exception ex)
            {
                (ex as WebException)?.Response?.Dispose();
                // Joining the exception object adds its full ToString text, including the type and
                // stack trace, whereas the "ERROR: " form carries only the message.
                result = string.Concat(new object[] { "Error ", ex });
            }
            return result;
        }

        public HttpWebRequest CreateWebRequest(string urlsend)
        {
                HttpWebRequest httpWebRequest = (HttpWebRequest)WebRequest.Create(urlsend ?? "");
            // The quoted SOAPAction names the same Consulta operation as the envelope body.
            httpWebRequest.Headers.Add("SOAPAction", "\"http://tempuri.org/IConsultaCFDIService/Consulta\"");
            httpWebRequest.ContentType = "text/xml;charset=\"utf-8\"";
            httpWebRequest.Accept = "text/xml";
            httpWebRequest.Method = "POST";
            return httpWebRequest;
        }
    }
}

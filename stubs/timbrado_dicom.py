# Stand-in for the outside CFDI stamping and cancellation SOAP services that 005_TimbradoDicom calls
# (document/literal SOAP 1.1, one port, the operation chosen by the body element):
#   GeneraTimbre  (proxy mx.com.timbrado.cfdi.Service1, setting TimbradoDicom_mx_com_timbrado_cfdi_Service1):
#     user/password in the AuthenticationHeader, the CFDI as base64; answers the CFDI with a
#     TimbreFiscalDigital added, or <Resultado Codigo=".."><DescripcionError>..</DescripcionError>.
#   timbradoCFD   (proxy mx.timbrefiscal.www.TimbradoCFDI, Timbrado.URLWebService): answers the
#     TimbreFiscalDigital of the document, or a soap:Fault.
#   cancelaCFDi   (proxy mx.timbrefiscal.cancelacion.BuzonFiscalCorporativoWS, Cancelado.URLWebService):
#     cancels a UUID stamped here by the same issuer; otherwise canceled="false" with a message code.
# The stamps are kept in memory: the same document (or RefID) stamped twice gets its first stamp back.
# Error codes: 301 document not well-formed, 302 user/password refused (a user's first call registers
# its password), 303 issuer RFC differs from the document's; cancellation 1202 already canceled,
# 1203 issuer differs, 1205 UUID not found.
import base64, datetime, hashlib, http.server, socketserver, sys, threading, uuid
import xml.etree.ElementTree as ET
from xml.sax.saxutils import escape, quoteattr
from soap_comun import ENV, local, sobre

candado = threading.Lock()
usuarios, por_huella, por_uuid = {}, {}, {}
CERTIFICADO_SAT = '00001000000500000861'

class Rechazo(Exception):
    def __init__(self, codigo, motivo):
        Exception.__init__(self, motivo)
        self.codigo = codigo

def emisor_de(raiz):
    for el in raiz.iter():
        if local(el.tag) == 'Emisor':
            return el.get('Rfc') or el.get('rfc') or ''
    return ''

def timbrar(documento, rfc=None, ref=None):
    """Returns the stamp (dict) of the document; the same bytes or RefID give the first stamp."""
    try:
        raiz = ET.fromstring(documento)
    except ET.ParseError as e:
        raise Rechazo(301, 'El documento no es XML bien formado: %s' % e)
    emisor = emisor_de(raiz)
    if rfc and emisor and rfc.upper() != emisor.upper():
        raise Rechazo(303, 'El RFC emisor %s no es el del comprobante (%s)' % (rfc, emisor))
    huella = hashlib.sha256(documento).digest()
    with candado:
        clave = ('ref', ref) if ref else ('doc', huella)
        if clave in por_huella:
            return por_huella[clave]
        sello = base64.b64encode(huella).decode()
        t = {'UUID': str(uuid.uuid4()).upper(), 'FechaTimbrado': datetime.datetime.now().replace(microsecond=0).isoformat(),
             'SelloCFD': sello, 'NoCertificadoSAT': CERTIFICADO_SAT,
             'SelloSAT': base64.b64encode(hashlib.sha256(huella + CERTIFICADO_SAT.encode()).digest()).decode(),
             'Emisor': (rfc or emisor).upper(), 'cancelado': None}
        por_huella[clave] = por_uuid[t['UUID']] = t
        return t

def genera_timbre(cabecera, cuerpo):
    usuario = cabecera.get('UserName', '')
    clave = cabecera.get('Password', '')
    datos = base64.b64decode(cuerpo.get('xmlBytes', '') or '')
    try:
        with candado:
            if not usuario or usuarios.setdefault(usuario, clave) != clave:
                raise Rechazo(302, 'Usuario o contraseña no válidos')
        t = timbrar(datos)
    except Rechazo as r:
        return '<Resultado Codigo="%d"><DescripcionError>%s</DescripcionError></Resultado>' % (r.codigo, escape(str(r)))
    tfd = ('<tfd:TimbreFiscalDigital xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigital" Version="1.1" '
           'UUID="%(UUID)s" FechaTimbrado="%(FechaTimbrado)s" SelloCFD="%(SelloCFD)s" '
           'noCertificadoSAT="%(NoCertificadoSAT)s" SelloSAT="%(SelloSAT)s"/>' % t)
    texto = datos.decode('utf-8-sig')
    fin = texto.rfind('</')
    return texto[:fin] + '<cfdi:Complemento>' + tfd + '</cfdi:Complemento>' + texto[fin:]

def timbrado_cfd(req):
    ref = next((v for k, v in req.attrib.items() if local(k) == 'RefID'), None)
    doc, info = b'', {}
    for h in req:
        if local(h.tag) == 'Documento':
            doc = base64.b64decode(h.get('Archivo', ''))
        elif local(h.tag) == 'InfoBasica':
            info = h.attrib
    t = timbrar(doc, info.get('RfcEmisor'), ref)
    return ('<TimbreFiscalDigital xmlns="http://www.sat.gob.mx/TimbreFiscalDigital" version="1.0" UUID="%(UUID)s" '
            'FechaTimbrado="%(FechaTimbrado)s" selloCFD="%(SelloCFD)s" noCertificadoSAT="%(NoCertificadoSAT)s" '
            'selloSAT="%(SelloSAT)s"/>' % t)

def cancela_cfdi(req):
    ahora = datetime.datetime.now().replace(microsecond=0).isoformat()
    with candado:
        t = por_uuid.get((req.get('uuid') or '').upper())
        if t is None:
            codigo, texto = 1205, 'UUID no encontrado'
        elif t['Emisor'] != (req.get('rfcEmisor') or '').upper():
            codigo, texto = 1203, 'El RFC emisor no es el del comprobante'
        elif t['cancelado']:
            codigo, texto = 1202, 'El comprobante ya estaba cancelado el ' + t['cancelado']
        else:
            t['cancelado'], codigo = ahora, 0
    resultado = '' if codigo == 0 else (
        '<Result xmlns="http://www.buzonfiscal.com/ns/bf/conector/1" version="1"><Message code="%d" message=%s/></Result>'
        % (codigo, quoteattr(texto)))
    return ('<ResponseCancelaCFDi xmlns="http://www.buzonfiscal.com/ns/xsd/bf/bfcorp/3" canceled="%s" fecha="%s">%s'
            '</ResponseCancelaCFDi>' % ('true' if codigo == 0 else 'false', ahora, resultado))

class H(http.server.BaseHTTPRequestHandler):
    def do_POST(self):
        datos = self.rfile.read(int(self.headers.get('Content-Length', 0)))
        try:
            sobre_xml = ET.fromstring(datos)
            cab = sobre_xml.find('{%s}Header' % ENV)
            cabecera = {local(h.tag): h.text or '' for c in (cab if cab is not None else []) for h in c}
            op = list(sobre_xml.find('{%s}Body' % ENV))[0]
            nombre = local(op.tag)
            if nombre == 'GeneraTimbre':
                r = genera_timbre(cabecera, {local(h.tag): h.text or '' for h in op})
                cuerpo = ('<GeneraTimbreResponse xmlns="https://cfdi.timbrado.com.mx/cfdi/"><GeneraTimbreResult>%s'
                          '</GeneraTimbreResult></GeneraTimbreResponse>' % escape(r))
            elif nombre == 'RequestTimbradoCFD':
                cuerpo = timbrado_cfd(op)
            elif nombre == 'RequestCancelaCFDi':
                cuerpo = cancela_cfdi(op)
            else:
                raise Rechazo(0, 'Operación desconocida: ' + nombre)
            estado = 200
        except Exception as e:
            cuerpo = ('<soap:Fault><faultcode>soap:Server</faultcode><faultstring>%s</faultstring></soap:Fault>'
                      % escape(str(e)))
            estado = 500
        b = sobre(cuerpo)
        self.send_response(estado)
        self.send_header('Content-Type', 'text/xml; charset=utf-8')
        self.send_header('Content-Length', str(len(b)))
        self.end_headers()
        self.wfile.write(b)

class S(socketserver.ThreadingMixIn, http.server.HTTPServer):
    daemon_threads = True

if __name__ == '__main__':
    S(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8861), H).serve_forever()

# Stand-in for the outside CFDI stamping provider used by LorbeRio.SoluWeb (SOAP services under one
# base URL): Autenticacion/wsAutenticacion.asmx, Timbrado/wsTimbrado.asmx, Cancelacion/wsCancelacion.asmx,
# Timbrado/wcfTimbradoRetenciones.svc, Cancelacion/CancelacionRetencion.svc and the account service
# (wsAccount1, any path). Every path is served on one port; the operation is taken from the body.
# Namespaces: http://sufacturacion.com/ (auth, account, TimbrarXML, CancelarCSD);
# http://tempuri.org/ (TimbrarRetencionXML, CancelaUnoCSD).
# Elements expected by the stub (wrapped literal, children in the operation namespace):
#   AutenticarBasico(usuario, password) -> AutenticarBasicoResult: token string
#   TimbrarXML(xmlComprobante, tokenAutenticacion) -> TimbrarXMLResult: stamped XML string
#   CancelarCSD(base64Cer, base64Key, password, rfcEmisor, uuids{string*}, tokenAutenticacion)
#       -> CancelarCSDResult: the acuse XML as a string (<Acuse ...><Folios><UUID/><EstatusUUID/></Folios></Acuse>)
#   GetUserInfo(token) -> Usuario fields;  GetSaldoClientById(token, idUser) -> SaldoCliente fields
#   TimbrarRetencionXML(xmlRetencion, tokenAutenticacion);  CancelaUnoCSD(tokenAutenticacion, CSDCer,
#       CSDKey, password, RFCEmisor, UUID) -> string results
# State is in memory: users/tokens, stamp counters per user (stamping decrements), stamped UUIDs.
import base64, datetime, hashlib, re, sys, threading, uuid
from soap_comun import servir, Falla

SF = 'http://sufacturacion.com/'
TEMPURI = 'http://tempuri.org/'
ASIGNADOS = 100                     # stamps given to each new user
usuarios = {}                       # user -> {password, asignados, usados}
tokens = {}                         # token -> user
timbrados = {}                      # UUID -> 'vigente' | 'cancelado'
candado = threading.Lock()

def usuario_de(token):
    if token not in tokens:
        raise Falla('Token inválido o expirado')
    return tokens[token]

def autenticar(p):
    u, c = p.get('usuario', ''), p.get('password', '')
    if not u.strip() or not c:
        raise Falla('Usuario y contraseña son requeridos')
    with candado:
        cta = usuarios.setdefault(u, {'password': c, 'asignados': ASIGNADOS, 'usados': 0})
        if cta['password'] != c:
            raise Falla('Usuario o contraseña incorrectos')
        t = base64.urlsafe_b64encode(hashlib.sha256(('%s:%s:%s' % (u, c, uuid.uuid4())).encode()).digest()).decode()
        tokens[t] = u
    return t

def timbrar(xml, token, raiz, complemento):
    u = usuario_de(token)
    if 'TimbreFiscalDigital' in xml:
        raise Falla('307 - El comprobante contiene un timbre previo')
    m = re.search(r'<(\w+:)?%s\b[^>]*>' % raiz, xml)
    if not m:
        raise Falla('301 - XML mal formado: no es un %s' % raiz)
    sello = re.search(r'\b[Ss]ello="([^"]*)"', m.group(0))
    if not sello or not sello.group(1):
        raise Falla('302 - Sello mal formado o inválido')
    with candado:
        cta = usuarios[u]
        if cta['asignados'] - cta['usados'] <= 0:
            raise Falla('Saldo de timbres insuficiente')
        cta['usados'] += 1
        folio = str(uuid.uuid4()).upper()
        timbrados[folio] = 'vigente'
    fecha = datetime.datetime.now().strftime('%Y-%m-%dT%H:%M:%S')
    cadena = '||1.1|%s|%s|%s|00001000000500000001||' % (folio, fecha, sello.group(1))
    sat = base64.b64encode(hashlib.sha256(cadena.encode()).digest()).decode()
    tfd = ('<tfd:TimbreFiscalDigital xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigital" Version="1.1" '
           'UUID="%s" FechaTimbrado="%s" RfcProvCertif="SPR190613I52" SelloCFD="%s" '
           'NoCertificadoSAT="00001000000500000001" SelloSAT="%s" />' % (folio, fecha, sello.group(1), sat))
    pre = m.group(1) or ''
    if m.group(0).endswith('/>'):  # empty root written as <x ... />
        xml = xml[:m.start()] + m.group(0)[:-2].rstrip() + '></%s%s>' % (pre, raiz) + xml[m.end():]
    cierre_comp = '</%s%s>' % (pre, complemento)
    if cierre_comp in xml:
        return xml.replace(cierre_comp, tfd + cierre_comp, 1)
    cierre = '</%s%s>' % (pre, raiz)
    if cierre not in xml:
        raise Falla('301 - XML mal formado')
    i = xml.rindex(cierre)
    return xml[:i] + '<%s%s>%s%s' % (pre, complemento, tfd, cierre_comp) + xml[i:]

def acuse(rfc, uuids, cer, key, password):
    try:
        if not base64.b64decode(cer, validate=True) or not base64.b64decode(key, validate=True):
            raise ValueError
    except Exception:
        raise Falla('CSD inválido: certificado o llave vacíos o mal codificados')
    if not password or not rfc:
        raise Falla('Contraseña y RFC emisor son requeridos')
    folios = ''
    with candado:
        for u in uuids:
            u = u.strip().upper()
            estado = timbrados.get(u)
            codigo = '205' if estado is None else ('202' if estado == 'cancelado' else '201')
            if estado == 'vigente':
                timbrados[u] = 'cancelado'
            folios += '<Folios><UUID>%s</UUID><EstatusUUID>%s</EstatusUUID></Folios>' % (u, codigo)
    return ('<?xml version="1.0" encoding="utf-8"?><Acuse Fecha="%s" RfcEmisor="%s">%s</Acuse>'
            % (datetime.datetime.now().strftime('%Y-%m-%dT%H:%M:%S'), rfc, folios))

def cuenta(token):
    u = usuario_de(token)
    return u, usuarios[u], str(uuid.uuid5(uuid.NAMESPACE_URL, 'usuario:' + u)), str(uuid.uuid5(uuid.NAMESPACE_URL, 'cliente:' + u))

def info(p):
    u, cta, idu, idc = cuenta(p.get('token', ''))
    return {'IdUsuario': idu, 'IdCliente': idc, 'Nombre': u, 'ApellidoPaterno': '', 'ApellidoMaterno': '',
            'Username': u, 'Password': '', 'FechaUltimoPassword': '2024-01-01T00:00:00', 'Email': u,
            'Administrador': False, 'Profile': 3, 'Activo': True, 'RegisteredDate': '2024-01-01T00:00:00',
            'Eliminado': False, 'TokenAccess': p.get('token', ''), 'TokenAccessHash': ''}

def saldo(p):
    u, cta, idu, idc = cuenta(p.get('token', ''))
    return {'IdSaldoCliente': str(uuid.uuid5(uuid.NAMESPACE_URL, 'saldo:' + u)), 'IdClienteUsuario': idc,
            'SaldoTimbres': cta['asignados'] - cta['usados'], 'TimbresUtilizados': cta['usados'],
            'FechaExpiracion': None, 'Unlimited': False, 'TimbresAsignados': cta['asignados']}

def uuids_de(el):
    return [el] if isinstance(el, str) else [h.text or '' for h in el]

OPS = {
    'AutenticarBasico': autenticar,
    'TimbrarXML': lambda p: timbrar(p.get('xmlComprobante', ''), p.get('tokenAutenticacion', ''), 'Comprobante', 'Complemento'),
    'TimbrarRetencionXML': lambda p: timbrar(p.get('xmlRetencion', ''), p.get('tokenAutenticacion', ''), 'Retenciones', 'Complemento'),
    'CancelarCSD': lambda p: (usuario_de(p.get('tokenAutenticacion', '')),
                              acuse(p.get('rfcEmisor', ''), uuids_de(p.get('uuids', '')), p.get('base64Cer', ''),
                                    p.get('base64Key', ''), p.get('password', '')))[1],
    'CancelaUnoCSD': lambda p: (usuario_de(p.get('tokenAutenticacion', '')),
                                acuse(p.get('RFCEmisor', ''), [p.get('UUID', '')], p.get('CSDCer', ''),
                                      p.get('CSDKey', ''), p.get('password', '')))[1],
    'GetUserInfo': info,
    'GetSaldoClientById': saldo,
}

if __name__ == '__main__':
    servir(OPS, lambda ruta, op: TEMPURI if op in ('TimbrarRetencionXML', 'CancelaUnoCSD') else SF,
           int(sys.argv[1]) if len(sys.argv) > 1 else 8801)

# Stand-in for the outside airtime (tiempo aire) SOAP services, nusoap style, SOAP 1.1 RPC/encoded:
#   /ext and /avz: the ext.symelin.mx service (proxies LorbeRio.mx.symelin.ext.pyxter and .avz.pyxter,
#     TimbradoDicom's copies of them): consultar_saldo, ext_venta, ext_traspaso, venta_solicitar,
#     traspaso_solicitar, consultar_solicitud, cargo_solicitar, envio_solicitar, consultar_envio.
#   /skathi: the skathi.calratra.com service (proxy LorbeRio.com.calratra.skathi.pyxter): consultar,
#     consultar_saldo, corte, envio_consultar, envio_solicitar, traspaso, venta.
# Each service keeps its accounts, sales, transfers, charges and messages in memory. The caller sends
# entidad {"USUARIO","CONTRASENA"} and usuario {"TIPO_USUARIO","NUMERO","NIP"} as JSON; the first call of
# an account registers its password/NIP and opens it with SALDO_INICIAL; a sale or transfer lowers its
# balance (a transfer credits the destination account), and a query finds an operation by its id.
# Codes (ESTADO, or CODIGO inside the JSON RESULTADO): 00 done, 01 credentials refused, 02 balance too
# low, 03 repeated transaction id, 04 not found, 05 invalid data.
import datetime, http.server, itertools, json, socketserver, sys, threading
import xml.etree.ElementTree as ET
from xml.sax.saxutils import escape

ENV = 'http://schemas.xmlsoap.org/soap/envelope/'
SALDO_INICIAL = 1000.0
OPERADORAS = ('TELCEL', 'MOVISTAR', 'ATT', 'UNEFON', 'IUSACELL', 'NEXTEL', 'VIRGIN')
candado, folios = threading.Lock(), itertools.count(700001)

class Rechazo(Exception):
    def __init__(self, codigo, motivo):
        Exception.__init__(self, motivo)
        self.codigo = codigo

class Servicio:
    """One airtime provider: entities, accounts and the operations registered by id."""
    def __init__(self):
        self.entidades, self.cuentas, self.ops = {}, {}, {}

    def cuenta(self, p):
        try:
            ent, usu = json.loads(p.get('entidad') or '{}'), json.loads(p.get('usuario') or '{}')
        except ValueError:
            raise Rechazo('01', 'CREDENCIALES MAL FORMADAS')
        u, c, n, nip = ent.get('USUARIO'), ent.get('CONTRASENA'), usu.get('NUMERO'), usu.get('NIP')
        if not u or not c or not n:
            raise Rechazo('01', 'FALTAN USUARIO, CONTRASENA O NUMERO')
        if self.entidades.setdefault(u, c) != c:
            raise Rechazo('01', 'CONTRASENA INCORRECTA PARA ' + u)
        clave = (p.get('instancia', ''), n)
        cta = self.cuentas.get(clave)
        if cta is None or cta['nip'] is None:
            cta = self.cuentas.setdefault(clave, {'saldo': SALDO_INICIAL, 'nip': nip})
            cta['nip'] = nip
        elif cta['nip'] != nip:
            raise Rechazo('01', 'NIP INCORRECTO')
        return clave, cta

    @staticmethod
    def monto(p):
        try:
            m = round(float(p.get('monto') or ''), 2)
        except ValueError:
            m = 0
        if m <= 0:
            raise Rechazo('05', 'MONTO INVALIDO: %s' % p.get('monto'))
        return m

    @staticmethod
    def destino(p):
        d = (p.get('destino') or '').strip()
        if not (d.isdigit() and len(d) == 10):
            raise Rechazo('05', 'DESTINO INVALIDO: %s' % d)
        return d

    def nueva(self, tipo, p, cta, **datos):
        t = p.get('transaccion') or 'T%d' % next(folios)
        if (tipo, t) in self.ops:
            raise Rechazo('03', 'TRANSACCION REPETIDA: ' + t)
        op = dict(datos, tipo=tipo, transaccion=t, nodo=p.get('nodo', ''), cuenta=cta,
                  fecha=datetime.datetime.now().strftime('%Y-%m-%d %H:%M:%S'), folio=str(next(folios)))
        self.ops[(tipo, t)] = op
        return op

    def venta(self, p):
        clave, cta = self.cuenta(p)
        d, m = self.destino(p), self.monto(p)
        oper = (p.get('operador') or '').upper()
        if oper not in OPERADORAS:
            raise Rechazo('05', 'OPERADORA DESCONOCIDA: ' + oper)
        if cta['saldo'] < m:
            raise Rechazo('02', 'SALDO INSUFICIENTE (%.2f)' % cta['saldo'])
        op = self.nueva('VENTA', p, clave, destino=d, monto=m, operador=oper)
        cta['saldo'] -= m
        op['motivo'] = 'RECARGA %s $%.2f A %s APLICADA' % (oper, m, d)
        return op

    def traspaso(self, p):
        clave, cta = self.cuenta(p)
        d, m = (p.get('destino') or '').strip(), self.monto(p)
        if not d or d == clave[1]:
            raise Rechazo('05', 'CUENTA DESTINO INVALIDA: ' + d)
        if cta['saldo'] < m:
            raise Rechazo('02', 'SALDO INSUFICIENTE (%.2f)' % cta['saldo'])
        op = self.nueva('TRASPASO', p, clave, destino=d, monto=m, bolsa=p.get('bolsa', ''))
        cta['saldo'] -= m
        self.cuentas.setdefault((clave[0], d), {'saldo': 0.0, 'nip': None})['saldo'] += m
        op['motivo'] = 'TRASPASO $%.2f A %s APLICADO' % (m, d)
        return op

    def mensaje(self, tipo, p):
        clave, _ = self.cuenta(p)
        op = self.nueva(tipo, p, clave, destino=self.destino(p), sms=p.get('sms', ''),
                        motivo=p.get('motivo') or 'MENSAJE ENCOLADO')
        return op

    def buscar(self, p, tipos):
        clave, _ = self.cuenta(p)
        for tipo in tipos:
            op = self.ops.get((tipo, p.get('transaccion', '')))
            if op and op['cuenta'] == clave:
                return op
        raise Rechazo('04', 'TRANSACCION NO ENCONTRADA: %s' % p.get('transaccion', ''))

    def saldo(self, p):
        if not (p.get('bolsa') or '').strip():
            raise Rechazo('05', 'FALTA LA BOLSA')
        return '%.2f' % self.cuenta(p)[1]['saldo']

def resultado(codigo, motivo, **mas):
    return json.dumps(dict(CODIGO=codigo, DESCRIPCION=motivo, **mas), ensure_ascii=False)

def envuelto(funcion, salidas):
    """Runs funcion(p) -> dict; a Rechazo becomes the error code in the same output members."""
    def op(p):
        try:
            return funcion(p)
        except Rechazo as r:
            return salidas(r.codigo, str(r))
    return op

ext, skathi = Servicio(), Servicio()

def estado_venta(o):
    return [('ESTADO', '00'), ('FOLIO_OPERADOR', o['folio']), ('MOTIVO', o['motivo'])]

OPS_EXT = {
    # SALDO has no room for a code: a refusal is a soap:Fault (the caller's Saldo converts it to Single).
    'consultar_saldo': lambda p: [('SALDO', ext.saldo(p))],
    'ext_venta': envuelto(lambda p: estado_venta(ext.venta(p)),
                          lambda c, m: [('ESTADO', c), ('FOLIO_OPERADOR', ''), ('MOTIVO', m)]),
    'ext_traspaso': envuelto(lambda p: [('ESTADO', '00'), ('INTENTOS', '1'), ('MOTIVO', ext.traspaso(p)['motivo'])],
                             lambda c, m: [('ESTADO', c), ('INTENTOS', '1'), ('MOTIVO', m)]),
    'consultar_solicitud': envuelto(
        lambda p: estado_venta(ext.buscar(p, [(p.get('operacion') or 'VENTA').upper()])),
        lambda c, m: [('ESTADO', c), ('FOLIO_OPERADOR', ''), ('MOTIVO', m)]),
    'consultar_envio': envuelto(
        lambda p: (lambda o: [('ESTADO', '00'), ('DETALLES', json.dumps(
            {k: o[k] for k in ('destino', 'sms', 'fecha', 'motivo')}, ensure_ascii=False))])(
            ext.buscar(p, ['ENVIO', 'CARGO'])),
        lambda c, m: [('ESTADO', c), ('DETALLES', m)]),
}
def _solicitud(funcion):
    return envuelto(lambda p: (lambda o: [('RESULTADO', resultado('00', o['motivo'], TRANSACCION=o['transaccion'],
                                                                 FOLIO=o['folio']))])(funcion(p)),
                    lambda c, m: [('RESULTADO', resultado(c, m))])
OPS_EXT.update({
    'venta_solicitar': _solicitud(ext.venta),
    'traspaso_solicitar': _solicitud(ext.traspaso),
    'cargo_solicitar': _solicitud(lambda p: ext.mensaje('CARGO', p)),
    'envio_solicitar': _solicitud(lambda p: ext.mensaje('ENVIO', p)),
})

def _corte(p):
    clave, _ = skathi.cuenta(p)
    ini, fin = (p.get('periodo_inicio') or '')[:10], (p.get('periodo_fin') or '9999')[:10]
    vs = [o for o in skathi.ops.values() if o['tipo'] == 'VENTA' and o['cuenta'] == clave
          and ini <= o['fecha'][:10] <= fin]
    return {'motivo': 'CORTE %s A %s' % (ini, fin), 'transaccion': '', 'folio': '',
            'VENTAS': len(vs), 'TOTAL': '%.2f' % sum(o['monto'] for o in vs)}

def _skathi(funcion):
    def op(p):
        try:
            o = funcion(p)
            mas = {k: v for k, v in o.items() if k.isupper()}
            return [('RESULTADO', resultado('00', o['motivo'], TRANSACCION=o['transaccion'], FOLIO=o['folio'], **mas))]
        except Rechazo as r:
            return [('RESULTADO', resultado(r.codigo, str(r)))]
    return op

OPS_SKATHI = {
    'consultar_saldo': _skathi(lambda p: {'motivo': 'SALDO', 'transaccion': '', 'folio': '', 'SALDO': skathi.saldo(p)}),
    'venta': _skathi(skathi.venta),
    'traspaso': _skathi(skathi.traspaso),
    'envio_solicitar': _skathi(lambda p: skathi.mensaje('ENVIO', p)),
    'consultar': _skathi(lambda p: skathi.buscar(p, [(p.get('operacion') or 'VENTA').upper()])),
    'envio_consultar': _skathi(lambda p: skathi.buscar(p, ['ENVIO'])),
    'corte': _skathi(_corte),
}
OPS_SKATHI['envio_solicita'] = OPS_SKATHI['envio_solicitar']
SERVICIOS = {'/ext': OPS_EXT, '/avz': OPS_EXT, '/skathi': OPS_SKATHI}

def sobre(cuerpo):
    return ('<?xml version="1.0" encoding="UTF-8"?><SOAP-ENV:Envelope '
            'SOAP-ENV:encodingStyle="http://schemas.xmlsoap.org/soap/encoding/" xmlns:SOAP-ENV="%s" '
            'xmlns:xsd="http://www.w3.org/2001/XMLSchema" xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" '
            'xmlns:SOAP-ENC="http://schemas.xmlsoap.org/soap/encoding/"><SOAP-ENV:Body>%s</SOAP-ENV:Body>'
            '</SOAP-ENV:Envelope>' % (ENV, cuerpo)).encode('utf-8')

class H(http.server.BaseHTTPRequestHandler):
    def do_POST(self):
        datos = self.rfile.read(int(self.headers.get('Content-Length', 0)))
        try:
            ops = SERVICIOS.get(self.path.split('?')[0].rstrip('/'))
            if ops is None:
                raise ValueError('Servicio desconocido: ' + self.path)
            op = list(ET.fromstring(datos).find('{%s}Body' % ENV))[0]
            nombre = op.tag.rsplit('}', 1)[-1]
            if nombre not in ops:
                raise ValueError('Operacion desconocida: ' + nombre)
            p = {h.tag.rsplit('}', 1)[-1]: (h.text or '') for h in op}
            with candado:
                salida = ops[nombre](p)
            cuerpo = '<%sResponse>%s</%sResponse>' % (nombre, ''.join(
                '<%s xsi:type="xsd:string">%s</%s>' % (k, escape(v), k) for k, v in salida), nombre)
            estado = 200
        except Exception as e:
            cuerpo = ('<SOAP-ENV:Fault><faultcode>SOAP-ENV:Server</faultcode><faultstring>%s</faultstring>'
                      '</SOAP-ENV:Fault>' % escape(str(e)))
            estado = 500
        b = sobre(cuerpo)
        self.send_response(estado)
        self.send_header('Content-Type', 'text/xml; charset=UTF-8')
        self.send_header('Content-Length', str(len(b)))
        self.end_headers()
        self.wfile.write(b)

class S(socketserver.ThreadingMixIn, http.server.HTTPServer):
    daemon_threads = True

if __name__ == '__main__':
    S(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8860), H).serve_forever()

# Stand-in for the invoicing portal that LorbeRio.ZalbeTix calls at <URL> (http://127.0.0.1:PORT/pages/):
#   POST api.php, form field action=
#     getclients | addclient (rfc, nombre, ... regimen) | updatestatuscliente (rfc)
#     setticket (totalVenta, noTicket, fechaVenta, noRemision[, serie], facturacionClave) -> {"error":0}
#     getrequest (pending ticket requests) | getrequestnew (new ticket requests) | getremision (pending
#     remision requests) | updaterequest (id_request, cantidad, no_factura, factura_pdf, factura_xml)
#     | updatestatus (id_request, status)
#     requestinvoice (rfc, facturacionClave): what the portal's customer page does when a buyer asks
#     for the invoice of a ticket.
#   POST upload_file.php, multipart field "file": keeps the invoice file for the customer.
# The HTTP status is the result (200 ok, 400 bad data, 404 unknown, 409 conflict). State in memory,
# starting with one customer, one ticket and its invoice request.
import re, urllib.parse
from rest_comun import Base, a_json, multipart, servir

CAMPOS = ('rfc', 'nombre', 'atencion', 'curp', 'email1', 'email2', 'telefono', 'calle', 'num_ext', 'num_int', 'cp',
          'referencia', 'localidad', 'ciudad', 'estado', 'status', 'pais', 'tipopersona', 'uso', 'regimen')
CLIENTES = {'XAXX010101000': dict(dict.fromkeys(CAMPOS, ''), rfc='XAXX010101000', nombre='P\u00fablico en General',
                                  status='1', uso='S01', regimen='616')}
TICKETS = {'A1B2C3': {'totalVenta': '580.00', 'noTicket': '1001', 'fechaVenta': '2024-05-02', 'noRemision': '0', 'serie': ''}}
SOLICITUDES = {1: {'id_request': 1, 'rfc': 'XAXX010101000', 'facturacionClave': 'A1B2C3', 'status': 0}}
ARCHIVOS = {}
RFC = re.compile(r'^[A-Z\u00d1&]{3,4}\d{6}[A-Z0-9]{3}$')

def solicitud(s):
    return dict(s, **TICKETS[s['facturacionClave']], nombre=CLIENTES[s['rfc']]['nombre'], uso=CLIENTES[s['rfc']]['uso'])

def api(f):
    """Returns (HTTP status, answer) for one api.php call."""
    a = f.get('action', '')
    if a == 'getclients':
        return 200, list(CLIENTES.values())
    if a == 'addclient':
        rfc = f.get('rfc', '').upper()
        if not RFC.match(rfc) or not f.get('nombre'):
            return 400, {'error': 1, 'mensaje': 'RFC o nombre invalido'}
        if rfc in CLIENTES:
            return 409, {'error': 1, 'mensaje': 'El cliente ya existe'}
        CLIENTES[rfc] = dict({k: f.get(k, '') for k in CAMPOS}, rfc=rfc)
        return 200, {'error': 0}
    if a == 'updatestatuscliente':
        if f.get('rfc') not in CLIENTES:
            return 404, {'error': 1, 'mensaje': 'Cliente inexistente'}
        CLIENTES[f['rfc']]['status'] = '1'
        return 200, {'error': 0}
    if a == 'setticket':
        clave = f.get('facturacionClave', '')
        if not clave or clave in TICKETS:
            return 200, {'error': 1, 'mensaje': 'Clave de facturacion vacia o repetida'}
        TICKETS[clave] = {k: f.get(k, '') for k in ('totalVenta', 'noTicket', 'fechaVenta', 'noRemision', 'serie')}
        return 200, {'error': 0}
    if a == 'requestinvoice':
        if f.get('rfc') not in CLIENTES or f.get('facturacionClave') not in TICKETS:
            return 404, {'error': 1, 'mensaje': 'Cliente o ticket inexistente'}
        n = max(SOLICITUDES, default=0) + 1
        SOLICITUDES[n] = {'id_request': n, 'rfc': f['rfc'], 'facturacionClave': f['facturacionClave'], 'status': 0}
        return 200, {'error': 0, 'id_request': n}
    if a in ('getrequest', 'getrequestnew', 'getremision'):
        estados = (0,) if a == 'getrequestnew' else (0, 1)
        remision = a == 'getremision'
        return 200, [solicitud(s) for s in SOLICITUDES.values() if s['status'] in estados
                     and (TICKETS[s['facturacionClave']]['noRemision'] not in ('', '0')) == remision]
    if a in ('updaterequest', 'updatestatus'):
        s = SOLICITUDES.get(int(f['id_request'])) if f.get('id_request', '').isdigit() else None
        if s is None:
            return 404, {'error': 1, 'mensaje': 'Solicitud inexistente'}
        if a == 'updatestatus':
            s['status'] = int(f.get('status') or 0)
            return 200, {'error': 0}
        for k in ('factura_pdf', 'factura_xml'):  # the client strips Windows folders; drop any other path too
            f[k] = f.get(k, '').replace('\\', '/').rsplit('/', 1)[-1]
        faltan = [f[k] for k in ('factura_pdf', 'factura_xml') if f[k] not in ARCHIVOS]
        if faltan:
            return 409, {'error': 1, 'mensaje': 'Archivos no subidos: ' + ', '.join(faltan)}
        s.update({k: f.get(k, '') for k in ('cantidad', 'no_factura', 'factura_pdf', 'factura_xml')}, status=2)
        return 200, {'error': 0}
    return 400, {'error': 1, 'mensaje': 'Accion desconocida'}

class Manejador(Base):
    def atender(self, verbo):
        ruta, q, tipo, cuerpo = self.leer()
        if verbo == 'POST' and ruta.endswith('/api.php'):
            f = {k: v[0] for k, v in urllib.parse.parse_qs(cuerpo.decode('utf-8'), keep_blank_values=True).items()}
            codigo, r = api(f)
            return self.contestar(a_json(r), codigo)
        if verbo == 'POST' and ruta.endswith('/upload_file.php') and tipo.startswith('multipart/'):
            nombre, datos = multipart(tipo, cuerpo).get('file', (None, None))
            if nombre and datos:
                ARCHIVOS[nombre.replace('\\', '/').rsplit('/', 1)[-1]] = datos
                return self.contestar('El archivo %s se subio correctamente (%d bytes)' % (nombre, len(datos)),
                                      tipo='text/plain; charset=utf-8')
            return self.contestar('No se recibio archivo', 400, 'text/plain; charset=utf-8')
        self.contestar(a_json({'error': 1, 'mensaje': 'No encontrado'}), 404)

if __name__ == '__main__':
    servir(Manejador, 8812)

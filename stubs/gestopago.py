# Stand-in for the airtime / bill-payment gateway "BuyTime" that LorbeRio.GestoPago calls
# (https://<Servidor>/BuyTime/...; here plain http on 127.0.0.1:PORT, see My.Settings.GestoPagoProtocolo).
#   POST service/{identifyMe,getSaldo,getListaProducto,abonar,confirmaTransaccion,getUnreadMessages}.do
#        ?codigoDispositivo=&password=&idDistribuidor=[&telefono=&idServicio=&idProducto=&referencia=&montoPago=]
#        answers <respuesta> with codigo/texto and the fields of the call, computed from the state below.
#   GET  assets/images/{logos,references}/<idServicio>.jpg  -> an image drawn for that service (PNG data).
# State in memory: one distributor (100) with two devices (DISP-01 / clave01, DISP-02 / cl&ve+02) and a balance of 5000.00;
# each sale takes amount + commission from the balance. Codes: 10 identified, 00 approved,
# 11 bad credentials, 20 unknown product, 21 product/service mismatch, 22 bad phone, 23 bad reference,
# 24 bad amount, 30 balance too low, 40 transaction not found, 90 unknown command.
import datetime, http.server, random, struct, sys, threading, urllib.parse, zlib
from xml.sax.saxutils import escape, quoteattr

DISTRIBUIDORES = {'100': {'dispositivos': {'DISP-01': 'clave01', 'DISP-02': 'cl&ve+02'}, 'saldo': 5000.0,
                          'nombre': 'Abarrotes La Esperanza', 'direccion': 'Av. Juarez 120, Centro',
                          'mensajes': ['Bienvenido al servicio de recargas']}}
SERVICIOS = {'1': 'Telcel', '2': 'Movistar', '10': 'CFE', '11': 'Telmex'}
# id: (idServicio, categoria, monto, descripcion, monto libre, pide telefono, solo digitos, comision)
PRODUCTOS = {'004': ('1', 'Recarga Electronica', 10.0, 'Linea Telcel 10', 0, 1, 'true', 0.0),
             '005': ('1', 'Recarga Electronica', 20.0, 'Linea Telcel 20', 0, 1, 'true', 0.0),
             '006': ('1', 'Recarga Electronica', 50.0, 'Linea Telcel 50', 0, 1, 'true', 0.0),
             '010': ('2', 'Recarga Electronica', 30.0, 'Linea Movistar 30', 0, 1, 'true', 0.0),
             '101': ('10', 'Pago de Servicio', 0.0, 'Luz CFE', 1, 0, 'true', 8.0),
             '102': ('11', 'Pago de Servicio', 0.0, 'Telefono Telmex', 1, 0, 'false', 7.0)}
SALDO_BAJO = 500.0
TRANSACCIONES = []
candado = threading.Lock()

def png(w, h, color):
    """Draws a w x h logo: the service colour with a lighter band across the middle."""
    claro = tuple(min(255, c + 90) for c in color)
    filas = b''.join(b'\x00' + bytes((claro if h // 3 <= y < 2 * h // 3 else color) * w) for y in range(h))
    def trozo(t, d):
        return struct.pack('>I', len(d)) + t + d + struct.pack('>I', zlib.crc32(t + d) & 0xffffffff)
    return (b'\x89PNG\r\n\x1a\n' + trozo(b'IHDR', struct.pack('>IIBBBBB', w, h, 8, 2, 0, 0, 0))
            + trozo(b'IDAT', zlib.compress(filas)) + trozo(b'IEND', b''))

def respuesta(**campos):
    cuerpo = ''.join('<%s>%s</%s>' % (k, escape(str(v)), k) for k, v in campos.items() if k != 'extra')
    return '<?xml version="1.0" encoding="utf-8"?><respuesta>%s%s</respuesta>' % (cuerpo, campos.get('extra', ''))

def ahora():
    return datetime.datetime.now().strftime('%Y-%m-%d %H:%M:%S')

def datos_tx(t, d):
    return dict(fecha=t['fecha'], id_tx=t['id'], codigo='00', texto='Transaccion exitosa',
                num_autorizacion=t['autorizacion'], monto='%.2f' % t['monto'], comision='%.2f' % t['comision'],
                saldo='%.2f' % d['saldo'], saldo_f='${:,.2f}'.format(d['saldo']),
                nombrecomercio=d['nombre'], direccion=d['direccion'])

def validar_venta(q):
    """Returns (codigo, texto, producto, monto) for the product fields of abonar/confirmaTransaccion."""
    p = PRODUCTOS.get(q.get('idProducto', ''))
    if p is None:
        return '20', 'Producto inexistente', None, 0
    if q.get('idServicio', '') != p[0]:
        return '21', 'El producto no pertenece al servicio', None, 0
    tel, ref = q.get('telefono', '').strip(), q.get('referencia', '').strip()
    if p[5] and not (tel.isdigit() and len(tel) == 10):
        return '22', 'Telefono invalido', None, 0
    if not p[5] and (not ref or (p[6] == 'true' and not ref.isdigit())):
        return '23', 'Referencia invalida', None, 0
    try:
        pedido = float(q['montoPago']) if q.get('montoPago', '').strip() else None
    except ValueError:
        pedido = -1
    monto = pedido if p[4] else p[2]
    if monto is None or monto <= 0 or (not p[4] and pedido is not None and pedido != p[2]):
        return '24', 'Monto invalido', None, 0
    return '00', '', p, monto

def servicio(metodo, q):
    d = DISTRIBUIDORES.get(q.get('idDistribuidor', ''))
    if d is None or d['dispositivos'].get(q.get('codigoDispositivo', '')) != q.get('password', ''):
        return respuesta(codigo='11', texto='Credenciales invalidas', fecha=ahora())
    if metodo == 'identifyMe':
        return respuesta(codigo='10', texto='Dispositivo identificado', fecha=ahora(),
                         nombrecomercio=d['nombre'], direccion=d['direccion'])
    if metodo == 'getSaldo':
        return respuesta(codigo='00', texto='Saldo disponible', fecha=ahora(), saldo='%.2f' % d['saldo'],
                         saldo_f='${:,.2f}'.format(d['saldo']))
    if metodo == 'getListaProducto':
        filas = ''.join('<producto id=%s servicio=%s categoria=%s monto=%s descrp=%s m="%d" p="%d" soloDigitos="%s" idServicio=%s/>'
                        % (quoteattr(i), quoteattr(SERVICIOS[p[0]]), quoteattr(p[1]), quoteattr('%.2f' % p[2]),
                           quoteattr(p[3]), p[4], p[5], p[6], quoteattr(p[0])) for i, p in sorted(PRODUCTOS.items()))
        return respuesta(codigo='00', texto='%d productos' % len(PRODUCTOS), extra='<productos>%s</productos>' % filas)
    if metodo == 'getUnreadMessages':
        texto = ' | '.join(d['mensajes']) or 'Sin mensajes nuevos'
        d['mensajes'] = []
        return respuesta(codigo='00', texto=texto, fecha=ahora())
    if metodo in ('abonar', 'confirmaTransaccion'):
        codigo, texto, p, monto = validar_venta(q)
        if codigo != '00':
            return respuesta(codigo=codigo, texto=texto, fecha=ahora())
        clave = (q['idDistribuidor'], q['idProducto'], q.get('telefono', '').strip(), q.get('referencia', '').strip(), monto)
        if metodo == 'confirmaTransaccion':
            hechas = [t for t in TRANSACCIONES if t['clave'] == clave]
            if not hechas:
                return respuesta(codigo='40', texto='Transaccion no encontrada', fecha=ahora())
            return respuesta(valid='true', **datos_tx(hechas[-1], d))
        if d['saldo'] < monto + p[7]:
            return respuesta(codigo='30', texto='Saldo insuficiente', fecha=ahora(), saldo='%.2f' % d['saldo'])
        d['saldo'] = round(d['saldo'] - monto - p[7], 2)
        t = {'id': str(len(TRANSACCIONES) + 1), 'clave': clave, 'fecha': ahora(), 'monto': monto,
             'comision': p[7], 'autorizacion': '%06d' % random.randint(1, 999999)}
        TRANSACCIONES.append(t)
        if d['saldo'] < SALDO_BAJO:
            d['mensajes'].append('Saldo bajo: %.2f' % d['saldo'])
        return respuesta(**datos_tx(t, d))
    return respuesta(codigo='90', texto='Comando desconocido: ' + metodo)

class Manejador(http.server.BaseHTTPRequestHandler):
    def atender(self):
        n = int(self.headers.get('Content-Length') or 0)
        if n:
            self.rfile.read(n)
        u = urllib.parse.urlsplit(self.path)
        partes = u.path.strip('/').split('/')
        q = {k: v[0] for k, v in urllib.parse.parse_qs(u.query, keep_blank_values=True).items()}
        if partes[:2] == ['BuyTime', 'service'] and len(partes) == 3 and partes[2].endswith('.do'):
            with candado:
                cuerpo, tipo = servicio(partes[2][:-3], q).encode('utf-8'), 'text/xml; charset=utf-8'
        elif partes[:3] == ['BuyTime', 'assets', 'images'] and len(partes) == 5 and partes[3] in ('logos', 'references') \
                and partes[4][:-4] in SERVICIOS:
            semilla = sum(map(ord, SERVICIOS[partes[4][:-4]]))
            color = ((semilla * 37) % 200, (semilla * 71) % 200, (semilla * 13) % 200)
            cuerpo, tipo = png(96, 48, color) if partes[3] == 'logos' else png(160, 80, color[::-1]), 'image/jpeg'
        else:
            self.send_error(404)
            return
        self.send_response(200)
        self.send_header('Content-Type', tipo)
        self.send_header('Content-Length', str(len(cuerpo)))
        self.end_headers()
        self.wfile.write(cuerpo)
    do_GET = do_POST = atender

if __name__ == '__main__':
    http.server.ThreadingHTTPServer(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8810), Manejador).serve_forever()

# Shared helper of the SOAP stand-ins in stubs/ (not a service): parses a document/literal
# wrapped request and writes the envelope that .NET's SoapHttpClientProtocol reads back.
import http.server, socketserver, sys, xml.etree.ElementTree as ET
from xml.sax.saxutils import escape

ENV = 'http://schemas.xmlsoap.org/soap/envelope/'

def local(tag):
    return tag.rsplit('}', 1)[-1]

def leer(xml_bytes):
    """Returns (operation, {param: text or element}) from the first child of soap:Body."""
    cuerpo = ET.fromstring(xml_bytes).find('{%s}Body' % ENV)
    op = list(cuerpo)[0]
    return local(op.tag), {local(h.tag): (h if len(h) else (h.text or '')) for h in op}

def campos(el):
    """Child elements of a complex parameter as a dict name -> text."""
    return {} if isinstance(el, str) else {local(h.tag): (h.text or '') for h in el}

def xml(valor, nombre):
    """Serializes a value as the element <nombre>; dict = complex type, list = array of (item, value)."""
    if valor is None:  # left out, so the proxy keeps Nothing
        return ''
    if isinstance(valor, dict):
        return '<%s>%s</%s>' % (nombre, ''.join(xml(v, k) for k, v in valor.items()), nombre)
    if isinstance(valor, list):
        return '<%s>%s</%s>' % (nombre, ''.join(xml(v, k) for k, v in valor), nombre)
    if isinstance(valor, bool):
        valor = 'true' if valor else 'false'
    return '<%s>%s</%s>' % (nombre, escape(str(valor)), nombre)

def sobre(contenido):
    return ('<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="%s" '
            'xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" '
            'xmlns:xsd="http://www.w3.org/2001/XMLSchema"><soap:Body>%s</soap:Body></soap:Envelope>'
            % (ENV, contenido)).encode('utf-8')

class Falla(Exception):
    """Raised by an operation: answered as a soap:Fault (HTTP 500), which the proxy throws as SoapException."""

def servir(operaciones, espacio, puerto):
    """operaciones: name -> function(params) returning the Result value (or a tuple (value, extra xml))."""
    class H(http.server.BaseHTTPRequestHandler):
        def do_POST(self):
            datos = self.rfile.read(int(self.headers.get('Content-Length', 0)))
            try:
                op, p = leer(datos)
                ns = espacio(self.path, op) if callable(espacio) else espacio
                if op not in operaciones:
                    raise Falla('Operación desconocida: ' + op)
                r = operaciones[op](p)
                cuerpo = '<%sResponse xmlns="%s">%s</%sResponse>' % (
                    op, ns, '' if r is Ellipsis else xml(r, op + 'Result'), op)
                estado = 200
            except Exception as e:
                cuerpo = ('<soap:Fault><faultcode>soap:Server</faultcode><faultstring>%s</faultstring>'
                          '</soap:Fault>' % escape(str(e)))
                estado = 500
            b = sobre(cuerpo)
            self.send_response(estado)
            self.send_header('Content-Type', 'text/xml; charset=utf-8')
            self.send_header('Content-Length', str(len(b)))
            self.end_headers()
            self.wfile.write(b)
    class S(socketserver.ThreadingMixIn, http.server.HTTPServer):
        daemon_threads = True
    S(('127.0.0.1', puerto), H).serve_forever()

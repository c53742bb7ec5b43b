# Stand-in for the SAT's CFDI status service (ConsultaCFDIService.svc, SOAP operation Consulta)
# that 002_pelvotia's sopafactura.SoapAsync asks. Reads the printed expression ?re=&rr=&tt=&id=
# from the envelope and answers from those values: a well-formed one is "Vigente", else "No Encontrado".
import re, sys, xml.etree.ElementTree as ET
from xml.sax.saxutils import escape
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs

RFC = re.compile(r'^[A-ZÑ&]{3,4}\d{6}[A-Z0-9]{3}$')
UUID = re.compile(r'^[0-9A-Fa-f]{8}(-[0-9A-Fa-f]{4}){3}-[0-9A-Fa-f]{12}$')
TT = re.compile(r'^\d{1,18}(\.\d{1,6})?$')

def consulta(expresion):
    v = {k: x[0] for k, x in parse_qs(expresion.strip().lstrip('?'), keep_blank_values=True).items()}
    ok = (RFC.match(v.get('re', '')) and RFC.match(v.get('rr', '')) and TT.match(v.get('tt', ''))
          and UUID.match(v.get('id', '')))
    if ok:
        return 'S - Comprobante obtenido satisfactoriamente.', 'Vigente'
    return 'N - 601: La expresión impresa proporcionada no es válida.', 'No Encontrado'

class H(BaseHTTPRequestHandler):
    def do_POST(self):
        cuerpo = self.rfile.read(int(self.headers.get('Content-Length') or 0))
        try:
            if not self.path.split('?')[0].endswith('/ConsultaCFDIService.svc'):
                return self.responder(404, 'Not Found', 'text/plain')
            if 'Consulta' not in (self.headers.get('SOAPAction') or ''):
                raise ValueError('SOAPAction desconocida')
            expr = ET.fromstring(cuerpo).find('.//{http://tempuri.org/}expresionImpresa')
            if expr is None:
                raise ValueError('falta expresionImpresa')
            codigo, estado = consulta(expr.text or '')
            self.responder(200, '<s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><s:Body>'
                '<ConsultaResponse xmlns="http://tempuri.org/"><ConsultaResult><CodigoEstatus>%s</CodigoEstatus>'
                '<Estado>%s</Estado></ConsultaResult></ConsultaResponse></s:Body></s:Envelope>' % (codigo, estado))
        except (ET.ParseError, ValueError) as e:
            self.responder(500, '<s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><s:Body><s:Fault>'
                '<faultcode>s:Client</faultcode><faultstring>%s</faultstring></s:Fault></s:Body></s:Envelope>' % escape(str(e)))

    def responder(self, estado, texto, tipo='text/xml; charset=utf-8'):
        datos = texto.encode('utf-8')
        self.send_response(estado)
        self.send_header('Content-Type', tipo)
        self.send_header('Content-Length', str(len(datos)))
        self.end_headers()
        self.wfile.write(datos)

if __name__ == '__main__':
    ThreadingHTTPServer(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8850), H).serve_forever()

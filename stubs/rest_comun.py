# Shared helper of the REST stand-ins in stubs/ (not a service): request reading, multipart forms,
# answers and the threaded server on 127.0.0.1.
import email.parser, email.policy, http.server, json, sys, threading, urllib.parse

candado = threading.Lock()

def multipart(tipo, cuerpo):
    """Fields of a multipart/form-data body: name -> (file name or None, bytes)."""
    m = email.parser.BytesParser(policy=email.policy.HTTP).parsebytes(
        b'Content-Type: ' + tipo.encode('latin-1') + b'\r\n\r\n' + cuerpo)
    return {p.get_param('name', header='content-disposition'): (p.get_filename(), p.get_payload(decode=True))
            for p in m.iter_parts()}

def a_json(valor):
    """Compact JSON with non-ASCII as \\uXXXX, as the PHP services write it."""
    return json.dumps(valor, separators=(',', ':'))

class Base(http.server.BaseHTTPRequestHandler):
    def leer(self):
        """Returns (path, query fields, content type, body bytes)."""
        n = int(self.headers.get('Content-Length') or 0)
        cuerpo = self.rfile.read(n) if n else b''
        u = urllib.parse.urlsplit(self.path)
        q = {k: v[0] for k, v in urllib.parse.parse_qs(u.query, keep_blank_values=True).items()}
        return urllib.parse.unquote(u.path), q, self.headers.get('Content-Type') or '', cuerpo

    def contestar(self, cuerpo, codigo=200, tipo='application/json; charset=utf-8'):
        if isinstance(cuerpo, str):
            cuerpo = cuerpo.encode('utf-8')
        self.send_response(codigo)
        self.send_header('Content-Type', tipo)
        self.send_header('Content-Length', str(len(cuerpo)))
        self.send_header('Connection', 'close')
        self.end_headers()
        self.wfile.write(cuerpo)
        self.close_connection = True

    def do_GET(self):
        with candado:
            self.atender('GET')
    def do_POST(self):
        with candado:
            self.atender('POST')
    def do_PUT(self):
        with candado:
            self.atender('PUT')
    def do_DELETE(self):
        with candado:
            self.atender('DELETE')

def servir(manejador, puerto):
    puerto = int(sys.argv[1]) if len(sys.argv) > 1 else puerto
    http.server.ThreadingHTTPServer(('127.0.0.1', puerto), manejador).serve_forever()

# Stand-in for the outside reporting service that LorbeRio.ServicioPZWeb.Respaldar calls
# (POST .../ajax/api_reportes_estadisticos/buscar_datos_conn_evo.php, JSON body with mostraR, fechai,
# fechaf, catalogos, host, user, port, pass, database, token). It checks the request and answers
# {"code":200,"data":{...connection data, "codigo":...}} built from what it received, or code 400
# with the reason. Any path is accepted.
import datetime, hashlib, http.server, json, sys

def responder(d):
    falta = [k for k in ('host', 'user', 'port', 'database', 'token', 'fechai', 'fechaf') if not str(d.get(k) or '').strip()]
    if falta:
        return {'code': 400, 'description': 'Bad Request', 'message': 'Faltan campos: ' + ', '.join(falta)}
    if not str(d['port']).isdigit():
        return {'code': 400, 'description': 'Bad Request', 'message': 'Puerto inválido'}
    try:
        if datetime.date.fromisoformat(d['fechai']) > datetime.date.fromisoformat(d['fechaf']):
            return {'code': 400, 'description': 'Bad Request', 'message': 'fechai posterior a fechaf'}
    except ValueError:
        return {'code': 400, 'description': 'Bad Request', 'message': 'Fechas con formato inválido (yyyy-MM-dd)'}
    codigo = datetime.datetime.now().strftime('%Y%m%d%H%M%S') + hashlib.sha1(d['token'].encode()).hexdigest()[:6]
    return {'code': 200, 'description': 'OK', 'message': 'Datos de conexión', 'data': {
        'host': d['host'], 'user': d['user'], 'pass': d.get('pass') or '', 'port': str(d['port']),
        'databasepz': d['database'], 'catalogos': d.get('catalogos') or 'todos', 'codigo': codigo,
        'buscardesdeinicio': '1' if d.get('mostraR') == '2' else '0', 'fini': d['fechai'], 'ffin': d['fechaf'],
        'token': d['token']}}

class H(http.server.BaseHTTPRequestHandler):
    def do_POST(self):
        cuerpo = self.rfile.read(int(self.headers.get('Content-Length', 0)))
        try:
            r = responder(json.loads(cuerpo.decode('utf-8')))
        except (ValueError, AttributeError):
            r = {'code': 400, 'description': 'Bad Request', 'message': 'JSON inválido'}
        b = json.dumps(r).encode('utf-8')
        self.send_response(200)
        self.send_header('Content-Type', 'application/json')
        self.send_header('Content-Length', str(len(b)))
        self.end_headers()
        self.wfile.write(b)

if __name__ == '__main__':
    http.server.ThreadingHTTPServer(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8803), H).serve_forever()

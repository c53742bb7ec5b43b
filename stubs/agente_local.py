# Stand-in for the local agent program listening on localhost:8888 that LorbeRio calls directly:
#  - ProsePago.CobrarProsepagoServicio: multipart/form-data, fields url=<payment JSON>, api=prosepago.
#    Answers {"Result":true,"Data":{"estatus":2|1,"resultoperacion":"200",...}} computed from the JSON:
#    an amount ("monto"/"importe"/"total") > 0 is required (else resultoperacion "400"); a card number
#    ("tarjeta"), when given, must pass the Luhn check, and amounts over LIMITE are denied (estatus 1).
#  - ServicioPZWeb.ActivarRespaldo: body lines "url=<connection JSON>" and "api=mysql". It dumps the
#    named database with mysqldump into /tmp/respaldos_pz/ and answers {"Result":true|false,"Message":...}.
import datetime, http.server, json, os, re, subprocess, sys, uuid

LIMITE = 10000.0

def luhn(n):
    d = [int(c) for c in n][::-1]
    return len(d) >= 12 and sum(d[0::2] + [sum(divmod(2 * x, 10)) for x in d[1::2]]) % 10 == 0

def campos(tipo, cuerpo):
    m = re.search(r'boundary=([^;]+)', tipo or '')
    if m:
        partes = cuerpo.split('--' + m.group(1).strip('"'))
        r = {}
        for p in partes:
            n = re.search(r'name="([^"]+)"\r?\n\r?\n', p)
            if n:
                r[n.group(1)] = p[n.end():].strip('\r\n')
        return r
    return dict(l.split('=', 1) for l in cuerpo.splitlines() if '=' in l)

def cobrar(js):
    try:
        d = {k.lower(): v for k, v in json.loads(js).items()}
    except (ValueError, AttributeError):
        return {'Result': False, 'Message': 'JSON de cobro inválido'}
    try:
        monto = float(next(d[k] for k in ('monto', 'importe', 'total') if k in d))
    except (StopIteration, ValueError, TypeError):
        monto = 0
    datos = {'resultoperacion': '200', 'monto': monto, 'referencia': d.get('referencia', '')}
    tarjeta = re.sub(r'\D', '', str(d.get('tarjeta', '')))
    if monto <= 0:
        datos.update(resultoperacion='400', estatus=0, mensaje='Monto inválido')
    elif d.get('tarjeta') is not None and not luhn(tarjeta):
        datos.update(estatus=1, causaDenegada='Tarjeta inválida')
    elif monto > LIMITE:
        datos.update(estatus=1, causaDenegada='Fondos insuficientes: monto mayor a %.2f' % LIMITE)
    else:
        datos.update(estatus=2, autorizacion=uuid.uuid4().hex[:6].upper(),
                     tarjeta='****' + tarjeta[-4:] if tarjeta else '', fecha=datetime.datetime.now().isoformat(timespec='seconds'))
    return {'Result': True, 'Data': datos}

def respaldar(js):
    try:
        c = {k.lower(): v for k, v in json.loads(js).items()}
        host, usuario, base = c['host'], c['user'], c.get('databasepz') or c['database']
    except (ValueError, KeyError, AttributeError):
        return {'Result': False, 'Message': 'Datos de conexión inválidos'}
    os.makedirs('/tmp/respaldos_pz', exist_ok=True)
    destino = '/tmp/respaldos_pz/%s_%s.sql' % (base, c.get('codigo') or datetime.datetime.now().strftime('%Y%m%d%H%M%S'))
    orden = ['mysqldump', '-h', host, '-P', str(c.get('port') or 3306), '-u', usuario, base]
    entorno = dict(os.environ, MYSQL_PWD=c.get('pass') or '')
    with open(destino, 'wb') as f:
        p = subprocess.run(orden, stdout=f, stderr=subprocess.PIPE, env=entorno, timeout=120)
    if p.returncode != 0:
        os.remove(destino)
        return {'Result': False, 'Message': 'Respaldo fallido: ' + p.stderr.decode('utf-8', 'replace').strip()}
    return {'Result': True, 'Message': 'Respaldo creado en ' + destino}

class H(http.server.BaseHTTPRequestHandler):
    def do_POST(self):
        cuerpo = self.rfile.read(int(self.headers.get('Content-Length', 0))).decode('utf-8')
        f = campos(self.headers.get('Content-Type'), cuerpo)
        api = f.get('api', '').strip()
        r = cobrar(f.get('url', '')) if api == 'prosepago' else (
            respaldar(f.get('url', '')) if api == 'mysql' else {'Result': False, 'Message': 'api desconocida: ' + api})
        b = json.dumps(r).encode('utf-8')
        self.send_response(200)
        self.send_header('Content-Type', 'application/json')
        self.send_header('Content-Length', str(len(b)))
        self.end_headers()
        self.wfile.write(b)

if __name__ == '__main__':
    http.server.ThreadingHTTPServer(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8888), H).serve_forever()

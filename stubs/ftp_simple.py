# Stand-in for the FTP servers that LorbeRio.WSlove.SubirArchivo (upload, active mode) and
# VentaEnRuta.BajarArchivo (download, passive mode) reach through System.Net.FtpWebRequest.
# A small FTP server on 127.0.0.1:PORT (default 2121) over the folder STUB_FTP_RAIZ (default /tmp/stub_ftp).
# Users from STUB_FTP_USUARIOS ("user:password,..."; default lorbe:lorbe123); a wrong password gets 530.
# Commands: USER PASS SYST FEAT OPTS NOOP PWD XPWD CWD CDUP TYPE MODE STRU PASV EPSV PORT EPRT
# STOR (creates missing folders) RETR SIZE DELE MKD NLST LIST QUIT; anything else answers 502.
import os, socket, socketserver, sys

RAIZ = os.path.abspath(os.environ.get('STUB_FTP_RAIZ', '/tmp/stub_ftp'))
USUARIOS = dict(u.split(':', 1) for u in os.environ.get('STUB_FTP_USUARIOS', 'lorbe:lorbe123').split(','))

class Sesion(socketserver.StreamRequestHandler):
    def di(self, texto):
        self.wfile.write((texto + '\r\n').encode('utf-8'))

    def ruta(self, arg):
        virtual = os.path.normpath(os.path.join(self.cwd, arg or '.')).replace('\\', '/')
        virtual = '/' + virtual.lstrip('/') if virtual != '.' else '/'
        return virtual, os.path.join(RAIZ, virtual.lstrip('/'))

    def datos(self):
        """Opens the data connection chosen by the last PASV/EPSV (accept) or PORT/EPRT (connect)."""
        if self.pasivo:
            s, _ = self.pasivo.accept()
            self.pasivo.close()
            self.pasivo = None
            return s
        return socket.create_connection(self.activo, timeout=10)

    def handle(self):
        self.cwd, self.usuario, self.dentro, self.pasivo, self.activo = '/', None, False, None, None
        self.di('220 Servidor FTP de prueba listo')
        for linea in self.rfile:
            linea = linea.decode('utf-8', 'replace').rstrip('\r\n')
            cmd, _, arg = linea.partition(' ')
            cmd = cmd.upper()
            print('<', cmd, arg if cmd != 'PASS' else '***', flush=True)
            if cmd == 'QUIT':
                return self.di('221 Adios')
            if cmd == 'USER':
                self.usuario, self.dentro = arg, False
                self.di('331 Password requerido')
            elif cmd == 'PASS':
                self.dentro = USUARIOS.get(self.usuario) == arg
                self.di('230 Sesion iniciada' if self.dentro else '530 Usuario o password incorrecto')
            elif cmd in ('SYST', 'FEAT', 'OPTS', 'NOOP', 'TYPE', 'MODE', 'STRU') and (self.dentro or cmd in ('SYST', 'FEAT', 'OPTS')):
                self.di({'SYST': '215 UNIX Type: L8', 'FEAT': '211 Sin extensiones', 'TYPE': '200 Tipo ' + arg}.get(cmd, '200 Ok'))
            elif not self.dentro:
                self.di('530 Inicie sesion primero')
            elif cmd in ('PWD', 'XPWD'):
                self.di('257 "%s" es el directorio actual' % self.cwd)
            elif cmd in ('CWD', 'CDUP'):
                v, real = self.ruta('..' if cmd == 'CDUP' else arg)
                if os.path.isdir(real):
                    self.cwd = v
                    self.di('250 Directorio: ' + v)
                else:
                    self.di('550 No existe ' + v)
            elif cmd in ('PASV', 'EPSV'):
                self.pasivo = socket.socket()
                self.pasivo.bind(('127.0.0.1', 0))
                self.pasivo.listen(1)
                p = self.pasivo.getsockname()[1]
                self.di('227 Entrando en modo pasivo (127,0,0,1,%d,%d)' % (p // 256, p % 256) if cmd == 'PASV'
                        else '229 Entrando en modo pasivo extendido (|||%d|)' % p)
            elif cmd in ('PORT', 'EPRT'):
                if cmd == 'PORT':
                    n = arg.split(',')
                    self.activo = ('.'.join(n[:4]), int(n[4]) * 256 + int(n[5]))
                else:
                    n = arg.split(arg[0])
                    self.activo = (n[2], int(n[3]))
                self.di('200 Puerto aceptado')
            elif cmd in ('STOR', 'RETR', 'SIZE', 'DELE', 'MKD'):
                v, real = self.ruta(arg)
                if cmd == 'MKD':
                    os.makedirs(real, exist_ok=True)
                    self.di('257 "%s" creado' % v)
                elif cmd == 'STOR':
                    os.makedirs(os.path.dirname(real), exist_ok=True)
                    self.di('150 Recibiendo ' + v)
                    with self.datos() as s, open(real, 'wb') as f:
                        while True:
                            b = s.recv(65536)
                            if not b:
                                break
                            f.write(b)
                    self.di('226 Archivo recibido (%d bytes)' % os.path.getsize(real))
                elif not os.path.isfile(real):
                    self.di('550 No existe ' + v)
                elif cmd == 'SIZE':
                    self.di('213 %d' % os.path.getsize(real))
                elif cmd == 'DELE':
                    os.remove(real)
                    self.di('250 Borrado ' + v)
                else:
                    self.di('150 Enviando %s (%d bytes)' % (v, os.path.getsize(real)))
                    with self.datos() as s, open(real, 'rb') as f:
                        s.sendall(f.read())
                    self.di('226 Archivo enviado')
            elif cmd in ('NLST', 'LIST'):
                v, real = self.ruta(arg if arg and not arg.startswith('-') else '.')
                self.di('150 Listado de ' + v)
                with self.datos() as s:
                    s.sendall(''.join(n + '\r\n' for n in sorted(os.listdir(real)) if os.path.isdir(real)).encode('utf-8'))
                self.di('226 Listado enviado')
            else:
                self.di('502 Comando no implementado')

if __name__ == '__main__':
    os.makedirs(RAIZ, exist_ok=True)
    socketserver.ThreadingTCPServer.allow_reuse_address = True
    socketserver.ThreadingTCPServer(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 2121), Sesion).serve_forever()

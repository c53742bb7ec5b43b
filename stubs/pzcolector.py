# Stand-in for the stock-taking (collector) web API that LorbeRio.PZcolectorWS calls at <URL>/<function>
# (URL = http://127.0.0.1:PORT/api). Every call is a POST; parameters come in the query string, and
# sincronizar_productos also as a multipart form (fields dispositivo, productos).
#   activar_dispositivo / desactivar_dispositivo / vencimiento_dispositivo ?dispositivo=[&vencimiento=]
#   obtener_dispositivos, obtener_suscripciones    -> ["dispositivos",[{...},...]]
#   obtener_productos ?dispositivo=                -> {"productos":[{id,identificador,clave,nombre,costo}]}
#   sincronizar_productos dispositivo, productos=[{...}] adds (no id), updates (id) or deletes (eliminar)
#   obtener_inventarios / obtener_pickings / obtener_rompefilas ?dispositivo=
#        -> {"dispositivo":..,"conceptos":[{id,fecha,identificador,descripcion,conceptos:[{id,identificador,clave,nombre,costo,cantidad}]}]}
# State in memory: two devices; the counts the handhelds would have captured are held per device and
# their lines take the product's current data. A device whose subscription has expired cannot be activated.
import datetime, json
from rest_comun import Base, a_json, multipart, servir

HOY = datetime.date.today()
DISPOSITIVOS = {
    'colector-01': {'id': 1, 'nombre_usuario': 'Juan Perez', 'telefono': '5511112222', 'correo': 'juan@example.com',
                    'activo': False, 'suscrito': str(HOY - datetime.timedelta(days=30)),
                    'vencimiento': str(HOY + datetime.timedelta(days=335))},
    'colector-02': {'id': 2, 'nombre_usuario': 'Ana Lopez', 'telefono': '5533334444', 'correo': 'ana@example.com',
                    'activo': True, 'suscrito': str(HOY - datetime.timedelta(days=400)),
                    'vencimiento': str(HOY - datetime.timedelta(days=35))}}
PRODUCTOS = {d: {} for d in DISPOSITIVOS}
SIGUIENTE = [80000]
# captured documents: device -> kind -> [(id, identificador, descripcion, [(product id, costo, cantidad)])]
CAPTURAS = {d: {'inventarios': [], 'pickings': [], 'rompefilas': []} for d in DISPOSITIVOS}

def nuevo_producto(disp, p):
    SIGUIENTE[0] += 1
    PRODUCTOS[disp][SIGUIENTE[0]] = {'identificador': str(p['identificador']), 'nombre': str(p.get('nombre', '')),
                                     'clave': str(p.get('clave', '')), 'claves_alternas': str(p.get('claves_alternas', '')),
                                     'costo': float(p.get('costo', 0))}
    return SIGUIENTE[0]

for _p in ({'identificador': '769', 'nombre': 'Casco para moto', 'clave': 'COM-XL', 'costo': 650},
           {'identificador': '779', 'nombre': 'Protecciones de codos', 'clave': 'DYM-01', 'costo': 255},
           {'identificador': '801', 'nombre': 'Bici infantil rin 12', 'clave': 'BIC-08', 'costo': 1890}):
    nuevo_producto('colector-01', _p)
CAPTURAS['colector-01']['inventarios'].append((2385, 'SI-000032', 'Conteo de piso', [(80001, 650, 10), (80002, 255, 4)]))
CAPTURAS['colector-01']['pickings'].append((17, 'picking-00000003', 'Pick & Pack', [(80003, 1890, 2)]))

def estatus(d):
    return 'vigente' if d['vencimiento'] >= str(HOY) else 'vencido'

def documentos(disp, tipo):
    r = []
    for id_, ident, desc, lineas in CAPTURAS[disp][tipo]:
        conceptos = []
        for n, (idp, costo, cant) in enumerate(lineas):
            p = PRODUCTOS[disp].get(idp)
            if p:  # a deleted product leaves the document
                conceptos.append({'id': id_ * 100 + n, 'identificador': p['identificador'], 'clave': p['clave'],
                                  'nombre': p['nombre'], 'costo': costo, 'cantidad': cant})
        r.append({'id': id_, 'fecha': str(HOY) + ' 08:52:25', 'identificador': ident, 'descripcion': desc,
                  'conceptos': conceptos})
    return r

def sincronizar(disp, productos):
    agregados, actualizados, eliminados, errores = [], 0, 0, []
    for p in productos:
        idp = int(p['id']) if 'id' in p else None
        if p.get('eliminar'):
            if PRODUCTOS[disp].pop(idp, None) is None:
                errores.append('No existe el producto %s' % idp)
            else:
                eliminados += 1
        elif idp is not None:
            if idp not in PRODUCTOS[disp]:
                errores.append('No existe el producto %s' % idp)
            else:
                PRODUCTOS[disp][idp].update({k: p[k] for k in ('identificador', 'nombre', 'clave', 'claves_alternas', 'costo') if k in p})
                actualizados += 1
        elif any(x['identificador'] == str(p.get('identificador')) for x in PRODUCTOS[disp].values()):
            errores.append('El identificador %s ya existe' % p.get('identificador'))
        else:
            agregados.append({'id': nuevo_producto(disp, p), 'identificador': str(p['identificador'])})
    return {'mensaje': 'Productos sincronizados', 'agregados': agregados, 'actualizados': actualizados,
            'eliminados': eliminados, 'errores': errores}

class Manejador(Base):
    def atender(self, verbo):
        ruta, q, tipo, cuerpo = self.leer()
        if tipo.startswith('multipart/'):
            q.update({k: v.decode('utf-8') for k, (f, v) in multipart(tipo, cuerpo).items()})
        funcion = ruta.rsplit('/', 1)[-1]
        disp = q.get('dispositivo', '')
        d = DISPOSITIVOS.get(disp)
        if funcion == 'obtener_dispositivos':
            r = ['dispositivos', [{'id': x['id'], 'dispositivo': k, 'nombre_usuario': x['nombre_usuario'],
                                   'telefono': x['telefono'], 'correo': x['correo']} for k, x in DISPOSITIVOS.items()]]
        elif funcion == 'obtener_suscripciones':
            r = ['dispositivos', [{'id': x['id'], 'dispositivo': k, 'suscrito': x['suscrito'], 'vencimiento': x['vencimiento'],
                                   'estatus': estatus(x), 'nombre_usuario': x['nombre_usuario'], 'telefono': x['telefono'],
                                   'correo': x['correo']} for k, x in DISPOSITIVOS.items()]]
        elif d is None:
            return self.contestar(a_json({'error': 'Dispositivo no encontrado: ' + disp}), 404)
        elif funcion in ('activar_dispositivo', 'desactivar_dispositivo'):
            activar = funcion == 'activar_dispositivo'
            if d['activo'] == activar:
                r = {'mensaje': 'El dispositivo ya se encontraba ' + ('activado' if activar else 'desactivado')}
            elif activar and estatus(d) == 'vencido':
                r = {'error': 'La suscripcion del dispositivo vencio el ' + d['vencimiento']}
            else:
                d['activo'] = activar
                r = {'mensaje': 'Dispositivo %s correctamente' % ('activado' if activar else 'desactivado')}
        elif funcion == 'vencimiento_dispositivo':
            try:
                d['vencimiento'] = str(datetime.date.fromisoformat(q.get('vencimiento', '')))
                r = {'mensaje': 'Vencimiento actualizado', 'dispositivo': disp, 'vencimiento': d['vencimiento'],
                     'estatus': estatus(d)}
            except ValueError:
                r = {'error': 'Fecha de vencimiento invalida'}
        elif funcion == 'obtener_productos':
            r = {'productos': [{'id': k, 'identificador': p['identificador'], 'clave': p['clave'], 'nombre': p['nombre'],
                                'costo': p['costo']} for k, p in PRODUCTOS[disp].items()]}
        elif funcion == 'sincronizar_productos':
            try:
                r = sincronizar(disp, json.loads(q.get('productos', '')))
            except (ValueError, KeyError, TypeError) as e:
                return self.contestar(a_json({'error': 'productos invalidos: %s' % e}), 400)
        elif funcion in ('obtener_inventarios', 'obtener_pickings', 'obtener_rompefilas'):
            r = {'dispositivo': disp, 'conceptos': documentos(disp, funcion[8:])}
        else:
            return self.contestar(a_json({'error': 'Funcion desconocida'}), 404)
        self.contestar(a_json(r))

if __name__ == '__main__':
    servir(Manejador, 8811)

# Stand-in for the online shop's web service that LorbeRio.WSlove calls at <URL> (http://127.0.0.1:PORT/ws/).
# Parameters always come in the query string; the verb says what to do:
#   ws/articulos.php   GET [codigo] | POST codigo,nombre,texto,descripcion,texto_corto,id_categoria,id_marca,
#                      costo_regular,costo,inventario,estatus | PUT codigo,inventario | DELETE codigo
#   ws/categorias.php  GET [id_categoria] | POST/PUT id_categoria,nombre,estatus | DELETE id_categoria
#   ws/marcas.php      GET [id_marca]     | POST/PUT id_marca,nombre,estatus     | DELETE id_marca
#   copiar_a_galeria.php POST: copies the images uploaded by FTP (ftp_simple.py, same folder
#                      STUB_FTP_RAIZ, default /tmp/stub_ftp) into its galeria/ folder and links each one
#                      to the article whose codigo is the file name.
# Answers JSON; errors come with HTTP 400 (bad data), 404 (unknown) or 409 (conflict). State in memory.
import os, shutil
from rest_comun import Base, a_json, servir

RAIZ = os.environ.get('STUB_FTP_RAIZ', '/tmp/stub_ftp')
CATEGORIAS = {'1': {'id_categoria': '1', 'nombre': 'Bicicletas', 'estatus': '1'},
              '2': {'id_categoria': '2', 'nombre': 'Accesorios', 'estatus': '1'}}
MARCAS = {'1': {'id_marca': '1', 'nombre': 'Montana', 'estatus': '1'}}
ARTICULOS = {'BIC-08': {'codigo': 'BIC-08', 'nombre': 'Bici infantil rin 12', 'texto': '', 'descripcion': 'Rin 12',
                        'texto_corto': 'Bici', 'id_categoria': '1', 'id_marca': '1', 'costo_regular': '2100',
                        'costo': '1890', 'inventario': '5', 'estatus': '1', 'imagen': ''}}
CAMPOS_ART = ('codigo', 'nombre', 'texto', 'descripcion', 'texto_corto', 'id_categoria', 'id_marca', 'costo_regular',
              'costo', 'inventario', 'estatus')

def numero(v):
    try:
        float(v)
        return True
    except ValueError:
        return False

def articulos(verbo, q):
    c = q.get('codigo')
    if verbo == 'GET':
        if c is None:
            return 200, list(ARTICULOS.values())
        return (200, ARTICULOS[c]) if c in ARTICULOS else (404, {'error': 'Articulo inexistente'})
    if verbo == 'POST':
        if not c or not q.get('nombre') or not all(numero(q.get(k, '')) for k in ('costo_regular', 'costo', 'inventario')):
            return 400, {'error': 'Faltan datos o no son numericos'}
        if c in ARTICULOS:
            return 409, {'error': 'El articulo ya existe'}
        if q.get('id_categoria') not in CATEGORIAS or q.get('id_marca') not in MARCAS:
            return 404, {'error': 'Categoria o marca inexistente'}
        ARTICULOS[c] = dict({k: q.get(k, '') for k in CAMPOS_ART}, imagen='')
        return 200, {'mensaje': 'Articulo agregado', 'articulo': ARTICULOS[c]}
    if c not in ARTICULOS:
        return 404, {'error': 'Articulo inexistente'}
    if verbo == 'PUT':
        if not numero(q.get('inventario', '')):
            return 400, {'error': 'Inventario no numerico'}
        ARTICULOS[c]['inventario'] = q['inventario']
        return 200, {'mensaje': 'Inventario actualizado', 'articulo': ARTICULOS[c]}
    del ARTICULOS[c]
    return 200, {'mensaje': 'Articulo eliminado', 'codigo': c}

def catalogo(tabla, clave, campo_art, verbo, q):
    i = q.get(clave)
    if verbo == 'GET':
        if i is None:
            return 200, list(tabla.values())
        return (200, tabla[i]) if i in tabla else (404, {'error': 'No existe %s' % i})
    if verbo == 'POST':
        if not i or not q.get('nombre'):
            return 400, {'error': 'Faltan datos'}
        if i in tabla:
            return 409, {'error': 'Ya existe %s' % i}
        tabla[i] = {clave: i, 'nombre': q['nombre'], 'estatus': q.get('estatus', '1')}
        return 200, {'mensaje': 'Agregado', 'registro': tabla[i]}
    if i not in tabla:
        return 404, {'error': 'No existe %s' % i}
    if verbo == 'PUT':
        tabla[i].update(nombre=q.get('nombre') or tabla[i]['nombre'], estatus=q.get('estatus') or tabla[i]['estatus'])
        return 200, {'mensaje': 'Actualizado', 'registro': tabla[i]}
    usan = [a['codigo'] for a in ARTICULOS.values() if a[campo_art] == i]
    if usan:
        return 409, {'error': 'En uso por ' + ', '.join(usan)}
    del tabla[i]
    return 200, {'mensaje': 'Eliminado', clave: i}

def copiar_a_galeria():
    galeria = os.path.join(RAIZ, 'galeria')
    os.makedirs(galeria, exist_ok=True)
    copiadas = []
    for carpeta, _, archivos in os.walk(RAIZ):
        if os.path.abspath(carpeta).startswith(os.path.abspath(galeria)):
            continue
        for a in archivos:
            nombre, ext = os.path.splitext(a)
            if ext.lower() in ('.jpg', '.jpeg', '.png', '.gif'):
                shutil.copyfile(os.path.join(carpeta, a), os.path.join(galeria, a))
                copiadas.append(a)
                if nombre in ARTICULOS:
                    ARTICULOS[nombre]['imagen'] = 'galeria/' + a
    return 200, {'copiadas': copiadas, 'galeria': len(os.listdir(galeria))}

class Manejador(Base):
    def atender(self, verbo):
        ruta, q, tipo, cuerpo = self.leer()
        if ruta == '/ws/articulos.php':
            codigo, r = articulos(verbo, q)
        elif ruta == '/ws/categorias.php':
            codigo, r = catalogo(CATEGORIAS, 'id_categoria', 'id_categoria', verbo, q)
        elif ruta == '/ws/marcas.php':
            codigo, r = catalogo(MARCAS, 'id_marca', 'id_marca', verbo, q)
        elif ruta == '/copiar_a_galeria.php' and verbo == 'POST':
            codigo, r = copiar_a_galeria()
        else:
            codigo, r = 404, {'error': 'No encontrado'}
        self.contestar(a_json(r), codigo)

if __name__ == '__main__':
    servir(Manejador, 8814)

# Stand-in for the outside loyalty-card web service WSJaldeRel (proxy LorbeRio.wsMiveVio, used by
# LorbeRio.MiveVio). SOAP 1.1 document/literal wrapped, namespace http://tempuri.org/, any path.
# Keeps cards, clients, points and sales in memory; every answer is computed from what was received.
# Operations: Login, Logout, TestConnect, getVersion, GetTarjetaVirtual, ActivateCardUser, GetInfoCard,
# GetInfoPatient, UpdatePatient, SearchByPhone, GetBonusProduct, GetBonusProductList,
# Create_Sales_Folio_Receta, Cancel_Sales_Folio, GetStatementPatientProducts, GetPromocionesEspeciales,
# GetInfoPromocionProduct. Result types the proxy has no class for yet (build helper, match these):
#   ResponseActivateCard: HuboError, MensajeError, Activada
#   Tarjeta: fecha_vigencia, cliente{Nombre, ApellidoPaterno, ApellidoMaterno}, HuboError, MensajeError
#   InfoPaciente: Membresia, Nombre, ApellidoPaterno, ApellidoMaterno, Telefono, Email, Sexo,
#                 FechaNacimiento, CodigoPostal, Puntos, HuboError, MensajeError
#   SearchByTelefonoInfo: cuantos, Telefonos{TelefonoInfo{Iniciales, membresia}*}, HuboError, MensajeError
# The promotions ("buy X, get Y free") come from the small catalogue PROMOS below.
import datetime, itertools, sys, threading
from soap_comun import servir, campos, local

PROMOS = {  # sku -> promotion data (stand-in catalogue)
    '7501001': {'Presentacion': 'Tabletas 500 mg c/20', 'NombrePromocion': 'Compra 3 lleva 1', 'X': 3, 'Y': 1, 'Laboratorio': 'LAB A'},
    '7501002': {'Presentacion': 'Jarabe 120 ml', 'NombrePromocion': 'Compra 2 lleva 1', 'X': 2, 'Y': 1, 'Laboratorio': 'LAB B'},
    '7501003': {'Presentacion': 'Cápsulas c/30', 'NombrePromocion': 'Compra 5 lleva 2', 'X': 5, 'Y': 2, 'Laboratorio': 'LAB C'},
}
FIN = '2027-12-31'
sesiones, usuarios, tarjetas, ventas = {}, {}, {}, {}
folios, candado = itertools.count(1001), threading.Lock()

def err(msg, **extra):
    return dict(extra, HuboError=True, MensajeError=msg)

def sesion_ok(p):
    return (p.get('Sesion') or p.get('sesion') or '') in sesiones

def tarjeta(no, activa=True):
    t = tarjetas.get(no)
    if t is None:
        return None, 'Tarjeta %s no existe' % no
    if activa and not t['activa']:
        return None, 'Tarjeta %s no activada' % no
    return t, ''

def nueva_tarjeta(no):
    return tarjetas.setdefault(no, {'activa': False, 'cliente': {}, 'puntos': 0, 'pagadas': {}, 'gratis': {}, 'compras': []})

def login(p):
    if not all(p.get(k, '').strip() for k in ('Usuario', 'Password', 'CodigoCadena', 'CodigoSucursal')):
        return {'HuboError': True, 'MensajeError': 'Usuario, contraseña, cadena y sucursal son requeridos', 'Sesion': ''}
    u = usuarios.setdefault(p['Usuario'], {'Password': p['Password'], 'Cadena': p['CodigoCadena']})
    if u['Password'] != p['Password']:
        return {'HuboError': True, 'MensajeError': 'Usuario o contraseña incorrectos', 'Sesion': ''}
    s = '%s-%s-%d' % (p['CodigoCadena'], p['CodigoSucursal'], next(folios))
    sesiones[s] = p['Usuario']
    return {'HuboError': False, 'MensajeError': '', 'Sesion': s}

def virtual(p):
    if not sesion_ok(p):
        return err('Sesión inválida', Membresia='')
    no = '9%011d' % next(folios)
    nueva_tarjeta(no)
    return {'HuboError': False, 'MensajeError': '', 'Membresia': no}

def activar(p):
    if not sesion_ok(p):
        return {'HuboError': True, 'MensajeError': 'Sesión inválida', 'Activada': False}
    no = p.get('NoTarjeta', '').strip()
    if not no.isdigit():
        return {'HuboError': True, 'MensajeError': 'Número de tarjeta inválido', 'Activada': False}
    t = nueva_tarjeta(no)
    if t['activa']:
        return {'HuboError': True, 'MensajeError': 'La tarjeta ya estaba activada', 'Activada': False}
    t['activa'] = True
    t['cliente'] = {k: p.get(k, '') for k in ('Nombre', 'ApellidoPaterno', 'ApellidoMaterno', 'Telefono', 'Email', 'Sexo', 'CP')}
    t['cliente']['FechaNacimiento'] = p.get('FechaNacimiento', '')[:10]
    t['vigencia'] = (datetime.date.today() + datetime.timedelta(days=365)).isoformat()
    return {'HuboError': False, 'MensajeError': '', 'Activada': True}

def info_card(p):
    t, m = tarjeta(p.get('NoTarjeta', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    c = t['cliente'] if t else {}
    return {'fecha_vigencia': t['vigencia'] if t else '',
            'cliente': {k: c.get(k, '') for k in ('Nombre', 'ApellidoPaterno', 'ApellidoMaterno')},
            'HuboError': t is None, 'MensajeError': m}

def info_patient(p):
    t, m = tarjeta(p.get('NoTarjeta', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    c = t['cliente'] if t else {}
    r = {'Membresia': p.get('NoTarjeta', '')}
    r.update({k: c.get(k, '') for k in ('Nombre', 'ApellidoPaterno', 'ApellidoMaterno', 'Telefono', 'Email', 'Sexo', 'FechaNacimiento')})
    r.update({'CodigoPostal': c.get('CP', ''), 'Puntos': t['puntos'] if t else 0, 'HuboError': t is None, 'MensajeError': m})
    return r

def update_patient(p):
    req = campos(p.get('paciente', ''))
    t, m = tarjeta(req.get('Membresia', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    if t is None:
        return {'Actualizado': False, 'HuboError': True, 'MensajeError': m}
    c = t['cliente']
    c.update({k: v.strip() for k, v in req.items() if v.strip() and k != 'Membresia'})
    if 'CodigoPostal' in c:
        c['CP'] = c.pop('CodigoPostal')
    return {'Actualizado': True, 'HuboError': False, 'MensajeError': ''}

def por_telefono(p):
    if not sesion_ok(p):
        return {'cuantos': 0, 'Telefonos': [], 'HuboError': True, 'MensajeError': 'Sesión inválida'}
    tel = p.get('Telefono', '').strip()
    if not tel:
        return {'cuantos': 0, 'Telefonos': [], 'HuboError': True, 'MensajeError': 'Teléfono requerido'}
    filtros = {k: p.get(k, '').strip().upper() for k in ('Nombre', 'ApellidoPaterno', 'ApellidoMaterno', 'Email', 'CP', 'FechaNacimiento')}
    hallados = []
    for no, t in tarjetas.items():
        c = t['cliente']
        if t['activa'] and c.get('Telefono') == tel and all(not v or c.get(k, '').upper() == v for k, v in filtros.items()):
            ini = ''.join(c.get(k, ' ')[:1] for k in ('Nombre', 'ApellidoPaterno', 'ApellidoMaterno')).upper()
            hallados.append(('TelefonoInfo', {'Iniciales': ini, 'membresia': no}))
    msg = '' if len(hallados) == 1 else ('Sin coincidencias' if not hallados else '%d coincidencias, precise los datos' % len(hallados))
    return {'cuantos': len(hallados), 'Telefonos': hallados, 'HuboError': False, 'MensajeError': msg}

def bono(t, sku, piezas):
    """Computes the bonus of one product for a card that buys 'piezas' more pieces."""
    r = {'Sku': sku, 'PiezasPorComprar': 0, 'PiezasGratis': 0, 'PiezasAcumuladas': 0, 'PiezasPendientes': 0,
         'PorcentajeDescuento': 0, 'MontoDescuento': 0, 'TipoPrecioDescuento': 0, 'PrecioFijo': 0,
         'PorcentajePuntos': 0, 'EfectivoxPunto': 0, 'HuboError': False, 'MensajeError': ''}
    pr = PROMOS.get(sku)
    if pr is None:
        return dict(r, HuboError=True, MensajeError='El producto %s no tiene promoción' % sku)
    acum = t['pagadas'].get(sku, 0) + int(piezas)
    ganadas = acum // pr['X'] * pr['Y']
    r.update(PiezasAcumuladas=acum, PiezasPorComprar=pr['X'] - acum % pr['X'],
             PiezasGratis=ganadas - t['gratis'].get(sku, 0), PiezasPendientes=ganadas - t['gratis'].get(sku, 0))
    return r

def bonus(p):
    t, m = tarjeta(p.get('NoTarjeta', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    if t is None:
        return [('ResponseBonus', err(m, Sku=p.get('Sku', '')))]
    return [('ResponseBonus', bono(t, p.get('Sku', ''), p.get('Piezas', '0') or 0))]

def bonus_list(p):
    t, m = tarjeta(p.get('NoTarjeta', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    if t is None:
        return [('Bonos', err(m))]
    prods = [campos(h) for h in p.get('Productos', [])] if not isinstance(p.get('Productos', ''), str) else []
    if not prods:
        return [('Bonos', err('La lista de productos está vacía'))]
    return [('Bonos', bono(t, b.get('Sku', ''), b.get('Piezas', '0') or 0)) for b in prods]

def venta(p):
    ped = campos(p.get('Pedido', ''))
    arts = [campos(h) for h in p.get('Articulos', [])] if not isinstance(p.get('Articulos', ''), str) else []
    t, m = tarjeta(ped.get('NoTarjeta', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    vacio = {'Pedido': '', 'PuntosGenerados': 0, 'HuboError': True, 'MensajeError': m, 'ArticulosPendientes': []}
    if t is None:
        return vacio
    if not arts:
        return dict(vacio, MensajeError='El pedido no tiene artículos')
    with candado:
        no = 'P%d' % next(folios)
        puntos = int(float(ped.get('Total', '0') or 0) // 10)
        movs, pendientes = [], []
        for a in arts:
            sku, pag, gra = a.get('Sku', ''), int(a.get('PiezasPagadas', '0') or 0), int(a.get('PiezasGratis', '0') or 0)
            t['pagadas'][sku] = t['pagadas'].get(sku, 0) + pag
            t['gratis'][sku] = t['gratis'].get(sku, 0) + gra
            movs.append((sku, pag, gra))
            t['compras'].append({'Fecha': datetime.date.today().isoformat(), 'Farmacia': sesiones[p.get('Sesion')],
                                 'Codigo': sku, 'Presentacion': PROMOS.get(sku, {}).get('Presentacion', ''),
                                 'PiezasCompradas': str(pag), 'ObsequiosEntregados': str(gra), 'Pedido': no})
            b = bono(t, sku, 0)
            if not b['HuboError'] and b['PiezasPendientes'] > 0:
                pendientes.append(('ResponseSalesArticulos', {'Sku': sku, 'PiezasPendientes': b['PiezasPendientes']}))
        t['puntos'] += puntos
        ventas[no] = {'tarjeta': ped['NoTarjeta'], 'ticket': ped.get('NoTicket', ''), 'puntos': puntos, 'movs': movs,
                      'receta': p.get('FolioReceta', ''), 'cancelada': False}
    return {'Pedido': no, 'PuntosGenerados': puntos, 'HuboError': False, 'MensajeError': '', 'ArticulosPendientes': pendientes}

def cancelar(p):
    req = campos(p.get('Pedido', ''))
    no = req.get('NoPedido', '')
    v = ventas.get(no)
    if not sesion_ok(p):
        m = 'Sesión inválida'
    elif v is None or v['tarjeta'] != req.get('NoTarjeta') or v['ticket'] != req.get('NoTicket'):
        m = 'No existe el pedido %s con esa tarjeta y ticket' % no
    elif v['cancelada']:
        m = 'El pedido %s ya estaba cancelado' % no
    else:
        with candado:
            t = tarjetas[v['tarjeta']]
            for sku, pag, gra in v['movs']:
                t['pagadas'][sku] -= pag
                t['gratis'][sku] -= gra
            t['puntos'] -= v['puntos']
            t['compras'] = [c for c in t['compras'] if c['Pedido'] != no]
            v['cancelada'] = True
        return {'Pedido': no, 'HuboError': False, 'MensajeError': ''}
    return {'Pedido': '', 'HuboError': True, 'MensajeError': m}

def estado_cuenta(p):
    t, m = tarjeta(p.get('NoTarjeta', '')) if sesion_ok(p) else (None, 'Sesión inválida')
    if t is None:
        return {'Detalles': [], 'HayDetalles': False, 'Mensaje': m, 'IsError': True}
    det = []
    for c in t['compras']:
        pr = PROMOS.get(c['Codigo'])
        b = bono(t, c['Codigo'], 0)
        det.append(('DetalleCompras', {k: c[k] for k in ('Fecha', 'Farmacia', 'Codigo', 'Presentacion', 'PiezasCompradas', 'ObsequiosEntregados')}))
        det[-1][1].update({'ObsequiosPendientes': str(b['PiezasPendientes']), 'DescuentosMonto': '0',
                           'DescuentosPorcentaje': '0', 'Programa': pr['NombrePromocion'] if pr else ''})
    return {'Detalles': det, 'HayDetalles': bool(det), 'Mensaje': '' if det else 'Sin compras', 'IsError': False}

def promociones(p):
    req = campos(p.get('request', ''))
    u = usuarios.get(req.get('Usuario', ''))
    if u is None or u['Password'] != req.get('Password') or u['Cadena'] != req.get('CodigoCadena'):
        return {'HuboError': True, 'ErrorMessage': 'Credenciales o cadena incorrectas', 'Promociones': []}
    return {'HuboError': False, 'ErrorMessage': '', 'Promociones': [
        ('Promocion', {'Sku': s, 'Presentacion': d['Presentacion'], 'NombrePromocion': d['NombrePromocion'],
                       'FechaFin': FIN, 'TipoPromocion': 'Compra %d lleva %d' % (d['X'], d['Y']),
                       'Politicas': 'Acumulable con tarjeta activa'}) for s, d in PROMOS.items()]}

def promo_producto(p):
    d = PROMOS.get(p.get('Sku', ''))
    if not sesion_ok(p) or d is None:
        return {'HuboError': True, 'ErrorMessage': 'Sesión inválida' if not sesion_ok(p) else 'Producto sin promoción', 'Promocion': None}
    return {'HuboError': False, 'ErrorMessage': '', 'Promocion': {
        'Sku': p['Sku'], 'Presentacion': d['Presentacion'], 'NombrePromocion': d['NombrePromocion'],
        'Tipo_promocion': 'Compra %d lleva %d' % (d['X'], d['Y']), 'Vigencia': FIN, 'Laboratorio': d['Laboratorio']}}

OPS = {'Login': login, 'Logout': lambda p: sesiones.pop(p.get('Sesion', ''), None) is not None,
       'TestConnect': lambda p: True, 'getVersion': lambda p: 'WSJaldeRel stand-in 1.0',
       'GetTarjetaVirtual': virtual, 'ActivateCardUser': activar, 'GetInfoCard': info_card,
       'GetInfoPatient': info_patient, 'UpdatePatient': update_patient, 'SearchByPhone': por_telefono,
       'GetBonusProduct': bonus, 'GetBonusProductList': bonus_list, 'Create_Sales_Folio_Receta': venta,
       'Cancel_Sales_Folio': cancelar, 'GetStatementPatientProducts': estado_cuenta,
       'GetPromocionesEspeciales': promociones, 'GetInfoPromocionProduct': promo_producto}

if __name__ == '__main__':
    servir(OPS, 'http://tempuri.org/', int(sys.argv[1]) if len(sys.argv) > 1 else 8802)

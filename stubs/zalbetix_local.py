# Stand-in for the store's local invoicing server that LorbeRio.ZalbeTixPZLocal calls at <URL>
# (default http://localhost:8080/; here http://127.0.0.1:PORT/):
#   POST recibirTickets.php  body = a ticket as JSON (object or list of objects), sent as
#        form-urlencoded text. Answers {"success":true,...} or {"success":false,"error":...} when the
#        text is not JSON, holds no ticket, or repeats a ticket number (noTicket/folio) already received.
#   POST cargaXML.php        multipart field xmlFile: an invoice XML. It must be well-formed; the
#        Comprobante's total and the stamp's UUID are read, and a UUID already loaded is refused.
# State in memory.
import json, xml.etree.ElementTree as ET
from rest_comun import Base, a_json, multipart, servir

TICKETS = []
COMPROBANTES = {}

def recibir(texto):
    try:
        datos = json.loads(texto)
    except ValueError:
        return {'success': False, 'error': 'JSON invalido'}
    lista = datos if isinstance(datos, list) else [datos]
    if not lista or not all(isinstance(t, dict) and t for t in lista):
        return {'success': False, 'error': 'No hay ticket'}
    vistos = {str(t.get('noTicket', t.get('folio'))) for t in TICKETS if t.get('noTicket', t.get('folio')) is not None}
    for t in lista:
        folio = t.get('noTicket', t.get('folio'))
        if folio is not None and str(folio) in vistos:
            return {'success': False, 'error': 'Ticket repetido: %s' % folio}
    TICKETS.extend(lista)
    return {'success': True, 'recibidos': len(lista), 'total': len(TICKETS)}

def cargar(nombre, datos):
    try:
        raiz = ET.fromstring(datos)
    except ET.ParseError as e:
        return {'success': False, 'error': 'XML mal formado: %s' % e}
    uuid = next((e.get('UUID') for e in raiz.iter() if e.tag.endswith('TimbreFiscalDigital')), None) or nombre
    if uuid in COMPROBANTES:
        return {'success': False, 'error': 'Comprobante ya cargado: %s' % uuid}
    COMPROBANTES[uuid] = {'archivo': nombre, 'total': raiz.get('Total') or raiz.get('total'), 'xml': datos}
    return {'success': True, 'uuid': uuid, 'total': COMPROBANTES[uuid]['total'], 'cargados': len(COMPROBANTES)}

class Manejador(Base):
    def atender(self, verbo):
        ruta, q, tipo, cuerpo = self.leer()
        if verbo == 'POST' and ruta.endswith('/recibirTickets.php'):
            return self.contestar(a_json(recibir(cuerpo.decode('utf-8'))))
        if verbo == 'POST' and ruta.endswith('/cargaXML.php'):
            nombre, datos = multipart(tipo, cuerpo).get('xmlFile', (None, None)) if tipo.startswith('multipart/') else (None, None)
            if not datos:
                return self.contestar(a_json({'success': False, 'error': 'No se recibio xmlFile'}), 400)
            return self.contestar(a_json(cargar(nombre, datos)))
        self.contestar(a_json({'success': False, 'error': 'No encontrado'}), 404)

if __name__ == '__main__':
    servir(Manejador, 8813)

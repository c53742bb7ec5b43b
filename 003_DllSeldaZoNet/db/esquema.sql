-- Schema of 003_DllSeldaZoNet (and pelmeDex.BasesDD) on MariaDB: every table and column that the
-- library's SQL names. Loaded by db/iniciar.sh into database seldazo; the last part goes into
-- generalseldazo. Rows marked "sample" are example data so that screens and jobs have something
-- to show; the key rows of configura are the settings the code reads.

-- Key-value tables read and written by LeeDato / GrabaDato / IniciaDato (Dato = key).
CREATE TABLE configura (Dato VARCHAR(60) NOT NULL PRIMARY KEY, Valor VARCHAR(255) NOT NULL DEFAULT '',
  Tipo CHAR(1) NOT NULL DEFAULT '', Descripcion VARCHAR(255) NOT NULL DEFAULT '');
CREATE TABLE sistema LIKE configura;        -- last folios (ComoDePZ.UltimoFolio / Foliar)
CREATE TABLE configuracion LIKE configura;  -- default table of Principal.LeeDato / GrabaDato

-- Products and prices (ComoDePZ, frmDelProducto, frmMostrarCampos, frmAyudaBuscar).
CREATE TABLE productos (Id INT AUTO_INCREMENT PRIMARY KEY, Clave VARCHAR(30) NOT NULL UNIQUE,
  Descrip VARCHAR(120) NOT NULL DEFAULT '', Linea INT NOT NULL DEFAULT 0, Marca INT NOT NULL DEFAULT 0,
  UnidadMedida INT NOT NULL DEFAULT 0, Ubicacion VARCHAR(30) NOT NULL DEFAULT '',
  Servicio TINYINT NOT NULL DEFAULT 0, Existencia DECIMAL(14,4) NOT NULL DEFAULT 0,
  PorVender DECIMAL(14,4) NOT NULL DEFAULT 0, EnArribo DECIMAL(14,4) NOT NULL DEFAULT 0,
  Costo DECIMAL(14,4) NOT NULL DEFAULT 0, CostoProm DECIMAL(14,4) NOT NULL DEFAULT 0,
  IVA DECIMAL(6,2) NOT NULL DEFAULT 0, ImpuestoAd DECIMAL(6,2) NOT NULL DEFAULT 0,
  Precio1 DECIMAL(14,4) NOT NULL DEFAULT 0, Precio2 DECIMAL(14,4) NOT NULL DEFAULT 0,
  Precio3 DECIMAL(14,4) NOT NULL DEFAULT 0, Precio4 DECIMAL(14,4) NOT NULL DEFAULT 0,
  Precio5 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forCampo1 VARCHAR(20) NOT NULL DEFAULT '', forFactor1 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forOperador1 VARCHAR(2) NOT NULL DEFAULT '', forRedondear1 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forCampo2 VARCHAR(20) NOT NULL DEFAULT '', forFactor2 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forOperador2 VARCHAR(2) NOT NULL DEFAULT '', forRedondear2 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forCampo3 VARCHAR(20) NOT NULL DEFAULT '', forFactor3 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forOperador3 VARCHAR(2) NOT NULL DEFAULT '', forRedondear3 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forCampo4 VARCHAR(20) NOT NULL DEFAULT '', forFactor4 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forOperador4 VARCHAR(2) NOT NULL DEFAULT '', forRedondear4 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forCampo5 VARCHAR(20) NOT NULL DEFAULT '', forFactor5 DECIMAL(14,4) NOT NULL DEFAULT 0,
  forOperador5 VARCHAR(2) NOT NULL DEFAULT '', forRedondear5 DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE productosmasprecios (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30) NOT NULL,
  NumeroDePrecio SMALLINT NOT NULL, Precio DECIMAL(14,4) NOT NULL DEFAULT 0,
  forCampo VARCHAR(20) NOT NULL DEFAULT '', forFactor DECIMAL(14,4) NOT NULL DEFAULT 0,
  forOperador VARCHAR(2) NOT NULL DEFAULT '', forRedondear DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE historicoalmacen (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30) NOT NULL,
  Fecha DATE, Hora VARCHAR(8) NOT NULL DEFAULT '', Entrada DECIMAL(14,4) NOT NULL DEFAULT 0,
  Salida DECIMAL(14,4) NOT NULL DEFAULT 0, ExistenciaAnterior DECIMAL(14,4) NOT NULL DEFAULT 0,
  ExistenciaActual DECIMAL(14,4) NOT NULL DEFAULT 0, Precio DECIMAL(14,4) NOT NULL DEFAULT 0,
  Costo DECIMAL(14,4) NOT NULL DEFAULT 0, CostoPromedio DECIMAL(14,4) NOT NULL DEFAULT 0,
  Usuario VARCHAR(30) NOT NULL DEFAULT '', Motivo VARCHAR(120) NOT NULL DEFAULT '');
CREATE TABLE cambiosdeprecios (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30) NOT NULL,
  Fecha DATE, Hora VARCHAR(8) NOT NULL DEFAULT '', Usuario VARCHAR(30) NOT NULL DEFAULT '',
  PrecioAnterior DECIMAL(14,4) NOT NULL DEFAULT 0, PrecioNuevo DECIMAL(14,4) NOT NULL DEFAULT 0,
  Numero TINYINT NOT NULL DEFAULT 0, Motivo VARCHAR(50) NOT NULL DEFAULT '');
CREATE TABLE lineas (Id INT AUTO_INCREMENT PRIMARY KEY, Linea VARCHAR(60) NOT NULL);
CREATE TABLE marcas (Id INT AUTO_INCREMENT PRIMARY KEY, Marca VARCHAR(60) NOT NULL);
CREATE TABLE medidas (Id INT AUTO_INCREMENT PRIMARY KEY, Medida VARCHAR(30) NOT NULL);

-- Varied stock (v2ee_*): colours, sizes, lots, series, pedimentos, warehouses and locations.
CREATE TABLE anexoproductos (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30) NOT NULL,
  v2eeColores INT NOT NULL DEFAULT 0, v2eeTallas INT NOT NULL DEFAULT 0, v2eeLotes TINYINT NOT NULL DEFAULT 0,
  v2eeSeries TINYINT NOT NULL DEFAULT 0, v2eePedimentos TINYINT NOT NULL DEFAULT 0);
CREATE TABLE v2ee_colorytalla_lista (Id INT AUTO_INCREMENT PRIMARY KEY, Tipo TINYINT NOT NULL,
  Clave VARCHAR(60) NOT NULL);
CREATE TABLE v2ee_referencias (Id INT AUTO_INCREMENT PRIMARY KEY, Tipo TINYINT NOT NULL,
  Referencia VARCHAR(60) NOT NULL, MuestraColor INT NOT NULL DEFAULT -9);
CREATE TABLE v2ee_colorytalla (Id INT AUTO_INCREMENT PRIMARY KEY, IdLista INT NOT NULL, IdReferencia INT NOT NULL);
CREATE TABLE v2ee_almacenes (Id INT AUTO_INCREMENT PRIMARY KEY, Almacen VARCHAR(60) NOT NULL);
CREATE TABLE v2ee_ubicaciones (Id INT AUTO_INCREMENT PRIMARY KEY, IdAlmacen INT NOT NULL DEFAULT 0,
  Ubicacion VARCHAR(60) NOT NULL);
CREATE TABLE v2ee_existenciaexterna (Id INT AUTO_INCREMENT PRIMARY KEY, IdProducto INT NOT NULL,
  IdRefColor INT NOT NULL DEFAULT 0, IdRefTalla INT NOT NULL DEFAULT 0, IdRefLote INT NOT NULL DEFAULT 0,
  IdRefSerie BIGINT NOT NULL DEFAULT 0, IdRefPedimento INT NOT NULL DEFAULT 0,
  IdAlmacen INT NOT NULL DEFAULT 0, IdUbicacion INT NOT NULL DEFAULT 0,
  Existencia DECIMAL(14,4) NOT NULL DEFAULT 0, Caducidad VARCHAR(20) NOT NULL DEFAULT '',
  CombinacionEE TINYINT NOT NULL DEFAULT 0);
CREATE TABLE v2ee_referenciaexterna (Id INT AUTO_INCREMENT PRIMARY KEY, TipoMovimiento VARCHAR(2) NOT NULL,
  AutoIncDetalle INT NOT NULL DEFAULT 0, IdExterna VARCHAR(30) NOT NULL DEFAULT '',
  IdHistorico INT NOT NULL DEFAULT 0, IdProducto INT NOT NULL DEFAULT 0,
  IdRefColor INT NOT NULL DEFAULT 0, IdRefTalla INT NOT NULL DEFAULT 0, IdRefLote INT NOT NULL DEFAULT 0,
  IdRefSerie BIGINT NOT NULL DEFAULT 0, IdRefPedimento INT NOT NULL DEFAULT 0,
  IdAlmacen INT NOT NULL DEFAULT 0, IdUbicacion INT NOT NULL DEFAULT 0,
  Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0, Caducidad VARCHAR(20) NOT NULL DEFAULT '',
  Motivo VARCHAR(120) NOT NULL DEFAULT '', ExistenciaAnterior DECIMAL(14,4) NOT NULL DEFAULT 0,
  Entrada DECIMAL(14,4) NOT NULL DEFAULT 0, Salida DECIMAL(14,4) NOT NULL DEFAULT 0,
  ExistenciaActual DECIMAL(14,4) NOT NULL DEFAULT 0);
-- The host's per-movement working table (frmParaMovimientos / ExistenciasVariadas.GrabarCelda),
-- named through V2ExistenciasExternas.TablaTemporal; the code fills and truncates it.
CREATE TABLE v2ee_tmp_movimientos (Id INT AUTO_INCREMENT PRIMARY KEY, Partida SMALLINT NOT NULL DEFAULT 0,
  Producto VARCHAR(30) NOT NULL DEFAULT '', IdRefColor INT NOT NULL DEFAULT 0, IdRefTalla INT NOT NULL DEFAULT 0,
  IdRefLote INT NOT NULL DEFAULT 0, IdRefSerie BIGINT NOT NULL DEFAULT 0, IdRefPedimento INT NOT NULL DEFAULT 0,
  IdAlmacen INT NOT NULL DEFAULT 0, IdUbicacion INT NOT NULL DEFAULT 0,
  Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0, Caducidad VARCHAR(20) NOT NULL DEFAULT '');

-- Older tables that frmProcesandoAlgo (clsAuxProcesandoAlgo) moves into the v2ee_* tables.
CREATE TABLE colorytalla (Id INT AUTO_INCREMENT PRIMARY KEY, Clave VARCHAR(60) NOT NULL,
  Referencia VARCHAR(60) NOT NULL DEFAULT '');
CREATE TABLE existenciaexterna (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30) NOT NULL,
  Referencia VARCHAR(60) NOT NULL DEFAULT '', Existencia DECIMAL(14,4) NOT NULL DEFAULT 0,
  Caducidad VARCHAR(20) NOT NULL DEFAULT '');
CREATE TABLE referenciaexterna (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30) NOT NULL,
  Referencia VARCHAR(60) NOT NULL DEFAULT '', TipoMovimiento VARCHAR(2) NOT NULL,
  IdMovimiento INT NOT NULL DEFAULT 0, Partida SMALLINT NOT NULL DEFAULT 0,
  Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0, Caducidad VARCHAR(20) NOT NULL DEFAULT '');
CREATE TABLE ajustes (Id INT AUTO_INCREMENT PRIMARY KEY, Ajuste INT NOT NULL, Concepto VARCHAR(120) NOT NULL DEFAULT '');
-- Movement detail rows that those references point to: <movement key>, Partida, Cantidad.
CREATE TABLE comprasdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Compra INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE comprasnddetalle LIKE comprasdetalle;
CREATE TABLE cotizacionesdetalle (Autoinc INT AUTO_INCREMENT PRIMARY KEY, Id INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE facturasdetalle LIKE cotizacionesdetalle;
CREATE TABLE pedidosdetalle LIKE cotizacionesdetalle;
CREATE TABLE remisionesdetalle LIKE cotizacionesdetalle;
CREATE TABLE devolucionctesdet (Id INT AUTO_INCREMENT PRIMARY KEY, DevolucionCtes INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE devolucionprovdet (Id INT AUTO_INCREMENT PRIMARY KEY, DevolucionProv INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE devolucionpdvdet (Id INT AUTO_INCREMENT PRIMARY KEY, Devolucion INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE embarquesdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Embarque INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE entradasdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Entrada INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE ordenesdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Orden INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE perdidasdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Perdida INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE surtidopedidosdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, IdSurtido INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE ticketsdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Venta INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE traspasosdetalle (Id INT AUTO_INCREMENT PRIMARY KEY, Traspaso INT NOT NULL, Partida SMALLINT NOT NULL, Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);

-- Multi-warehouse stock and meat processes (frmCrneEnviarProducto and the crne screens).
CREATE TABLE ma_almacenes (Id INT AUTO_INCREMENT PRIMARY KEY, Almacen VARCHAR(60) NOT NULL);
CREATE TABLE ma_existencias (Id INT AUTO_INCREMENT PRIMARY KEY, IdAlmacen INT NOT NULL, IdProducto INT NOT NULL,
  Existencia DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE ma_kardex (Id INT AUTO_INCREMENT PRIMARY KEY, IdAlmacenOrigen INT NOT NULL DEFAULT 0,
  IdAlmacenDestino INT NOT NULL DEFAULT 0, IdProducto INT NOT NULL, Fecha DATE, Hora VARCHAR(8) NOT NULL DEFAULT '',
  Motivo VARCHAR(120) NOT NULL DEFAULT '', ExistenciaAnterior DECIMAL(14,4) NOT NULL DEFAULT 0,
  Entrada DECIMAL(14,4) NOT NULL DEFAULT 0, Salida DECIMAL(14,4) NOT NULL DEFAULT 0,
  ExistenciaActual DECIMAL(14,4) NOT NULL DEFAULT 0, Usuario VARCHAR(30) NOT NULL DEFAULT '');
CREATE TABLE crne_procesos (Id INT AUTO_INCREMENT PRIMARY KEY, Proceso VARCHAR(60) NOT NULL);
CREATE TABLE crne_procesos_det (Id INT AUTO_INCREMENT PRIMARY KEY, IdProceso INT NOT NULL, IdComponente INT NOT NULL,
  Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE crne_procesosxproducto (Id INT AUTO_INCREMENT PRIMARY KEY, IdProducto INT NOT NULL, IdProceso INT NOT NULL,
  IdProductoResultante INT NOT NULL DEFAULT 0);
CREATE TABLE crne_procesos_prods (Id INT AUTO_INCREMENT PRIMARY KEY, IdProceso INT NOT NULL, IdComponente INT NOT NULL,
  Cantidad DECIMAL(14,4) NOT NULL DEFAULT 0);
CREATE TABLE crne_kardex (Id INT AUTO_INCREMENT PRIMARY KEY, Fecha DATE, IdProducto INT NOT NULL, IdAlmacen INT NOT NULL DEFAULT 0,
  IdProceso INT NOT NULL DEFAULT 0, ExistenciaAnt DECIMAL(14,4) NOT NULL DEFAULT 0,
  Entrada DECIMAL(14,4) NOT NULL DEFAULT 0, Salida DECIMAL(14,4) NOT NULL DEFAULT 0,
  SalidaOriginal DECIMAL(14,4) NOT NULL DEFAULT 0, ExistenciaAct DECIMAL(14,4) NOT NULL DEFAULT 0,
  IdProductoResultante INT NOT NULL DEFAULT 0, IdRelacionado INT NOT NULL DEFAULT 0);

-- Settings the code reads (flags as 1/0).
INSERT INTO configura (Dato, Valor, Tipo, Descripcion) VALUES
 ('V2EE','1','B','Existencias variadas en uso'),
 ('V2EEColores','1','B','Existencias por color'), ('V2EETallas','1','B','Existencias por talla'),
 ('V2EELotes','1','B','Existencias por lote'), ('V2EESeries','1','B','Existencias por serie'),
 ('V2EEPedimentos','1','B','Existencias por pedimento'),
 ('V2EELotesCaduca','1','B','Los lotes caducan'), ('V2EESeriesCaduca','0','B','Las series caducan'),
 ('V2EEPedimentosCaduca','0','B','Los pedimentos caducan'),
 ('V2EEAlmacenes','1','B','Existencias por almacén'), ('V2EEPosiciones','1','B','Existencias por ubicación'),
 ('V2EEUbicaciones','1','B','Almacenes o ubicaciones en uso'), ('MultiAlmacen','1','B','Varios almacenes'),
 ('VersionExistExt','2','N','Versión de las existencias externas'),
 ('ColoresOtallas','0','B','Colores y tallas anteriores por migrar'), ('Colores','0','B','Colores anteriores'),
 ('Tallas','0','B','Tallas anteriores'), ('ExistenciaExterna','0','B','Existencia externa anterior'),
 ('TextoExisExt','Lotes','T','Nombre de la existencia externa'),
 ('Precios','5','N','Número de precios'), ('Servicios','1','B','Manejo de servicios'),
 ('IVA','16','N','Tasa general de IVA'), ('VariosIVAs','0','B','IVA por producto'),
 ('ImpAdicional','0','B','Impuesto adicional'), ('VariosImpAd','0','B','Impuesto adicional por producto'),
 ('ImpAdGeneral','0','N','Tasa general de impuesto adicional'),
 ('AplicaIVA','0','N','IVA sobre precio (0) o sobre precio más impuesto adicional (1)'),
 ('AplicaImpAd','0','N','Impuesto adicional sobre precio (0) o sobre precio más IVA (1)'),
 ('AumentarImptosCosto','0','B','Aumentar impuestos al costo en las fórmulas'),
 ('CT-DatosProd','1','B','Cotización con datos del producto'), ('CT-WA-Desktop','0','B','Cotización por WhatsApp de escritorio'),
 ('CT-Clave','1','N','Columna de la clave'), ('CT-Descrip','2','N','Columna de la descripción'),
 ('CT-Cantidad','3','N','Columna de la cantidad'), ('CT-ElPrecio','4','N','Columna del precio'),
 ('CT-Importe','5','N','Columna del importe'), ('CT-Existencia','0','N',''), ('CT-Costo','0','N',''),
 ('CT-Precio1','0','N',''), ('CT-Precio2','0','N',''), ('CT-Precio3','0','N',''), ('CT-Precio4','0','N',''),
 ('CT-Precio5','0','N',''), ('CT-Marca','0','N',''), ('CT-Medida','0','N',''), ('CT-Ubicacion','0','N','');

-- Sample data.
INSERT INTO lineas (Linea) VALUES ('CARNES'), ('ROPA');
INSERT INTO marcas (Marca) VALUES ('PROPIA');
INSERT INTO medidas (Medida) VALUES ('KG'), ('PZA');
INSERT INTO productos (Clave, Descrip, Linea, Marca, UnidadMedida, Existencia, Costo, CostoProm, IVA,
  Precio1, forCampo1, forFactor1, forOperador1, Servicio) VALUES
 ('RES01', 'RES EN CANAL (muestra)', 1, 1, 1, 100, 80, 80, 0, 100, 'Costo', 1.25, 'X', 0),
 ('BIST01', 'BISTEC DE RES (muestra)', 1, 1, 1, 0, 0, 0, 0, 150, '', 0, '', 0),
 ('CAM01', 'CAMISA (muestra)', 2, 1, 2, 12, 100, 100, 16, 199, '', 0, '', 0);
INSERT INTO anexoproductos (Producto, v2eeColores, v2eeTallas, v2eeLotes) VALUES ('CAM01', 1, 2, 0);
INSERT INTO v2ee_colorytalla_lista (Tipo, Clave) VALUES (1, 'BASICOS'), (2, 'CHICA A GRANDE');
INSERT INTO v2ee_referencias (Tipo, Referencia, MuestraColor) VALUES
 (1, 'ROJO', 255), (1, 'AZUL', 16711680), (2, 'CH', -9), (2, 'M', -9), (2, 'G', -9), (3, 'L-0001', -9);
INSERT INTO v2ee_colorytalla (IdLista, IdReferencia) VALUES (1, 1), (1, 2), (2, 3), (2, 4), (2, 5);
INSERT INTO v2ee_almacenes (Almacen) VALUES ('ALMACEN PRINCIPAL'), ('BODEGA');
INSERT INTO v2ee_ubicaciones (IdAlmacen, Ubicacion) VALUES (1, 'A-01'), (1, 'A-02'), (2, 'B-01');
INSERT INTO v2ee_existenciaexterna (IdProducto, IdRefColor, IdRefTalla, IdRefLote, IdAlmacen, IdUbicacion, Existencia, Caducidad) VALUES
 (3, 1, 3, 0, 1, 1, 4, ''), (3, 2, 4, 0, 1, 1, 8, ''), (3, 0, 0, 6, 1, 2, 12, '2027-06-30');
INSERT INTO ma_almacenes (Almacen) VALUES ('MATRIZ'), ('SUCURSAL');
INSERT INTO ma_existencias (IdAlmacen, IdProducto, Existencia) VALUES (1, 1, 100), (2, 1, 0);
INSERT INTO crne_procesos (Proceso) VALUES ('DESHUESE');
INSERT INTO crne_procesos_det (IdProceso, IdComponente, Cantidad) VALUES (1, 1, 1);
INSERT INTO crne_procesosxproducto (IdProducto, IdProceso, IdProductoResultante) VALUES (1, 1, 2);

USE generalseldazo;
-- Shared messages (Principal.DameTexto): XXX and ZZZ are replaced by the caller's values.
CREATE TABLE mensajes (Id INT PRIMARY KEY, Texto VARCHAR(255) NOT NULL);
INSERT INTO mensajes (Id, Texto) VALUES
 (69, 'Error'), (191, 'Configuración'), (313, 'Aviso'),
 (417, 'Los cambios de configuración se aplican al volver a entrar al programa'),
 (773, 'actualizar precios por fórmula'), (805, 'Los datos se grabaron');

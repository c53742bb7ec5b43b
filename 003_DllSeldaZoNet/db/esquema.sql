-- Schema of 003_DllSeldaZoNet and pelmeDex.BasesDD on MariaDB (loaded by db/iniciar.sh into seldazo).
-- Plainest working form of the tables the jobs read and write; rows marked "sample" are example data.

-- Settings read and written by BasesDD.LeeDato/GrabaDato/IniciaDato (key, value as text, type, description).
CREATE TABLE configura     (Dato VARCHAR(60) PRIMARY KEY, Valor VARCHAR(255), Tipo CHAR(1), Descripcion VARCHAR(255));
CREATE TABLE sistema       LIKE configura;
CREATE TABLE configuracion LIKE configura;

CREATE TABLE productos (
  Id INT AUTO_INCREMENT PRIMARY KEY, Clave VARCHAR(30) NOT NULL UNIQUE, Descrip VARCHAR(120),
  Existencia DECIMAL(14,4) DEFAULT 0, Precio1 DECIMAL(14,4) DEFAULT 0, Precio2 DECIMAL(14,4) DEFAULT 0,
  Precio3 DECIMAL(14,4) DEFAULT 0, Precio4 DECIMAL(14,4) DEFAULT 0, Precio5 DECIMAL(14,4) DEFAULT 0,
  Costo DECIMAL(14,4) DEFAULT 0, CostoProm DECIMAL(14,4) DEFAULT 0, IVA DECIMAL(6,2) DEFAULT 16,
  ImpuestoAd DECIMAL(6,2) DEFAULT 0, Servicio TINYINT DEFAULT 0);
CREATE TABLE productosmasprecios (Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30), NumeroDePrecio INT, Precio DECIMAL(14,4) DEFAULT 0);
CREATE TABLE historicoalmacen (
  Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30), Fecha DATE, Hora VARCHAR(10), Entrada DECIMAL(14,4) DEFAULT 0,
  Salida DECIMAL(14,4) DEFAULT 0, ExistenciaAnterior DECIMAL(14,4), ExistenciaActual DECIMAL(14,4), Precio DECIMAL(14,4),
  Costo DECIMAL(14,4), CostoPromedio DECIMAL(14,4), Usuario VARCHAR(40), Motivo VARCHAR(120), Existencia DECIMAL(14,4));
CREATE TABLE cambiosdeprecios (
  Id INT AUTO_INCREMENT PRIMARY KEY, Producto VARCHAR(30), Fecha DATE, Hora VARCHAR(10), Usuario VARCHAR(40),
  PrecioAnterior DECIMAL(14,4), PrecioNuevo DECIMAL(14,4), Numero INT, Motivo VARCHAR(120));

-- Colour/size, lot, serial and customs references and the stock kept by them.
CREATE TABLE v2ee_referencias (Id INT AUTO_INCREMENT PRIMARY KEY, Tipo TINYINT, Referencia VARCHAR(60));
CREATE TABLE v2ee_existenciaexterna (
  Id INT AUTO_INCREMENT PRIMARY KEY, IdProducto INT, IdRefColor INT DEFAULT 0, IdRefTalla INT DEFAULT 0,
  IdRefLote INT DEFAULT 0, IdRefSerie INT DEFAULT 0, IdRefPedimento INT DEFAULT 0, IdAlmacen INT DEFAULT 0,
  IdUbicacion INT DEFAULT 0, Existencia DECIMAL(14,4) DEFAULT 0, Caducidad VARCHAR(20), CombinacionEE TINYINT DEFAULT 0);

INSERT INTO configura (Dato, Valor, Tipo, Descripcion) VALUES
  ('VariosIVAs', '0', 'N', 'Each product has its own VAT'), ('IVA', '16', 'N', 'General VAT'),
  ('ImpAdicional', '0', 'N', 'Additional tax in use'), ('VariosImpAd', '0', 'N', 'Each product has its own additional tax'),
  ('ImpAdGeneral', '0', 'N', 'General additional tax'), ('AumentarImptosCosto', '0', 'N', 'Taxes added to the cost'),
  ('Precios', '5', 'N', 'Number of prices'), ('AplicaIVA', '1', 'N', 'How VAT applies'), ('AplicaImpAd', '1', 'N', 'How the additional tax applies');
-- sample
INSERT INTO productos (Clave, Descrip, Existencia, Precio1, Costo, CostoProm) VALUES
  ('A001', 'Sample product', 10, 116, 50, 50), ('A002', 'Second sample product', 0, 58, 25, 25);

USE generalseldazo;
CREATE TABLE mensajes (Id INT PRIMARY KEY, Texto VARCHAR(255));

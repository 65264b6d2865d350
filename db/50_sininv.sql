-- Pedidos sin inventario (frmPedidosSinInv): renglones de servicios y gastos, impuestos del
-- pedido, catalogos de sus selectores, polizas contables, relacion con el XML (CFDI).
USE fenrolix;

CREATE TABLE IF NOT EXISTS PedidoServicios (
  Id_Empresa VARCHAR(10) NOT NULL,
  Pedido VARCHAR(20) NOT NULL,
  Renglon INT NOT NULL,
  Concepto VARCHAR(200) DEFAULT '',
  ctactb_concepto VARCHAR(30) DEFAULT '',
  Id_Sucursal VARCHAR(10) DEFAULT '',
  Depto VARCHAR(40) DEFAULT '',
  Costo DECIMAL(18,4) DEFAULT 0,
  CostoNeto DECIMAL(18,4) DEFAULT 0,
  impuestos DECIMAL(18,4) DEFAULT 0,
  retenciones DECIMAL(18,4) DEFAULT 0,
  Sublibro VARCHAR(20) DEFAULT '',
  ctactb_Sublibro VARCHAR(30) DEFAULT '',
  Nombre_Sublibro VARCHAR(120) DEFAULT '',
  Aplica_Imp VARCHAR(1) DEFAULT 'S',
  Aplica_Ret VARCHAR(1) DEFAULT 'N',
  PRIMARY KEY (Id_Empresa, Pedido, Renglon)
);

CREATE TABLE IF NOT EXISTS pedidosimpuestos (
  Pedido VARCHAR(20) NOT NULL,
  ctactb_Imp VARCHAR(30) NOT NULL,
  Tipo_Imp VARCHAR(1) NOT NULL,
  Concepto VARCHAR(100) DEFAULT '',
  Porc_Imp DECIMAL(9,4) DEFAULT 0
);

-- Conceptos de gasto con su cuenta contable, por departamento y tipo de pedido.
CREATE TABLE IF NOT EXISTS CtbConceptosGastos (
  Depto VARCHAR(40) NOT NULL,
  TipoPedido VARCHAR(20) NOT NULL,
  CtaCtb VARCHAR(30) NOT NULL,
  Concepto VARCHAR(200) NOT NULL
);
INSERT IGNORE INTO CtbConceptosGastos (Depto, TipoPedido, CtaCtb, Concepto) VALUES
  ('ADMINISTRACION', 'SININVENT', '6100-001', 'PAPELERIA Y ARTICULOS DE OFICINA'),
  ('ADMINISTRACION', 'SININVENT', '6100-002', 'MANTENIMIENTO DE OFICINAS'),
  ('ADMINISTRACION', 'SININVENT', '6100-003', 'HONORARIOS'),
  ('VIATICOS', 'SININVENT', '6200-001', 'VIATICOS Y GASTOS DE VIAJE'),
  ('ACT. FIJOS', 'ACT. FIJOS', '1200-001', 'EQUIPO DE COMPUTO'),
  ('ACT. FIJOS', 'BDP', '1200-002', 'MOBILIARIO Y EQUIPO');

-- Cuenta del sublibro (deudores) de cada empleado.
CREATE TABLE IF NOT EXISTS CtbSublibroEmpleados (
  Id_Empleado INT NOT NULL PRIMARY KEY,
  CtaCtb VARCHAR(30) NOT NULL
);
INSERT IGNORE INTO CtbSublibroEmpleados (Id_Empleado, CtaCtb) VALUES (1, '1107-0001');

-- Impuestos trasladados (A) y retenciones (R) con su cuenta y porcentaje.
CREATE TABLE IF NOT EXISTS CtbTipoImpuestos (
  CtaCtb VARCHAR(30) NOT NULL PRIMARY KEY,
  Concepto VARCHAR(100) NOT NULL,
  Tipo VARCHAR(1) NOT NULL,
  Porcentaje DECIMAL(9,4) NOT NULL
);
INSERT IGNORE INTO CtbTipoImpuestos (CtaCtb, Concepto, Tipo, Porcentaje) VALUES
  ('1180-001', 'IVA ACREDITABLE 16%', 'A', 16),
  ('1180-002', 'IVA ACREDITABLE 8%', 'A', 8),
  ('2160-001', 'RETENCION ISR 10%', 'R', 10),
  ('2160-002', 'RETENCION IVA 10.6667%', 'R', 10.6667);

CREATE TABLE IF NOT EXISTS CtbPolizas (
  Id_Empresa VARCHAR(10) NOT NULL,
  Poliza VARCHAR(20) NOT NULL,
  Folio INT NOT NULL,
  Fecha DATETIME NOT NULL,
  Tipo VARCHAR(20) DEFAULT 'DIARIO',
  Concepto VARCHAR(200) DEFAULT '',
  Cargos DECIMAL(18,4) DEFAULT 0,
  Abonos DECIMAL(18,4) DEFAULT 0,
  Id_Usuario VARCHAR(20) DEFAULT '',
  PRIMARY KEY (Id_Empresa, Poliza)
);

CREATE TABLE IF NOT EXISTS CtbPolizasDet (
  Id_Empresa VARCHAR(10) NOT NULL,
  Poliza VARCHAR(20) NOT NULL,
  Renglon INT NOT NULL,
  CtaCtb VARCHAR(30) DEFAULT '',
  Concepto VARCHAR(200) DEFAULT '',
  Cargo DECIMAL(18,4) DEFAULT 0,
  Abono DECIMAL(18,4) DEFAULT 0,
  PRIMARY KEY (Id_Empresa, Poliza, Renglon)
);

-- Archivo (XML del CFDI) relacionado con un pedido y guardado en el almacen de blobs.
CREATE TABLE IF NOT EXISTS rel_pedidos_xml (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Pedido VARCHAR(20) NOT NULL,
  Ruta VARCHAR(250) NOT NULL,
  NombreArchivo VARCHAR(120) NOT NULL,
  TipoArchivo VARCHAR(10) NOT NULL,
  UUID VARCHAR(40) NOT NULL,
  Fecha DATETIME DEFAULT CURRENT_TIMESTAMP
);

DELIMITER $$
-- opc 1: relacion del pedido; 2: registra (rechaza un UUID de otro pedido y un pedido que ya
-- tiene archivo de ese tipo); 3: borra la relacion del pedido (Id 0) o la indicada.
CREATE OR REPLACE PROCEDURE sp_rel_pedidos_xml(IN opc INT, IN Id INT, IN Pedido VARCHAR(20), IN Ruta VARCHAR(250),
  IN NombreArchivo VARCHAR(120), IN TipoArchivo VARCHAR(10), IN UUID VARCHAR(40), INOUT iError INT, INOUT msg VARCHAR(250))
BEGIN
  SET iError = 0, msg = '';
  IF opc = 1 THEN
    SELECT r.Id, r.Pedido, r.Ruta, r.NombreArchivo, r.TipoArchivo, r.UUID FROM rel_pedidos_xml r WHERE r.Pedido = Pedido ORDER BY r.Id DESC;
  ELSEIF opc = 2 THEN
    IF EXISTS (SELECT 1 FROM rel_pedidos_xml r WHERE r.UUID = UUID AND r.Pedido <> Pedido) THEN
      SELECT CONCAT('El UUID ', UUID, ' ya esta relacionado con el pedido ', MIN(r.Pedido)) INTO msg FROM rel_pedidos_xml r WHERE r.UUID = UUID;
      SET iError = 1;
    ELSEIF EXISTS (SELECT 1 FROM rel_pedidos_xml r WHERE r.Pedido = Pedido AND r.TipoArchivo = TipoArchivo) THEN
      SET iError = 2, msg = CONCAT('El pedido ', Pedido, ' ya tiene un archivo ', TipoArchivo, '; eliminelo antes de importar otro');
    ELSE
      INSERT INTO rel_pedidos_xml (Pedido, Ruta, NombreArchivo, TipoArchivo, UUID) VALUES (Pedido, Ruta, NombreArchivo, TipoArchivo, UUID);
    END IF;
  ELSEIF opc = 3 THEN
    DELETE r FROM rel_pedidos_xml r WHERE r.Pedido = Pedido AND (Id = 0 OR r.Id = Id);
  ELSE
    SET iError = 9, msg = CONCAT('Opcion no valida: ', opc);
  END IF;
END$$
DELIMITER ;

USE Prov;

-- Proveedores que se pagan contra su factura (XML del CFDI).
CREATE TABLE IF NOT EXISTS ProveedoresPrePago (
  Id_Empresa VARCHAR(10) NOT NULL,
  Proveedor VARCHAR(20) NOT NULL,
  PRIMARY KEY (Id_Empresa, Proveedor)
);
INSERT IGNORE INTO ProveedoresPrePago (Id_Empresa, Proveedor) VALUES ('1', '100');

DELIMITER $$
-- consulta 1: una fila cuya primera columna dice (bit) si el proveedor es de prepago.
CREATE OR REPLACE PROCEDURE esPrePago(IN proveedor INT, IN idEmpresa VARCHAR(10), IN consulta INT, INOUT iError INT, INOUT msg VARCHAR(250))
BEGIN
  DECLARE PrePago BIT DEFAULT 0;
  SET iError = 0, msg = '';
  IF consulta = 1 THEN
    SET PrePago = EXISTS (SELECT 1 FROM ProveedoresPrePago p WHERE p.Id_Empresa = idEmpresa AND p.Proveedor = proveedor);
    SELECT PrePago;
  ELSE
    SET iError = 9, msg = CONCAT('Consulta no valida: ', consulta);
  END IF;
END$$
DELIMITER ;

USE fenrolix;

-- Historial de las autorizaciones resueltas (quien autorizo cada solicitud).
CREATE TABLE IF NOT EXISTS ComHistorialAutorizaciones (
  Id_Autorizacion INT NOT NULL PRIMARY KEY,
  Autoriza VARCHAR(60) NOT NULL DEFAULT '',
  Estatus VARCHAR(12) NOT NULL DEFAULT '',
  Fecha DATETIME
);

-- Pedidos de compra: encabezado (Pedidos) y renglones de articulos (PedidosDet), comunes a
-- FrmPedComp_InterCias y frmPedidosSinInv.
USE fenrolix;

CREATE TABLE IF NOT EXISTS Pedidos (
  Id_Empresa VARCHAR(10) NOT NULL,
  Id_Sucursal VARCHAR(10) NOT NULL,
  Pedido VARCHAR(20) NOT NULL PRIMARY KEY,
  Tipo VARCHAR(20) NOT NULL,
  Fecha DATETIME NOT NULL,
  Proveedor VARCHAR(20) NOT NULL,
  Id_Cliente VARCHAR(20) DEFAULT '000000',
  Solicita VARCHAR(60) DEFAULT '',
  Id_Solicita VARCHAR(20) DEFAULT '0',
  Depto VARCHAR(40) DEFAULT '',
  Id_Comprador VARCHAR(20) DEFAULT '',
  Concepto_Gasto VARCHAR(60),
  Formato VARCHAR(20) DEFAULT 'ORDEN',
  Observ1 VARCHAR(250) DEFAULT '',
  Observ2 VARCHAR(250) DEFAULT '',
  Moneda VARCHAR(20) DEFAULT 'PESOS',
  TCambio1 DECIMAL(18,4) DEFAULT 1,
  Moneda_Factura VARCHAR(20),
  AutoNumSuc INT DEFAULT 0,
  Estatus VARCHAR(12) DEFAULT 'Captura',
  EstatusImp VARCHAR(2) DEFAULT 'NO',
  Confirmo VARCHAR(12) DEFAULT 'PENDIENTE',
  TempAccion VARCHAR(20),
  TempAutorizado VARCHAR(20),
  Id_Autorizacion INT DEFAULT 0,
  CentroGastos VARCHAR(20) DEFAULT '',
  LimiteCompras VARCHAR(40) DEFAULT '',
  Articulos DECIMAL(18,4) DEFAULT 0,
  RecArticulos DECIMAL(18,4) DEFAULT 0,
  Cantidad DECIMAL(18,4) DEFAULT 0,
  RecCantidad DECIMAL(18,4) DEFAULT 0,
  Costo DECIMAL(18,4) DEFAULT 0,
  ImpIva DECIMAL(18,4) DEFAULT 0,
  Subtotal DECIMAL(18,4) DEFAULT 0,
  Impuestos DECIMAL(18,4) DEFAULT 0,
  Impuestos_Ret DECIMAL(18,4) DEFAULT 0,
  Total DECIMAL(18,4) DEFAULT 0,
  RecNeto DECIMAL(18,4) DEFAULT 0,
  RecCosto DECIMAL(18,4) DEFAULT 0,
  PedidoCombustible BIT DEFAULT 0,
  Es_Articulo BIT DEFAULT 0,
  ServicioTaller VARCHAR(20) DEFAULT 'XXXXXXXXXX',
  Cotizacion VARCHAR(20) DEFAULT '000000000000',
  Pedimento VARCHAR(40) DEFAULT '',
  GUIA VARCHAR(40) DEFAULT '',
  Referencia VARCHAR(40) DEFAULT '',
  Tipo_Articulo VARCHAR(20) DEFAULT '',
  Intercia BIT DEFAULT 0,
  Poliza VARCHAR(20) DEFAULT '',
  CPoliza VARCHAR(20) DEFAULT '',
  Fum DATETIME,
  Id_Usuario VARCHAR(20) DEFAULT ''
);

CREATE TABLE IF NOT EXISTS PedidosDet (
  Id_Empresa VARCHAR(10) NOT NULL,
  Id_Sucursal VARCHAR(10),
  Id_Sucursal1 VARCHAR(10),
  Pedido VARCHAR(20) NOT NULL,
  Renglon INT NOT NULL,
  Articulo VARCHAR(20),
  RecPed VARCHAR(20),
  IdRastreo VARCHAR(40),
  EstatusMercancia VARCHAR(40),
  Pedida DECIMAL(18,4) DEFAULT 0,
  Recibida DECIMAL(18,4) DEFAULT 0,
  Rechazada DECIMAL(18,4) DEFAULT 0,
  CantPendiente DECIMAL(18,4) DEFAULT 0,
  Devuelta DECIMAL(18,4) DEFAULT 0,
  Costo DECIMAL(18,4) DEFAULT 0,
  ImpIva DECIMAL(18,4) DEFAULT 0,
  CostoNeto DECIMAL(18,4) DEFAULT 0,
  Gastos DECIMAL(18,4) DEFAULT 0,
  Descto1 DECIMAL(18,4) DEFAULT 0,
  PRIMARY KEY (Pedido, Renglon)
);

-- Departamentos de compra por tipo de pedido; UsaSublibroEmpleado: sus gastos se cargan al
-- sublibro de un empleado; Ctactb_Gastos: cuenta de gastos del departamento.
CREATE TABLE IF NOT EXISTS DeptosCompra (
  Depto VARCHAR(40) NOT NULL,
  TipoPedido VARCHAR(20) NOT NULL,
  UsaSublibroEmpleado BIT DEFAULT 0,
  Ctactb_Gastos VARCHAR(30) DEFAULT '',
  PRIMARY KEY (Depto, TipoPedido)
);
INSERT IGNORE INTO DeptosCompra (Depto, TipoPedido, UsaSublibroEmpleado, Ctactb_Gastos) VALUES
  ('ADMINISTRACION', 'SININVENT', 0, '6100-001'),
  ('VIATICOS', 'SININVENT', 1, ''),
  ('ACT. FIJOS', 'ACT. FIJOS', 0, '1200-001'),
  ('ACT. FIJOS', 'BDP', 0, '1200-001');

-- Clave de los usuarios (autorizacion de supervisor) y llaves de supervisor de los pedidos.
ALTER TABLE Gob_Usuarios ADD COLUMN IF NOT EXISTS Clave VARCHAR(40) NOT NULL DEFAULT '';
UPDATE Gob_Usuarios SET Clave = 'ADMIN' WHERE Usuario = 'ADMIN' AND Clave = '';
INSERT IGNORE INTO Gob_Gruposdet (Grupo, Tipo, Elemento) VALUES
  ('ADMINISTRADORES', 'PERMISO', 'MODIFICA_PEDSININV'),
  ('ADMINISTRADORES', 'PERMISO', 'REIMP_PEDSININV');

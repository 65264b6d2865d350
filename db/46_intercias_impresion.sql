-- Impresion y reportes de los pedidos inter compañias (FrmPedComp_InterCias): la tabla que llenan
-- los reportes resumido y detallado, y los nombres con que sus consultas leen pedidos y articulos.
USE fenrolix;

-- Renglones del reporte de pedidos (rpt_RepPedidos_*.rpt y rpt_RepPedidosConInv_*.rpt la leen).
-- Los importes llegan como texto con formato (FormatNumber).
CREATE TABLE IF NOT EXISTS rpt_RepPedidosConInv (
  id_Empresa VARCHAR(10),
  id_Sucursal VARCHAR(10),
  LimiteCompras VARCHAR(40),
  Fecha DATE,
  Pedido VARCHAR(20),
  Estatus VARCHAR(12),
  Depto VARCHAR(40),
  CentroGastos VARCHAR(20),
  Proveedor VARCHAR(20),
  NomProveedor VARCHAR(100),
  Observ1 VARCHAR(250),
  Observ2 VARCHAR(250),
  Cantidad VARCHAR(30),
  ImpIva VARCHAR(30),
  SubTotal VARCHAR(30),
  Total VARCHAR(30),
  Articulo VARCHAR(20),
  NomArticulo VARCHAR(150)
);

-- Cada pedido surte a su propia sucursal.
CREATE OR REPLACE VIEW PedidosTienda AS SELECT Pedido, Id_Empresa, Id_Sucursal FROM Pedidos;

-- La consulta del reporte detallado nombra los articulos sin el esquema alm.
CREATE OR REPLACE VIEW Articulos AS SELECT * FROM alm.Articulos;

-- Pedido de taller que genero el servicio del cliente (se imprime despues del pedido de compra):
-- la maquinaria recibida, sus catalogos, el pedido de taller y sus renglones.
ALTER TABLE Clientes
  ADD COLUMN IF NOT EXISTS Edo VARCHAR(60) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS Pais VARCHAR(60) NOT NULL DEFAULT '';
CREATE TABLE IF NOT EXISTS NombresUsuarioWeb (
  Id VARCHAR(20) NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS Marcas (
  Id_Marca INT NOT NULL PRIMARY KEY,
  Marca VARCHAR(60) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS TipoMaquinaria (
  Id_TipoMaquinaria INT NOT NULL PRIMARY KEY,
  TipoMaquinaria VARCHAR(60) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS ModeloMaquinaria (
  Id_Modelo INT NOT NULL PRIMARY KEY,
  Modelo VARCHAR(60) NOT NULL DEFAULT '',
  Id_TipoMaquinaria INT NOT NULL
);
CREATE TABLE IF NOT EXISTS Maquinaria (
  Id_Maquinaria VARCHAR(20) NOT NULL PRIMARY KEY,
  Id_Cliente VARCHAR(20) NOT NULL,
  Id_Marca INT NOT NULL,
  Id_Modelo INT NOT NULL,
  Serie VARCHAR(40) NOT NULL DEFAULT '',
  Es_Propia BIT DEFAULT 0
);
CREATE TABLE IF NOT EXISTS Sucursales (
  Id INT NOT NULL,
  Id_Empresa VARCHAR(10) NOT NULL,
  Id_Sucursal VARCHAR(10) NOT NULL,
  PRIMARY KEY (Id, Id_Empresa)
);
CREATE TABLE IF NOT EXISTS ACTFEmpleados (
  Id_Empleado INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(60) NOT NULL DEFAULT '',
  App VARCHAR(60) NOT NULL DEFAULT '',
  Apm VARCHAR(60) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS AutorizacionesTaller (
  Id_Autorizacion INT NOT NULL PRIMARY KEY,
  Autoriza VARCHAR(20) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS PedidosTaller (
  Pedido VARCHAR(20) NOT NULL PRIMARY KEY,
  Tipo VARCHAR(20) NOT NULL DEFAULT 'TALLER',
  Fecha DATETIME,
  Movimiento VARCHAR(20) NOT NULL,
  Solicita VARCHAR(20) NOT NULL DEFAULT '',
  TotalCosto DECIMAL(18,4) DEFAULT 0,
  TotalPrecioVenta DECIMAL(18,4) DEFAULT 0,
  CodigoAutorizacion INT DEFAULT 0
);
CREATE TABLE IF NOT EXISTS PedidosTallerDet (
  Pedido VARCHAR(20) NOT NULL,
  Renglon INT NOT NULL,
  Articulo VARCHAR(20) NOT NULL,
  Pedida DECIMAL(18,4) DEFAULT 0, Recibida DECIMAL(18,4) DEFAULT 0,
  Pendiente DECIMAL(18,4) DEFAULT 0, Devuelta DECIMAL(18,4) DEFAULT 0,
  Costo DECIMAL(18,4) DEFAULT 0, PrecioVenta DECIMAL(18,4) DEFAULT 0,
  ImporteCosto DECIMAL(18,4) DEFAULT 0, ImportePrecioVenta DECIMAL(18,4) DEFAULT 0,
  ImpIvaCosto DECIMAL(18,4) DEFAULT 0, ImpIvaPrecioVenta DECIMAL(18,4) DEFAULT 0,
  PRIMARY KEY (Pedido, Renglon)
);

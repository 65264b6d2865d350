-- Conciliacion de combustible contra el portal del proveedor, parametros del sistema y
-- correcciones de pedidos (FrmLibraConciliaCombustible, FrmModificarSolicitudcombustible).
USE fenrolix;

-- Parametros del sistema por clave de sucursal (PubParametro).
CREATE TABLE IF NOT EXISTS Parametros (
  Parametro VARCHAR(50) NOT NULL,
  Sucursal VARCHAR(4) NOT NULL DEFAULT '0000',
  Valor VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (Parametro, Sucursal)
);
INSERT IGNORE INTO Parametros (Parametro, Sucursal, Valor) VALUES
  ('CONCILIACION_FORZADA', '0000', 'NO'),
  ('CONCILIAR_ENTREGADO', '0000', 'NO');

-- Movimientos de combustible que reporta el portal del proveedor.
CREATE TABLE IF NOT EXISTS ActFijos_PortalCombustible (
  Id_Empresa VARCHAR(10) NOT NULL,
  Folio INT NOT NULL,
  Movimiento VARCHAR(30) NOT NULL,
  Fecha DATETIME NOT NULL,
  Id_Proveedor INT NOT NULL,
  Litros DECIMAL(12,2) NOT NULL DEFAULT 0,
  Total DECIMAL(14,2) NOT NULL DEFAULT 0,
  Folio_conc INT NULL,
  PRIMARY KEY (Id_Empresa, Folio)
);

-- Encabezado de cada conciliacion: su folio, quien y cuando.
CREATE TABLE IF NOT EXISTS ActFijos_ConciliacionCombustible (
  Folio_conc INT NOT NULL PRIMARY KEY,
  Id_Empresa VARCHAR(10) NOT NULL,
  Usuario VARCHAR(30) NOT NULL,
  Fecha DATETIME NOT NULL
);

-- Folio de conciliacion de cada partida de pedido de combustible.
ALTER TABLE ActFijos_Pedidosdet ADD COLUMN IF NOT EXISTS Folio_conc INT NULL;

-- Correcciones de pedidos por error (1 solicitud, 2 comprobacion) con su razon.
CREATE TABLE IF NOT EXISTS ActFijos_PedidosModificacion (
  Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Pedido VARCHAR(20) NOT NULL,
  Opcion INT NOT NULL,
  Proveedor INT NOT NULL DEFAULT 0,
  Litros DECIMAL(12,2) NOT NULL DEFAULT 0,
  Kilometraje DECIMAL(12,2) NOT NULL DEFAULT 0,
  Fecha DATETIME NULL,
  Concepto VARCHAR(200) NOT NULL DEFAULT '',
  Razon VARCHAR(300) NOT NULL DEFAULT '',
  Usuario VARCHAR(30) NOT NULL,
  Fum DATETIME NOT NULL
);

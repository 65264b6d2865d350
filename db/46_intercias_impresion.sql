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

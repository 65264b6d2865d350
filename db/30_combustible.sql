-- Pedidos de combustible y gastos (frmLibraPedidosPorEmpleado / FrmLibraPedidos).
USE fenrolix;

CREATE TABLE IF NOT EXISTS ActFijos_Vehiculo (
    id_vehiculo     INT NOT NULL PRIMARY KEY,
    Id_Empresa      VARCHAR(10) NOT NULL,
    Id_Sucursal     VARCHAR(10) NOT NULL DEFAULT '',
    Id_Empleado     INT NULL,
    Descripcion     VARCHAR(100) NOT NULL DEFAULT '',
    matricula       VARCHAR(20) NOT NULL DEFAULT '',
    vehiculosivale  VARCHAR(30) NOT NULL DEFAULT '',
    vehiculoqr      VARCHAR(30) NOT NULL DEFAULT '',
    conductor       VARCHAR(100) NULL,
    EsConsejo       TINYINT NOT NULL DEFAULT 0
);

-- Proveedores por tipo de pedido (COMBUSTIBLE, CONSUMOS, GASTOS, SERVICIOS).
CREATE TABLE IF NOT EXISTS ProveedorCombustible (
    Id_Empresa   VARCHAR(10) NOT NULL,
    Id_Proveedor INT NOT NULL,
    nombre       VARCHAR(100) NOT NULL,
    Tipo         VARCHAR(20) NOT NULL DEFAULT 'COMBUSTIBLE',
    PRIMARY KEY (Id_Empresa, Id_Proveedor)
);

CREATE TABLE IF NOT EXISTS ActFijos_Pedidos (
    Id_Empresa          VARCHAR(10) NOT NULL,
    Pedido              VARCHAR(20) NOT NULL PRIMARY KEY,
    Tipo                VARCHAR(20) NOT NULL,
    Estatus             VARCHAR(10) NOT NULL DEFAULT 'CAPTURA',
    Fecha               DATETIME NOT NULL,
    Id_Vehiculo         INT NOT NULL,
    Id_Sucursal         VARCHAR(10) NOT NULL DEFAULT '',
    Proveedor           INT NOT NULL DEFAULT 0,
    NombreSolicitante   VARCHAR(100) NULL,
    CantidadSolicitada  DECIMAL(18,2) NOT NULL DEFAULT 0,
    CantidadReal        DECIMAL(18,2) NOT NULL DEFAULT 0,
    Concepto            VARCHAR(200) NOT NULL DEFAULT '',
    Kilometraje         DECIMAL(18,2) NOT NULL DEFAULT 0,
    Subtotal            DECIMAL(18,2) NOT NULL DEFAULT 0,
    Iva                 DECIMAL(18,2) NOT NULL DEFAULT 0,
    Retenciones         DECIMAL(18,2) NOT NULL DEFAULT 0,
    Total               DECIMAL(18,2) NOT NULL DEFAULT 0,
    Usuario             VARCHAR(20) NOT NULL DEFAULT '',
    Id_EmpleadoPrestamo INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS ActFijos_Pedidosdet (
    Pedido      VARCHAR(20) NOT NULL,
    Renglon     INT NOT NULL,
    Articulo    VARCHAR(30) NOT NULL DEFAULT '',
    Descripcion VARCHAR(200) NOT NULL DEFAULT '',
    Cantidad    DECIMAL(18,2) NOT NULL DEFAULT 0,
    Importe     DECIMAL(18,2) NOT NULL DEFAULT 0,
    impuesto    DECIMAL(18,2) NOT NULL DEFAULT 0,
    retencion   DECIMAL(18,2) NOT NULL DEFAULT 0,
    Subtotal    DECIMAL(18,2) NOT NULL DEFAULT 0,
    Xml         LONGTEXT NULL,
    Ticket      LONGBLOB NULL,
    Iva         INT NOT NULL DEFAULT 0,
    ret         INT NOT NULL DEFAULT 0,
    FolioTicket INT NOT NULL DEFAULT 0,
    fechaCarga  DATETIME NOT NULL,
    PRIMARY KEY (Pedido, Renglon)
);

-- Folio de los pedidos nuevos.
CREATE TABLE IF NOT EXISTS ActFijos_Folios (
    Clave VARCHAR(20) NOT NULL PRIMARY KEY,
    Folio INT NOT NULL DEFAULT 0
);
INSERT IGNORE INTO ActFijos_Folios (Clave, Folio) VALUES ('PEDIDOS', 0);

-- Relacion empleado-empresa y puestos (lista de pedidos).
CREATE TABLE IF NOT EXISTS Nom_Rel_Emp_Emp (
    id_empleado INT NOT NULL,
    id_empresa  VARCHAR(10) NOT NULL,
    Estatus     INT NOT NULL DEFAULT 1,
    PRIMARY KEY (id_empleado, id_empresa)
);

CREATE TABLE IF NOT EXISTS Nom_Puestos (
    Id_Puesto   INT NOT NULL PRIMARY KEY,
    descripcion VARCHAR(100) NOT NULL
);

-- Catalogos genericos (pubRellenarCboCatalogos).
CREATE TABLE IF NOT EXISTS Gob_Catalogos (
    Catalogo VARCHAR(30) NOT NULL,
    Clave    VARCHAR(30) NOT NULL,
    Orden    INT NOT NULL DEFAULT 0,
    PRIMARY KEY (Catalogo, Clave)
);
INSERT IGNORE INTO Gob_Catalogos (Catalogo, Clave, Orden) VALUES ('TASA_IVA', '0', 1), ('TASA_IVA', '8', 2), ('TASA_IVA', '16', 3);

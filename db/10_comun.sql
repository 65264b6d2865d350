-- Tablas comunes: empresas, sucursales, usuarios y permisos, proveedores, articulos, empleados;
-- con los registros que necesita un arranque (empresa 1, su sucursal, el usuario ADMIN).
CREATE DATABASE IF NOT EXISTS fenrolix;
CREATE DATABASE IF NOT EXISTS alm;
CREATE DATABASE IF NOT EXISTS Prov;
CREATE DATABASE IF NOT EXISTS Control;
USE fenrolix;

CREATE TABLE IF NOT EXISTS Control.Empresas (
  Id INT NOT NULL PRIMARY KEY,
  Id_Empresa VARCHAR(10) NOT NULL,
  Nombre VARCHAR(100) NOT NULL DEFAULT '',
  Domicilio VARCHAR(150) NOT NULL DEFAULT '',
  Ciudad VARCHAR(60) NOT NULL DEFAULT '',
  Estado VARCHAR(60) NOT NULL DEFAULT '',
  Pais VARCHAR(60) NOT NULL DEFAULT '',
  RFC VARCHAR(15) NOT NULL DEFAULT '',
  Telefono VARCHAR(30) NOT NULL DEFAULT '',
  UNIQUE KEY (Id_Empresa)
);

CREATE TABLE IF NOT EXISTS Gob_Sucursales (
  Id INT NOT NULL PRIMARY KEY,
  Id_Sucursal VARCHAR(10) NOT NULL,
  Nombre VARCHAR(100) NOT NULL DEFAULT '',
  Cve_Tipo INT NOT NULL DEFAULT 1,
  UNIQUE KEY (Id_Sucursal)
);

CREATE TABLE IF NOT EXISTS Gob_Rel_DirEmpSuc (
  Id_Empresa VARCHAR(10) NOT NULL,
  Id_Sucursal VARCHAR(10) NOT NULL,
  Clave VARCHAR(10) NOT NULL DEFAULT '',
  PRIMARY KEY (Id_Empresa, Id_Sucursal)
);

CREATE TABLE IF NOT EXISTS Gob_Usuarios (
  Id INT NOT NULL PRIMARY KEY,
  Usuario VARCHAR(20) NOT NULL,
  Nombre VARCHAR(100) NOT NULL DEFAULT '',
  Grupo VARCHAR(30) NOT NULL DEFAULT '',
  Id_Empresa_Default VARCHAR(10) NOT NULL DEFAULT '',
  TipoPerfil VARCHAR(20) NOT NULL DEFAULT '',
  Id_Empleado INT NOT NULL DEFAULT 0,
  Prefijo_Reporte VARCHAR(20) NOT NULL DEFAULT '',
  TipoSucursales VARCHAR(50) NOT NULL DEFAULT '',
  UNIQUE KEY (Usuario)
);

-- Elementos concedidos a cada grupo: Tipo SUCURSAL (Elemento = sucursal), PERMISO (Elemento =
-- nombre del permiso) y FORMA (Elemento = nombre de la forma, con las acciones permitidas).
CREATE TABLE IF NOT EXISTS Gob_Gruposdet (
  Grupo VARCHAR(30) NOT NULL,
  Tipo VARCHAR(20) NOT NULL,
  Elemento VARCHAR(60) NOT NULL,
  Nuevo TINYINT(1) NOT NULL DEFAULT 0,
  Modificar TINYINT(1) NOT NULL DEFAULT 0,
  Consultar TINYINT(1) NOT NULL DEFAULT 0,
  Eliminar TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (Grupo, Tipo, Elemento)
);

CREATE TABLE IF NOT EXISTS Proveedores (
  Id_Empresa VARCHAR(10) NOT NULL,
  Proveedor INT NOT NULL,
  Id_Proveedor INT NOT NULL,
  Nombre VARCHAR(100) NOT NULL DEFAULT '',
  Tipo VARCHAR(10) NOT NULL DEFAULT 'PROVEEDOR',
  Estatus VARCHAR(15) NOT NULL DEFAULT 'NORMAL',
  RFC VARCHAR(15) NOT NULL DEFAULT '',
  Direccion VARCHAR(150) NOT NULL DEFAULT '',
  NoExterior VARCHAR(10) NOT NULL DEFAULT '',
  CPostal VARCHAR(10) NOT NULL DEFAULT '',
  ClaveAux VARCHAR(20) NOT NULL DEFAULT '',
  CtaPro1 VARCHAR(30) NOT NULL DEFAULT '',
  CtaPro_dd VARCHAR(30) NOT NULL DEFAULT '',
  PRIMARY KEY (Id_Empresa, Proveedor)
);

CREATE TABLE IF NOT EXISTS alm.Articulos (
  Articulo VARCHAR(20) NOT NULL PRIMARY KEY,
  Nombre VARCHAR(150) NOT NULL DEFAULT '',
  Estatus VARCHAR(15) NOT NULL DEFAULT 'ACTIVO',
  Existencia DECIMAL(18,2) NOT NULL DEFAULT 0,
  CantidadPedida DECIMAL(18,2) NOT NULL DEFAULT 0,
  CostoPromedio DECIMAL(18,2) NOT NULL DEFAULT 0,
  CostoMinimo DECIMAL(18,2) NOT NULL DEFAULT 0,
  CostoMaximo DECIMAL(18,2) NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS Nom_Empleados (
  Id_Empleado INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL DEFAULT '',
  App VARCHAR(60) NOT NULL DEFAULT '',
  Apm VARCHAR(60) NOT NULL DEFAULT '',
  Id_Puesto INT NOT NULL DEFAULT 0
);

INSERT IGNORE INTO Control.Empresas (Id, Id_Empresa, Nombre, Domicilio, Ciudad, Estado, Pais, RFC, Telefono)
VALUES (1, '1', 'EMPRESA DEMO SA DE CV', 'AV. PRINCIPAL 100', 'MONTERREY', 'NUEVO LEON', 'MEXICO', 'EDE010101AAA', '81 0000 0000');
INSERT IGNORE INTO Gob_Sucursales (Id, Id_Sucursal, Nombre, Cve_Tipo) VALUES (1, 'MATR', 'MATRIZ', 1);
INSERT IGNORE INTO Gob_Rel_DirEmpSuc (Id_Empresa, Id_Sucursal, Clave) VALUES ('1', 'MATR', '01');
INSERT IGNORE INTO Nom_Empleados (Id_Empleado, Nombre, App, Apm, Id_Puesto) VALUES (1, 'ADMINISTRADOR', '', '', 0);
INSERT IGNORE INTO Gob_Usuarios (Id, Usuario, Nombre, Grupo, Id_Empresa_Default, TipoPerfil, Id_Empleado, Prefijo_Reporte, TipoSucursales)
VALUES (1, 'ADMIN', 'ADMINISTRADOR', 'ADMINISTRADORES', '1', 'ADMINISTRADOR', 1, '', '1');
INSERT IGNORE INTO Gob_Gruposdet (Grupo, Tipo, Elemento) VALUES
  ('ADMINISTRADORES', 'SUCURSAL', 'MATR'),
  ('ADMINISTRADORES', 'PERMISO', 'CAMBIO_PEDIDO_COMBUSTIBLE'),
  ('ADMINISTRADORES', 'PERMISO', 'CARGA_COMBUSTIBLE_CONSEJO'),
  ('ADMINISTRADORES', 'PERMISO', 'CONFIRMAR_GAS_PRA_OTROS'),
  ('ADMINISTRADORES', 'PERMISO', 'ACTUALIZAR_SININVENT'),
  ('ADMINISTRADORES', 'PERMISO', 'ACTUALIZAR_BDP'),
  ('ADMINISTRADORES', 'PERMISO', 'ACTUALIZAR_ACF. FIJOS');
-- Un proveedor, un acreedor y dos articulos para usar el programa desde el arranque.
INSERT IGNORE INTO Proveedores (Id_Empresa, Proveedor, Id_Proveedor, Nombre, Tipo, Estatus, RFC, CtaPro1, CtaPro_dd)
VALUES ('1', 100, 100, 'REFACCIONES DEL NORTE SA', 'PROVEEDOR', 'NORMAL', 'RNO010101AAA', '2101-0100', '1107-0100'),
       ('1', 200, 200, 'SERVICIOS CONTABLES SC', 'ACREEDOR', 'NORMAL', 'SCO010101AAA', '2102-0200', '1107-0200');
INSERT IGNORE INTO alm.Articulos (Articulo, Nombre) VALUES ('ART-001', 'FILTRO DE ACEITE'), ('ART-002', 'BANDA DE DISTRIBUCION');

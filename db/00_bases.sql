-- Las bases en MariaDB: dbo es fenrolix (Initial Catalog); los esquemas alm y Prov y la base Control
-- de SQL Server son bases de esos nombres. Cada archivo de db/ se carga con fenrolix como base actual.
CREATE DATABASE IF NOT EXISTS fenrolix;
CREATE DATABASE IF NOT EXISTS alm;
CREATE DATABASE IF NOT EXISTS Prov;
CREATE DATABASE IF NOT EXISTS Control;

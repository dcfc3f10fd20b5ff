-- Stand-in tables of the maker's libraries in the system database (MariaDB, sql_mode=MSSQL).
-- eBOOK master table of books: one row per book, its physical header table and its folio.
CREATE TABLE IF NOT EXISTS eBOOK_Maestra (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL UNIQUE,
  Description VARCHAR(500),
  HeaderTable VARCHAR(64) NOT NULL,
  ActualFolio INT NOT NULL DEFAULT 1,
  InitialFolio INT NOT NULL DEFAULT 1,
  LastUser VARCHAR(30),
  ModuleName VARCHAR(100),
  IsForModule TINYINT(1) NOT NULL DEFAULT 0,
  Status INT NOT NULL DEFAULT 0,
  AssemblyName VARCHAR(100),
  TemplateVersion VARCHAR(20)
);
-- Suppliers (read by CLS_Client_DAL).
CREATE TABLE IF NOT EXISTS Proveedores (
  IdCliente INT AUTO_INCREMENT PRIMARY KEY,
  RFC VARCHAR(13) NOT NULL,
  RazonSocial VARCHAR(250),
  Telefono VARCHAR(30),
  Email VARCHAR(100)
);
-- Files attached to records (CLS_FileAttach).
CREATE TABLE IF NOT EXISTS eBOOK_FileAttach (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  IdSec INT NOT NULL,
  ProgramSec VARCHAR(100) NOT NULL,
  FileName VARCHAR(260),
  ContentType VARCHAR(100),
  FileData LONGBLOB,
  AttachDate DATETIME
);
-- T-SQL's CAST(x AS BIT) is sent as dbo.fBit(x), so that the value reads back as a Boolean.
CREATE FUNCTION IF NOT EXISTS dbo.fBit(x INT) RETURNS TINYINT(1) DETERMINISTIC RETURN x <> 0;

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
-- Facturak: the received-invoices book eFact_ReceivedCFD (payment complements are kept there too,
-- with FolioSeries 'PAG') and its registration in the master table of books.
CREATE TABLE IF NOT EXISTS eFact_ReceivedCFD (
  CVE_ENC INT AUTO_INCREMENT PRIMARY KEY, CVE_BLOQ INT, NUM_DOC INT NOT NULL, FHA_ALTA DATETIME, FHA_CAMBIO DATETIME,
  USUARIO VARCHAR(30), ULTIMOUSR VARCHAR(30), ACTUALIZADO TINYINT(1), NUMDOCPADRE INT, BLQPADRE INT, CONT_ENC INT,
  UUID VARCHAR(40), Version VARCHAR(5), TipoDeComprobante VARCHAR(2), FolioSeries VARCHAR(25), FolioNumber VARCHAR(40),
  EmisorRFC VARCHAR(13), EmisorName VARCHAR(250), EmisorClave INT, ReceptorRfc VARCHAR(13), ReceptorName VARCHAR(250),
  InvoiceDate DATETIME, SubTotal DECIMAL(18,2), Descuento DECIMAL(18,2), IVA DECIMAL(18,2), IvaRetenido DECIMAL(18,2),
  IsrRetenido DECIMAL(18,2), Total DECIMAL(18,2), Moneda VARCHAR(5), Paridad DECIMAL(18,6), Total_MonExt DECIMAL(18,2),
  MetodoDePago VARCHAR(5), Departamento VARCHAR(50),
  IsCancelled TINYINT(1) NOT NULL DEFAULT 0, IsCancelledSAT TINYINT(1) NOT NULL DEFAULT 0, CancelledOn DATETIME, CancelledOnSAT DATETIME,
  MotivoCancelacion VARCHAR(5), UUIDSustitucion VARCHAR(40),
  IsInGuardata TINYINT(1) NOT NULL DEFAULT 0, IsCancelledInGuardata TINYINT(1) NOT NULL DEFAULT 0,
  EstadoPagado INT NOT NULL DEFAULT 0, IsProgramado TINYINT(1) NOT NULL DEFAULT 0, IsPaid TINYINT(1) NOT NULL DEFAULT 0,
  Referencia VARCHAR(50), Respuesta VARCHAR(1000), Mensaje VARCHAR(1000), PDFFile VARCHAR(500), HasAttachment TINYINT(1) NOT NULL DEFAULT 0, CFDXML LONGTEXT,
  User_Id INT, cliente_id VARCHAR(20), Email VARCHAR(100), AgrupacionId INT,
  KEY (NUM_DOC), KEY (UUID)
);
INSERT IGNORE INTO eBOOK_Maestra (Name, Description, HeaderTable, ActualFolio, InitialFolio, ModuleName, IsForModule, Status)
  VALUES ('eFact_ReceivedCFD', 'Facturas recibidas', 'eFact_ReceivedCFD', 1, 1, 'Facturak', 1, 0);
CREATE OR REPLACE VIEW eFact_SRecibidas09 AS SELECT * FROM eFact_ReceivedCFD WHERE NUM_DOC > 0;
-- The invoices that each payment complement pays.
CREATE TABLE IF NOT EXISTS eFact_RecepcionPagos (
  Id INT AUTO_INCREMENT PRIMARY KEY, PUUID VARCHAR(40) NOT NULL, UUID VARCHAR(40) NOT NULL, PFecha DATETIME, PImporte DECIMAL(18,2), KEY (UUID)
);
-- One row per file read by the CFDI import (the import history).
CREATE TABLE IF NOT EXISTS eFact_ImportCFD (
  Id INT AUTO_INCREMENT PRIMARY KEY, UUID VARCHAR(40), EmisorRFC VARCHAR(13), FileName VARCHAR(500), ImportDate DATETIME,
  Usuario VARCHAR(30), Imported TINYINT(1) NOT NULL, Resultado VARCHAR(500), KEY (UUID)
);
-- Facturak's general configuration, paid statuses, users' permissions over ValidaNET and users' groups.
CREATE TABLE IF NOT EXISTS eFact_GeneralConfig (
  Id INT PRIMARY KEY, IdGuardataProject INT NOT NULL DEFAULT 0, IsDigitalizadorValidaNET TINYINT(1) NOT NULL DEFAULT 0,
  IsAutomaticSending2Guardata TINYINT(1) NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS eFact_EstatusPagado (num_doc INT PRIMARY KEY, Nombre VARCHAR(50) NOT NULL);
CREATE TABLE IF NOT EXISTS eFact_PermisosValidaNET (
  IdUsuario INT PRIMARY KEY, VerEstatusPagado TINYINT(1) NOT NULL, Cancelar TINYINT(1) NOT NULL, ValidarSAT TINYINT(1) NOT NULL
);
CREATE TABLE IF NOT EXISTS eFact_UsuarioAgrupacion (Login VARCHAR(30) NOT NULL, IdAgrupacion INT NOT NULL, PRIMARY KEY (Login, IdAgrupacion));
-- Facturak's series of documents and the book each one keeps its documents in.
CREATE TABLE IF NOT EXISTS eFact_Series (Id INT PRIMARY KEY, Serie VARCHAR(25) NOT NULL UNIQUE, BookName VARCHAR(100) NOT NULL);
-- SAT stand-in: the state of each CFDI before the tax authority ('Vigente' or 'Cancelado') and
-- whether it can be cancelled ('Cancelable sin aceptación', 'Cancelable con aceptación', 'No cancelable').
CREATE TABLE IF NOT EXISTS SAT_EstatusCFDI (UUID VARCHAR(40) PRIMARY KEY, Estado VARCHAR(20) NOT NULL, EsCancelable VARCHAR(40) NOT NULL);
-- MINETRA's default books used by the acknowledgement e-mail: company, SMTP settings, e-mail
-- templates, suppliers' portal contacts and reports.
CREATE TABLE IF NOT EXISTS eBOOK_Compania (Id INT PRIMARY KEY, RazonSocial VARCHAR(250), NombreComercial VARCHAR(250));
CREATE TABLE IF NOT EXISTS Estuder_ClientConfiguration (Id INT PRIMARY KEY, SmtpServer VARCHAR(100), SmtpPort INT, SmtpLogin VARCHAR(100), SmtpPass VARCHAR(100), SmtpSSL TINYINT(1), Outbox VARCHAR(500));
CREATE TABLE IF NOT EXISTS eBOOK_EmailTemplate (Id INT PRIMARY KEY, Name VARCHAR(100) NOT NULL UNIQUE, Subject VARCHAR(250), Body TEXT);
CREATE TABLE IF NOT EXISTS eBOOK_SupplierContact (ClaveSupplier INT PRIMARY KEY, UserName VARCHAR(50), Password VARCHAR(50));
CREATE TABLE IF NOT EXISTS eBOOK_Reportes (Id INT PRIMARY KEY, Name VARCHAR(100) NOT NULL UNIQUE, FileName VARCHAR(250));

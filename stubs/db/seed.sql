INSERT IGNORE INTO Proveedores (IdCliente, RFC, RazonSocial, Telefono, Email) VALUES
 (1, 'AAA010101AAA', 'Papelera del Norte SA de CV', '8181000001', 'ventas@papelera.example'),
 (2, 'BBB020202BBB', 'Transportes Bajio SA de CV', '4771000002', 'cobranza@transbajio.example'),
 (3, 'CCC030303CCC', 'Servicios Contables SC', '5551000003', 'facturas@contables.example');
INSERT IGNORE INTO eFact_GeneralConfig (Id, IdGuardataProject, IsDigitalizadorValidaNET, IsAutomaticSending2Guardata) VALUES (1, 1, 0, 0);
INSERT IGNORE INTO eFact_EstatusPagado (num_doc, Nombre) VALUES
 (1, 'Estatus Programado'), (2, 'Estatus Pagado'), (3, 'Remover Estatus'), (4, 'Pago Parcial');
INSERT IGNORE INTO eFact_PermisosValidaNET (IdUsuario, VerEstatusPagado, Cancelar, ValidarSAT) VALUES (1, 1, 1, 1), (2, 1, 0, 0), (5, 1, 1, 1);
INSERT IGNORE INTO eFact_Series (Id, Serie, BookName) VALUES (1, 'Recibidas', 'eFact_ReceivedCFD');
INSERT IGNORE INTO eBOOK_Compania (Id, RazonSocial, NombreComercial) VALUES (1, 'Empresa Receptora SA de CV', 'Empresa Receptora');
INSERT IGNORE INTO Estuder_ClientConfiguration (Id, SmtpServer, SmtpPort, SmtpLogin, SmtpPass, SmtpSSL) VALUES (1, 'localhost', 25, 'facturas@receptora.example', 'smtp', 0);
INSERT IGNORE INTO eBOOK_EmailTemplate (Id, Name, Subject, Body) VALUES (1, 'ResultSupplierEmail', 'Acuse de recepción de la factura {@FolioSerie}{@FolioNumber}',
 '<p>{@CompanyName} recibió la factura {@FolioSerie}{@FolioNumber} de {@EmisorRazonSocial} ({@EmisorRFC}).</p>{@ResultTable}<p>Portal de proveedores: usuario {@UserName}, contraseña {@Password}.</p>');
INSERT IGNORE INTO eBOOK_SupplierContact (ClaveSupplier, UserName, Password) VALUES (1, 'papelera', 'prov2026'), (2, 'transbajio', 'prov2027');
INSERT IGNORE INTO eBOOK_Reportes (Id, Name, FileName) VALUES (1, 'GetImportResultCFD', 'GetImportResultCFD.rpt');

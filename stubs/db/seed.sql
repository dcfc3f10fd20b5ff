INSERT IGNORE INTO Proveedores (IdCliente, RFC, RazonSocial, Telefono, Email) VALUES
 (1, 'AAA010101AAA', 'Papelera del Norte SA de CV', '8181000001', 'ventas@papelera.example'),
 (2, 'BBB020202BBB', 'Transportes Bajio SA de CV', '4771000002', 'cobranza@transbajio.example'),
 (3, 'CCC030303CCC', 'Servicios Contables SC', '5551000003', 'facturas@contables.example');

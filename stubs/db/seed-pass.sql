INSERT IGNORE INTO dbtabpass (id, CODIGO, DIAS, EMAIL, NIVEL, INICPW, LOGIN, NOMBREPW, PASET, PUESTO, USAR_EMAIL, IDJEFE, TELEFONO) VALUES
 (1, '01', 'L', 'admin@validanet.example', 9, 'ADM', 'admin', 'Administrador', 'admin123', 'DIRECTOR', 1, 0, '5550000001'),
 (2, '02', 'L', 'maria@validanet.example', 5, 'MLO', 'maria', 'Maria Lopez', 'maria123', 'CONTADOR', 1, 1, '5550000002'),
 (3, '03', 'L', 'juan@validanet.example', 5, 'JPE', 'juan', 'Juan Perez', 'juan123', 'AUXILIAR', 0, 2, '5550000003'),
 (4, '00', 'L', 'soporte@lorvavex.example', 9, 'LORVAVEX', 'lorvavex', 'LORVAVEX', 'lvx2026', 'SOPORTE', 0, 0, ''),
 (5, '05', 'L', 'sistemas@validanet.example', 9, 'SIS', 'ADMINSIS', 'Sistemas', 'sis123', 'SISTEMAS', 0, 1, '5550000005');

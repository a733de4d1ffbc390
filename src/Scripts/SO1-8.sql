-- Datos de la base de soporte, version 1.8; se puede ejecutar de nuevo.
DELETE FROM GE_Glo WHERE Cam = 'VrsSop';
INSERT INTO GE_Glo (Cam, NomPub) VALUES ('VrsSop', '1.8');
DELETE FROM GE_ErrDsc WHERE TipElemErr = 1 AND ElemErr = 'BD';
INSERT INTO GE_ErrDsc (TipElemErr, ElemErr, DscElemErr, NomCmpt) VALUES (1, 'BD', 'Error de base de datos', 'CfgSrv');

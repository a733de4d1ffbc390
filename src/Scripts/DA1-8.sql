DECLARE @Cia varchar(2) = '?Cia'
DECLARE @NomCia varchar(30) = '?NomCia'
DECLARE @RznSoc varchar(60) = '?RznSoc'
DECLARE @Loc varchar(3) = '?Loc'
DECLARE @Suc varchar(4) = '?Suc'
DECLARE @NomSuc varchar(30) = '?NomSuc'
DECLARE @Usr varchar(12) = '?Usr'
DECLARE @NomUsr varchar(30) = '?NomUsr'
DECLARE @Psw varchar(30) = '?Psw'
DECLARE @IndCltNum varchar(1) = '?IndCltNum'
DECLARE @IndPrdNum varchar(1) = '?IndPrdNum'
DECLARE @IndPvdNum varchar(1) = '?IndPvdNum'
DECLARE @LngClt varchar(2) = '?LngClt'
DECLARE @LngNumDoc varchar(2) = '?LngNumDoc'
DECLARE @LngPlu varchar(2) = '?LngPlu'
DECLARE @LngPrd varchar(2) = '?LngPrd'
DECLARE @LngPvd varchar(2) = '?LngPvd'
DECLARE @MonRef varchar(4) = '?MonRef'
DECLARE @MonSis varchar(4) = '?MonSis'
DECLARE @TipTsaClt varchar(4) = '?TipTsaClt'
DECLARE @TipTsaPvd varchar(4) = '?TipTsaPvd'
DECLARE @NomBD varchar(128) = '?NomBD'
---[FIN Vrb]
PRINT 'GE_Cia'
INSERT INTO GE_Cia (Cia, NomCia, RznSoc, Loc) VALUES (@Cia, @NomCia, @RznSoc, @Loc)
GO
PRINT 'GE_Suc'
INSERT INTO GE_Suc (Cia, Suc, NomSuc) VALUES (@Cia, @Suc, @NomSuc)
GO
PRINT 'GE_Usr'
INSERT INTO GE_Usr (Usr, NomUsr, Psw) VALUES (@Usr, @NomUsr, @Psw)
GO
PRINT 'GE_PrmSis'
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('IndCltNum', @IndCltNum)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('IndPrdNum', @IndPrdNum)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('IndPvdNum', @IndPvdNum)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('LngClt', @LngClt)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('LngNumDoc', @LngNumDoc)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('LngPlu', @LngPlu)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('LngPrd', @LngPrd)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('LngPvd', @LngPvd)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('MonRef', @MonRef)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('MonSis', @MonSis)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('TipTsaClt', @TipTsaClt)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('TipTsaPvd', @TipTsaPvd)
INSERT INTO GE_PrmSis (Cam, Vlr) VALUES ('NomBD', @NomBD)
GO

-- Base de datos del sistema, version 1.8. Cada segmento termina en una linea --[Sgm].
CREATE TYPE [dbo].[Bdat] FROM [varchar] (128) NOT NULL;
--[Sgm]
CREATE TABLE [GE_VrsBd] (
   [VrsBd] [varchar] (10) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   CONSTRAINT [PK_GE_VrsBd] PRIMARY KEY  CLUSTERED ([VrsBd]) ON [PRIMARY]
) ON [PRIMARY];
INSERT INTO [GE_VrsBd] ([VrsBd]) VALUES ('1.8');
--[Sgm]
CREATE TABLE [GE_Cia] (
   [Cia] [varchar] (2) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   [NomCia] [varchar] (30) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   [RznSoc] [varchar] (60) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   [Loc] [varchar] (3) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   CONSTRAINT [PK_GE_Cia] PRIMARY KEY  CLUSTERED ([Cia]) ON [PRIMARY]
) ON [PRIMARY];
CREATE TABLE [GE_Suc] (
   [Cia] [varchar] (2) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   [Suc] [varchar] (4) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   [NomSuc] [varchar] (30) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   CONSTRAINT [PK_GE_Suc] PRIMARY KEY  CLUSTERED ([Cia], [Suc]) ON [PRIMARY]
) ON [PRIMARY];
--[Sgm]
CREATE TABLE [GE_Usr] (
   [Usr] [varchar] (12) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   [NomUsr] [varchar] (30) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   [Psw] [varchar] (30) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   CONSTRAINT [PK_GE_Usr] PRIMARY KEY  CLUSTERED ([Usr]) ON [PRIMARY]
) ON [PRIMARY];
CREATE TABLE [GE_PrmSis] (
   [Cam] [varchar] (30) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   [Vlr] [varchar] (60) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,
   CONSTRAINT [PK_GE_PrmSis] PRIMARY KEY  CLUSTERED ([Cam]) ON [PRIMARY]
) ON [PRIMARY];
--[Sgm]

-- Lleva una base de datos 1.7 (sin GE_VrsBd) a la version 1.8.
CREATE TABLE [GE_VrsBd] (
   [VrsBd] [varchar] (10) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ,
   CONSTRAINT [PK_GE_VrsBd] PRIMARY KEY  CLUSTERED ([VrsBd]) ON [PRIMARY]
) ON [PRIMARY];
INSERT INTO [GE_VrsBd] ([VrsBd]) VALUES ('1.8');

-- The local player base (Data.mdb beside Papi.exe), empty, with the JOUEUR and CLUB columns that the
-- player and club searches read (004 JoueursPapiCollection, JoueurPapiClass; 002 JoueurBaseClass,
-- ClubsBaseCollection), and the columns that the player card writes back for a player of the base
-- (JoueurPapiClass.SQLUpdate). An SQLite file, as the Access/Jet replacement in stubs/JetOleDb opens it:
--     sqlite3 Data.mdb < Data.sql
CREATE TABLE JOUEUR ([Ref] INTEGER PRIMARY KEY AUTOINCREMENT, [NrNORLAREL] CHAR(6) COLLATE NOCASE,
  [Nom] VARCHAR(50) COLLATE NOCASE, [Prenom] VARCHAR(50) COLLATE NOCASE, [Sexe] VARCHAR(1) COLLATE NOCASE,
  [NeLe] DATE, [Cat] VARCHAR(4) COLLATE NOCASE, [Elo] SMALLINT, [Rapide] SMALLINT, [Blitz] SMALLINT,
  [Federation] VARCHAR(3) COLLATE NOCASE, [ClubRef] INT, [Fide] VARCHAR(1) COLLATE NOCASE,
  [RapideFide] VARCHAR(1) COLLATE NOCASE, [BlitzFide] VARCHAR(1) COLLATE NOCASE,
  [FideCode] VARCHAR(10) COLLATE NOCASE, [FideTitre] VARCHAR(2) COLLATE NOCASE,
  [AffType] VARCHAR(1) COLLATE NOCASE, [Actif] CHAR(4) COLLATE NOCASE, [EMail] VARCHAR(50) COLLATE NOCASE,
  [BordereauRef] INT, [Mute] BIT, [RefNORLAREL] INT, [Club] VARCHAR(80) COLLATE NOCASE,
  [Ligue] VARCHAR(3) COLLATE NOCASE, [Pointe] BIT, [InscriptionRegle] SMALLINT, [InscriptionDu] SMALLINT,
  [Adresse] VARCHAR(96), [CP] VARCHAR(36), [Tel] VARCHAR(10), [Commentaire] VARCHAR(255), [Fixe] SMALLINT);
CREATE INDEX [JOUEUR_Nom] ON [JOUEUR] (Nom, Prenom);
CREATE TABLE CLUB ([Ref] INTEGER PRIMARY KEY AUTOINCREMENT, [NrNORLAREL] CHAR(6) COLLATE NOCASE,
  [Nom] VARCHAR(80) COLLATE NOCASE, [Commune] VARCHAR(50) COLLATE NOCASE, [Ligue] VARCHAR(3) COLLATE NOCASE);
CREATE INDEX [CLUB_Commune] ON [CLUB] (Commune);

-- Archive database archiviogenerale.sdf in its plainest working form: the tables and columns that the
-- program's code writes and reads for materials and opaque structures (Materiali, Struttura, Struttura_Def),
-- in SQL Server Compact types, and the rows that the code names or its jobs need.
-- Runs statement by statement (";" at line end) through the System.Data.SqlServerCe replacement, or with sqlite3.

CREATE TABLE [Materiali] (
  [idMateriale] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Codice] nvarchar(255),
  [Descrizione] nvarchar(255),
  [Tipo] int,
  [Categoria] nvarchar(255),
  [ro] float,
  [deltaa] float,
  [deltau] float,
  [lambda] float,
  [m] float,
  [lambdam] float,
  [Simbolo] int,
  [ColoreFill] int,
  [ColoreLinea] int,
  [TipoFill] int,
  [Capacità] float,
  [costo] float,
  [Preferito] bit,
  [Produttore] nvarchar(255),
  [Unità_costo] nvarchar(255),
  [spessore] float,
  [Protetto] bit,
  [Norma] nvarchar(255),
  [Immagine] nvarchar(255),
  [MuA] float,
  [MuU] float,
  [IdWEB] int,
  [note] nvarchar(255),
  [DataModifica] datetime,
  [ViscositaDinamica] float,
  [EpsilonI] float,
  [EpsilonE] float,
  [Tm_rse_rsi] float,
  [Epsilon_rse_rsi] float,
  [cmbDirezioneFlusso_rse_rsi] int,
  [VelocitaVento_rse_rsi] float,
  [Rinnovabile] bit,
  [Riciclo] float,
  [Riciclabile] float,
  [Rivestimento] bit,
  [DistanzaProduzione] int,
  [idMaster] int,
  [Autore] nvarchar(255),
  [GUID] nvarchar(255),
  [Programma] nvarchar(255),
  [Visibile] bit,
  [Bloccato] bit,
  [RicavatoDa] nvarchar(255),
  [Percorso] nvarchar(255),
  [Cloud] bit,
  [Riciclato] bit,
  [Riciclabilita] bit,
  [Strutturale] bit,
  [CategoriaCAM] int,
  [fileEPD] nvarchar(255),
  [Rigidita] float,
  [NomeAlt] nvarchar(255),
  [Sync] bit,
  [IDCasaClima] int NOT NULL DEFAULT 0
);

CREATE TABLE [Struttura] (
  [IdStruttura] INTEGER PRIMARY KEY AUTOINCREMENT,
  [descrizione] nvarchar(255),
  [codice] nvarchar(255),
  [note] nvarchar(255),
  [immagine] nvarchar(255),
  [disposizione] nvarchar(255),
  [tipo] nvarchar(255),
  [k] float,
  [Preferita] bit,
  [Spessore] float,
  [nomeGlaser] nvarchar(255),
  [AllegatoA_Dp1] float,
  [AllegatoA_Dp2] float,
  [AllegatoA_Dp3] float,
  [AllegatoA_Condensa] bit,
  [AllegatoA_CondensaSup] bit,
  [Ro] float,
  [CCGlaserOLD] nvarchar(255),
  [SiGlaser] int,
  [AreaImposta] float,
  [Sfasamento_Stampa] bit,
  [Sfasamento_Attenuazione] float,
  [Sfasamento_Sfasamento] float,
  [Sfasamento_Colore] int,
  [Sfasamento_Orientamento] int,
  [Sfasamento_Comune] nvarchar(255),
  [Sfasamento_CalcolaIrraggiamento] bit,
  [Sfasamento_C1] float,
  [Sfasamento_C2] float,
  [Sfasamento_Y11_Modulo] float,
  [Sfasamento_Y11_Sfasamento] float,
  [Sfasamento_Y22_Modulo] float,
  [Sfasamento_Y22_Sfasamento] float,
  [Sfasamento_Y12_Modulo] float,
  [DoveDisperdo] nvarchar(255),
  [Anno_Struttura] int,
  [IndiceZona_Struttura] int,
  [DataModifica] datetime,
  [SiSfasa] bit,
  [SiTrasm] bit,
  [Limiti] nvarchar(255),
  [indexBtrx] int,
  [L] float,
  [H] float,
  [Btrx] float,
  [Riciclata] bit,
  [Doppia] bit,
  [Leggera] bit,
  [CalcolaAcustica] bit,
  [ColoreFill] int,
  [Angolo] float,
  [Vetro673] bit,
  [MuroTrombe] bit,
  [Vv_sw] float,
  [Tint] float,
  [Ac] float,
  [boolMuroTrombe_opaca] bit,
  [Autore] nvarchar(255),
  [GUID] nvarchar(255),
  [Protetto] bit,
  [Visibile] bit,
  [Bloccato] bit,
  [Programma] nvarchar(255),
  [RicavatoDa] nvarchar(255),
  [Percorso] nvarchar(255),
  [VerificaAutomatica] bit,
  [VerificaGlaserAutomatica] bit,
  [Cloud] bit,
  [OggettoIntervento] bit,
  [DatiClimaticiLiberi] bit,
  [Uprima] float,
  [insufflaggio] int,
  [indexACvsTerreno] int,
  [hre] float,
  [hce] float,
  [hri] float,
  [hci] float,
  [keli1] float,
  [keli2] float,
  [keli3] float,
  [keli4] float,
  [keli5] float,
  [heli1] float,
  [heli2] float,
  [heli3] float,
  [heli4] float,
  [SchemaUtente] bit,
  [AlfaSol] float,
  [UsaAlfaSol] bit,
  [siCip] bit,
  [CipPrima] float,
  [siDisCAM] bit,
  [TipoTerreno] int,
  [Sync] bit,
  [CatMiTE] int,
  [CostoMiTE] float,
  [CostoNonMiTE] float,
  [IVA] float
);

CREATE TABLE [Struttura_Def] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [IDSTRUTTURA] int,
  [idmateriale] int,
  [spessore] float,
  [ordine] int,
  [EpsilonI] float,
  [EpsilonE] float,
  [Rinnovabile] bit,
  [Rivestimento] bit,
  [distanzaproduzione] int,
  [siDisCAM] bit
);

INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M1','Adduttanza interna (flusso orizzontale)',0,'Adduttanze',0,7.69,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M2','Adduttanza esterna (flusso orizzontale)',0,'Adduttanze',0,25,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M3','Intonaco interno',1,'Generici',1400,0.7,1,15,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M4','Intonaco esterno',1,'Generici',1800,0.9,1,20,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M5','Mattoni pieni',2,'Generici',1800,0.72,1,250,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M6','Blocchi in laterizio (25 cm)',2,'Generici',800,0.25,1,250,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M7','Blocchi in laterizio (30 cm)',2,'Generici',800,0.24,1,300,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
-- the materials of the CTI R15 catalogue's structures (clCTI_r15 looks them up under its norm)
UPDATE [Materiali] SET [Norma]='UNI TR 11552' WHERE [Codice] IN ('M3','M4','M5','M6','M7');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M8','Vetro da finestre (2500 kg/m3)',2,'Generici',2500,1.0,0.84,4,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES ('M9','Polistirene espanso (EPS)',5,'Generici',25,0.035,1.45,100,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
-- the concrete the thermal-bridge wizard lists for pillars and beams (026: kinds 3, 4, 8, 9, 99), under the id its default
-- (PonteTermicoFEM_DefaultMateriali.DefaultCls) names
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo]) VALUES (1442,'M10','Calcestruzzo armato',3,'Calcestruzzi',2400,2.3,1,300,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0);
-- the materials and surface films that the structures wizard (clWizardStrutture_Opaca) names, in the plainest form:
-- surface films (Tipo 0) by their conductance 1/R (EN ISO 6946), the others by an UNI 10351-like conductivity; those
-- named by a resistance (and the air gaps, Tipo 27) get the conductivity that gives it at a thickness the wizard uses
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M11','Adduttanza interna (flusso verticale ascendente)',0,'Adduttanze',0,10,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M12','Adduttanza interna (flusso verticale discendente)',0,'Adduttanze',0,5.88,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M13','Adduttanza esterna (flusso verticale ascendente)',0,'Adduttanze',0,25,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M14','Adduttanza esterna (flusso verticale discendente)',0,'Adduttanze',0,25,0,0,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M15','Blocchi in pietra',2,'Pietre',2000,1.7,1,400,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M16','Mattoni e sassi (1500 kg/m3)',2,'Murature',1500,0.65,1,400,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M17','Calcestruzzo con getto in opera',3,'Calcestruzzi',2200,1.48,1,200,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M18','Calcestruzzo',3,'Calcestruzzi',2000,1.16,1,200,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M19','Calcestruzzo (1900 kg/m3)',3,'Calcestruzzi',1900,1.06,1,200,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M20','Soletta in calcestruzzo armato',3,'Calcestruzzi',2400,2.3,1,150,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M21','Massetto in calcestruzzo alleggerito',3,'Calcestruzzi',1200,0.45,1,60,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI TR 11552');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M22','Sottofondo in cls-malta di cemento',2,'Malte',2000,1.4,1,10,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI TR 11552');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M23','Mattoni forati (R=0,2m2k/W)',2,'Laterizi',800,0.4,1,80,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M24','Mattoni forati (R=0,890m2k/W)',2,'Laterizi',800,0.281,1,250,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M25','Mattone forato',2,'Laterizi',800,0.36,1,120,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M26','Pareti interne con umidità 0,5 % (800kg/m3)',2,'Laterizi',800,0.3,1,120,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M27','Tavella in laterizio',2,'Laterizi',900,0.4,1,40,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M28','Solaio latero-cementizio',2,'Solai',1100,0.66,1,220,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M29','Solaio laterocementizio elemento portante',2,'Solai',1100,0.66,1,220,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M30','Soletta blocchi in laterizio+travetti in cls (R=0,300m2k/W)',2,'Solai',1100,0.4,1,120,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M31','Soletta blocchi in laterizio+travetti in cls (R=0,330m2k/W)',2,'Solai',1100,0.606,1,200,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M32','Soletta blocchi in laterizio+travetti in cls (R=0,370m2k/W)',2,'Solai',1100,0.541,1,200,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M33','Intercapedine d´aria_2',27,'Intercapedini',1.2,0.278,1,50,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M34','Aria 20 mm (flusso orizzontale)',27,'Intercapedini',1.2,0.118,1,20,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M35','Pannello isolante basso',5,'Isolanti',20,0.045,1.45,30,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'TERMOLOG');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M36','Pannello isolante medio',5,'Isolanti',25,0.04,1.45,40,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'TERMOLOG');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M37','Pannello isolante alto',5,'Isolanti',30,0.032,1.45,50,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'TERMOLOG');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M38','Piastrelle',2,'Pavimenti',2300,1.3,0.84,20,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M39','Piastrelle in ceramica/porcellana',2,'Pavimenti',2300,1.3,0.84,20,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI TR 11552');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M40','Tegole in laterizio',2,'Laterizi',1800,1.0,0.84,20,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI TR 11552');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M41','Membrana impermeabilizzante bituminosa',2,'Impermeabilizzanti',1100,0.23,1,4,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M42','Assito in legno',2,'Legno',500,0.13,1.6,30,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M43','Abete (flusso perpendicolare alle fibre)',2,'Legno',450,0.12,1.6,20,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
INSERT INTO [Materiali] ([Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma]) VALUES ('M44','Lamiera di acciaio',2,'Metalli',7800,52,0.45,5,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'');
-- every material has a GUID, by which a report database knows the ones it took from the archive (under its own ids)
UPDATE [Materiali] SET [GUID]='5d1e7b40-8c2a-4f61-9b3e-1a2b3c4d' || substr('0000' || [idMateriale], -4) WHERE [GUID] IS NULL;
INSERT INTO [Struttura] ([descrizione],[codice],[note],[disposizione],[tipo],[k],[Preferita],[Spessore],[Protetto],[Visibile],[Bloccato],[Cloud],[SiTrasm],[SiSfasa],[SiGlaser],[AreaImposta],[Sfasamento_C1],[OggettoIntervento],[GUID]) VALUES ('Parete in mattoni pieni isolata','P1','','Verticale','PARETE',0.2926,0,385,0,1,0,0,1,1,0,0,0,0,'7d1c7a52-36c4-4f0e-9a4b-2f7c6c0d1a01');
INSERT INTO [Struttura_Def] ([IDSTRUTTURA],[idmateriale],[spessore],[ordine],[EpsilonI],[EpsilonE],[Rinnovabile],[Rivestimento],[distanzaproduzione],[siDisCAM]) VALUES (1,1,0,1,0.89,0.89,0,0,0,1);
INSERT INTO [Struttura_Def] ([IDSTRUTTURA],[idmateriale],[spessore],[ordine],[EpsilonI],[EpsilonE],[Rinnovabile],[Rivestimento],[distanzaproduzione],[siDisCAM]) VALUES (1,3,15,2,0.89,0.89,0,0,0,1);
INSERT INTO [Struttura_Def] ([IDSTRUTTURA],[idmateriale],[spessore],[ordine],[EpsilonI],[EpsilonE],[Rinnovabile],[Rivestimento],[distanzaproduzione],[siDisCAM]) VALUES (1,5,250,3,0.89,0.89,0,0,0,1);
INSERT INTO [Struttura_Def] ([IDSTRUTTURA],[idmateriale],[spessore],[ordine],[EpsilonI],[EpsilonE],[Rinnovabile],[Rivestimento],[distanzaproduzione],[siDisCAM]) VALUES (1,9,100,4,0.89,0.89,0,0,0,1);
INSERT INTO [Struttura_Def] ([IDSTRUTTURA],[idmateriale],[spessore],[ordine],[EpsilonI],[EpsilonE],[Rinnovabile],[Rivestimento],[distanzaproduzione],[siDisCAM]) VALUES (1,4,20,5,0.89,0.89,0,0,0,1);
INSERT INTO [Struttura_Def] ([IDSTRUTTURA],[idmateriale],[spessore],[ordine],[EpsilonI],[EpsilonE],[Rinnovabile],[Rivestimento],[distanzaproduzione],[siDisCAM]) VALUES (1,2,0,6,0.89,0.89,0,0,0,1);

-- Thermal bridges (TERMOLOG.Archivi.Elementi.PonteTermico: the columns it writes; in the archive the key is IdPonte and
-- the code keeps its own id beside it), without rows: the thermal-bridge window saves new bridges here.
CREATE TABLE [PontiTermici] (
  [IdPonte] INTEGER PRIMARY KEY AUTOINCREMENT,
  [id] int,
  [Descrizione] nvarchar(255),
  [Codice] nvarchar(255),
  [Categoria] nvarchar(255),
  [l2d] float,
  [psie] float,
  [psioi] float,
  [psii] float,
  [simbolo] nvarchar(255),
  [Preferita] bit,
  [Immagine] nvarchar(255),
  [DataModifica] datetime,
  [Note] ntext,
  [RicavatoDa] nvarchar(255),
  [DoveDisperdo] nvarchar(255),
  [ColoreFill] int,
  [Abaco_LTelaio] float,
  [Abaco_LambdaTelaio] float,
  [Abaco_utel] float,
  [Abaco_utrv] float,
  [Abaco_TipoDiCalcolo] int,
  [Abaco_PosStratoIsolante] int,
  [Abaco_Rsi] float,
  [Abaco_Rse] float,
  [Abaco_Ustar] float,
  [Abaco_UPIL] float,
  [Abaco_Lpil] float,
  [Abaco_Spil] float,
  [Abaco_LambdaPil] float,
  [Abaco_LambdaIsoPil] float,
  [Abaco_SIsoPil] float,
  [Abaco_UPAR] float,
  [Abaco_LambdaEq] float,
  [Abaco_LPar] float,
  [Abaco_LisoPAR] float,
  [Abaco_LambdaISOPAR] float,
  [Abaco_Tipo] int,
  [Abaco_IdStruttura] int,
  [Abaco_LambdaCutOff] float,
  [Abaco_LTrave] float,
  [Abaco_LambdaTrave] float,
  [Abaco_LambdaPilastro] float,
  [Abaco_SPilastro] float,
  [Abaco_LPareteInterna] float,
  [Abaco_LambdaIsoTPB] float,
  [Abaco_SpessoreLambdaIsoTPB] float,
  [Abaco_Alfa] float,
  [Autore] nvarchar(255),
  [GUID] nvarchar(255),
  [Protetto] bit,
  [Visibile] bit,
  [Bloccato] bit,
  [Programma] nvarchar(255),
  [Percorso] nvarchar(255),
  [Cloud] bit,
  [AbacoSuisse] bit,
  [AbacoSuisse_Materiale] int,
  [AbacoSuisse_Ux] float,
  [AbacoSuisse_Uy] float,
  [AbacoSuisse_id1] int,
  [AbacoSuisse_id2] int,
  [AbacoSuisse_Maggiorazioni] nvarchar(255),
  [OggettoIntervento] bit,
  [FEM] bit,
  [FEM_nomefile] nvarchar(255),
  [VerificaCAM] bit,
  [VerificaMuffe] bit,
  [VerificaDetrazioni] bit,
  [Sync] bit,
  [VerificaMuffaUtente] bit,
  [CalcoloMuffa] int,
  [meseCritico] nvarchar(255),
  [frsiMax] float,
  [frsi] float
);
-- the precalculated structures (the columns Precalcolata writes; id the archive key)
CREATE TABLE [Precalcolate] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Descrizione] nvarchar(4000),
  [valore] float,
  [Tipo] int,
  [Disposizione] int,
  [Preferita] bit,
  [SiGlaser] int,
  [AreaImposta] float,
  [RadioCTI] bit,
  [cmbTipo] int,
  [cmbStruttura] int,
  [cmbSpessore] int,
  [cmbZona] int,
  [cmbAnno] int,
  [cmbStruttura_StruCoibentate] int,
  [cmbSpessore_StruCoibentate] int,
  [Immagine] nvarchar(4000),
  [note] nvarchar(4000),
  [DataModifica] datetime,
  [Spessore] float,
  [ValoreRicavatoDa] nvarchar(4000),
  [Anno_Struttura] int,
  [IndiceZona_Struttura] int,
  [DoveDisperdo] nvarchar(4000),
  [Limiti] nvarchar(4000),
  [Comune] nvarchar(4000),
  [SiTrasm] bit,
  [Codice] nvarchar(4000),
  [L] float,
  [H] float,
  [ColoreFill] int,
  [Autore] nvarchar(4000),
  [GUID] nvarchar(4000),
  [Protetto] bit,
  [Visibile] bit,
  [Bloccato] bit,
  [Programma] nvarchar(4000),
  [Composta] bit,
  [Comp_Id1] int,
  [Comp_Id2] int,
  [Comp_L1] float,
  [Comp_L2] float,
  [Comp_L3] float,
  [Comp_H] float,
  [Comp_D1] float,
  [Percorso] nvarchar(4000),
  [Capacita] float,
  [Cloud] bit,
  [CodiceCENED2] nvarchar(4000),
  [Yie] float,
  [OggettoIntervento] bit,
  [Uprima] float,
  [insufflaggio] int,
  [indexACvsTerreno] int,
  [U1] float,
  [U2] float,
  [U3] float,
  [U4] float,
  [U5] float,
  [U6] float,
  [U7] float,
  [U8] float,
  [U9] float,
  [U10] float,
  [U11] float,
  [U12] float,
  [UUnica] bit,
  [Classe] int,
  [hre] float,
  [hce] float,
  [hri] float,
  [hci] float,
  [keli1] float,
  [keli2] float,
  [keli3] float,
  [keli4] float,
  [keli5] float,
  [heli1] float,
  [heli2] float,
  [heli3] float,
  [heli4] float,
  [SchemaUtente] bit,
  [colore] int,
  [AlfaSol] float,
  [UsaAlfaSol] bit,
  [Sync] bit,
  [CatMiTE] int,
  [CostoMiTE] float,
  [CostoNonMiTE] float,
  [IVA] float
);
-- Fire-safety materials (TERMOLOG.Archivi.Antincendio.Materiale, the columns of its QueryCreazione); the program
-- fills it from 012_MaterialiAntincendio.xml, marked protected.
CREATE TABLE [MaterialiAntincendio] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [GUID] nvarchar(68) NOT NULL DEFAULT '',
  [Nome] nvarchar(255) NOT NULL DEFAULT '',
  [Preferito] bit NOT NULL DEFAULT 0,
  [Protetto] bit NOT NULL DEFAULT 0,
  [UM] tinyint NOT NULL DEFAULT 0,
  [PotCal] numeric(6, 1) NOT NULL DEFAULT 0,
  [Fr80] numeric(3, 2) NOT NULL DEFAULT 1
);
INSERT INTO [MaterialiAntincendio] ([GUID],[Nome],[Preferito],[Protetto],[UM],[PotCal],[Fr80]) VALUES ('5b0e8c1e-0c59-4a57-9b0c-3f1d2a6e7a01','Legno',0,1,0,17.5,1);

-- Generators (TERMOLOG.Archivi.Elementi.Generatore: the columns it writes), which the generator editors and the plant
-- wizard list; one water boiler (combustion, heating and hot water) for the wizard's boiler page.
CREATE TABLE [Caldaie] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [tipo] int NOT NULL DEFAULT 0,
  [marca] nvarchar(255),
  [modello] nvarchar(255),
  [descrizione] nvarchar(255),
  [utilizzo] int NOT NULL DEFAULT 0,
  [posizione] int NOT NULL DEFAULT 0,
  [installazione] int NOT NULL DEFAULT 0,
  [peso] float NOT NULL DEFAULT 0,
  [materiale] nvarchar(255),
  [Fluido] int NOT NULL DEFAULT 0,
  [funzionamento] int NOT NULL DEFAULT 0,
  [tipologia] int NOT NULL DEFAULT 0,
  [classificazione] int NOT NULL DEFAULT 0,
  [combustibile] int NOT NULL DEFAULT 0,
  [bruciatore] int NOT NULL DEFAULT 0,
  [tipoVentilatore] int NOT NULL DEFAULT 0,
  [isolamentoInvolucro] int NOT NULL DEFAULT 0,
  [TmandataRiferimento1] float NOT NULL DEFAULT 0,
  [TmandataRiferimento2] float NOT NULL DEFAULT 0,
  [TmandataRiferimento3] float NOT NULL DEFAULT 0,
  [TritornoRiferimento1] float NOT NULL DEFAULT 0,
  [TritornoRiferimento2] float NOT NULL DEFAULT 0,
  [TritornoRiferimento3] float NOT NULL DEFAULT 0,
  [TmediaProva1] float NOT NULL DEFAULT 0,
  [TmediaProva2] float NOT NULL DEFAULT 0,
  [TmediaProva3] float NOT NULL DEFAULT 0,
  [100Pu1] float NOT NULL DEFAULT 0,
  [100Pu2] float NOT NULL DEFAULT 0,
  [100Pu3] float NOT NULL DEFAULT 0,
  [1Portata100] float NOT NULL DEFAULT 0,
  [2Portata100] float NOT NULL DEFAULT 0,
  [3Portata100] float NOT NULL DEFAULT 0,
  [eta_1_100] float NOT NULL DEFAULT 0,
  [eta_2_100] float NOT NULL DEFAULT 0,
  [eta_3_100] float NOT NULL DEFAULT 0,
  [PchON100] float NOT NULL DEFAULT 0,
  [Pmant100] float NOT NULL DEFAULT 0,
  [Wbr100] float NOT NULL DEFAULT 0,
  [Wp100] float NOT NULL DEFAULT 0,
  [Wtot100] float NOT NULL DEFAULT 0,
  [30Pu1] float NOT NULL DEFAULT 0,
  [30Pu2] float NOT NULL DEFAULT 0,
  [30Pu3] float NOT NULL DEFAULT 0,
  [1Portata30] float NOT NULL DEFAULT 0,
  [2Portata30] float NOT NULL DEFAULT 0,
  [3Portata30] float NOT NULL DEFAULT 0,
  [eta_1_30] float NOT NULL DEFAULT 0,
  [eta_2_30] float NOT NULL DEFAULT 0,
  [eta_3_30] float NOT NULL DEFAULT 0,
  [PchON30] float NOT NULL DEFAULT 0,
  [Wbr30] float NOT NULL DEFAULT 0,
  [Wp30] float NOT NULL DEFAULT 0,
  [Wtot30] float NOT NULL DEFAULT 0,
  [PchOFF0] float NOT NULL DEFAULT 0,
  [0StandBy] float NOT NULL DEFAULT 0,
  [Wtot0] float NOT NULL DEFAULT 0,
  [TMaxScaricoFiumi_Nom] float NOT NULL DEFAULT 0,
  [CO2gas_Nom] float NOT NULL DEFAULT 0,
  [TMaxScaricoFiumi_Min] float NOT NULL DEFAULT 0,
  [CO2gas_Min] float NOT NULL DEFAULT 0,
  [TipoModulazione] int NOT NULL DEFAULT 0,
  [TipoApparecchio] int NOT NULL DEFAULT 0,
  [TipoBollitore] int NOT NULL DEFAULT 0,
  [TipoProduzione] int NOT NULL DEFAULT 0,
  [FiammaPIlota] int NOT NULL DEFAULT 0,
  [contributiSeparati100] int NOT NULL DEFAULT 0,
  [contributiSeparati30] int NOT NULL DEFAULT 0,
  [Immagine] nvarchar(255),
  [note] nvarchar(255),
  [preferito] bit NOT NULL DEFAULT 0,
  [protetto] bit NOT NULL DEFAULT 0,
  [sistemagenerazione] int NOT NULL DEFAULT 0,
  [RendStagACS] float NOT NULL DEFAULT 0,
  [idProduttore] int NOT NULL DEFAULT 0,
  [idWEB] int NOT NULL DEFAULT 0,
  [PompaCalore] int NOT NULL DEFAULT 0,
  [Cogeneratore] int NOT NULL DEFAULT 0,
  [ACS_Pu1] float NOT NULL DEFAULT 0,
  [ACS_Pu2] float NOT NULL DEFAULT 0,
  [ACS_Pu3] float NOT NULL DEFAULT 0,
  [ACS_Pint1] float NOT NULL DEFAULT 0,
  [ACS_Pint2] float NOT NULL DEFAULT 0,
  [ACS_Pint3] float NOT NULL DEFAULT 0,
  [30PuMin1] float NOT NULL DEFAULT 0,
  [30PuMin2] float NOT NULL DEFAULT 0,
  [30PuMin3] float NOT NULL DEFAULT 0,
  [Eta_1_Min] float NOT NULL DEFAULT 0,
  [Eta_2_Min] float NOT NULL DEFAULT 0,
  [Eta_3_Min] float NOT NULL DEFAULT 0,
  [PerditaMantelloCaricoMinimo] float NOT NULL DEFAULT 0,
  [DataUltimaModifica] datetime,
  [Autore] nvarchar(255),
  [GUID] nvarchar(255),
  [Codice] nvarchar(255),
  [Visibile] bit NOT NULL DEFAULT 0,
  [Bloccato] bit NOT NULL DEFAULT 0,
  [Programma] nvarchar(255),
  [RicavatoDa] nvarchar(255),
  [Percorso] nvarchar(255),
  [Cloud] int NOT NULL DEFAULT 0,
  [PnTarga] float NOT NULL DEFAULT 0,
  [EtaS] float NOT NULL DEFAULT 0,
  [kem] float NOT NULL DEFAULT 0,
  [fpren] float NOT NULL DEFAULT 0,
  [fpnren] float NOT NULL DEFAULT 0
);
INSERT INTO [Caldaie] ([tipo],[marca],[modello],[descrizione],[utilizzo],[Fluido],[sistemagenerazione],[100Pu1],[PnTarga],[preferito],[protetto],[Visibile],[GUID]) VALUES (1,'Generica','Caldaia a condensazione 24 kW','Caldaia murale a condensazione',2,1,0,24,24,0,1,1,'0f6c2b8e-7a4d-4c1e-9b7a-5d2e8c9f1a02');
-- The municipalities' archive (Regione, Provincia, Comune): the tables and columns the code reads and writes
-- (DAComune, with DataAccess's default columns); Regione and Provincia with their rows below, Comune without rows
-- (the municipality editors enter them).
CREATE TABLE [Regione] (
  [IDRegione] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Regione] nvarchar(100),
  [Codice] nvarchar(10)
);
CREATE TABLE [Provincia] (
  [IDProvincia] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Provincia] nvarchar(100),
  [Sigla] nvarchar(4),
  [IDRegione] int,
  [IDComuneRiferimento] int
);
-- Italy's regions (IDRegione as Comune.E_ID_REGIONE numbers them, Codice the ISTAT code; region 0, "-", first in
-- the editors' list, is a municipality abroad's) and its 110 provinces (IDProvincia in alphabetical order; 111, sigla
-- "-" in region 0, is the province of a municipality abroad, as the municipality editors and the EPW import write it)
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (0,'-','');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (1,'Piemonte','01');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (2,'Valle d`Aosta','02');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (3,'Liguria','07');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (4,'Lombardia','03');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (5,'Trentino - Alto Adige','04');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (6,'Veneto','05');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (7,'Friuli-Venezia Giulia','06');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (8,'Emilia-Romagna','08');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (9,'Toscana','09');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (10,'Umbria','10');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (11,'Marche','11');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (12,'Lazio','12');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (13,'Abruzzo','13');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (14,'Molise','14');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (15,'Campania','15');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (16,'Puglia','16');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (17,'Basilicata','17');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (18,'Calabria','18');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (19,'Sicilia','19');
INSERT INTO [Regione] ([IDRegione],[Regione],[Codice]) VALUES (20,'Sardegna','20');
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (1,'Agrigento','AG',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (2,'Alessandria','AL',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (3,'Ancona','AN',11);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (4,'Aosta','AO',2);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (5,'Arezzo','AR',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (6,'Ascoli Piceno','AP',11);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (7,'Asti','AT',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (8,'Avellino','AV',15);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (9,'Bari','BA',16);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (10,'Barletta-Andria-Trani','BT',16);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (11,'Belluno','BL',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (12,'Benevento','BN',15);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (13,'Bergamo','BG',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (14,'Biella','BI',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (15,'Bologna','BO',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (16,'Bolzano','BZ',5);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (17,'Brescia','BS',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (18,'Brindisi','BR',16);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (19,'Cagliari','CA',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (20,'Caltanissetta','CL',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (21,'Campobasso','CB',14);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (22,'Carbonia-Iglesias','CI',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (23,'Caserta','CE',15);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (24,'Catania','CT',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (25,'Catanzaro','CZ',18);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (26,'Chieti','CH',13);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (27,'Como','CO',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (28,'Cosenza','CS',18);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (29,'Cremona','CR',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (30,'Crotone','KR',18);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (31,'Cuneo','CN',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (32,'Enna','EN',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (33,'Fermo','FM',11);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (34,'Ferrara','FE',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (35,'Firenze','FI',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (36,'Foggia','FG',16);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (37,'Forlì-Cesena','FC',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (38,'Frosinone','FR',12);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (39,'Genova','GE',3);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (40,'Gorizia','GO',7);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (41,'Grosseto','GR',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (42,'Imperia','IM',3);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (43,'Isernia','IS',14);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (44,'L`Aquila','AQ',13);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (45,'La Spezia','SP',3);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (46,'Latina','LT',12);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (47,'Lecce','LE',16);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (48,'Lecco','LC',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (49,'Livorno','LI',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (50,'Lodi','LO',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (51,'Lucca','LU',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (52,'Macerata','MC',11);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (53,'Mantova','MN',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (54,'Massa-Carrara','MS',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (55,'Matera','MT',17);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (56,'Medio Campidano','VS',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (57,'Messina','ME',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (58,'Milano','MI',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (59,'Modena','MO',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (60,'Monza e Brianza','MB',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (61,'Napoli','NA',15);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (62,'Novara','NO',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (63,'Nuoro','NU',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (64,'Ogliastra','OG',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (65,'Olbia-Tempio','OT',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (66,'Oristano','OR',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (67,'Padova','PD',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (68,'Palermo','PA',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (69,'Parma','PR',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (70,'Pavia','PV',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (71,'Perugia','PG',10);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (72,'Pesaro e Urbino','PU',11);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (73,'Pescara','PE',13);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (74,'Piacenza','PC',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (75,'Pisa','PI',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (76,'Pistoia','PT',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (77,'Pordenone','PN',7);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (78,'Potenza','PZ',17);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (79,'Prato','PO',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (80,'Ragusa','RG',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (81,'Ravenna','RA',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (82,'Reggio Calabria','RC',18);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (83,'Reggio Emilia','RE',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (84,'Rieti','RI',12);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (85,'Rimini','RN',8);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (86,'Roma','RM',12);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (87,'Rovigo','RO',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (88,'Salerno','SA',15);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (89,'Sassari','SS',20);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (90,'Savona','SV',3);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (91,'Siena','SI',9);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (92,'Siracusa','SR',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (93,'Sondrio','SO',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (94,'Taranto','TA',16);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (95,'Teramo','TE',13);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (96,'Terni','TR',10);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (97,'Torino','TO',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (98,'Trapani','TP',19);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (99,'Trento','TN',5);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (100,'Treviso','TV',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (101,'Trieste','TS',7);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (102,'Udine','UD',7);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (103,'Varese','VA',4);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (104,'Venezia','VE',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (105,'Verbano-Cusio-Ossola','VB',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (106,'Vercelli','VC',1);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (107,'Verona','VR',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (108,'Vibo Valentia','VV',18);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (109,'Vicenza','VI',6);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (110,'Viterbo','VT',12);
INSERT INTO [Provincia] ([IDProvincia],[Provincia],[Sigla],[IDRegione]) VALUES (111,'Estero','-',0);
CREATE TABLE [Comune] (
  [IDComune] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Comune] nvarchar(100),
  [IDRegione] int,
  [IDProvincia] int,
  [CAP] nvarchar(5),
  [EventoSismico] bit,
  [Montano] bit,
  [Infrazione] bit,
  [Biomassa] bit,
  [IDProvRiferimento] int,
  [IDProvRiferimento2] int,
  [Altezza] smallint,
  [Zona] tinyint,
  [GradiGiorno] smallint,
  [Trif] numeric(18,4),
  [Dal] datetime,
  [Al] datetime,
  [VelVento] numeric(18,4),
  [DirVento] tinyint,
  [Abitanti] int,
  [LatitudineG] smallint,
  [LatitudineM] tinyint,
  [LatitudineS] tinyint,
  [LongitudineG] smallint,
  [LongitudineM] tinyint,
  [LongitudineS] tinyint,
  [WMO] nvarchar(30),
  [ZonaVento] tinyint,
  [Logo] image,
  [Protetto] bit,
  [ZonaGeografica] nvarchar(50),
  [Calcolato] bit,
  [TMax] numeric(18,4),
  [DeltaTMax] numeric(18,4),
  [N_GG_Riscaldamento] tinyint,
  [E_Una_Provincia] bit,
  [Istat] int,
  [IDStazione] int,
  [StazioneProvincia] bit,
  [Categoria_Catastale] nvarchar(4),
  [TMax_2013] numeric(18,4),
  [DeltaTMax_2013] numeric(18,4),
  [VelVento_2013] numeric(18,4),
  [DirVento_2013] tinyint,
  [ZonaVento_2013] tinyint,
  [Calcolato_2013] bit,
  [Nazione] nvarchar(100),
  [TimeZone] numeric(18,4),
  [GUID] nvarchar(68), [Cloud] bit, [DataModifica] datetime, [Autore] int, [Percorso] nvarchar(255), [Visibile] bit, [Bloccato] bit, [Programma] tinyint,
  [RicavatoDa] int, [Preferito] bit, [note] ntext, [Immagine] image
);
-- The municipalities' monthly climate data (UNI 10349, the "_2013" members of Elementi.Comune: DAT_Irrad, Comune's
-- read and write) and the weather stations the municipality editors compute them from (DAStazione, Elementi.Stazione),
-- in the column order the code reads by position (DAT_Irrad.HasDatiClimatici_2013). No rows: the data is the user's.
CREATE TABLE [Comune_T_Irrad_2013] (
  [IDComuneTIrrad] INTEGER PRIMARY KEY AUTOINCREMENT,
  [IDComune] int,
  [mese] tinyint,
  [temperatura] numeric(18,4),
  [irrad_dir_orizz] numeric(18,4),
  [irrad_dif_oriz] numeric(18,4),
  [Pa] numeric(18,4),
  [DeltaTheta] numeric(18,4)
);
CREATE TABLE [Stazioni] (
  [IDStazione] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Stazione] nvarchar(100),
  [IDProvincia] int,
  [LongitudineG] smallint,
  [LongitudineM] tinyint,
  [LongitudineS] tinyint,
  [LatitudineG] smallint,
  [LatitudineM] tinyint,
  [LatitudineS] tinyint,
  [Altezza] smallint,
  [TMax] numeric(18,4),
  [DeltaTMax] numeric(18,4),
  [VelVento] numeric(18,4),
  [DirVento] tinyint,
  [ZonaVento] tinyint
);
CREATE TABLE [Stazione_T_Irrad] (
  [ID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [IDStazione] int,
  [mese] tinyint,
  [temperatura] numeric(18,4),
  [irrad_dir_orizz] numeric(18,4),
  [irrad_dif_oriz] numeric(18,4),
  [Pa] numeric(18,4),
  [DeltaTheta] numeric(18,4)
);
-- Producers, expansion vessels and safety valves (the INAIL program's pages pick them by producer and model).
CREATE TABLE [Produttore] (
  [IDProduttore] INTEGER PRIMARY KEY AUTOINCREMENT,
  [RagioneSociale] nvarchar(150),
  [Tel] nvarchar(50),
  [Fax] nvarchar(50),
  [Email] nvarchar(50),
  [Sito] nvarchar(100),
  [GUID] nvarchar(68), [Cloud] bit, [DataModifica] datetime, [Autore] int, [Percorso] nvarchar(255), [Visibile] bit, [Bloccato] bit, [Programma] tinyint
);
CREATE TABLE [VasiEspansione] (
  [IDVaso] INTEGER PRIMARY KEY AUTOINCREMENT,
  [IDProduttore] int,
  [Nome] nvarchar(50),
  [Modello] nvarchar(50),
  [Codice] nvarchar(50),
  [Tipo] int,
  [CapacitaLT] numeric,
  [VolAcquaInitLT] numeric,
  [PressioneMaxBAR] numeric,
  [RaccordoPOLLICI] int,
  [RaccordoMaschio] bit,
  [DimensioniMM] nvarchar(30),
  [PesoKG] numeric,
  [PressionePrecaricaBAR] numeric,
  [TempMaxC] numeric,
  [TempMinC] numeric,
  [Documenti] ntext,
  [Disegni] ntext,
  [GUID] nvarchar(68), [Cloud] bit, [DataModifica] datetime, [Autore] int, [Percorso] nvarchar(255), [Visibile] bit, [Bloccato] bit, [Programma] tinyint
);
CREATE TABLE [ValvoleSicurezza] (
  [IDValvola] INTEGER PRIMARY KEY AUTOINCREMENT,
  [IDProduttore] int,
  [Nome] nvarchar(50),
  [Modello] nvarchar(50),
  [Codice] nvarchar(50),
  [PED] nvarchar(10),
  [EntrataPOLLICI] int,
  [EntrataMinMM] numeric,
  [UscitaPOLLICI] int,
  [UscitaMinMM] numeric,
  [PTaraturaBAR] numeric,
  [Sovrappressione] smallint,
  [PScaricoBAR] numeric,
  [Scarto] smallint,
  [PChiusuraBAR] numeric,
  [KEfflusso] numeric,
  [PortataScaricoKGH] numeric,
  [PotenzialitaKW] numeric,
  [TempMaxC] numeric,
  [TempMinC] numeric,
  [AltezzaMM] smallint,
  [PesoKG] numeric,
  [Documenti] ntext,
  [GUID] nvarchar(68), [Cloud] bit, [DataModifica] datetime, [Autore] int, [Percorso] nvarchar(255), [Visibile] bit, [Bloccato] bit, [Programma] tinyint
);
INSERT INTO [Produttore] ([IDProduttore],[RagioneSociale],[Visibile]) VALUES (1,'Produttore esempio',1);
INSERT INTO [VasiEspansione] ([IDVaso],[IDProduttore],[Nome],[Modello],[Tipo],[CapacitaLT],[VolAcquaInitLT],[PressioneMaxBAR],[RaccordoPOLLICI],[RaccordoMaschio],[PesoKG],[PressionePrecaricaBAR],[TempMaxC],[TempMinC],[Visibile]) VALUES (1,1,'VE 80','VE 80',2,80,0,6,7,1,14,1.5,99,-10,1);
INSERT INTO [ValvoleSicurezza] ([IDValvola],[IDProduttore],[Nome],[Modello],[EntrataPOLLICI],[EntrataMinMM],[UscitaPOLLICI],[UscitaMinMM],[PTaraturaBAR],[Sovrappressione],[PScaricoBAR],[Scarto],[PChiusuraBAR],[KEfflusso],[PortataScaricoKGH],[PotenzialitaKW],[TempMaxC],[Visibile]) VALUES (1,1,'VS 3 bar','VS 3 bar',7,15,9,20,3,10,3.3,20,2.4,0.4,650,300,110,1);

-- Contacts: Anagrafica and its lookup tables, with the columns that 008's DAAnagrafica / clAnagrafica
-- (GetCommandParameters and DataAccess.AddCommandParametersDefault, sizes as declared there), clCollezione_Anagrafica,
-- UcRicercaAnagrafica and 023's archive upgrade (Soggetto, Ruolo, DatiUguali DEFAULT(0)) name against them.
-- Appellativo's text is cut at 50 and its abbreviation at 20 by InsertNewAppellativo.
CREATE TABLE [Anagrafica] (
  [IDAnagrafica] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Nome] nvarchar(200),
  [Cognome] nvarchar(200),
  [Titolo] int,
  [CF] nvarchar(16),
  [PIVA] nvarchar(11),
  [indirizzo_abitazione] nvarchar(200),
  [civico_abitazione] nvarchar(4),
  [ID_citta_abitazione] int,
  [CAP_abitazione] nvarchar(5),
  [StatoAbitazione] nvarchar(150),
  [ComuneEstero_abitazione] nvarchar(100),
  [tel_abitazione] nvarchar(50),
  [cell_abitazione] nvarchar(50),
  [fax_abitazione] nvarchar(50),
  [indirizzo_studio] nvarchar(200),
  [civico_studio] nvarchar(4),
  [ID_citta_studio] int,
  [CAP_studio] nvarchar(5),
  [StatoStudio] nvarchar(150),
  [ComuneEstero_studio] nvarchar(100),
  [tel_studio] nvarchar(50),
  [cell_studio] nvarchar(50),
  [fax_studio] nvarchar(50),
  [IDAlboProfessionale] int,
  [Niscrizionealboprofessionale] nvarchar(20),
  [IDAlboCertificatori] int,
  [Niscrizionealbocertificatori] nvarchar(20),
  [Sito] nvarchar(255),
  [email] nvarchar(255),
  [DatiStudio] bit,
  [skype] nvarchar(255),
  [Codice] nvarchar(73),
  [Protetto] bit,
  [Impresa] bit,
  [RagioneSociale] nvarchar(200),
  [IscrizioneCCIAA] nvarchar(20),
  [titoloStudio] int,
  [tipoLegge90] int,
  [Obsoleto] bit,
  [IDAccess] int,
  [ID_citta_nascita] int,
  [ComuneEstero_nascita] nvarchar(100),
  [DataNascita] datetime,
  [sync] bit,
  [Soggetto] tinyint DEFAULT 0,
  [Ruolo] tinyint DEFAULT 0,
  [DatiUguali] bit DEFAULT 0,
  [GUID] nvarchar(68),
  [Cloud] bit,
  [DataModifica] datetime,
  [Autore] int,
  [Percorso] nvarchar(255),
  [Visibile] bit,
  [Bloccato] bit,
  [Programma] tinyint,
  [RicavatoDa] int,
  [Preferito] bit,
  [note] ntext,
  [Immagine] image
);
CREATE TABLE [Appellativo] (
  [IDAppellativo] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Appellativo] nvarchar(50),
  [Abbreviazione] nvarchar(20)
);
CREATE TABLE [TitoloStudio] (
  [IDTitolo] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Titolo] nvarchar(255)
);
CREATE TABLE [AlboProfessionale] (
  [IDAlbo] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Albo] nvarchar(255)
);
CREATE TABLE [AlboCertificatori] (
  [IDAlbo] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Albo] nvarchar(255)
);
-- the two study titles that 008's archive upgrade (AggiornaDB.AggiornamentoDBsqlce_v212, "Titoli di studio per CENED") adds
INSERT INTO [TitoloStudio] ([Titolo]) VALUES ('Diploma di tecnico superiore - Area efficienza energetica');
INSERT INTO [TitoloStudio] ([Titolo]) VALUES ('Laurea magistrale in scienze e tecnologie della chimica industriale');

-- Fuels: Combustibili with the columns that 008's clCombustibile (readDataFromRecord, writeOnDB / saveDataOnRecord)
-- and clCollezioneCombustibili (its SELECTs, clHelperDBSqlCE.Elimina's [id]) name against it. No rows: a fuel is
-- entered through the fuel archive editor (frm_Combustibili).
CREATE TABLE [Combustibili] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [nome] nvarchar(255),
  [Categoria] int,
  [UM] nvarchar(255),
  [TassoCosto] float,
  [PotereCalorifico] float,
  [PotereCalorificoSup] float,
  [Costo] float,
  [UM_PotereCalorifico] nvarchar(255),
  [MH20_st] float,
  [UM_MH20_st] nvarchar(255),
  [Vair_st] float,
  [Vfl_st_dry] float,
  [CO2] float,
  [UM_CO2] nvarchar(255),
  [Modificabile] bit,
  [CombustibileFossile] bit,
  [Biomassa] bit,
  [PompaCalore_Compressione] bit,
  [PompaCalore_Assorbimento] bit,
  [Cogenerazione] bit,
  [Teleriscaldamento] bit,
  [EnergiaElettrica] bit,
  [DataModifica] datetime,
  [note] nvarchar(255),
  [codice] nvarchar(255),
  [GUID] nvarchar(255),
  [Visibile] bit,
  [Programma] nvarchar(255),
  [Autore] nvarchar(255),
  [RicavatoDa] nvarchar(255),
  [Bloccato] bit,
  [Cloud] bit,
  [sync] bit
);

-- Gas networks (027 RetiGas, 006's archive update): Gas with the columns DAGas / Elementi.Gas name (heat values in
-- kJ/m3, density in kg/m3 and kinematic viscosity in mm2/s, the RetiGas windows scale it by 1e-6, all at 0 C and
-- 1013.25 mbar, the normal state c_gas keeps), SerieTubi and Tubi with the columns DATubi / Elementi.Tubo name
-- (Materiale: 0 steel, 1 copper, 2 polyethylene, as Tubo.MaterialeTubo; mm, kg/m; IDProduttore 0 = from the standard).
-- Rows: the reference gases of EN 437 for the 2nd and 3rd family (G20, G31, G30; EN 437 gives them at 15 C, here x
-- 288.15/273.15), the series the archive update AggiornamentoDBsqlce_v204 names (same IDSerie), and the pipes of the
-- steel EN 10255 medium series, copper EN 1057 and PE EN 1555 SDR 11 (outside diameter and wall of the standards).
CREATE TABLE [Gas] (
  [IDGas] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Nome] nvarchar(50),
  [Famiglia] int,
  [PotCalorificoInf] numeric(18,4),
  [PotCalorificoSup] numeric(18,4),
  [Densita] numeric(18,4),
  [Viscosita] numeric(18,4),
  [Massa] numeric(18,4)
);
INSERT INTO [Gas] ([IDGas],[Nome],[Famiglia],[PotCalorificoInf],[PotCalorificoSup],[Densita],[Viscosita],[Massa]) VALUES (1,'Metano (G20)',2,35888,39855,0.555,14.3,0.7176);
INSERT INTO [Gas] ([IDGas],[Nome],[Famiglia],[PotCalorificoInf],[PotCalorificoSup],[Densita],[Viscosita],[Massa]) VALUES (2,'Propano (G31)',3,92832,100902,1.550,3.7,2.004);
INSERT INTO [Gas] ([IDGas],[Nome],[Famiglia],[PotCalorificoInf],[PotCalorificoSup],[Densita],[Viscosita],[Massa]) VALUES (3,'Butano (G30)',3,122465,132718,2.075,2.5,2.683);
CREATE TABLE [SerieTubi] (
  [IDSerie] INTEGER PRIMARY KEY AUTOINCREMENT,
  [DescrizioneSerie] nvarchar(100)
);
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (1,'ACCIAIO non legato UNI EN 10255 Serie Media');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (2,'ACCIAIO non legato UNI EN 10255 Tipo L - Serie Leggera');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (3,'ACCIAIO non legato UNI EN 10255 Tipo L2 - Serie Leggera');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (4,'ACCIAIO non legato UNI EN 10255 Serie Pesante');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (5,'ACCIAIO UNI EN 10208 - Allacci metano - Tubi saldati');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (6,'ACCIAIO UNI EN 10208 - Allacci metano - Tubi senza saldatura');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (7,'ACCIAIO UNI EN 10208 - Condotte metano - Tubi senza saldatura');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (8,'ACCIAIO UNI EN 10208 - Condotte metano - Tubi saldati');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (9,'ACCIAIO UNI 8863 Serie Leggera');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (10,'ACCIAIO UNI 8863 Serie Media');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (11,'ACCIAIO UNI 8863 Serie Pesante');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (12,'RAME CRUDO PN 20');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (13,'RAME EN 1057');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (14,'POLIETILENE PE 25 UNI7990-79 PN10');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (15,'POLIETILENE UNI EN 1555 - Tubi PE - SDR 17.6');
INSERT INTO [SerieTubi] ([IDSerie],[DescrizioneSerie]) VALUES (16,'POLIETILENE UNI EN 1555 - Tubi PE - SDR 11');
CREATE TABLE [Tubi] (
  [IDTubo] INTEGER PRIMARY KEY AUTOINCREMENT,
  [IDProduttore] int DEFAULT 0,
  [IDSerie] int,
  [Nome] nvarchar(50),
  [Descrizione] nvarchar(100),
  [Materiale] int,
  [DiametroNominale] numeric(18,4),
  [DiametroInterno] numeric(18,4),
  [Spessore] numeric(18,4),
  [ScabrezzaNuovo] numeric(18,4),
  [ScabrezzaUsato] numeric(18,4),
  [Filettatura] nvarchar(10),
  [MassaMetro] numeric(18,4),
  [GUID] nvarchar(68), [Cloud] bit, [DataModifica] datetime, [Autore] int, [Percorso] nvarchar(255), [Visibile] bit, [Bloccato] bit, [Programma] tinyint,
  [RicavatoDa] int, [Preferito] bit, [note] ntext
);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 8 (1/4")','13.5 x 2.3',0,8,8.9,2.3,0.05,0.15,'1/4"',0.65,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 10 (3/8")','17.2 x 2.3',0,10,12.6,2.3,0.05,0.15,'3/8"',0.852,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 15 (1/2")','21.3 x 2.6',0,15,16.1,2.6,0.05,0.15,'1/2"',1.22,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 20 (3/4")','26.9 x 2.6',0,20,21.7,2.6,0.05,0.15,'3/4"',1.58,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 25 (1")','33.7 x 3.2',0,25,27.3,3.2,0.05,0.15,'1"',2.44,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 32 (1 1/4")','42.4 x 3.2',0,32,36,3.2,0.05,0.15,'1 1/4"',3.14,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 40 (1 1/2")','48.3 x 3.2',0,40,41.9,3.2,0.05,0.15,'1 1/2"',3.61,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 50 (2")','60.3 x 3.6',0,50,53.1,3.6,0.05,0.15,'2"',5.1,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 65 (2 1/2")','76.1 x 3.6',0,65,68.9,3.6,0.05,0.15,'2 1/2"',6.51,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 80 (3")','88.9 x 4',0,80,80.9,4,0.05,0.15,'3"',8.47,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,1,'DN 100 (4")','114.3 x 4.5',0,100,105.3,4.5,0.05,0.15,'4"',12.1,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 10 x 1','10 x 1',1,10,8,1,0.0015,0.0015,'',0.252,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 12 x 1','12 x 1',1,12,10,1,0.0015,0.0015,'',0.308,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 14 x 1','14 x 1',1,14,12,1,0.0015,0.0015,'',0.363,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 15 x 1','15 x 1',1,15,13,1,0.0015,0.0015,'',0.391,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 16 x 1','16 x 1',1,16,14,1,0.0015,0.0015,'',0.419,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 18 x 1','18 x 1',1,18,16,1,0.0015,0.0015,'',0.475,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 22 x 1','22 x 1',1,22,20,1,0.0015,0.0015,'',0.587,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 28 x 1.5','28 x 1.5',1,28,25,1.5,0.0015,0.0015,'',1.111,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 35 x 1.5','35 x 1.5',1,35,32,1.5,0.0015,0.0015,'',1.405,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 42 x 1.5','42 x 1.5',1,42,39,1.5,0.0015,0.0015,'',1.699,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,13,'Cu 54 x 2','54 x 2',1,54,50,2,0.0015,0.0015,'',2.908,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 20 SDR 11','20 x 3',2,20,14,3,0.007,0.007,'',0.153,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 25 SDR 11','25 x 3',2,25,19,3,0.007,0.007,'',0.198,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 32 SDR 11','32 x 3',2,32,26,3,0.007,0.007,'',0.261,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 40 SDR 11','40 x 3.7',2,40,32.6,3.7,0.007,0.007,'',0.403,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 50 SDR 11','50 x 4.6',2,50,40.8,4.6,0.007,0.007,'',0.627,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 63 SDR 11','63 x 5.8',2,63,51.4,5.8,0.007,0.007,'',0.995,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 75 SDR 11','75 x 6.8',2,75,61.4,6.8,0.007,0.007,'',1.391,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 90 SDR 11','90 x 8.2',2,90,73.6,8.2,0.007,0.007,'',2.012,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 110 SDR 11','110 x 10',2,110,90,10,0.007,0.007,'',3,1);
INSERT INTO [Tubi] ([IDProduttore],[IDSerie],[Nome],[Descrizione],[Materiale],[DiametroNominale],[DiametroInterno],[Spessore],[ScabrezzaNuovo],[ScabrezzaUsato],[Filettatura],[MassaMetro],[Visibile]) VALUES (0,16,'PE 125 SDR 11','125 x 11.4',2,125,102.2,11.4,0.007,0.007,'',3.885,1);

-- Radiators: Caloriferi with the columns that 008's clRadiatore (readDataFromRecord, writeOnDB) and clCollezioneRadiatori
-- name against it, which the plant program's radiator archive (frmView on e_TABELLA.radiatori) lists and picks from. No
-- rows: a radiator model is entered through that archive's "new" editor (frmArchivioRadiatori).
CREATE TABLE [Caloriferi] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Marca] nvarchar(255),
  [Modello] nvarchar(255),
  [Tipo] nvarchar(255),
  [a] float,
  [b] float,
  [c] float,
  [d] float,
  [Filettatura] nvarchar(255),
  [Qn] float,
  [n] float,
  [certificato] nvarchar(255),
  [Acqua] float,
  [capitolato] nvarchar(255),
  [peso] float,
  [immagine] nvarchar(255),
  [web] nvarchar(255),
  [catalogo] nvarchar(255),
  [gn] float,
  [hn] float,
  [TipoCorpo] nvarchar(255),
  [Preferito] bit,
  [dataModifica] datetime,
  [Materiale] nvarchar(255),
  [note] nvarchar(255),
  [guid] nvarchar(255),
  [costo] float,
  [kv001] float,
  [km] float,
  [Csi] float,
  [DTTest] float,
  [Autore] nvarchar(255),
  [Codice] nvarchar(255),
  [Protetto] bit,
  [Visibile] bit,
  [Bloccato] bit,
  [Programma] nvarchar(255),
  [RicavatoDa] nvarchar(255),
  [Cloud] bit,
  [Percorso] nvarchar(255),
  [PezzoUnico] bit,
  [CodiceRipartitore] nvarchar(255),
  [Tipo10200] int
);

-- Plant pipes, manifolds, bends, tees and taps: the tables that 008's clTubo, clCollettore, clCurva, clT and clRubinetto
-- (readDataFromRecord, writeOnDB) and their collections name, which the plant program's panels and archive list and pick
-- from; a few rows each (the bends', tees' and taps' Csi as the archive update's, Metodo 0 the direct method).
CREATE TABLE [TubiIdro] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Tipo] nvarchar(255), [diametro] nvarchar(255), [fiExt] float, [fiInt] float, [peso] float, [costo] float,
  [materiale] nvarchar(255), [Preferito] bit, [dataModifica] datetime, [Marca] nvarchar(255), [Modello] nvarchar(255),
  [note] nvarchar(255), [immagine] nvarchar(255), [guid] nvarchar(255), [Autore] nvarchar(255), [Codice] nvarchar(255),
  [Protetto] bit, [Visibile] bit, [Bloccato] bit, [Programma] nvarchar(255), [RicavatoDa] nvarchar(255),
  [Percorso] nvarchar(255), [Cloud] bit, [Capitolato] nvarchar(255)
);
INSERT INTO [TubiIdro] ([Tipo],[diametro],[fiExt],[fiInt],[peso],[materiale],[Marca],[Modello],[Codice],[Visibile]) VALUES ('Rame','14x1',14,12,0.363,'Rame','Generico','Rame 14x1','CU14',1);
INSERT INTO [TubiIdro] ([Tipo],[diametro],[fiExt],[fiInt],[peso],[materiale],[Marca],[Modello],[Codice],[Visibile]) VALUES ('Rame','16x1',16,14,0.419,'Rame','Generico','Rame 16x1','CU16',1);
INSERT INTO [TubiIdro] ([Tipo],[diametro],[fiExt],[fiInt],[peso],[materiale],[Marca],[Modello],[Codice],[Visibile]) VALUES ('Rame','18x1',18,16,0.475,'Rame','Generico','Rame 18x1','CU18',1);
INSERT INTO [TubiIdro] ([Tipo],[diametro],[fiExt],[fiInt],[peso],[materiale],[Marca],[Modello],[Codice],[Visibile]) VALUES ('Rame','22x1',22,20,0.587,'Rame','Generico','Rame 22x1','CU22',1);
INSERT INTO [TubiIdro] ([Tipo],[diametro],[fiExt],[fiInt],[peso],[materiale],[Marca],[Modello],[Codice],[Visibile]) VALUES ('Acciaio','1/2"',21.3,16.1,1.22,'Acciaio','Generico','Acciaio 1/2"','AC12',1);
INSERT INTO [TubiIdro] ([Tipo],[diametro],[fiExt],[fiInt],[peso],[materiale],[Marca],[Modello],[Codice],[Visibile]) VALUES ('Acciaio','3/4"',26.9,21.7,1.58,'Acciaio','Generico','Acciaio 3/4"','AC34',1);
CREATE TABLE [Collettori] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Marca] nvarchar(255), [Codice] nvarchar(255), [Derivazioni] int, [Diametro] nvarchar(255), [Descrizione] nvarchar(255),
  [Perdita] float, [Materiale] nvarchar(255), [Preferito] bit, [dataModifica] datetime, [note] nvarchar(255),
  [guid] nvarchar(255), [immagine] nvarchar(255), [costo] float, [kv001] float, [Altezza] float, [Larghezza] float,
  [Profondita] float, [Interasse] float, [Fint] float, [Csi] float, [Modello] nvarchar(255), [Autore] nvarchar(255),
  [Protetto] bit, [Visibile] bit, [Bloccato] bit, [Programma] nvarchar(255), [RicavatoDa] nvarchar(255),
  [Percorso] nvarchar(255), [Cloud] bit, [Capitolato] nvarchar(255), [kv001_ritorno] float,
  [DiametroDerivazioni] nvarchar(255), [CsiRitorno] float, [Metodo] int
);
INSERT INTO [Collettori] ([Marca],[Modello],[Codice],[Descrizione],[Derivazioni],[Diametro],[DiametroDerivazioni],[Materiale],[Fint],[Interasse],[Altezza],[Larghezza],[Profondita],[Csi],[CsiRitorno],[Metodo],[Visibile]) VALUES ('Generico','Collettore 3/4" 4 vie','COL4','Collettore complanare 4+4 vie',4,'3/4"','16 mm','Ottone',20,50,300,250,80,1.5,1.5,0,1);
INSERT INTO [Collettori] ([Marca],[Modello],[Codice],[Descrizione],[Derivazioni],[Diametro],[DiametroDerivazioni],[Materiale],[Fint],[Interasse],[Altezza],[Larghezza],[Profondita],[Csi],[CsiRitorno],[Metodo],[Visibile]) VALUES ('Generico','Collettore 3/4" 6 vie','COL6','Collettore complanare 6+6 vie',6,'3/4"','16 mm','Ottone',20,50,300,350,80,1.5,1.5,0,1);
INSERT INTO [Collettori] ([Marca],[Modello],[Codice],[Descrizione],[Derivazioni],[Diametro],[DiametroDerivazioni],[Materiale],[Fint],[Interasse],[Altezza],[Larghezza],[Profondita],[Csi],[CsiRitorno],[Metodo],[Visibile]) VALUES ('Generico','Collettore 1" 8 vie','COL8','Collettore complanare 8+8 vie',8,'1"','16 mm','Ottone',26,50,300,450,80,1.5,1.5,0,1);
CREATE TABLE [Curve] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Descrizione] nvarchar(255), [Marca] nvarchar(255), [Modello] nvarchar(255), [Diametro] float, [Materiale] nvarchar(255),
  [Costo] float, [TipoCurva] int, [Preferito] bit, [dataModifica] datetime, [note] nvarchar(255), [immagine] nvarchar(255),
  [guid] nvarchar(255), [kv001] float, [Csi] float, [Autore] nvarchar(255), [Codice] nvarchar(255), [Protetto] bit,
  [Visibile] bit, [Bloccato] bit, [Programma] nvarchar(255), [RicavatoDa] nvarchar(255), [Percorso] nvarchar(255),
  [Cloud] bit, [Capitolato] nvarchar(255), [Metodo] int, [DiametroCommerciale] nvarchar(255)
);
INSERT INTO [Curve] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoCurva],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Curva stretta a 90° 16 mm','Curva stretta a 90°',16,'Rame',5,2,'CRV90-16','16 mm',0,1);
INSERT INTO [Curve] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoCurva],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Curva stretta a 90° 20 mm','Curva stretta a 90°',20,'Rame',5,1.5,'CRV90-20','20 mm',0,1);
INSERT INTO [Curve] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoCurva],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Curva normale a 90° 16 mm','Curva normale a 90°',16,'Rame',1,1.5,'CRVN90-16','16 mm',0,1);
INSERT INTO [Curve] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoCurva],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Curva normale a 90° 20 mm','Curva normale a 90°',20,'Rame',1,1,'CRVN90-20','20 mm',0,1);
CREATE TABLE [T] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Descrizione] nvarchar(255), [Marca] nvarchar(255), [Modello] nvarchar(255), [Diametro] float, [Materiale] nvarchar(255),
  [Costo] float, [Preferito] bit, [dataModifica] datetime, [note] nvarchar(255), [immagine] nvarchar(255),
  [guid] nvarchar(255), [kv001] float, [Csi] float, [Autore] nvarchar(255), [Codice] nvarchar(255), [Protetto] bit,
  [Visibile] bit, [Bloccato] bit, [Programma] nvarchar(255), [RicavatoDa] nvarchar(255), [Percorso] nvarchar(255),
  [Cloud] bit, [Capitolato] nvarchar(255), [Metodo] int, [DiametroCommerciale] nvarchar(255)
);
INSERT INTO [T] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','T a squadra 16 mm','Diramazione semplice con T a squadra',16,'Rame',1,'Tssq-16','16 mm',0,1);
INSERT INTO [T] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','T a squadra 20 mm','Diramazione semplice con T a squadra',20,'Rame',1,'Tssq-20','20 mm',0,1);
CREATE TABLE [Rubinetti] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [Descrizione] nvarchar(255), [Marca] nvarchar(255), [Modello] nvarchar(255), [Diametro] float, [Materiale] nvarchar(255),
  [Costo] float, [TipoRubinetto] int, [Preferito] bit, [dataModifica] datetime, [guid] nvarchar(255), [note] nvarchar(255),
  [immagine] nvarchar(255), [kv001] float, [Csi] float, [Autore] nvarchar(255), [Codice] nvarchar(255), [Protetto] bit,
  [Visibile] bit, [Bloccato] bit, [Programma] nvarchar(255), [RicavatoDa] nvarchar(255), [Percorso] nvarchar(255),
  [Cloud] bit, [Capitolato] nvarchar(255), [Metodo] int, [DiametroCommerciale] nvarchar(255)
);
INSERT INTO [Rubinetti] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoRubinetto],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Valvola diritta 16 mm','Valvola di intercettazione diritta',16,'Rame',1,10,'RD-16','16 mm',0,1);
INSERT INTO [Rubinetti] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoRubinetto],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Valvola diritta 20 mm','Valvola di intercettazione diritta',20,'Rame',1,8,'RD-20','20 mm',0,1);
INSERT INTO [Rubinetti] ([Marca],[Modello],[Descrizione],[Diametro],[Materiale],[TipoRubinetto],[Csi],[Codice],[DiametroCommerciale],[Metodo],[Visibile]) VALUES ('Generico','Rubinetto a maschio 16 mm','Rubinetto a maschio',16,'Rame',0,2,'RM-16','16 mm',0,1);
-- the gases (Tipo 102) and glasses (Tipo 101) the glazing wizard lists (frm_Progetta_Vetro): ro, lambda, c (kJ/kgK) and
-- dynamic viscosity (1E-5 kg/ms) of the gases and lambda of the glass as UNI EN 673 gives them; under the ids by which
-- the standard glazings (Opaca.CreaVetro) read them: air 1993, argon 1994, SF6 1995, xenon 1997, float glass 1998
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1993,'G1','Aria',102,'Gas',1.232,0.02496,1.008,12,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',1.761,0,0,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0001');
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1994,'G2','Argon',102,'Gas',1.699,0.01684,0.519,12,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',2.164,0,0,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0002');
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1996,'G3','Kripton',102,'Gas',3.56,0.009,0.245,12,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',2.34,0,0,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0003');
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1995,'G4','Esafluoruro di zolfo (SF6)',102,'Gas',6.36,0.01275,0.614,12,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',1.459,0,0,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0004');
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1997,'G5','Xenon',102,'Gas',5.689,0.00529,0.161,12,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',2.28,0,0,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0005');
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1998,'V1','Vetro float',101,'Vetri',2500,1.0,0.75,4,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',0,0.89,0.89,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0006');
INSERT INTO [Materiali] ([idMateriale],[Codice],[Descrizione],[Tipo],[Categoria],[ro],[lambda],[Capacità],[spessore],[deltaa],[deltau],[MuA],[MuU],[Preferito],[Protetto],[Visibile],[Bloccato],[Cloud],[Rinnovabile],[Rivestimento],[DistanzaProduzione],[Simbolo],[ColoreFill],[ColoreLinea],[TipoFill],[costo],[Norma],[ViscositaDinamica],[EpsilonI],[EpsilonE],[GUID]) VALUES (1999,'V2','Vetro temprato',101,'Vetri',2500,1.0,0.75,4,0,0,1,1,0,0,1,0,0,0,0,0,1,-1,-16777216,0,0,'UNI EN 673',0,0.89,0.89,'5d1e7b40-8c2a-4f61-9b3e-1a2b3c4e0007');

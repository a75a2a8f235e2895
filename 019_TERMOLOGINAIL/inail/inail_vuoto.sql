-- The blank dossier database inail_vuoto.sdf in its plainest working form: the one table the program writes
-- and reads (cl_inail), one row per page of the dossier (tipo P01 ... P07) holding the page's data as JSON.
-- The build makes it with sqlite3 (the System.Data.SqlServerCe replacement reads SQLite files).

CREATE TABLE [ispels] (
  [id] INTEGER PRIMARY KEY AUTOINCREMENT,
  [id_tabella_registrati] int,
  [nome_progetto] nvarchar(255),
  [idriga] nvarchar(100),
  [iddevice] nvarchar(100),
  [tipo] nvarchar(50),
  [dati] ntext,
  [eliminato] bit DEFAULT 0,
  [data_creazione] datetime,
  [data_ultima_modifica] datetime
);

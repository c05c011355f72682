-- The Francobollino database: every table and column the programs use, as they stand after the
-- start-up patches in GarraTix's Correzioni.vb, and the rows start-up reads. The setup's build runs
-- this script through sqlite3 into Data/Francobollino/DB/Francobollino.mdb (a SQLite file, opened
-- through the System.Data.OleDb stand-in in stubs/OleDb). Types as the stand-in reads them:
-- INTEGER Long, DOUBLE Double, CURRENCY Currency, DATETIME Date (yyyy-MM-dd HH:mm:ss), YESNO Yes/No
-- (-1/0), TEXT Text and Memo (compared without case, as Jet does).

CREATE TABLE Voci (Tipo TEXT COLLATE NOCASE, Voce TEXT COLLATE NOCASE, SottoVoce TEXT COLLATE NOCASE);

CREATE TABLE Intestazioni (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Titolo TEXT COLLATE NOCASE, Descrizione TEXT COLLATE NOCASE, Emissione DATETIME, EmissioneAnno INTEGER,
  Valore DOUBLE, Valuta TEXT COLLATE NOCASE, Colore TEXT COLLATE NOCASE, Nazione TEXT COLLATE NOCASE,
  Serie TEXT COLLATE NOCASE, Dentellatura TEXT COLLATE NOCASE, Filigrana TEXT COLLATE NOCASE,
  TipoStampa TEXT COLLATE NOCASE, FogliDa TEXT COLLATE NOCASE, Disegnatore TEXT COLLATE NOCASE, Scadenza DATETIME,
  Categoria TEXT COLLATE NOCASE, SottoCategoria TEXT COLLATE NOCASE, StampatoDa TEXT COLLATE NOCASE,
  Base INTEGER, Altezza INTEGER, Tipologia TEXT COLLATE NOCASE, DentellaturaTipo TEXT COLLATE NOCASE,
  Annotazioni TEXT COLLATE NOCASE, Ricerca TEXT COLLATE NOCASE,
  UltimaModifica DATETIME DEFAULT (datetime('now', 'localtime')),
  Periodo TEXT COLLATE NOCASE, PeriodoDettaglio TEXT COLLATE NOCASE, Tiratura DOUBLE,
  Condividi YESNO DEFAULT 0, Utente TEXT COLLATE NOCASE, Cancellazione YESNO DEFAULT 0,
  IdIntestazioneWeb INTEGER, UltimoInvio DATETIME);

CREATE TABLE IntestazioniQuotazioni (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IdIntestazione INTEGER, Data DATETIME, FonteQuotazione TEXT COLLATE NOCASE, StatoUso TEXT COLLATE NOCASE,
  Quotazione CURRENCY, Valuta TEXT COLLATE NOCASE, Utente TEXT COLLATE NOCASE,
  UltimaModifica DATETIME DEFAULT (datetime('now', 'localtime')), Annotazioni TEXT COLLATE NOCASE,
  Cancellazione YESNO DEFAULT 0, IdIntestazioneWeb INTEGER, UltimoInvio DATETIME);

CREATE TABLE IntestazioniCataloghi (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IdIntestazione INTEGER, Catalogo TEXT COLLATE NOCASE, Numero TEXT COLLATE NOCASE, Utente TEXT COLLATE NOCASE,
  UltimaModifica DATETIME DEFAULT (datetime('now', 'localtime')),
  Cancellazione YESNO DEFAULT 0, IdIntestazioneWeb INTEGER, UltimoInvio DATETIME);

CREATE TABLE ArchivioBasiFoto (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IdIntestazione INTEGER, Principale YESNO DEFAULT 0, Base INTEGER, Altezza INTEGER, DpiW INTEGER, DpiH INTEGER,
  DataAcquisizione DATETIME, Rapporto DOUBLE, Utente TEXT COLLATE NOCASE,
  UltimaModifica DATETIME DEFAULT (datetime('now', 'localtime')),
  Cancellazione YESNO DEFAULT 0, IdIntestazioneWeb INTEGER, UltimoInvio DATETIME);

CREATE TABLE ArchivioBasiFotoRaccoglitori (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IdArchivioBasiFoto INTEGER, IdRaccoglitore INTEGER, Pagina INTEGER, Riga INTEGER DEFAULT 0, Posizione INTEGER DEFAULT 0,
  StatoUso TEXT COLLATE NOCASE, Posseduto YESNO DEFAULT 0, Tag TEXT COLLATE NOCASE,
  OffX INTEGER, OffY INTEGER, Titolo TEXT COLLATE NOCASE);

CREATE TABLE ArchivioBasiPalette (
  IdArchivioBasiFoto INTEGER, X INTEGER, Valore DOUBLE,
  UltimaModifica DATETIME DEFAULT (datetime('now', 'localtime')), Cancellazione YESNO DEFAULT 0);

CREATE TABLE ArchivioSorgentePalette (X INTEGER, Valore DOUBLE);

CREATE TABLE Raccoglitori (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Raccoglitore TEXT COLLATE NOCASE, Pagine INTEGER, PaginaRighe INTEGER, Base INTEGER, Altezza INTEGER,
  Annotazioni TEXT COLLATE NOCASE, margineTop INTEGER, margineLeft INTEGER, margineRight INTEGER,
  margineBottom INTEGER, margineRiga INTEGER, CopertinaSfondoColore INTEGER, InternoSfondoColore INTEGER,
  DataCreazione DATETIME DEFAULT (datetime('now', 'localtime')), StampaTitolo YESNO DEFAULT 0,
  ReportGraficiVisibile YESNO DEFAULT 0, OrdinamentoComeRaccoglitore YESNO DEFAULT 0,
  ReportElencoVisibile YESNO DEFAULT 0, Ordinamento1 TEXT COLLATE NOCASE, Ordinamento1Direzione TEXT COLLATE NOCASE,
  Ordinamento2 TEXT COLLATE NOCASE, Ordinamento2Direzione TEXT COLLATE NOCASE,
  UltimaModifica DATETIME DEFAULT (datetime('now', 'localtime')), Utente TEXT COLLATE NOCASE,
  IsModello YESNO DEFAULT 0, IdIntestazioneWeb INTEGER);

-- No sharing name chosen yet.
INSERT INTO Voci VALUES ('CondivisioneUtente', 'Demo', '-');
-- The conditions of use; the quotation queries name the first three.
INSERT INTO Voci VALUES ('StatoUso', 'Nuovo con gomma integra', '-');
INSERT INTO Voci VALUES ('StatoUso', 'Nuovo linguellato', '-');
INSERT INTO Voci VALUES ('StatoUso', 'Usato', '-');
INSERT INTO Voci VALUES ('StatoUso', 'Non specificato', '-');
-- The default catalogue (SottoVoce 'True'), whose numbers the reports show.
INSERT INTO Voci VALUES ('Catalogo', 'Unificato', 'True');
-- The start-up patches already in this schema.
INSERT INTO Voci VALUES ('Correzioni', 'P00011', '-');
INSERT INTO Voci VALUES ('Correzioni', 'P00012', '-');
INSERT INTO Voci VALUES ('Correzioni', 'P00013', '-');
INSERT INTO Voci VALUES ('Correzioni', 'P00020', '-');
INSERT INTO Voci VALUES ('Correzioni', 'P00023', '-');
INSERT INTO Voci VALUES ('Correzioni', 'P00024', '-');

-- The eleven colour bins of a palette (Valore 0): the layout the palette code copies.
INSERT INTO ArchivioSorgentePalette VALUES (0, 0), (1, 0), (2, 0), (3, 0), (4, 0), (5, 0), (6, 0), (7, 0), (8, 0), (9, 0), (10, 0);

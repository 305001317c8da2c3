-- Schema der lokalen Datenbank (SQLite). Jede Anweisung darf mehrfach laufen; die Spalten für die
-- Eigenschaften von Mandant, Schueler und Lehrer ergänzt Db beim Start.
CREATE TABLE IF NOT EXISTS Mandant (Key TEXT PRIMARY KEY, Aktiv BOOLEAN NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS Formular (FormularId INTEGER PRIMARY KEY AUTOINCREMENT, FormularType TEXT, Name TEXT, Datum DATETIME, Data BLOB);
CREATE TABLE IF NOT EXISTS Gruppe (GruppeId INTEGER PRIMARY KEY, Name TEXT);
CREATE TABLE IF NOT EXISTS ServerFormular (FormularId TEXT PRIMARY KEY, Alias TEXT, GruppeId INTEGER, Name TEXT, Beschreibung TEXT, Version TEXT,
    Sortierung INTEGER, Zaehler BOOLEAN, FormularTypId INTEGER, SchulFormularTypId INTEGER);
CREATE TABLE IF NOT EXISTS Feld (FeldId INTEGER PRIMARY KEY, FeldTypId INTEGER, Name TEXT, Beschreibung TEXT);
CREATE TABLE IF NOT EXISTS FeldAlias (FeldAliasId INTEGER PRIMARY KEY, FeldId INTEGER, Alias TEXT, Wert TEXT);
CREATE TABLE IF NOT EXISTS Paket (PaketId INTEGER PRIMARY KEY, Name TEXT);
CREATE TABLE IF NOT EXISTS FormularPaket (FormularId TEXT, PaketId INTEGER);
CREATE TABLE IF NOT EXISTS FormularHistorie (FormularId TEXT, Text TEXT, Zeit DATETIME);
CREATE TABLE IF NOT EXISTS Landkreis (PLZ TEXT, Ort TEXT, KreisSchluessel TEXT, Kreis TEXT, LaenderSchluessel TEXT, Bundesland TEXT);
CREATE TABLE IF NOT EXISTS Regierung (BezirksSchluessel TEXT PRIMARY KEY, Name TEXT);
CREATE TABLE IF NOT EXISTS Schulamt (KreisSchluessel TEXT PRIMARY KEY, Name TEXT);
CREATE TABLE IF NOT EXISTS Verwaltungsgericht (BezirksSchluessel TEXT PRIMARY KEY, Name TEXT);
CREATE TABLE IF NOT EXISTS Lizenz (Id INTEGER PRIMARY KEY CHECK (Id = 1), KundeId INTEGER, KundeName TEXT, LizenzKey TEXT, Ende DATETIME, PaketIds TEXT, LastCheck DATETIME);
CREATE TABLE IF NOT EXISTS Setting (Name TEXT PRIMARY KEY, Wert TEXT);
CREATE TABLE IF NOT EXISTS NetworkConfig (Id INTEGER PRIMARY KEY CHECK (Id = 1), ServerType INTEGER, ServerAddress TEXT, ServerPort INTEGER,
    AuthType INTEGER, Username TEXT, Password TEXT);
CREATE TABLE IF NOT EXISTS AutofillVorschlag (Feldname TEXT, Wert TEXT, PRIMARY KEY (Feldname, Wert));
CREATE TABLE IF NOT EXISTS FormularZaehler (MandantId TEXT, FormularId TEXT, Wert INTEGER, PRIMARY KEY (MandantId, FormularId));
CREATE TABLE IF NOT EXISTS ZaehlerInfo (MandantId TEXT, MandantName TEXT, FormularId TEXT, Timestamp DATETIME, Nummer INTEGER, Key TEXT, Workstation TEXT, User TEXT);
CREATE TABLE IF NOT EXISTS Schueler (Id INTEGER PRIMARY KEY AUTOINCREMENT);
CREATE TABLE IF NOT EXISTS Lehrer (Id INTEGER PRIMARY KEY AUTOINCREMENT);

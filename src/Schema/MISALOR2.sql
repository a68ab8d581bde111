-- MISALOR2.fgd: articles, groups, keywords, licences, news, product groups, software version.
-- SQLite schema of the database the program opens through the OleDb stand-in (stubs/OleDb).
-- Types as the stand-in reads them: TEXT = Jet Text and Memo (IDs are text), INT = Long,
-- BIT = Yes/No, DATETIME = Date (stored as 'yyyy-MM-dd HH:mm:ss'), DOUBLE = Double.

CREATE TABLE staLizenzen (
    IDLizenzen TEXT PRIMARY KEY,
    Lizenznummer INT,
    Name TEXT,
    Ort TEXT,
    Lizenzkey TEXT,
    Registrierung TEXT,
    Freischaltung TEXT,
    FreischaltungAm DATETIME,
    IDLizenztyp TEXT,
    IDLizenzart INT,
    IDINTProduktgruppe INT,
    Locked BIT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staAppLizenzen (
    IDAppLizenzen TEXT PRIMARY KEY,
    AppLizenznummer INT,
    Name TEXT,
    Ort TEXT,
    Lizenzkey TEXT,
    Registrierung TEXT,
    Freischaltung TEXT,
    FreischaltungAm DATETIME,
    IDLizenzart INT,
    IDINTApplication INT,
    Aenderung DATETIME
);

CREATE TABLE vgProduktgruppe (
    IDProduktgruppe TEXT PRIMARY KEY,
    IDINTProduktgruppe INT,
    Bezeichnung TEXT,
    Langtext TEXT,
    Sortierung INT,
    CD BIT,
    Intern BIT,
    nAktiv BIT
);

CREATE TABLE staCDProduktion (
    IDCDProduktion TEXT PRIMARY KEY,
    IDProduktgruppe TEXT,
    Bezeichnung TEXT,
    InhaltLink TEXT,
    InhaltDatei TEXT,
    InhaltExt TEXT,
    Erstelldatum DATETIME,
    LetztesStichdatum DATETIME,
    Stichdatum DATETIME,
    nAktiv BIT,
    Locked BIT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

-- Inhalt: memo (RTF); Bild: memo (picture as Base64)
CREATE TABLE staLizenzenNews (
    IDLizenzenNews TEXT PRIMARY KEY,
    Bezeichnung TEXT,
    Inhalt TEXT,
    Bild TEXT,
    Von DATETIME,
    Bis DATETIME,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staAppLizenzenArtikel (
    IDAppLizenzenArtikel TEXT PRIMARY KEY,
    IDAppLizenzen TEXT,
    AppLizenznummer INT,
    IDArtikel TEXT,
    Ausgabedatum DATETIME,
    nAktiv BIT
);

-- Suchbegriffe: memo
CREATE TABLE staArtikel (
    IDArtikel TEXT PRIMARY KEY,
    Artikelnr TEXT,
    Abkuerzung TEXT,
    Sortierung INT,
    Bezeichnung TEXT,
    BezeichnungGB TEXT,
    ArtikelLink TEXT,
    ArtikelDatei TEXT,
    ArtikelExt TEXT,
    md5FGD TEXT,
    Erstelldatum DATETIME,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME,
    Ausserkraftzahl INT,
    Ersetzt TEXT,
    ErsetztDurch TEXT,
    Personal BIT,
    NeuBis DATETIME,
    Neu BIT,
    Suchbegriffe TEXT,
    nAktiv BIT
);

CREATE TABLE staAppArtikel (
    IDArtikel TEXT PRIMARY KEY,
    Artikelnr TEXT,
    Abkuerzung TEXT,
    Sortierung INT,
    Bezeichnung TEXT,
    BezeichnungGB TEXT,
    ArtikelLink TEXT,
    ArtikelDatei TEXT,
    ArtikelExt TEXT,
    md5FGD TEXT,
    Erstelldatum DATETIME,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME,
    Ausserkraftzahl INT,
    Ersetzt TEXT,
    ErsetztDurch TEXT,
    Personal BIT,
    NeuBis DATETIME,
    Neu BIT,
    Suchbegriffe TEXT,
    nAktiv BIT
);

CREATE TABLE vgArtikelLink (
    IDLink TEXT PRIMARY KEY,
    Link TEXT,
    IDArtikel TEXT,
    IDArtikelArt INT,
    IDArtikelSammlungArt INT,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME,
    nAktiv BIT,
    Locked BIT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE vgAppArtikelLink (
    IDLink TEXT PRIMARY KEY,
    Link TEXT,
    IDArtikel TEXT,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME
);

CREATE TABLE vgArtikelGruppe (
    IDArtikelgruppe TEXT PRIMARY KEY,
    IDArtikelgruppeParent TEXT,
    Bezeichnung TEXT,
    Langtext TEXT,
    CD BIT,
    Intern BIT,
    Ueberschrift BIT,
    nAktiv BIT,
    Sortierung INT
);

CREATE TABLE staArtikelArtikelgruppen (
    IDArtikelArtikelgruppen TEXT PRIMARY KEY,
    IDArtikel TEXT,
    IDArtikelgruppe TEXT
);

CREATE TABLE vgArtikelSuchbegriff (
    IDArtikelSuchbegriff TEXT PRIMARY KEY,
    IDArtikelSuchbegriffParent TEXT,
    IDProduktgruppe TEXT,
    Bezeichnung TEXT,
    Langtext TEXT,
    CD BIT,
    nAktiv BIT,
    Sortierung INT,
    Locked BIT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staArtikelArtikelSuchbegriff (
    IDArtikelArtikelSuchbegriff TEXT PRIMARY KEY,
    IDArtikel TEXT,
    IDArtikelSuchbegriff TEXT
);

-- one row, IDSoftwareClient = 1
CREATE TABLE vgSoftwareClient (
    IDSoftwareClient INT PRIMARY KEY,
    Version DOUBLE
);

-- one row, IDSoftwareServer = 1
CREATE TABLE vgSoftwareServer (
    IDSoftwareServer INT PRIMARY KEY,
    Version DOUBLE
);

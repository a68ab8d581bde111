-- FGSVIS.fgd: the text of each article page (page search index).
-- SQLite schema of the database the program opens through the OleDb stand-in (stubs/OleDb).
-- ID: AutoNumber; Seite: Long; Inhalt: memo.

CREATE TABLE staArtikelInhaltSeiten (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    IDArtikel TEXT,
    Seite INT,
    Inhalt TEXT
);

CREATE INDEX staArtikelInhaltSeiten_IDArtikel ON staArtikelInhaltSeiten (IDArtikel);

-- FGSVIG.fgd: the full text of each article (search index).
-- SQLite schema of the database the program opens through the OleDb stand-in (stubs/OleDb).
-- ID: AutoNumber; Inhalt: memo.

CREATE TABLE staArtikelInhalt (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    IDArtikel TEXT,
    Inhalt TEXT
);

CREATE INDEX staArtikelInhalt_IDArtikel ON staArtikelInhalt (IDArtikel);

-- Tabellen von FSVIG.fgd und TEMPFSVIG.fgd (Gesamtindex, MakeDatenImportCD).

CREATE TABLE staArtikelInhalt (
    ID TEXT COLLATE NOCASE PRIMARY KEY
);

-- Tabellen von FSVIS.fgd und TEMPFSVIS.fgd (Seitenindex, MakeDatenImportCD).

CREATE TABLE staArtikelInhaltSeiten (
    ID TEXT COLLATE NOCASE PRIMARY KEY
);

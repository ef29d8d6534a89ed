-- Tabellen der alten Datei RENBEDOR2.fgd (auch TEMPFSV2.fgd): Quelle von MakeDatenimportRENBEDOR02, Ziel von
-- MakeDatenImportCD. Das ist die neue Datei (RENBEDOR3.sql) ohne das, was sie dazubekommen hat; in den Artikelgruppen
-- ist Sortierung noch Text, und die Artikel der Artikelgruppen haben den Schluessel IDArtikel.
-- Mit sqlite3 im Ordner Datenbank auszufuehren (.read).
.read RENBEDOR3.sql
DROP TABLE staLizenzenNews;
DROP TABLE vgArtikelLink;
DROP TABLE vgAppArtikelLink;
ALTER TABLE pubRENBEDORAktuellSchiene DROP COLUMN NullSeite;
ALTER TABLE pubRENBEDORAktuellStrasse DROP COLUMN NullSeite;
ALTER TABLE staAppArtikel DROP COLUMN NullSeite;
ALTER TABLE staAppArtikel DROP COLUMN IDWoerterbuchProduktion;
ALTER TABLE staAppLizenzen DROP COLUMN LastUpdateDatum;
ALTER TABLE staAppLizenzenArtikel DROP COLUMN ZusatzWert;
ALTER TABLE staAppProdukt DROP COLUMN NullSeite;
ALTER TABLE staAppProduktArtikel DROP COLUMN NullSeite;
ALTER TABLE staAppProduktVersionen DROP COLUMN NullSeite;
ALTER TABLE staAppProduktVersionenArtikel DROP COLUMN NullSeite;
ALTER TABLE staLizenzen DROP COLUMN LastUpdateDatum;
ALTER TABLE staProduktgruppenArtikelgruppen DROP COLUMN IDProduktgruppe;
ALTER TABLE staProduktgruppenArtikelgruppen DROP COLUMN OrdnungDESC;
ALTER TABLE staProduktgruppenArtikelgruppen DROP COLUMN Sortierung;
ALTER TABLE staProduktgruppenstruktur DROP COLUMN IDProduktgruppenStrukturParent;
ALTER TABLE staProduktgruppenstruktur DROP COLUMN Umbruch;
ALTER TABLE staProduktgruppenstruktur DROP COLUMN Sortierung;
ALTER TABLE staProduktVersionen DROP COLUMN Verbindlichdatum;
ALTER TABLE staProduktVersionen DROP COLUMN NullSeite;
ALTER TABLE staProduktVersionenArtikel DROP COLUMN NullSeite;
ALTER TABLE vgProduktgruppe DROP COLUMN IDBaumArt;
ALTER TABLE vgProduktgruppe DROP COLUMN SortierungArtikelgruppen;
ALTER TABLE vgProduktgruppe DROP COLUMN NurArtikelgruppen;
ALTER TABLE vgProduktgruppe DROP COLUMN Stichtag;
ALTER TABLE staProduktgruppenArtikelgruppen ADD COLUMN Sortierung TEXT COLLATE NOCASE;
DROP TABLE staProduktgruppenArtikelgruppenArtikel;

CREATE TABLE staProduktgruppenArtikelgruppenArtikel (
    IDArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    Sortierung TEXT COLLATE NOCASE,
    Bezeichnung TEXT COLLATE NOCASE,
    BezeichnungGB TEXT COLLATE NOCASE,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    PDFSeiten INT,
    StartSeite INT,
    Erstelldatum DATETIME,
    Ausgabedatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    Ausserkraftzahl INT,
    Notifikationsnummer TEXT COLLATE NOCASE,
    Verbindlich BOOLEAN,
    Verbindlichzahl INT,
    Vergriffen BOOLEAN,
    Ersetzt BOOLEAN,
    ErsetztDurch TEXT COLLATE NOCASE,
    vorhanden BOOLEAN,
    gechecked BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);


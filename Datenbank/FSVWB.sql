-- Tabellen von FSVWB.fgd (Woerterbuch, strConnectionWBRead/strConnectionWBWrite).

CREATE TABLE staWoerterbuchProduktion (
    IDWoerterbuchProduktion TEXT COLLATE NOCASE PRIMARY KEY,
    Bezeichnung TEXT COLLATE NOCASE,
    Bemerkung TEXT COLLATE NOCASE,
    Erstelldatum DATETIME,
    Stichdatum DATETIME,
    Aenderungsdatum DATETIME,
    CountBegriffe INT,
    CountLink INT,
    nAktiv BOOLEAN
);

CREATE TABLE staWoerterbuchProduktionInhalt (
    IDWoerterbuchProduktionInhalt TEXT COLLATE NOCASE PRIMARY KEY,
    IDWoerterbuchProduktion TEXT COLLATE NOCASE,
    IDBegriff TEXT COLLATE NOCASE,
    Begriff TEXT COLLATE NOCASE,
    BegriffRTF TEXT COLLATE NOCASE,
    Kurz TEXT COLLATE NOCASE,
    KurzRTF TEXT COLLATE NOCASE,
    IDProduktVersion TEXT COLLATE NOCASE,
    IDWeiterePublikationen TEXT COLLATE NOCASE,
    IDOrganisation TEXT COLLATE NOCASE,
    Abkuerzung TEXT COLLATE NOCASE,
    Definition TEXT COLLATE NOCASE,
    DefinitionRTF TEXT COLLATE NOCASE,
    Expertenanmerkung TEXT COLLATE NOCASE,
    Quellen TEXT COLLATE NOCASE,
    Anmerkungen TEXT COLLATE NOCASE,
    Langdefinitionen TEXT COLLATE NOCASE,
    BildLink TEXT COLLATE NOCASE,
    BildDatei TEXT COLLATE NOCASE,
    BildExt TEXT COLLATE NOCASE,
    BildBezeichnung TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME,
    Veraltet BOOLEAN,
    nAktiv BOOLEAN,
    BegriffBook TEXT COLLATE NOCASE,
    BegriffMitKurz TEXT COLLATE NOCASE,
    strInhaltNummer TEXT COLLATE NOCASE,
    PubArt TEXT COLLATE NOCASE,
    Sortierung INT,
    Seite INT
);

CREATE TABLE staWoerterbuchProduktionLinks (
    IDWoerterbuchProduktionLinks TEXT COLLATE NOCASE PRIMARY KEY,
    IDWoerterbuchProduktion TEXT COLLATE NOCASE,
    IDBegriffLinks TEXT COLLATE NOCASE,
    IDBegriff TEXT COLLATE NOCASE,
    IDBegriffZU TEXT COLLATE NOCASE,
    BStart INT,
    BEnde INT,
    LinkText TEXT COLLATE NOCASE,
    Word TEXT COLLATE NOCASE,
    Veraltet BOOLEAN,
    nAktiv BOOLEAN
);

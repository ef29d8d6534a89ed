-- Tabellen von RENBEDOR3.fgd (Daten des Webupdates, strConnectionRead; neue Datei des Imports
-- MakeDatenimportRENBEDOR02). Texte ohne Unterscheidung von Gross-/Kleinschreibung wie bei Jet.

CREATE TABLE pubRENBEDORAktuellSchiene (
    IDArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    Sortierung INT,
    Bezeichnung TEXT COLLATE NOCASE,
    BezeichnungGB TEXT COLLATE NOCASE,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    Ausgabedatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    vorhanden BOOLEAN,
    gechecked BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE pubRENBEDORAktuellStrasse (
    IDArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    Sortierung INT,
    Bezeichnung TEXT COLLATE NOCASE,
    BezeichnungGB TEXT COLLATE NOCASE,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    Ausgabedatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    vorhanden BOOLEAN,
    gechecked BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staAppArtikel (
    IDArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    Sortierung INT,
    Bezeichnung TEXT COLLATE NOCASE,
    BezeichnungGB TEXT COLLATE NOCASE,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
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
    IDWoerterbuchProduktion TEXT COLLATE NOCASE,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staAppArtikelArtikelgruppen (
    IDArtikelArtikelgruppen TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikel TEXT COLLATE NOCASE,
    IDArtikelgruppe TEXT COLLATE NOCASE
);

CREATE TABLE staAppLizenzen (
    IDAppLizenzen TEXT COLLATE NOCASE PRIMARY KEY,
    AppLizenznummer TEXT COLLATE NOCASE,
    Name TEXT COLLATE NOCASE,
    Ort TEXT COLLATE NOCASE,
    Lizenzkey TEXT COLLATE NOCASE,
    Registrierung TEXT COLLATE NOCASE,
    Freischaltung TEXT COLLATE NOCASE,
    FreischaltungZusatz TEXT COLLATE NOCASE,
    FreischaltungAm DATETIME,
    LizenzZusatz1 TEXT COLLATE NOCASE,
    LizenzZusatz2 TEXT COLLATE NOCASE,
    LizenzZusatz3 TEXT COLLATE NOCASE,
    IDLizenzart TEXT COLLATE NOCASE,
    IDINTApplication INT,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE,
    LastUpdateDatum DATETIME -- letztes Web-Update (SetDBLastAppUpdateDatum)
);

CREATE TABLE staAppLizenzenArtikel (
    IDAppLizenzenArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDAppLizenzen TEXT COLLATE NOCASE,
    AppLizenznummer TEXT COLLATE NOCASE,
    IDArtikel TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    IDArt TEXT COLLATE NOCASE,
    ZusatzWert INT,
    nAktiv BOOLEAN
);

CREATE TABLE staAppProdukt (
    IDAppProdukt TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    IDProduktgruppenStruktur TEXT COLLATE NOCASE,
    Bezeichnung TEXT COLLATE NOCASE,
    BezeichnungGB TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    KomplettLink TEXT COLLATE NOCASE,
    KomplettDatei TEXT COLLATE NOCASE,
    KomplettExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    DateiDatum DATETIME,
    vorhanden BOOLEAN,
    gechecked BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staAppProduktArtikel (
    IDAppProduktArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDAppProdukt TEXT COLLATE NOCASE,
    IDArtikel TEXT COLLATE NOCASE,
    Sortierung INT,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    Ausgabedatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staAppProduktVersionen (
    IDAppProduktVersion TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    IDProduktgruppenStruktur TEXT COLLATE NOCASE,
    Titel TEXT COLLATE NOCASE,
    GBTitel TEXT COLLATE NOCASE,
    Versionsnummer TEXT COLLATE NOCASE,
    NummerAlt TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    AenderungsdatumIntern DATETIME,
    ErsetztAm DATETIME,
    IDErsetztDurch TEXT COLLATE NOCASE,
    Ausserkraftdatum DATETIME,
    Ausserkraftzahl INT,
    Notifikationsnummer TEXT COLLATE NOCASE,
    Verbindlich BOOLEAN,
    Verbindlichzahl INT,
    DateiLink TEXT COLLATE NOCASE,
    DateiDatei TEXT COLLATE NOCASE,
    DateiExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    DateiDatum DATETIME,
    vorhanden BOOLEAN,
    gechecked BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staAppProduktVersionenArtikel (
    IDAppProduktVersionArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDAppProduktVersion TEXT COLLATE NOCASE,
    IDArtikel TEXT COLLATE NOCASE,
    Sortierung INT,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    Ausgabedatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staCDProduktion (
    IDCDProduktion TEXT COLLATE NOCASE PRIMARY KEY,
    IDProduktgruppe TEXT COLLATE NOCASE,
    Bezeichnung TEXT COLLATE NOCASE,
    InhaltLink TEXT COLLATE NOCASE,
    InhaltDatei TEXT COLLATE NOCASE,
    InhaltExt TEXT COLLATE NOCASE,
    Erstelldatum DATETIME,
    LetztesStichdatum DATETIME,
    Stichdatum DATETIME,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staLizenzen (
    IDLizenzen TEXT COLLATE NOCASE PRIMARY KEY,
    Lizenznummer TEXT COLLATE NOCASE,
    Name TEXT COLLATE NOCASE,
    Ort TEXT COLLATE NOCASE,
    Lizenzkey TEXT COLLATE NOCASE,
    Registrierung TEXT COLLATE NOCASE,
    Freischaltung TEXT COLLATE NOCASE,
    FreischaltungZusatz TEXT COLLATE NOCASE,
    LizenzkeyZusatz TEXT COLLATE NOCASE,
    LizenzkeyZusatz2 TEXT COLLATE NOCASE,
    LizenzkeyZusatz3 TEXT COLLATE NOCASE,
    FreischaltungAm DATETIME,
    IDLizenztyp TEXT COLLATE NOCASE,
    IDLizenzart TEXT COLLATE NOCASE,
    IDINTProduktgruppe INT,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE,
    LastUpdateDatum DATETIME -- letztes Web-Update (SetDBLastUpdateDatum)
);

CREATE TABLE staLizenzenNews (
    IDLizenzenNews TEXT COLLATE NOCASE PRIMARY KEY,
    Bezeichnung TEXT COLLATE NOCASE,
    Inhalt TEXT COLLATE NOCASE,
    Bild TEXT COLLATE NOCASE,
    Von DATETIME,
    Bis DATETIME,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staProduktgruppenArtikelgruppen (
    IDArtikelgruppe TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikelgruppeParent TEXT COLLATE NOCASE,
    IDProduktgruppe TEXT COLLATE NOCASE,
    Bezeichnung TEXT COLLATE NOCASE,
    Langtext TEXT COLLATE NOCASE,
    CD BOOLEAN,
    OrdnungDESC BOOLEAN,
    Sortierung INT,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staProduktgruppenArtikelgruppenArtikel (
    IDArtikelArtikelgruppen TEXT COLLATE NOCASE PRIMARY KEY,
    IDArtikel TEXT COLLATE NOCASE,
    IDArtikelgruppe TEXT COLLATE NOCASE,
    Sortierung INT,
    Bezeichnung TEXT COLLATE NOCASE,
    BezeichnungGB TEXT COLLATE NOCASE,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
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

CREATE TABLE staProduktgruppenstruktur (
    IDProduktgruppenStruktur TEXT COLLATE NOCASE PRIMARY KEY,
    IDProduktgruppenStrukturParent TEXT COLLATE NOCASE,
    IDProduktgruppe TEXT COLLATE NOCASE,
    KK TEXT COLLATE NOCASE,
    UU TEXT COLLATE NOCASE,
    RR TEXT COLLATE NOCASE,
    NUMMER TEXT COLLATE NOCASE,
    NUMMERAlt TEXT COLLATE NOCASE,
    IDArt TEXT COLLATE NOCASE,
    Titel TEXT COLLATE NOCASE,
    GBTitel TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Ausserkraftdatum DATETIME,
    Umbruch BOOLEAN,
    nAnzeigen BOOLEAN,
    nAktiv BOOLEAN,
    Sortierung INT,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staProduktgruppenstrukturAusnahmen (
    IDProduktgruppenStrukturAusnahmen TEXT COLLATE NOCASE PRIMARY KEY,
    IDProduktgruppenStruktur TEXT COLLATE NOCASE,
    IDProduktgruppe TEXT COLLATE NOCASE,
    KK TEXT COLLATE NOCASE,
    UU TEXT COLLATE NOCASE,
    RR TEXT COLLATE NOCASE,
    NUMMER TEXT COLLATE NOCASE,
    NUMMERAlt TEXT COLLATE NOCASE,
    IDArt TEXT COLLATE NOCASE,
    Titel TEXT COLLATE NOCASE,
    Beschreibung TEXT COLLATE NOCASE,
    BeschreibungRTF TEXT COLLATE NOCASE,
    BeschreibungHTML TEXT COLLATE NOCASE,
    Bemerkungen TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    ErsetztAm DATETIME,
    Ausserkraftdatum DATETIME,
    nAnzeigen BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staProduktVersionen (
    IDProduktVersion TEXT COLLATE NOCASE PRIMARY KEY,
    IDProduktgruppenStruktur TEXT COLLATE NOCASE,
    Titel TEXT COLLATE NOCASE,
    GBTitel TEXT COLLATE NOCASE,
    Versionsnummer TEXT COLLATE NOCASE,
    NummerAlt TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    AenderungsdatumIntern DATETIME,
    ErsetztAm DATETIME,
    IDErsetztDurch TEXT COLLATE NOCASE,
    Ausserkraftdatum DATETIME,
    Ausserkraftzahl INT,
    Notifikationsnummer TEXT COLLATE NOCASE,
    Verbindlich BOOLEAN,
    Verbindlichdatum DATETIME,
    Verbindlichzahl INT,
    DateiLink TEXT COLLATE NOCASE,
    DateiDatei TEXT COLLATE NOCASE,
    DateiExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    DateiDatum DATETIME,
    vorhanden BOOLEAN,
    gechecked BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE staProduktVersionenArtikel (
    IDProduktArtikel TEXT COLLATE NOCASE PRIMARY KEY,
    IDProduktVersion TEXT COLLATE NOCASE,
    IDArtikel TEXT COLLATE NOCASE,
    Sortierung INT,
    ArtikelLink TEXT COLLATE NOCASE,
    ArtikelDatei TEXT COLLATE NOCASE,
    ArtikelExt TEXT COLLATE NOCASE,
    md5FGD TEXT COLLATE NOCASE,
    StartSeite INT,
    NullSeite INT,
    PDFSeiten INT,
    Ausgabedatum DATETIME,
    AenderungsdatumIntern DATETIME,
    Ausserkraftdatum DATETIME,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE vgAppArtikelLink (
    IDLink TEXT COLLATE NOCASE PRIMARY KEY,
    Link TEXT COLLATE NOCASE,
    IDArtikel TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME
);

CREATE TABLE vgAppProduktgruppe (
    IDAppProduktgruppe TEXT COLLATE NOCASE PRIMARY KEY,
    IDINTProduktgruppe INT,
    Bezeichnung TEXT COLLATE NOCASE,
    Langtext TEXT COLLATE NOCASE,
    Sortierung INT,
    CD BOOLEAN,
    Intern BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE vgArtikelLink (
    IDLink TEXT COLLATE NOCASE PRIMARY KEY,
    Link TEXT COLLATE NOCASE,
    IDArtikel TEXT COLLATE NOCASE,
    Ausgabedatum DATETIME,
    Aenderungsdatum DATETIME,
    Ausserkraftdatum DATETIME
);

CREATE TABLE vgProduktgruppe (
    IDProduktgruppe TEXT COLLATE NOCASE PRIMARY KEY,
    IDINTProduktgruppe INT,
    Bezeichnung TEXT COLLATE NOCASE,
    Langtext TEXT COLLATE NOCASE,
    Sortierung INT,
    IDBaumArt INT,
    CD BOOLEAN,
    Intern BOOLEAN,
    SortierungArtikelgruppen INT,
    NurArtikelgruppen BOOLEAN,
    Stichtag BOOLEAN,
    nAktiv BOOLEAN,
    Locked BOOLEAN,
    Aenderung DATETIME,
    AenderungVon TEXT COLLATE NOCASE
);

CREATE TABLE vgSoftwareClient (
    IDSoftwareClient TEXT COLLATE NOCASE PRIMARY KEY,
    Version DOUBLE
);

CREATE TABLE vgSoftwareServer (
    IDSoftwareServer TEXT COLLATE NOCASE PRIMARY KEY,
    Version DOUBLE
);


Imports System.ComponentModel
Imports System.IO

' The web update against the update-server stand-in: UpdateWebStart as the dialog's worker
' runs it, the product groups the dialog fetches first, and the file hash of the local check.
<Collection("UpdateServer")>
Public Class WebUpdateTests

    ''' <summary>
    ''' The fixture comes from the "UpdateServer" collection, so all tests of the class share one
    ''' server instance.
    ''' </summary>
    Private ReadOnly aktServer As UpdateServerFixture

    Public Sub New(ByVal fixture As UpdateServerFixture)
        aktServer = fixture
    End Sub

    ' a data folder with one product group (known to the server too) and one licence for it,
    ' connected as the program does
    Private Function Datenordner(ByVal strIDProduktgruppe As String, ByVal intIDINT As Integer) As String
        ' The server gets the same product group; INSERT OR REPLACE lets repeated calls with one
        ' ID overwrite it.
        aktServer.Ausfuehren("RENBEDOR3", "INSERT OR REPLACE INTO vgProduktgruppe (IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Aenderung) VALUES (?, ?, 'Gruppe ' || ?, ?)", strIDProduktgruppe, intIDINT, strIDProduktgruppe, Today.AddDays(-1))
        ' The global path is set before SetConnectionString so the connection targets the new
        ' file.
        strSYSDBPfad = NeuerOrdner()
        MakeExtractDB("RENBEDOR3", strSYSDBPfad, "RENBEDOR3.fgd")
        SetConnectionString(strSYSDBPfad)
        ' Local group gets the same values as the server's, so the group itself shows no change.
        Lokal("INSERT INTO vgProduktgruppe (IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Aenderung) SELECT ?, ?, 'Gruppe ' || ?, ?", strIDProduktgruppe, intIDINT, strIDProduktgruppe, Today.AddDays(-1))
        ' IDs derive from the group: "PGW1" gives licence LPGW1 with key K-PGW1, the key named in
        ' the log assertion below.
        Lokal("INSERT INTO staLizenzen (IDLizenzen, Name, Ort, Lizenzkey, Registrierung, Freischaltung, IDINTProduktgruppe) VALUES (?, 'Muster GmbH', 'Berlin', 'K-' || ?, 'R1', 'F1', ?)", "L" & strIDProduktgruppe, strIDProduktgruppe, intIDINT)
        Return strSYSDBPfad
    End Function

    Private Shared Function Lokal(ByVal strSQL As String, ByVal ParamArray arrWerte() As Object) As Object
        ' The values fill the ? placeholders of strSQL in order.
        Return Wert(strSYSDBPfad, "RENBEDOR3.fgd", strSQL, arrWerte)
    End Function

    ' runs UpdateWebStart as frmLokalWebUpdate's worker does and returns the dialog's log
    Private Shared Function UpdateLauf(ByVal frmUpdate As frmLokalWebUpdate) As String
        Dim bgwLauf As New BackgroundWorker
        bgwLauf.WorkerReportsProgress = True
        bgwLauf.WorkerSupportsCancellation = True
        Dim bolNeueDaten As Boolean
        frmUpdate.strCopyTxtLogText = ""
        ' UpdateWebStart runs synchronously on the test thread with the worker only passed in;
        ' bolNeueDaten receives a result that is not checked.
        Assert.True(UpdateWebStart(frmUpdate, bgwLauf, bolNeueDaten))
        Return frmUpdate.strCopyTxtLogText
    End Function

    <Fact>
    Public Sub Update_bringt_neue_und_geaenderte_Inhalte_und_Dateien_trotz_abgelehnter_Lizenz_und_findet_beim_zweiten_Lauf_nichts()
        Datenordner("PGW1", 21)
        ' The local SW1 is dated two years back while the server's SW1, dated yesterday, carries a
        ' new title.
        Lokal("INSERT INTO staProduktgruppenstruktur (IDProduktgruppenStruktur, IDProduktgruppe, Titel, Ausgabedatum) VALUES ('SW1', 'PGW1', 'Kapitel alt', ?)", Now.AddYears(-2))
        aktServer.Ausfuehren("RENBEDOR3", "INSERT INTO staProduktgruppenstruktur (IDProduktgruppenStruktur, IDProduktgruppe, Titel, Ausgabedatum) VALUES ('SW1', 'PGW1', 'Kapitel neu', ?)", Now.AddDays(-1))
        aktServer.Ausfuehren("RENBEDOR3", "INSERT INTO staProduktVersionen (IDProduktVersion, IDProduktgruppenStruktur, Titel, DateiDatei, Aenderungsdatum) VALUES ('VW1', 'SW1', 'Version neu', 'vw1.pdf', ?)", Now.AddDays(-1))
        ' The server serves its files from the Dateien folder of its data.
        File.WriteAllText(Path.Combine(aktServer.strDaten, "Dateien", "vw1.pdf"), "Inhalt VW1")
        Dim frmUpdate As New frmLokalWebUpdate
        Try
            Dim strLog As String = UpdateLauf(frmUpdate)

            ' The server rejects key K-PGW1, yet the content below still arrives.
            Assert.Contains("Der Lizenzschlüssel K-PGW1 ist nicht gültig.", strLog)
            Assert.Contains("Es sind Updates verfügbar", strLog)
            Assert.Equal("Kapitel neu", Lokal("SELECT Titel FROM staProduktgruppenstruktur WHERE IDProduktgruppenStruktur = 'SW1'"))
            Assert.Equal("Version neu", Lokal("SELECT Titel FROM staProduktVersionen WHERE IDProduktVersion = 'VW1'"))
            Assert.Equal("Inhalt VW1", File.ReadAllText(Path.Combine(strSYSDBPfad, "vw1.pdf")))
            ' The global dtUpdateLizenzenListe holds the status of each product group after the
            ' run.
            Assert.Equal("durchgeführt", dtUpdateLizenzenListe.Select("IDProduktgruppe = 'PGW1'")(0).Item("Status"))

            ' A second run on the same folder finds everything current.
            strLog = UpdateLauf(frmUpdate)

            Assert.Contains("Es wurden keine Updates gefunden", strLog)
        Finally
            frmUpdate.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs twice: a server version of 2.5 stops the update, 1.0 lets it through.
    ''' </summary>
    <Theory>
    <InlineData(2.5, True)>
    <InlineData(1.0, False)>
    Public Sub Eine_hoehere_Softwareversion_des_Servers_haelt_das_Update_an(ByVal dblServerVersion As Double, ByVal bolGesperrt As Boolean)
        Datenordner("PGV1", 22)
        ' INSERT OR REPLACE because both cases write SV1 into the shared server.
        aktServer.Ausfuehren("RENBEDOR3", "INSERT OR REPLACE INTO staProduktgruppenstruktur (IDProduktgruppenStruktur, IDProduktgruppe, Titel, Ausgabedatum) VALUES ('SV1', 'PGV1', 'Kapitel', ?)", Now.AddDays(-1))
        aktServer.Ausfuehren("RENBEDOR3", "INSERT INTO vgSoftwareClient (IDSoftwareClient, Version) VALUES ('1', ?)", dblServerVersion)
        Dim frmUpdate As New frmLokalWebUpdate
        Try
            Dim strLog As String = UpdateLauf(frmUpdate)

            Assert.Equal(bolGesperrt, strLog.Contains("Es wird eine neue Softwareversion benötigt!"))
            ' When stopped, SV1 never reaches the local database.
            Assert.Equal(bolGesperrt, Lokal("SELECT COUNT(*) FROM staProduktgruppenstruktur WHERE IDProduktgruppenStruktur = 'SV1'") = 0)
        Finally
            frmUpdate.Dispose()
            ' The version row is removed so later tests against the shared server see none.
            aktServer.Ausfuehren("RENBEDOR3", "DELETE FROM vgSoftwareClient")
        End Try
    End Sub

    <Fact>
    Public Sub Neue_Produktgruppen_des_Servers_erscheinen_in_der_Liste_des_Updates()
        Datenordner("PGP1", 31)
        ' PGP1 is renamed and PGP2 added only on the server.
        aktServer.Ausfuehren("RENBEDOR3", "INSERT OR REPLACE INTO vgProduktgruppe (IDProduktgruppe, IDINTProduktgruppe, Bezeichnung) VALUES ('PGP1', 31, 'Gruppe umbenannt'), ('PGP2', 32, 'Gruppe neu')")
        Dim frmUpdate As New frmLokalWebUpdate
        Try
            Dim aktDienst As New RENBEDORService
            ' The service is called directly here, not through the worker.
            Dim aktAntwort As UpdateWebDetail = aktDienst.UpdateProduktgruppenDaten("INFO", "INFO", "1", "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF", "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD")
            aktDienst.Dispose()
            ' The server's groups are written locally first; MakeLizenzListe then rebuilds
            ' dtUpdateLizenzenListe from the local data.
            WriteProduktgruppenUpdate(aktAntwort.dsServerDaten)
            frmUpdate.MakeLizenzListe()

            Assert.Equal("Gruppe umbenannt", dtUpdateLizenzenListe.Select("IDProduktgruppe = 'PGP1'")(0).Item("Bezeichnung"))
            Assert.Equal("Gruppe neu", dtUpdateLizenzenListe.Select("IDProduktgruppe = 'PGP2'")(0).Item("Bezeichnung"))
        Finally
            frmUpdate.Dispose()
        End Try
    End Sub

    ' what the full update (a licence the server confirms) stores with the licences; True only
    ' when the licence was found
    <Fact>
    Public Sub Lizenzdaten_des_Servers_werden_bei_der_Lizenz_gespeichert()
        Datenordner("PGL1", 41)
        Lokal("INSERT INTO staAppLizenzen (IDAppLizenzen, Name, Ort, Lizenzkey, Registrierung) VALUES ('A1', 'Muster GmbH', 'Berlin', 'K-A1', 'R-A1')")
        Dim datUpdate As New Date(2026, 3, 4, 5, 6, 7)

        ' K-PGL1 with R1 matches licence LPGL1 from Datenordner, so it is found; K-ANDERE below
        ' matches no licence and gives False.
        Assert.True(WriteLizenzZusatzUpdate("K-PGL1", "R1", "ZUSATZ-1"))
        Assert.True(WriteLizenzUpdate("Muster GmbH", "Berlin", "1", "K-PGL1", "R1", "F-NEU"))
        Assert.True(SetDBLastUpdateDatum("LPGL1", datUpdate))
        Assert.True(SetDBLastAppUpdateDatum("A1", datUpdate))
        Assert.False(WriteLizenzZusatzUpdate("K-ANDERE", "R1", "ZUSATZ-2"))

        Assert.Equal("ZUSATZ-1", Lokal("SELECT LizenzkeyZusatz FROM staLizenzen WHERE IDLizenzen = 'LPGL1'"))
        Assert.Equal("F-NEU", Lokal("SELECT Freischaltung FROM staLizenzen WHERE IDLizenzen = 'LPGL1'"))
        ' The date reads back equal to the value written, seconds included.
        Assert.Equal(datUpdate, Lokal("SELECT LastUpdateDatum FROM staLizenzen WHERE IDLizenzen = 'LPGL1'"))
        Assert.Equal(datUpdate, Lokal("SELECT LastUpdateDatum FROM staAppLizenzen WHERE IDAppLizenzen = 'A1'"))
    End Sub

    <Fact>
    Public Sub MD5FileHash_gibt_die_Pruefsumme_der_Datei_als_Hex()
        Dim strDatei As String = Path.GetTempFileName()
        File.WriteAllText(strDatei, "abc")
        ' File.WriteAllText writes "abc" as three bytes without a BOM, so this is the well-known
        ' MD5 of "abc" in lowercase hex.
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", modMD5.MD5FileHash(strDatei))
        File.Delete(strDatei)
    End Sub

End Class

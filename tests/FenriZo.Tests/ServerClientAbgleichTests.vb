Imports System.ComponentModel
Imports System.IO

' The compare of the server's content with the local RENBEDOR3.fgd and the write of the flagged
' rows, as GetWebdatenAbo / GetWebdatenEinzel run them. The server's answer is built here;
' its file links point at files of a folder (file: URLs).
Public Class ServerClientAbgleichTests

    ''' <summary>
    ''' Folder of the server's files, created anew by Datenordner; the file: links in the server
    ''' tables point into it.
    ''' </summary>
    Private strServerDateien As String

    ' a data folder connected as the program does, and a folder holding the server's files
    Private Sub Datenordner()
        ' strSYSDBPfad is a module global read by the code under test; SetConnectionString runs
        ' after MakeExtractDB so the connection targets the new file.
        strSYSDBPfad = NeuerOrdner()
        MakeExtractDB("RENBEDOR3", strSYSDBPfad, "RENBEDOR3.fgd")
        SetConnectionString(strSYSDBPfad)
        strServerDateien = NeuerOrdner()
    End Sub

    ' a server table of text columns; Nothing stands for NULL
    Private Shared Sub ServerTabelle(ByVal dsServer As DataSet, ByVal strTabelle As String, ByVal strSpalten As String, ByVal ParamArray arrZeilen()() As String)
        ' The table name must be the name the compare looks up.
        Dim dtServer As DataTable = dsServer.Tables.Add(strTabelle)
        For Each strSpalte As String In strSpalten.Split(","c)
            ' Every column is String, so server values compare as text; Trim lets strSpalten have
            ' spaces after the commas.
            dtServer.Columns.Add(strSpalte.Trim(), GetType(String))
        Next
        For Each arrZeile() As String In arrZeilen
            ' Nothing becomes DBNull.Value; each row needs one entry per column.
            dtServer.Rows.Add(arrZeile.Select(Function(s) If(s Is Nothing, CObj(DBNull.Value), s)).ToArray())
        Next
    End Sub

    ' a file of the server: its link and its MD5 as the server sends them
    Private Function ServerDatei(ByVal strDatei As String, ByVal strInhalt As String) As String()
        File.WriteAllText(Path.Combine(strServerDateien, strDatei), strInhalt)
        ' Returns {file: URL, MD5} of the written file, the hash made with the same
        ' modMD5.MD5FileHash the program uses.
        Return New String() {New Uri(Path.Combine(strServerDateien, strDatei)).AbsoluteUri, modMD5.MD5FileHash(Path.Combine(strServerDateien, strDatei))}
    End Function

    Private Shared Function Lokal(ByVal strSQL As String) As Object
        Return Wert(strSYSDBPfad, "RENBEDOR3.fgd", strSQL)
    End Function

    Private Shared Function Geflaggt(ByVal dsUpdate As DataSet, ByVal strTabelle As String) As String
        ' One label per flagged row: the first column, then "neu" for upNeu, else "weg" for
        ' upDelete, else "anders", plus "+Datei" for upDownload; sorting makes row order
        ' irrelevant, e.g. "S4:neu+Datei".
        Return String.Join(" ", dsUpdate.Tables(strTabelle).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & If(r("upNeu"), "neu", If(r("upDelete"), "weg", "anders")) & If(r("upDownload"), "+Datei", "")).OrderBy(Function(s) s))
    End Function

    Private Shared Function NeuerWorker() As BackgroundWorker
        ' Assigning to the function name sets the return value; CancelAsync throws unless
        ' WorkerSupportsCancellation is set, ReportProgress unless WorkerReportsProgress is.
        NeuerWorker = New BackgroundWorker
        NeuerWorker.WorkerReportsProgress = True
        NeuerWorker.WorkerSupportsCancellation = True
    End Function

    <Fact>
    Public Sub Abgleich_und_Schreiben_bringen_neue_geaenderte_und_geloeschte_Zeilen_und_Dateien_in_die_lokale_Datenbank()
        Datenordner()
        ' Locally S1 will match the server, S2 will differ, S3 is absent there and S9 belongs to
        ' PG9.
        Ausfuehren(strSYSDBPfad, "RENBEDOR3.fgd", "INSERT INTO staProduktgruppenstruktur (IDProduktgruppenStruktur, IDProduktgruppe, Titel, GBTitel) VALUES ('S1', 'PG1', 'gleich', NULL), ('S2', 'PG1', 'alt', 'old'), ('S3', 'PG1', 'weg', NULL), ('S9', 'PG9', 'andere Gruppe', NULL)")
        Dim arrV1() As String = ServerDatei("v1.pdf", "Inhalt V1")
        Dim dsServer As New DataSet
        ' NULL against "" is no change; S3 is no longer on the server; S9 belongs to another group
        ServerTabelle(dsServer, "staProduktgruppenstruktur", "IDProduktgruppenStruktur, IDProduktgruppe, Titel, GBTitel", {"S1", "PG1", "gleich", ""}, {"S2", "PG1", "neu", "new"}, {"S4", "PG1", "dazu", Nothing})
        ' V1 links to an existing server file with its hash; V2's link names fehlt.pdf, which does
        ' not exist, so its download fails.
        ServerTabelle(dsServer, "staProduktVersionen", "IDProduktVersion, IDProduktgruppenStruktur, Titel, DateiLink, DateiDatei, md5FGD", {"V1", "S4", "Version", arrV1(0), "v1.pdf", arrV1(1)}, {"V2", "S4", "ohne Datei beim Server", arrV1(0).Replace("v1.pdf", "fehlt.pdf"), "fehlt.pdf", ""})
        Dim dsUpdate As New DataSet

        ' "YES" reports that differences were found for PG1.
        Assert.Equal("YES", MakeServerClientAbgleich(dsUpdate, dsServer, "PG1", Now, Now.AddDays(-7), True))
        ' S1 is not flagged since NULL and "" count as equal, and S9 is left out because it is
        ' outside PG1.
        Assert.Equal("S2:anders S3:weg S4:neu+Datei", Geflaggt(dsUpdate, "staProduktgruppenstruktur"))

        Using frmUpdate As New frmLokalWebUpdate
            Dim aktDienst As RENBEDORService = Nothing
            ' The log is cleared so the assertions see only this write.
            frmUpdate.strCopyTxtLogText = ""
            Assert.True(WriteUpdateServerClient(dsUpdate, frmUpdate, NeuerWorker(), aktDienst, Now, Now.AddDays(-7), "INFO", "INFO", "1", "", "", "", True))

            ' The counts are S4 new, S2 changed and S3 deleted.
            Assert.Contains("staProduktgruppenstruktur: 1 neu, 1 geändert, 1 gelöscht", frmUpdate.strCopyTxtLogText)
            Assert.Contains("Datei fehlt.pdf konnte nicht geladen werden", frmUpdate.strCopyTxtLogText)
            ' Maximum and value of the detail progress both reach 9, so the bar ends full.
            Assert.Equal(9L, frmUpdate.intCopyPgbDetailFileMaximum)
            Assert.Equal(9L, frmUpdate.intCopyPgbDetailFileValue)
        End Using
        ' S3 is gone, S2 carries the server title, and S9 outside PG1 is untouched.
        Assert.Equal("S1=gleich S2=neu S4=dazu S9=andere Gruppe", Lokal("SELECT group_concat(IDProduktgruppenStruktur || '=' || Titel, ' ') FROM (SELECT * FROM staProduktgruppenstruktur ORDER BY 1)"))
        ' V2 is written although its file could not be loaded.
        Assert.Equal("V1,V2", Lokal("SELECT group_concat(IDProduktVersion) FROM (SELECT * FROM staProduktVersionen ORDER BY 1)"))
        Assert.Equal("Inhalt V1", File.ReadAllText(Path.Combine(strSYSDBPfad, "v1.pdf")))

        ' After the write the local data matches the server, so a fresh compare reports "NO".
        Assert.Equal("NO", MakeServerClientAbgleich(New DataSet, dsServer, "PG1", Now, Now.AddDays(-7), True))
    End Sub

    <Fact>
    Public Sub Mit_lokalen_Pruefsummen_wird_eine_abweichende_Datei_neu_geladen_eine_reine_Textaenderung_laedt_keine()
        Datenordner()
        Dim arrV1() As String = ServerDatei("v1.pdf", "Inhalt V1")
        Dim arrV2() As String = ServerDatei("v2.pdf", "Inhalt V2")
        Dim arrP1() As String = ServerDatei("p1.pdf", "Inhalt P1")
        ' The local v1 and p1 differ from the server's files, while v2 matches.
        File.WriteAllText(Path.Combine(strSYSDBPfad, "v1.pdf"), "lokal beschädigt")
        File.WriteAllText(Path.Combine(strSYSDBPfad, "v2.pdf"), "Inhalt V2")
        File.WriteAllText(Path.Combine(strSYSDBPfad, "p1.pdf"), "lokal beschädigt")
        ' The six values after the SQL fill the ? placeholders in order.
        Ausfuehren(strSYSDBPfad, "RENBEDOR3.fgd", "INSERT INTO staProduktgruppenstruktur (IDProduktgruppenStruktur, IDProduktgruppe) VALUES ('S1', 'PG1');" &
            "INSERT INTO staProduktVersionen (IDProduktVersion, IDProduktgruppenStruktur, Titel, DateiLink, DateiDatei, md5FGD) VALUES ('V1', 'S1', 'Version 1', ?, 'v1.pdf', ?), ('V2', 'S1', 'Version 2', ?, 'v2.pdf', ?);" &
            "INSERT INTO pubRENBEDORAktuellStrasse (IDArtikel, ArtikelLink, ArtikelDatei, md5FGD) VALUES ('P1', ?, 'p1.pdf', ?)", arrV1(0), arrV1(1), arrV2(0), arrV2(1), arrP1(0), arrP1(1))
        ' an article of the group without a file type, hashed before pubRENBEDORAktuellStrasse
        Ausfuehren(strSYSDBPfad, "RENBEDOR3.fgd", "INSERT INTO staProduktgruppenArtikelgruppen (IDArtikelgruppe, IDArtikelgruppeParent) VALUES ('G1', 'PG1');" &
            "INSERT INTO staProduktgruppenArtikelgruppenArtikel (IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe, ArtikelExt) VALUES ('AA1', 'A1', 'G1', NULL)")
        Dim dsServer As New DataSet
        ServerTabelle(dsServer, "staProduktVersionen", "IDProduktVersion, IDProduktgruppenStruktur, Titel, DateiLink, DateiDatei, md5FGD", {"V1", "S1", "Version 1", arrV1(0), "v1.pdf", arrV1(1)}, {"V2", "S1", "Version 2 neu", arrV2(0), "v2.pdf", arrV2(1)})
        ServerTabelle(dsServer, "pubRENBEDORAktuellStrasse", "IDArtikel, ArtikelLink, ArtikelDatei, md5FGD", {"P1", arrP1(0), "p1.pdf", arrP1(1)})
        Dim dsUpdate As New DataSet
        ' The global switch is reset in Finally so other tests run without local hashing.
        bolMakeMD5Lokal = True
        Try
            ' content only: the local files are not hashed
            MakeServerClientAbgleich(dsUpdate, dsServer, "PG1", Now, Now, True)
            ' Only V2 is flagged, for its title; V1's damaged file is not noticed because no local
            ' file is hashed.
            Assert.Equal("V2:anders", Geflaggt(dsUpdate, "staProduktVersionen"))

            ' With False the local files are hashed: V1's and P1's differ from the server's md5FGD
            ' and get "+Datei", while V2's matches and needs no download.
            MakeServerClientAbgleich(dsUpdate, dsServer, "PG1", Now, Now, False)
            Assert.Equal("V1:anders+Datei V2:anders", Geflaggt(dsUpdate, "staProduktVersionen"))
            Assert.Equal("P1:anders+Datei", Geflaggt(dsUpdate, "pubRENBEDORAktuellStrasse"))
        Finally
            bolMakeMD5Lokal = False
        End Try
    End Sub

    <Fact>
    Public Sub Einzellizenz_schreibt_die_Links_nach_vgAppArtikelLink_und_ein_Abbruch_vorher_schreibt_nichts()
        Datenordner()
        ' A1 exists only locally; the server's staAppArtikel table is empty, so the compare marks
        ' it for deletion.
        Ausfuehren(strSYSDBPfad, "RENBEDOR3.fgd", "INSERT INTO staAppArtikel (IDArtikel, Bezeichnung) VALUES ('A1', 'Artikel')")
        Dim dsServer As New DataSet
        ServerTabelle(dsServer, "vgArtikelLink", "IDLink, Link, IDArtikel", {"L1", "Verweis", "A1"})
        ServerTabelle(dsServer, "staAppArtikel", "IDArtikel, Bezeichnung")
        Dim dsUpdate As New DataSet
        ' The app compare takes no product group or dates.
        Assert.Equal("YES", MakeAppServerClientAbgleich(dsUpdate, dsServer))

        Using frmUpdate As New frmLokalWebUpdate
            Dim aktDienst As RENBEDORService = Nothing
            Dim bgwAbbruch As BackgroundWorker = NeuerWorker()
            ' Cancelling before the write sets CancellationPending, so the write returns False and
            ' leaves A1 in place.
            bgwAbbruch.CancelAsync()
            Assert.False(WriteUpdateAppServerClient(dsUpdate, frmUpdate, bgwAbbruch, aktDienst, "INFO", "INFO", "1", "", "", ""))
            Assert.Equal(1L, Lokal("SELECT COUNT(*) FROM staAppArtikel"))

            ' A fresh worker has no pending cancellation, so this write runs through.
            Assert.True(WriteUpdateAppServerClient(dsUpdate, frmUpdate, NeuerWorker(), aktDienst, "INFO", "INFO", "1", "", "", ""))
        End Using
        Assert.Equal("L1", Lokal("SELECT group_concat(IDLink) FROM vgAppArtikelLink"))
        ' The server's links land in vgAppArtikelLink; the local vgArtikelLink stays empty.
        Assert.Equal(0L, Lokal("SELECT COUNT(*) FROM vgArtikelLink"))
        Assert.Equal(0L, Lokal("SELECT COUNT(*) FROM staAppArtikel"))

        ' Loading again into the same dataset shows each table's error (answered here) and goes on.
        Dim dsClient As New DataSet
        ' The first load fills dsClient; loading again into the same dataset raises one message
        ' per table.
        GetUpdateAppClientDaten(dsClient)
        Dim tmrMeldung As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmrMeldung.Tick,
            Sub()
                ' No other form is open here, so any visible form is such a message and is
                ' answered with its accept button.
                Dim frmMeldung As Windows.Forms.Form = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().FirstOrDefault(Function(f) f.Visible)
                If frmMeldung IsNot Nothing Then frmMeldung.AcceptButton.PerformClick()
            End Sub
        tmrMeldung.Start()
        Try
            GetUpdateAppClientDaten(dsClient)
        Finally
            tmrMeldung.Dispose()
        End Try
        ' The dataset still holds one vgArtikelLink row after both loads, so the failing second
        ' load added none.
        Assert.Equal(1, dsClient.Tables("vgArtikelLink").Rows.Count)
    End Sub

End Class

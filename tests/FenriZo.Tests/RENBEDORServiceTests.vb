Imports System.IO

' The program's web-service proxy against the update-server stand-in.
<Collection("UpdateServer")>
Public Class RENBEDORServiceTests

    Private ReadOnly aktServer As UpdateServerFixture

    Public Sub New(ByVal fixture As UpdateServerFixture)
        aktServer = fixture
    End Sub

    <Fact>
    Public Sub UpdateServerDaten_liefert_die_bis_zum_Stichdatum_veroeffentlichten_Versionen_der_Produktgruppe_mit_Link_und_MD5()
        aktServer.Ausfuehren("RENBEDOR3", "INSERT INTO staProduktgruppenstruktur (IDProduktgruppenStruktur, IDProduktgruppe) VALUES ('S1', 'PG1'), ('S2', 'PG2')")
        aktServer.Ausfuehren("RENBEDOR3", "INSERT INTO staProduktVersionen (IDProduktVersion, IDProduktgruppenStruktur, Titel, DateiDatei, Aenderungsdatum) VALUES ('V1', 'S1', 'alt', 'v1.pdf', ?), ('V2', 'S1', 'nach dem Stichdatum', 'v2.pdf', ?), ('V3', 'S2', 'andere Gruppe', 'v3.pdf', ?)", Now.AddYears(-3), Now.AddDays(30), Now.AddDays(-1))
        File.WriteAllText(Path.Combine(aktServer.strDaten, "Dateien", "v1.pdf"), "abc")

        Dim aktDienst As New RENBEDORService
        Dim aktDetail As UpdateWebDetail = aktDienst.UpdateServerDaten("PG1", Now, Now.AddYears(-1), "INFO", "INFO", "1", "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF", "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD")
        aktDienst.Dispose()

        Assert.Equal("", aktDetail.strMeldung)
        Dim dtVersionen As DataTable = aktDetail.dsServerDaten.Tables("staProduktVersionen")
        Assert.Equal(1, dtVersionen.Rows.Count)
        Assert.Equal("V1", dtVersionen.Rows(0).Item("IDProduktVersion"))
        Assert.Equal(aktServer.strUrl.Replace("RENBEDORService.asmx", "Dateien/v1.pdf"), dtVersionen.Rows(0).Item("DateiLink"))
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", dtVersionen.Rows(0).Item("md5FGD"))
    End Sub

    <Fact>
    Public Sub CheckLizenz_wird_vom_Lizenzserver_abgelehnt()
        Dim aktDienst As New RENBEDORService
        Dim aktDetail As CheckLizenzDetail = aktDienst.CheckLizenz(Now, Now.AddYears(-1), "Muster GmbH", "Berlin", "1", "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF", "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD")
        aktDienst.Dispose()

        Assert.Contains("nicht bestätigt", aktDetail.strMeldung)
    End Sub

End Class

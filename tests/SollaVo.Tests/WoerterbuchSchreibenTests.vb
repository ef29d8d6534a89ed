Imports SollaVo

''' <summary>
''' SollaVo's WriteUpdateWBServerClient: a new, a changed and a deleted dictionary edition written
''' into the local FSVWB.fgd, the terms and links fetched from the update-server stand-in.
''' </summary>
<Collection("UpdateServer")>
Public Class WoerterbuchSchreibenTests

    ''' <summary>
    ''' The fixture is shared through the "UpdateServer" collection, and xUnit passes it into the
    ''' constructor.
    ''' </summary>
    Private ReadOnly fixServer As UpdateServerFixture

    Public Sub New(ByVal fixture As UpdateServerFixture)
        fixServer = fixture
    End Sub

    <Fact>
    Public Sub Neue_geaenderte_und_geloeschte_Ausgabe_werden_geschrieben()
        ' The folder is removed in Finally even when an assertion fails.
        Dim strPfad As String = NeuerOrdner()
        Try
            ' The globals must point at the folder before MakeExtractDB and the write run.
            strSYSDBPfad = strPfad
            SetConnectionString(strPfad)
            MakeExtractDB("FSVWB", strPfad, "FSVWB.fgd")
            ' The starting state has SWB1 holding the old term SI1alt, and SWB3 holding term SI3
            ' and link SL3. Several statements run in one command, separated by semicolons.
            Ausfuehren(strPfad, "FSVWB.fgd", "INSERT INTO staWoerterbuchProduktion (IDWoerterbuchProduktion, Bezeichnung, CountBegriffe, CountLink) VALUES ('SWB1', 'Alt', 1, 0), ('SWB3', 'Weg', 1, 1);" &
                       "INSERT INTO staWoerterbuchProduktionInhalt (IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion) VALUES ('SI1alt', 'SWB1'), ('SI3', 'SWB3');" &
                       "INSERT INTO staWoerterbuchProduktionLinks (IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion) VALUES ('SL3', 'SWB3')")
            ' The server holds the replacement term SI1neu for SWB1, plus term SI2 and link SL2
            ' for the new SWB2. It holds nothing for SWB3.
            fixServer.Ausfuehren("FSVWB", "INSERT INTO staWoerterbuchProduktionInhalt (IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, Begriff) VALUES ('SI1neu', 'SWB1', 'Neu'), ('SI2', 'SWB2', 'Zwei')")
            fixServer.Ausfuehren("FSVWB", "INSERT INTO staWoerterbuchProduktionLinks (IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion) VALUES ('SL2', 'SWB2')")

            ' die Ausgaben, wie sie MakeWBServerClientAbgleich markiert
            Dim dsUp As New DataSet
            ' The columns mirror the compare result, with four up* flags after nAktiv.
            Dim dt As DataTable = dsUp.Tables.Add("staWoerterbuchProduktion")
            For Each strSpalte As String In {"IDWoerterbuchProduktion", "Bezeichnung", "Bemerkung"}
                dt.Columns.Add(strSpalte, GetType(String))
            Next
            For Each strSpalte As String In {"Erstelldatum", "Stichdatum", "Aenderungsdatum"}
                dt.Columns.Add(strSpalte, GetType(Date))
            Next
            dt.Columns.Add("CountBegriffe", GetType(Long))
            dt.Columns.Add("CountLink", GetType(Long))
            For Each strSpalte As String In {"nAktiv", "upAenderung", "upNeu", "upDownload", "upDelete"}
                dt.Columns.Add(strSpalte, GetType(Boolean))
            Next
            ' The trailing Booleans are nAktiv, upAenderung, upNeu, upDownload and upDelete. SWB2
            ' is new and downloaded, SWB1 is changed and downloaded, and SWB3 is to be deleted.
            dt.Rows.Add("SWB2", "Neu", "", Now, Now, Now, 1, 1, True, True, True, True, False)
            dt.Rows.Add("SWB1", "Geändert", "", Now, Now, Now, 1, 0, True, True, False, True, False)
            dt.Rows.Add("SWB3", "Weg", "", Now, Now, Now, 1, 1, True, True, False, False, True)

            Dim strMeldung As String = ""
            Assert.True(WriteUpdateWBServerClient(dsUp, strMeldung, New RENBEDORService, "1", "INFO", "INFO", "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF", "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD"))

            ' The message must carry no "Fehler".
            Assert.DoesNotContain("Fehler", strMeldung)
            ' group_concat over an ordered subquery yields a sorted list. After the write, SWB3 is
            ' gone, SWB1 carries its new name and SWB2 has been added.
            Assert.Equal("SWB1:Geändert,SWB2:Neu", Wert(strPfad, "FSVWB.fgd", "SELECT group_concat(x) FROM (SELECT IDWoerterbuchProduktion || ':' || Bezeichnung AS x FROM staWoerterbuchProduktion ORDER BY 1)"))
            ' SI1alt is replaced by SI1neu from the server, and SI3 has been removed along with
            ' SWB3.
            Assert.Equal("SI1neu,SI2", Wert(strPfad, "FSVWB.fgd", "SELECT group_concat(IDWoerterbuchProduktionInhalt) FROM (SELECT IDWoerterbuchProduktionInhalt FROM staWoerterbuchProduktionInhalt ORDER BY 1)"))
            ' SL3 has been removed and SL2 has been fetched.
            Assert.Equal("SL2", Wert(strPfad, "FSVWB.fgd", "SELECT group_concat(IDWoerterbuchProduktionLinks) FROM (SELECT IDWoerterbuchProduktionLinks FROM staWoerterbuchProduktionLinks ORDER BY 1)"))
        Finally
            IO.Directory.Delete(strPfad, True)
        End Try
    End Sub

End Class

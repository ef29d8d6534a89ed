Imports System.IO

' What the settings dialog rests on.
Public Class EinstellungenTests

    <Fact>
    Public Sub CheckDBLizenzen_loescht_doppelte_Lizenzen_und_setzt_deren_Updatedatum_zurueck()
        Dim strPfad As String = NeuerOrdner()
        MakeExtractDB("RENBEDOR3", strPfad, "RENBEDOR3.fgd")
        ' L2 repeats L1 (text compares ignore case); L3 has the same key for another product group.
        Ausfuehren(strPfad, "RENBEDOR3.fgd", "INSERT INTO staLizenzen (IDLizenzen, Name, Ort, Lizenzkey, IDINTProduktgruppe, LastUpdateDatum) VALUES " &
                   "('L1', 'Muster GmbH', 'Berlin', 'KEY-1', 1, '2026-01-02 00:00:00'), ('L2', 'muster gmbh', 'Berlin', 'KEY-1', 1, NULL), ('L3', 'Muster GmbH', 'Berlin', 'KEY-1', 2, '2026-01-02 00:00:00')")

        ' CheckDBLizenzen returns a message naming the rows it removed: L2 matches L1 in name
        ' (ignoring case), Ort, key and product group 1, while L3 differs only in product group
        ' and so counts as a separate licence.
        Dim strMsg As String = CheckDBLizenzen(strPfad)

        Assert.Contains("L2", strMsg)
        Assert.Equal("L1,L3", Wert(strPfad, "RENBEDOR3.fgd", "SELECT group_concat(IDLizenzen) FROM (SELECT IDLizenzen FROM staLizenzen ORDER BY 1)"))
        ' L1 had an update date before the call, so the NULL here shows the check clears the date
        ' of the licence a duplicate was removed from, while L3 keeps its date.
        Assert.Equal(1L, Wert(strPfad, "RENBEDOR3.fgd", "SELECT count(*) FROM staLizenzen WHERE LastUpdateDatum IS NULL AND IDLizenzen = 'L1'"))
        Assert.Equal(1L, Wert(strPfad, "RENBEDOR3.fgd", "SELECT count(*) FROM staLizenzen WHERE LastUpdateDatum IS NOT NULL AND IDLizenzen = 'L3'"))
        ' The check also writes a log into the data folder; Single demands exactly one file
        ' matching RENBEDORDatenCheck*.log.
        Assert.Contains("L2", File.ReadAllText(Directory.GetFiles(strPfad, "RENBEDORDatenCheck*.log").Single()))
        ' nothing doubled: nothing to report
        Assert.Equal("", CheckDBLizenzen(strPfad))
    End Sub

    <Fact>
    Public Sub Datenpfad_und_Startzeit_kommen_so_zurueck_wie_gespeichert()
        ' The stored data path and start time are shared settings, so they are read first and
        ' written back in Finally.
        Dim strAltPfad As String = RegDatenlesen(), strAltZeit As String = RegDatenlesenUpdateTime()
        Dim strMsg As String = Nothing
        Try
            RegDatenschreiben("/tmp/FenriZoDaten", "0630", strMsg)
            ' An empty message after the write means it succeeded.
            Assert.Equal("", strMsg)
            Assert.Equal("/tmp/FenriZoDaten", RegDatenlesen())
            Assert.Equal("0630", RegDatenlesenUpdateTime())
        Finally
            RegDatenschreiben(strAltPfad, strAltZeit, strMsg)
        End Try
    End Sub

    <Fact>
    Public Sub CheckWriteAble_ist_falsch_fuer_einen_fehlenden_Ordner()
        Dim strPfad As String = NeuerOrdner()
        ' A folder just created by NeuerOrdner is writable; a path below it that was never created
        ' must give False.
        Assert.True(CheckWriteAble(strPfad))
        Assert.False(CheckWriteAble(Path.Combine(strPfad, "fehlt")))
    End Sub

End Class

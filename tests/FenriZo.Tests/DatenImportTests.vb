Imports System.IO
Imports System.Windows.Forms

' The import of a source folder into a new data folder, as frmFileCopy runs it.
Public Class DatenImportTests

    <Fact>
    Public Sub frmFileCopy_kopiert_Quellordner_uebernimmt_TEMP_Daten_und_fuellt_RENBEDOR3()
        Dim strQuelle As String = NeuerOrdner(), strPfad As String = NeuerOrdner()
        Dim strAlt As String = Vorlage("RENBEDOR2")
        File.Copy(strAlt, Path.Combine(strQuelle, "RENBEDOR.fgd"))
        File.Copy(strAlt, Path.Combine(strQuelle, "RENBEDOR2.fgd"))
        File.Copy(strAlt, Path.Combine(strQuelle, "TEMPFSV2.fgd"))
        MakeExtractDB("FSVIG", strQuelle, "TEMPFSVIG.fgd")
        MakeExtractDB("FSVIS", strQuelle, "TEMPFSVIS.fgd")
        Ausfuehren(strQuelle, "RENBEDOR2.fgd", "INSERT INTO vgProduktgruppe (IDProduktgruppe, IDINTProduktgruppe, Bezeichnung) VALUES ('PG1', 1, 'Schiene'); INSERT INTO staLizenzen (IDLizenzen, Name, Ort, Lizenzkey, IDINTProduktgruppe) VALUES ('L1', 'Muster GmbH', 'Berlin', 'KEY-1', 1)")
        Ausfuehren(strQuelle, "TEMPFSV2.fgd", "INSERT INTO vgProduktgruppe (IDProduktgruppe, IDINTProduktgruppe, Bezeichnung) VALUES ('PG2', 2, 'Strasse')")
        Ausfuehren(strQuelle, "TEMPFSVIG.fgd", "INSERT INTO staArtikelInhalt (ID) VALUES ('A1')")

        Using frmKopie As New frmFileCopy
            frmKopie.strPfad = strPfad
            frmKopie.strQuellPfad = strQuelle
            frmKopie.ShowDialog()
            Assert.Equal(12, frmKopie.proDateien.Value)
        End Using

        ' MakeDatenImportCD: TEMP rows added to their target files
        Assert.Equal("PG1,PG2", Wert(strPfad, "RENBEDOR2.fgd", "SELECT group_concat(IDProduktgruppe) FROM (SELECT IDProduktgruppe FROM vgProduktgruppe ORDER BY 1)"))
        Assert.Equal("A1", Wert(strPfad, "FSVIG.fgd", "SELECT group_concat(ID) FROM staArtikelInhalt"))
        ' MakeDatenimportRENBEDOR02: the new file the update and the settings dialog read
        Assert.Equal("PG1,PG2", Wert(strPfad, "RENBEDOR3.fgd", "SELECT group_concat(IDProduktgruppe) FROM (SELECT IDProduktgruppe FROM vgProduktgruppe ORDER BY 1)"))
        Assert.Equal("L1", Wert(strPfad, "RENBEDOR3.fgd", "SELECT group_concat(IDLizenzen) FROM staLizenzen"))
    End Sub

End Class

Friend Module FenriZoTestHilfe

    ' Data folder with one product group and its licence L1, as the settings dialog and the update read it.
    Friend Function DatenordnerMitLizenzen() As String
        Dim strPfad As String = NeuerOrdner()
        MakeExtractDB("RENBEDOR3", strPfad, "RENBEDOR3.fgd")
        File.WriteAllBytes(Path.Combine(strPfad, "RENBEDOR.fgd"), New Byte() {})
        Ausfuehren(strPfad, "RENBEDOR3.fgd", "INSERT INTO vgProduktgruppe (IDProduktgruppe, IDINTProduktgruppe, Bezeichnung) VALUES ('PG1', 1, 'Gruppe Eins');" &
            "INSERT INTO staLizenzen (IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTProduktgruppe)" &
            " VALUES ('L1', 'N1', 'Muster GmbH', 'Berlin', 'K1', 'R1', 'F1', '2024-01-02 00:00:00', '1', 1)")
        Return strPfad
    End Function

    ' Runs aktAktion on the first visible form of type T once a modal loop shows it; the form is
    ' closed afterwards in any case. The returned function stops the watch and hands back an
    ' exception of aktAktion.
    Friend Function BeimDialog(Of T As Form)(ByVal aktAktion As Action(Of T)) As Func(Of Exception)
        Dim exFehler As Exception = Nothing
        Dim tmrDialog As New Timer With {.Interval = 50}
        AddHandler tmrDialog.Tick,
            Sub()
                Dim frmDialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If frmDialog Is Nothing Then Exit Sub
                tmrDialog.Stop()
                Try
                    aktAktion(frmDialog)
                Catch ex As Exception
                    exFehler = ex
                Finally
                    If frmDialog.Visible Then frmDialog.Close()
                    tmrDialog.Dispose()
                End Try
            End Sub
        tmrDialog.Start()
        Return Function()
                   tmrDialog.Dispose()
                   Return exFehler
               End Function
    End Function

End Module

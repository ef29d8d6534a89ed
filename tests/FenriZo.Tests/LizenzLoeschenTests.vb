Imports System.IO
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

' Deleting a licence in the settings dialog: the row deleted in the list leaves the database
' through the DELETE that the command builder supplies during the adapter's Update.
Public Class LizenzLoeschenTests

    <Fact>
    Public Sub Geloeschte_Lizenz_verschwindet_aus_Liste_und_Datenbank()
        Dim strPfad As String = Path.Combine(Path.GetTempPath(), "LizenzLoeschenTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPfad)
        MakeExtractDB("RENBEDOR3", strPfad, "RENBEDOR3.fgd")
        File.WriteAllBytes(Path.Combine(strPfad, "RENBEDOR.fgd"), New Byte() {})
        Dim dbConn As New SqliteConnection("Data Source=" & Path.Combine(strPfad, "RENBEDOR3.fgd"))
        dbConn.Open()
        Dim dbCom As New SqliteCommand("INSERT INTO staLizenzen (IDLizenzen, Name, FreischaltungAm) VALUES ('L1', 'Bleibt', '2024-01-02 00:00:00'), ('L2', 'Weg', '2024-03-01 00:00:00')", dbConn)
        dbCom.ExecuteNonQuery()

        Dim strAlterPfad As String = RegDatenlesen()
        Dim strAlteZeit As String = RegDatenlesenUpdateTime()
        Dim strMsg As String = ""
        RegDatenschreiben(strPfad, "0630", strMsg)
        Dim frmEinstellungen As New frmDBLokalEingabe
        ' Answers each message box once its modal loop shows it: the delete question with its default
        ' button Yes, an error message (which would otherwise block the test) with OK.
        Dim tmrFrage As New Timer With {.Interval = 50}
        AddHandler tmrFrage.Tick,
            Sub()
                Dim frmFrage As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot frmEinstellungen AndAlso f.Visible)
                If frmFrage Is Nothing Then Exit Sub
                frmFrage.AcceptButton.PerformClick()
            End Sub
        Try
            frmEinstellungen.Show()
            Application.DoEvents()
            ' Sorted by FreischaltungAm, L2 is the second row.
            frmEinstellungen.dgLizenzen.SelectedRows.Clear()
            frmEinstellungen.dgLizenzen.SelectedRows.Add(1)
            tmrFrage.Start()
            frmEinstellungen.butLizenzDelete.PerformClick()

            dbCom.CommandText = "SELECT group_concat(IDLizenzen) FROM staLizenzen"
            Assert.Equal("L1", dbCom.ExecuteScalar())
            Assert.Equal(1, frmEinstellungen.dgLizenzen.Rows.Count)
        Finally
            tmrFrage.Dispose()
            frmEinstellungen.Dispose()
            dbConn.Dispose()
            RegDatenschreiben(strAlterPfad, strAlteZeit, strMsg)
        End Try
    End Sub

End Class

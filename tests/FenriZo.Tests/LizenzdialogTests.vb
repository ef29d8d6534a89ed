Imports System.IO
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

' The licence dialog as the settings dialog opens it: new and edited licences reach the
' database, and navigation stays within the rows.
Public Class LizenzdialogTests

    ''' <summary>
    ''' Opens its own connection to RENBEDOR3.fgd for each query and closes it afterwards, so every
    ''' call reads the file's current content.
    ''' </summary>
    Private Shared Function Abfrage(ByVal strPfad As String, ByVal strSQL As String) As DataTable
        Dim dtErgebnis As New DataTable
        Using dbConn As New SqliteConnection("Data Source=" & Path.Combine(strPfad, "RENBEDOR3.fgd"))
            dbConn.Open()
            Using da As New SqliteDataAdapter(strSQL, dbConn)
                da.Fill(dtErgebnis)
            End Using
        End Using
        Return dtErgebnis
    End Function

    <Fact>
    Public Sub Neue_und_bearbeitete_Lizenz_gehen_ueber_den_Dialog_in_die_Datenbank()
        Dim strAlterPfad As String = RegDatenlesen()
        Dim strAlteZeit As String = RegDatenlesenUpdateTime()
        Dim strMsg As String = ""
        Dim strPfad As String = DatenordnerMitLizenzen()
        RegDatenschreiben(strPfad, "0630", strMsg)
        Dim frmEinstellungen As New frmDBLokalEingabe With {.aktGeaendert = New clsGeaendert("", "", "", "")}
        Try
            frmEinstellungen.Show()
            Application.DoEvents()

            Dim strLeerBeimOeffnen As String = Nothing
            ' butLizenzNeu shows frmDBEingabe modally and PerformClick returns only after that
            ' dialog closes, so the watch must start first; its timer fills the fields and clicks
            ' butSchreiben inside the modal loop.
            Dim fehlerNeu = BeimDialog(Of frmDBEingabe)(
                Sub(frm)
                    ' Name, key and Freischaltung are joined as the dialog opens; an empty result
                    ' shows that a new licence starts with blank fields.
                    strLeerBeimOeffnen = frm.txtName.Text & frm.txtLizenzkey.Text & frm.txtFreischaltung.Text
                    frm.txtName.Text = "Neu Kunde"
                    frm.txtOrt.Text = "Köln"
                    frm.txtLizenzkey.Text = "K2"
                    frm.txtFreischaltung.Text = "F2"
                    frm.butSchreiben.PerformClick()
                End Sub)
            frmEinstellungen.butLizenzNeu.PerformClick()
            ' The returned function stops the watch and hands back any exception thrown in the
            ' actions; Null means they ran without error.
            Assert.Null(fehlerNeu())
            Assert.Equal("", strLeerBeimOeffnen)

            Dim dtNeu As DataTable = Abfrage(strPfad, "SELECT IDLizenzen, Ort, Freischaltung, FreischaltungAm FROM staLizenzen WHERE Name = 'Neu Kunde'")
            Assert.Equal(1, dtNeu.Rows.Count)
            Assert.Equal("Köln", dtNeu.Rows(0)("Ort"))
            Assert.NotEqual("", dtNeu.Rows(0)("IDLizenzen").ToString)
            ' FreischaltungAm is filled because a Freischaltung text was entered.
            Assert.False(IsDBNull(dtNeu.Rows(0)("FreischaltungAm")))
            ' The grid now lists L1 and the new licence.
            Assert.Equal(2, frmEinstellungen.dgLizenzen.Rows.Count)

            ' L1 (2024) sorts before the new licence, so it is the grid's first row.
            Dim strNameBeimOeffnen As String = Nothing
            Dim fehlerEdit = BeimDialog(Of frmDBEingabe)(
                Sub(frm)
                    strNameBeimOeffnen = frm.txtName.Text
                    frm.txtOrt.Text = "Bremen"
                    frm.butSchreiben.PerformClick()
                End Sub)
            frmEinstellungen.dgLizenzen.SelectedRows.Clear()
            frmEinstellungen.dgLizenzen.SelectedRows.Add(0)
            ' Edit opens the dialog on the selected grid row, here row 0, which is L1.
            frmEinstellungen.butLizenzEdit.PerformClick()
            Assert.Null(fehlerEdit())
            ' The name on opening shows the dialog loaded L1 and not the new licence.
            Assert.Equal("Muster GmbH", strNameBeimOeffnen)

            Dim dtAlle As DataTable = Abfrage(strPfad, "SELECT Ort, Freischaltung, FreischaltungAm FROM staLizenzen WHERE IDLizenzen = 'L1'")
            Assert.Equal("Bremen", dtAlle.Rows(0)("Ort"))
            ' An unchanged Freischaltung keeps its date.
            Assert.Equal(New Date(2024, 1, 2), dtAlle.Rows(0)("FreischaltungAm"))
            ' The edit changed L1 in place; the table still holds two rows.
            Assert.Equal(2, Abfrage(strPfad, "SELECT IDLizenzen FROM staLizenzen").Rows.Count)
        Finally
            frmEinstellungen.Dispose()
            ' The old settings are written back even when an assertion fails.
            RegDatenschreiben(strAlterPfad, strAlteZeit, strMsg)
        End Try
    End Sub

    <Fact>
    Public Sub Navigation_bleibt_an_erster_und_letzter_Lizenz_stehen()
        Dim dtLizenz As New DataTable
        ' An in-memory table with the licence columns; each column has the default String type, so
        ' the dates below are text.
        For Each strSpalte As String In New String() {"IDLizenzen", "Lizenznummer", "Name", "Ort", "Lizenzkey", "Registrierung", "Freischaltung", "FreischaltungAm", "IDLizenzart", "IDINTProduktgruppe"}
            dtLizenz.Columns.Add(strSpalte)
        Next
        dtLizenz.Rows.Add("B", "", "Zweite", "", "", "", "", "2024-02-01", "", "")
        dtLizenz.Rows.Add("A", "", "Erste", "", "", "", "", "2024-01-01", "", "")
        ' B is added before A, but the view sorts by FreischaltungAm; as ISO text "2024-01-01"
        ' sorts first, so A comes first.
        dtLizenz.DefaultView.Sort = "FreischaltungAm ASC"
        ' The dialog is opened with intArt 2 on licence A and given the table directly, without a
        ' database.
        Dim frm As New frmDBEingabe With {.aktGeaendert = New clsGeaendert("", "", "", ""), .intArt = 2, .strIDLizenzen = "A", .dtLizenz = dtLizenz}
        Try
            frm.Show()
            Application.DoEvents()
            ' "1 von 2" counts positions in the sorted view: A is first although it was added
            ' second.
            Assert.Equal("Lizenz 1 von 2", frm.txtLizenzanzahl.Text)

            ' Prev on the first licence stays there; Next twice from the first reaches the second
            ' and stops, giving "2 von 2".
            frm.butNavPrev.PerformClick()
            Assert.Equal("Erste", frm.txtName.Text)
            frm.butNavNext.PerformClick()
            frm.butNavNext.PerformClick()
            Assert.Equal("Zweite", frm.txtName.Text)
            Assert.Equal("Lizenz 2 von 2", frm.txtLizenzanzahl.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class

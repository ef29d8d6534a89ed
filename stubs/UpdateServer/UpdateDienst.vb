' Stand-in for the maker's RENBEDOR update and licence server (it cannot be had): the web service
' behind RENBEDORService.asmx. It answers from the SQLite files of its data folder
' (RENBEDOR3.fgd and FSVWB.fgd in the client's table layouts, the required software version
' per product in vgSoftwareClient, UpdateServer.fgd for its update log) and, as licence server, refuses every licence key.
Imports System.Web.Services
Imports System.Security.Cryptography
Imports Mono.Data.Sqlite

<WebService([Namespace]:="http://tempuri.org/")> _
<WebServiceBinding(Name:="RENBEDORServiceSoap", [Namespace]:="http://tempuri.org/")> _
Public Class UpdateDienst
    Inherits WebService

    ' Der feste Schlüsselsatz, mit dem der Client reine Inhaltsabfragen stellt
    Private Const strINFOName As String = "INFO"
    Private Const strINFOLizenzkey As String = "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF"
    Private Const strINFORegistrierkey As String = "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE"
    Private Const strINFOFreischaltkey As String = "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD"

    Private Const strMeldungLizenz As String = "Die Lizenz wurde vom RENBEDOR Server nicht bestätigt. Bitte wenden Sie sich an die RENBEDOR Hotline."

    ' Inhaltstabellen einer Produktgruppe: Tabelle, Spalten wie beim Client, Quelle mit Alias t,
    ' Bedingung (? = Produktgruppe) und die Spalte mit dem Änderungsdatum ("" = ohne Stichdatum)
    Private Shared ReadOnly arrInhalt(,) As String = { _
        {"vgProduktgruppe", "IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, IDBaumArt, CD, Intern, SortierungArtikelgruppen, NurArtikelgruppen, Stichtag, nAktiv, Locked, Aenderung, AenderungVon", "vgProduktgruppe t", "", "Aenderung"}, _
        {"staLizenzenNews", "IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon", "staLizenzenNews t", "", "Aenderung"}, _
        {"vgArtikelLink", "IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum", "vgArtikelLink t", "", "Aenderungsdatum"}, _
        {"staCDProduktion", "IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv", "staCDProduktion t", "t.IDProduktgruppe = ?", "Erstelldatum"}, _
        {"staProduktgruppenstruktur", "IDProduktgruppenStruktur, IDProduktgruppenStrukturParent, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, GBTitel, Ausgabedatum, Ausserkraftdatum, Umbruch, nAnzeigen, nAktiv, Sortierung", "staProduktgruppenstruktur t", "t.IDProduktgruppe = ?", "Ausgabedatum"}, _
        {"staProduktgruppenstrukturAusnahmen", "IDProduktgruppenStrukturAusnahmen, IDProduktgruppenStruktur, IDProduktgruppe, KK, UU, RR, NUMMER, IDArt, Titel, BeschreibungRTF, Ausgabedatum, Aenderungsdatum, ErsetztAm, Ausserkraftdatum, nAnzeigen, nAktiv", "staProduktgruppenstrukturAusnahmen t", "t.IDProduktgruppe = ?", "Aenderungsdatum"}, _
        {"staProduktVersionen", "IDProduktVersion, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichdatum, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv", "staProduktVersionen t INNER JOIN staProduktgruppenstruktur s ON t.IDProduktgruppenStruktur = s.IDProduktgruppenStruktur", "s.IDProduktgruppe = ?", "Aenderungsdatum"}, _
        {"staProduktVersionenArtikel", "IDProduktArtikel, IDProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum", "(staProduktVersionenArtikel t INNER JOIN staProduktVersionen v ON t.IDProduktVersion = v.IDProduktVersion) INNER JOIN staProduktgruppenstruktur s ON v.IDProduktgruppenStruktur = s.IDProduktgruppenStruktur", "s.IDProduktgruppe = ?", "AenderungsdatumIntern"}, _
        {"staProduktgruppenArtikelgruppen", "IDArtikelgruppe, IDArtikelgruppeParent, IDProduktgruppe, Bezeichnung, Langtext, CD, OrdnungDESC, Sortierung, nAktiv", "staProduktgruppenArtikelgruppen t", "t.IDArtikelgruppeParent = ?", ""}, _
        {"staProduktgruppenArtikelgruppenArtikel", "IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, nAktiv", "staProduktgruppenArtikelgruppenArtikel t INNER JOIN staProduktgruppenArtikelgruppen g ON t.IDArtikelgruppe = g.IDArtikelgruppe", "g.IDArtikelgruppeParent = ?", "AenderungsdatumIntern"}, _
        {"pubRENBEDORAktuellStrasse", "IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv", "pubRENBEDORAktuellStrasse t", "", "AenderungsdatumIntern"}, _
        {"pubRENBEDORAktuellSchiene", "IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv", "pubRENBEDORAktuellSchiene t", "", "AenderungsdatumIntern"}}

    <WebMethod()> _
    Public Function CheckSoftware(ByVal intProdukt As Integer) As Double
        Dim objVersion As Object = Ausfuehren("RENBEDOR3", "SELECT Version FROM vgSoftwareClient WHERE IDSoftwareClient = ?", CStr(intProdukt))
        If objVersion Is Nothing OrElse IsDBNull(objVersion) Then Return 0
        Return CDbl(objVersion)
    End Function

    <WebMethod()> _
    Public Function UpdateStart(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientInfo As DataSet) As UpdateStartDetail
        Dim aktDetail As New UpdateStartDetail
        Dim strClientInfo As String = ""
        If dsClientInfo IsNot Nothing Then strClientInfo = dsClientInfo.GetXml()
        aktDetail.strIntern = CStr(Ausfuehren("UpdateServer", "INSERT INTO srvUpdateLog (Name, Ort, MachineID, Lizenzkey, ClientInfo, Start) VALUES (?, ?, ?, ?, ?, ?); SELECT last_insert_rowid()", strName, strOrt, strMachineID, strLizenzkey, strClientInfo, Now))
        Return aktDetail
    End Function

    <WebMethod()> _
    Public Sub UpdateEnde(ByVal strIntern As String, ByVal strEndeCode As String, ByVal strLogText As String)
        Ausfuehren("UpdateServer", "UPDATE srvUpdateLog SET Ende = ?, EndeCode = ?, LogText = ? WHERE IDUpdateLog = ?", Now, strEndeCode, strLogText, strIntern)
    End Sub

    <WebMethod()> _
    Public Function CheckLicenseZusatz(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String) As LizenzWebDetail
        Dim aktDetail As New LizenzWebDetail
        aktDetail.strMeldung = "Für diese Lizenz ist kein Lizenzzusatz freigegeben. " & strMeldungLizenz
        Return aktDetail
    End Function

    <WebMethod()> _
    Public Function ReAktivateLicense(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String) As LizenzWebDetail
        Dim aktDetail As New LizenzWebDetail
        aktDetail.strMeldung = "Die Lizenz kann nicht reaktiviert werden. " & strMeldungLizenz
        Return aktDetail
    End Function

    <WebMethod()> _
    Public Function CheckLizenz(ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckLizenzDetail
        Dim aktDetail As New CheckLizenzDetail
        aktDetail.strMeldung = "Der Lizenzschlüssel ist ungültig. " & strMeldungLizenz
        Return aktDetail
    End Function

    <WebMethod()> _
    Public Function CheckAppLizenz(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckAppLizenzDetail
        Dim aktDetail As New CheckAppLizenzDetail
        aktDetail.strMeldung = "Der Einzelplatz-Lizenzschlüssel ist ungültig. " & strMeldungLizenz
        Return aktDetail
    End Function

    <WebMethod()> _
    Public Function UpdateProduktgruppenDaten(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        Dim aktDetail As New UpdateWebDetail
        aktDetail.strMeldung = InfoMeldung(strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)
        If aktDetail.strMeldung <> "" Then Return aktDetail
        aktDetail.dsServerDaten = New DataSet
        Tabelle(aktDetail.dsServerDaten, "RENBEDOR3", "vgProduktgruppe", "SELECT " & arrInhalt(0, 1) & " FROM vgProduktgruppe ORDER BY Bezeichnung")
        Return aktDetail
    End Function

    ' Alle Inhaltstabellen der Produktgruppe, soweit ihr Änderungsdatum bis zum Stichdatum reicht
    ' (fehlende Zeilen gelten beim Client als gelöscht)
    <WebMethod()> _
    Public Function UpdateServerDaten(ByVal strIDProduktgruppe As String, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        Dim aktDetail As New UpdateWebDetail
        aktDetail.strMeldung = InfoMeldung(strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)
        If aktDetail.strMeldung <> "" Then Return aktDetail
        aktDetail.dsServerDaten = New DataSet
        For i As Integer = 0 To arrInhalt.GetUpperBound(0)
            Dim lstWerte As New List(Of Object)
            Dim lstBedingung As New List(Of String)
            If arrInhalt(i, 3) <> "" Then
                lstBedingung.Add(arrInhalt(i, 3))
                lstWerte.Add(strIDProduktgruppe)
            End If
            If arrInhalt(i, 4) <> "" Then
                lstBedingung.Add("(t." & arrInhalt(i, 4) & " IS NULL OR t." & arrInhalt(i, 4) & " <= ?)")
                lstWerte.Add(datStichdatum)
            End If
            Dim strSQL As String = "SELECT t." & arrInhalt(i, 1).Replace(", ", ", t.") & " FROM " & arrInhalt(i, 2)
            If lstBedingung.Count > 0 Then strSQL = strSQL & " WHERE " & String.Join(" AND ", lstBedingung.ToArray)
            Tabelle(aktDetail.dsServerDaten, "RENBEDOR3", arrInhalt(i, 0), strSQL, lstWerte.ToArray)
        Next
        Return aktDetail
    End Function

    ' bolKopfdaten: die Wörterbuchausgaben, sonst Begriffe und Links der Ausgabe strIDWoerterbuchProduktion
    <WebMethod()> _
    Public Function UpdateWBDaten(ByVal strIDWoerterbuchProduktion As String, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal bolKopfdaten As Boolean) As UpdateWebDetail
        Dim aktDetail As New UpdateWebDetail
        aktDetail.strMeldung = InfoMeldung(strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)
        If aktDetail.strMeldung <> "" Then Return aktDetail
        aktDetail.dsServerDaten = New DataSet
        If bolKopfdaten Then
            Tabelle(aktDetail.dsServerDaten, "FSVWB", "staWoerterbuchProduktion", "SELECT p.IDWoerterbuchProduktion, p.Bezeichnung, p.Bemerkung, p.Erstelldatum, p.Stichdatum, p.Aenderungsdatum," & _
                " (SELECT COUNT(*) FROM staWoerterbuchProduktionInhalt i WHERE i.IDWoerterbuchProduktion = p.IDWoerterbuchProduktion) AS CountBegriffe," & _
                " (SELECT COUNT(*) FROM staWoerterbuchProduktionLinks l WHERE l.IDWoerterbuchProduktion = p.IDWoerterbuchProduktion) AS CountLink, p.nAktiv FROM staWoerterbuchProduktion p")
        Else
            Tabelle(aktDetail.dsServerDaten, "FSVWB", "staWoerterbuchProduktionInhalt", "SELECT * FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?", strIDWoerterbuchProduktion)
            Tabelle(aktDetail.dsServerDaten, "FSVWB", "staWoerterbuchProduktionLinks", "SELECT * FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?", strIDWoerterbuchProduktion)
        End If
        Return aktDetail
    End Function

    ' "" für den festen INFO-Schlüsselsatz, sonst die Ablehnung: jeder andere Schlüssel gilt nicht
    Private Function InfoMeldung(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As String
        If strName = strINFOName And strOrt = strINFOName And strLizenzkey = strINFOLizenzkey And strRegistrierkey = strINFORegistrierkey And strFreischaltkey = strINFOFreischaltkey Then Return ""
        Return "Für diesen Lizenzschlüssel werden keine Daten bereitgestellt. " & strMeldungLizenz
    End Function

    ' führt strSQL auf <Daten>/<strDB>.fgd aus und gibt den ersten Wert zurück
    Private Function Ausfuehren(ByVal strDB As String, ByVal strSQL As String, ByVal ParamArray arrWerte() As Object) As Object
        Using myConn As New SqliteConnection("Data Source=" & DatenPfad(strDB & ".fgd"))
            myConn.Open()
            Using myCmd As SqliteCommand = Befehl(strSQL, myConn, arrWerte)
                Return myCmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' liest die Zeilen von strSQL als Tabelle strTabelle in ds und setzt bei jeder Datei, die in
    ' <Daten>/Dateien liegt, den Link (Adresse dieses Servers) und md5FGD (MD5 der Datei, hex)
    Private Sub Tabelle(ByVal ds As DataSet, ByVal strDB As String, ByVal strTabelle As String, ByVal strSQL As String, ByVal ParamArray arrWerte() As Object)
        Using myConn As New SqliteConnection("Data Source=" & DatenPfad(strDB & ".fgd"))
            myConn.Open()
            Using myCmd As SqliteCommand = Befehl(strSQL, myConn, arrWerte)
                Using daData As New SqliteDataAdapter(myCmd)
                    daData.Fill(ds, strTabelle)
                End Using
            End Using
        End Using
        Dim dtTabelle As DataTable = ds.Tables(strTabelle)
        For Each colLink As DataColumn In dtTabelle.Columns
            Dim strDateiSpalte As String = colLink.ColumnName.Substring(0, Math.Max(colLink.ColumnName.Length - 4, 0)) & "Datei"
            If Not colLink.ColumnName.EndsWith("Link") Or Not dtTabelle.Columns.Contains(strDateiSpalte) Then Continue For
            For Each rowDaten As DataRow In dtTabelle.Rows
                If IsDBNull(rowDaten.Item(strDateiSpalte)) Then Continue For
                Dim strDatei As String = DatenPfad(Path.Combine("Dateien", CStr(rowDaten.Item(strDateiSpalte))))
                If Not File.Exists(strDatei) Then Continue For
                rowDaten.Item(colLink) = "http://" & Context.Request.Headers("Host") & "/Dateien/" & Uri.EscapeDataString(CStr(rowDaten.Item(strDateiSpalte)))
                If dtTabelle.Columns.Contains("md5FGD") Then
                    Using md5 As MD5 = MD5.Create()
                        rowDaten.Item("md5FGD") = BitConverter.ToString(md5.ComputeHash(File.ReadAllBytes(strDatei))).Replace("-", "").ToLowerInvariant
                    End Using
                End If
            Next
        Next
    End Sub

    Private Function Befehl(ByVal strSQL As String, ByVal myConn As SqliteConnection, ByVal arrWerte() As Object) As SqliteCommand
        Dim myCmd As New SqliteCommand(strSQL, myConn)
        For Each objWert As Object In arrWerte
            myCmd.Parameters.AddWithValue(Nothing, objWert)
        Next
        Return myCmd
    End Function

    Private Function DatenPfad(ByVal strName As String) As String
        Return Path.Combine(CStr(AppDomain.CurrentDomain.GetData("UpdateServerDaten")), strName)
    End Function

End Class

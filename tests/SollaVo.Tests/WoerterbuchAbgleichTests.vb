Imports System.Linq
Imports SollaVo

''' <summary>
''' SollaVo's dictionary compare (MakeWBServerClientAbgleich) on SQLite files made from the
''' templates of the build.
''' </summary>
Public Class WoerterbuchAbgleichTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test method, so each fact gets its own empty temporary
    ''' folder under the system temp path.
    ''' </summary>
    Private ReadOnly strPfad As String = NeuerOrdner()

    ''' <summary>
    ''' The data folder and connection string are module globals that MakeWBServerClientAbgleich
    ''' reads. They are set here before any test code runs, and assembly-wide test parallelization
    ''' is turned off because of them.
    ''' </summary>
    Public Sub New()
        strSYSDBPfad = strPfad
        SetConnectionString(strPfad)
    End Sub

    ''' <summary>
    ''' Recursive delete removes FSVWB.fgd and RENBEDOR3.fgd along with the folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(strPfad, True)
    End Sub

    ''' <summary>
    ''' Each call writes one local header into FSVWB.fgd, with Stichdatum fixed at 2024-01-01 and
    ''' CountLink 0. It also writes one app article with ID "A" &amp; strID into RENBEDOR3.fgd. The
    ''' values bind to the ? placeholders by position, and bolAktiv is an Object so that
    ''' DBNull.Value can be passed.
    ''' </summary>
    Private Sub KopfClient(ByVal strID As String, ByVal strBez As String, ByVal datAenderung As Date, ByVal intBegriffe As Integer, ByVal bolAktiv As Object)
        Ausfuehren(strPfad, "FSVWB.fgd", "INSERT INTO staWoerterbuchProduktion (IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv) VALUES (?, ?, ?, ?, ?, 0, ?)",
                   strID, strBez, New Date(2024, 1, 1), datAenderung, intBegriffe, bolAktiv)
        Ausfuehren(strPfad, "RENBEDOR3.fgd", "INSERT INTO staAppArtikel (IDArtikel, IDWoerterbuchProduktion) VALUES (?, ?)", "A" & strID, strID.ToLower())
    End Sub

    ''' <summary>
    ''' The values must follow the column order built below: ID, Bezeichnung, Bemerkung "",
    ''' Erstelldatum NULL, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink 0, nAktiv False.
    ''' </summary>
    Private Sub KopfServer(ByVal dt As DataTable, ByVal strID As String, ByVal strBez As String, ByVal datAenderung As Date, ByVal intBegriffe As Integer)
        dt.Rows.Add(strID, strBez, "", DBNull.Value, New Date(2024, 1, 1), datAenderung, intBegriffe, 0, False)
    End Sub

    <Fact>
    Public Sub Abgleich_markiert_Aenderung_Neu_Loeschung_und_Zaehlerdifferenz()
        ' Both files must exist before KopfClient inserts into them.
        MakeExtractDB("FSVWB", strPfad, "FSVWB.fgd")
        IO.File.Copy(Vorlage("RENBEDOR3"), IO.Path.Combine(strPfad, "RENBEDOR3.fgd"))
        Dim datAlt As New Date(2024, 1, 1)
        ' The app articles refer to the headers in lower case: Jet matches text without regard to case.
        KopfClient("WB1", "Alt", datAlt, 0, False)
        KopfClient("WB2", "Gleich", datAlt, 0, False)
        KopfClient("WB3", "Fehlt am Server", datAlt, 0, False)
        ' WB5 claims 2 terms, but only content row I5 is written below, so its count disagrees
        ' with its rows. WB6 claims 1 and gets exactly one row, I6.
        KopfClient("WB5", "Zwei Begriffe", datAlt, 2, False)
        ' A NULL nAktiv here is compared with False on the server.
        KopfClient("WB6", "Unverändert", datAlt, 1, DBNull.Value)
        Ausfuehren(strPfad, "FSVWB.fgd", "INSERT INTO staWoerterbuchProduktionInhalt (IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion) VALUES ('I5', 'WB5')")
        Ausfuehren(strPfad, "FSVWB.fgd", "INSERT INTO staWoerterbuchProduktionInhalt (IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion) VALUES ('I6', 'WB6')")

        Dim dsServer As New DataSet
        Dim dt As DataTable = dsServer.Tables.Add("staWoerterbuchProduktion")
        dt.Columns.Add("IDWoerterbuchProduktion", GetType(String))
        dt.Columns.Add("Bezeichnung", GetType(String))
        dt.Columns.Add("Bemerkung", GetType(String))
        dt.Columns.Add("Erstelldatum", GetType(Date))
        dt.Columns.Add("Stichdatum", GetType(Date))
        dt.Columns.Add("Aenderungsdatum", GetType(Date))
        dt.Columns.Add("CountBegriffe", GetType(Integer))
        dt.Columns.Add("CountLink", GetType(Integer))
        dt.Columns.Add("nAktiv", GetType(Boolean))
        KopfServer(dt, "WB1", "Neu", datAlt, 0)
        KopfServer(dt, "WB2", "Gleich", New Date(2024, 6, 1), 0)
        KopfServer(dt, "WB4", "Neu am Server", datAlt, 3)
        KopfServer(dt, "WB5", "Zwei Begriffe", datAlt, 2)
        KopfServer(dt, "WB6", "Unverändert", datAlt, 1)

        Dim dsClientUp As DataSet = Nothing
        ' "YES" is the expected return here, and dsClientUp is filled with the flagged headers.
        Assert.Equal("YES", MakeWBServerClientAbgleich(dsClientUp, dsServer))

        Dim dtUp As DataTable = dsClientUp.Tables("staWoerterbuchProduktion")
        ' The lambda lists the set up* columns in a fixed order, so WB4 yields
        ' "upAenderung,upNeu,upDownload". Single throws if an ID is missing or appears twice.
        Dim Flags = Function(strID As String) As String
                        Dim row As DataRow = dtUp.Select("IDWoerterbuchProduktion = '" & strID & "'").Single()
                        Return String.Join(",", {"upAenderung", "upNeu", "upDownload", "upDelete"}.Where(Function(c) CBool(row(c))))
                    End Function
        ' Name only changed: no download. Date changed: download. Count differs from the rows: download.
        Assert.Equal("upAenderung", Flags("WB1"))
        ' The server's name replaces the local one in the returned row.
        Assert.Equal("Neu", dtUp.Select("IDWoerterbuchProduktion = 'WB1'")(0)("Bezeichnung"))
        Assert.Equal("upAenderung,upDownload", Flags("WB2"))
        ' WB3 exists only locally, so it is marked for deletion.
        Assert.Equal("upAenderung,upDelete", Flags("WB3"))
        ' WB4 exists only on the server, so it is marked as new and for download.
        Assert.Equal("upAenderung,upNeu,upDownload", Flags("WB4"))
        Assert.Equal("upAenderung,upDownload", Flags("WB5"))
        ' NULL against False or "" is no change.
        Assert.Equal(5, dtUp.Rows.Count)

        ' A data file whose app articles cannot be read gives an error, not a compare against no headers.
        Ausfuehren(strPfad, "RENBEDOR3.fgd", "DROP TABLE staAppArtikel")
        ' Any exception type satisfies the assertion.
        Assert.ThrowsAny(Of Exception)(Function() MakeWBServerClientAbgleich(New DataSet, dsServer))
    End Sub

End Class

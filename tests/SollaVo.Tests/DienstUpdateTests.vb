Imports SollaVo

''' <summary>
''' The service's daily run: the half-year reference date and UpdateWebStart on the
''' single-user licences of a data folder.
''' </summary>
Public Class DienstUpdateTests

    ' Ein Datum am 1. März / 1. September zählt noch zum vorigen Halbjahr.
    <Theory>
    <InlineData("2020-03-01 12:00", "2019-03-01 23:59:59")>
    <InlineData("2020-03-02 00:00", "2019-09-01 23:59:59")>
    <InlineData("2020-09-01 12:00", "2019-09-01 23:59:59")>
    <InlineData("2020-09-02 00:00", "2020-03-01 23:59:59")>
    Public Sub GetLetzterStichtag_Halbjahresgrenzen(ByVal strDatum As String, ByVal strErwartet As String)
        Dim fmt As New Globalization.DateTimeFormatInfo
        Assert.Equal(Date.Parse(strErwartet, fmt), GetLetzterStichtag(Date.Parse(strDatum, fmt)))
    End Sub

    <Fact>
    Public Sub UpdateWebStart_meldet_die_abgelehnte_Einzelbezugs_Lizenz()
        Dim strPfad As String = NeuerOrdner()
        Try
            ' die leere Vorlage, die der Build aus Datenbank/RENBEDOR3.sql macht
            IO.File.Copy(Vorlage("RENBEDOR3"), IO.Path.Combine(strPfad, "RENBEDOR3.fgd"))
            Ausfuehren(strPfad, "RENBEDOR3.fgd", "INSERT INTO staAppLizenzen (IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, IDLizenzart) VALUES ('A1', '1', 'Muster', 'Berlin', '11111-22222-33333-44444-55555-66666', '3')")
            strSYSDBPfad = strPfad
            SetConnectionString(strPfad)

            Dim strErr As String = Nothing
            Dim bolOK As Boolean
            UpdateWebStart(strErr, bolOK)

            Assert.True(bolOK)
            Assert.Contains("Der Einzelbezugs-Lizenzschlüssel 11111-22222-33333-44444-55555-66666 ist nicht gültig.", strErr)
        Finally
            IO.Directory.Delete(strPfad, True)
        End Try
    End Sub

End Class

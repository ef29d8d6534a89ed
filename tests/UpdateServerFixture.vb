Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

' Starts the update-server stand-in (stubs/UpdateServer) for a test run on a free local port,
' with an empty data folder that the tests fill, and points the program's URL setting at it.
' Test classes that use it join the collection "UpdateServer" and so share one server.
Public Class UpdateServerFixture
    Implements IDisposable

    Public ReadOnly strDaten As String
    Public ReadOnly strUrl As String
    Private ReadOnly prcServer As Process

    Public Sub New()
        strDaten = Path.Combine(Path.GetTempPath(), "UpdateServer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDaten)

        Dim lsnFrei As New TcpListener(IPAddress.Loopback, 0)
        lsnFrei.Start()
        Dim intPort As Integer = CType(lsnFrei.LocalEndpoint, IPEndPoint).Port
        lsnFrei.Stop()

        Dim psiServer As New ProcessStartInfo("mono", """" & Path.Combine(Projektordner(), "stubs", "UpdateServer", "bin", "UpdateServer.exe") & """ " & intPort & " """ & strDaten & """")
        psiServer.UseShellExecute = False
        psiServer.RedirectStandardOutput = True
        prcServer = Process.Start(psiServer)
        ' die erste Zeile meldet, dass der Server Anfragen annimmt
        Dim strZeile As String = prcServer.StandardOutput.ReadLine()
        If strZeile Is Nothing OrElse Not strZeile.StartsWith("UpdateServer bereit") Then Throw New InvalidOperationException("UpdateServer startet nicht")
        strUrl = "http://127.0.0.1:" & intPort & "/RENBEDORService.asmx"

        ' in die Konfigurationsdatei dieses Testlaufs, aus der RENBEDORService die Adresse liest
        Dim cfgTest As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        cfgTest.AppSettings.Settings.Remove("RENBEDORServiceUrl")
        cfgTest.AppSettings.Settings.Add("RENBEDORServiceUrl", strUrl)
        cfgTest.Save()
    End Sub

    ' führt strSQL auf <Daten>/<strDB>.fgd aus (RENBEDOR3, FSVWB oder UpdateServer)
    Public Sub Ausfuehren(ByVal strDB As String, ByVal strSQL As String, ByVal ParamArray arrWerte() As Object)
        TestHilfe.Ausfuehren(strDaten, strDB & ".fgd", strSQL, arrWerte)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        prcServer.Kill()
        prcServer.WaitForExit()
        Directory.Delete(strDaten, True)
    End Sub

End Class

<CollectionDefinition("UpdateServer")>
Public Class UpdateServerCollection
    Implements ICollectionFixture(Of UpdateServerFixture)
End Class

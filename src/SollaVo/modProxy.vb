Imports System.Net

''' <summary>
''' Proxydaten (Server, Port, Benutzer, Passwort) im selben Registryschlüssel wie Datenpfad und
''' Startzeit (modGetSetRegistryLocalServer), damit Dienst und Verwaltungsprogramm sie teilen.
''' </summary>
Module modProxy

    ' liest die gespeicherten Proxydaten, True wenn ein Proxyserver eingetragen ist
    Public Function ProxyDatenlesen(ByRef strServer As String, ByRef strPort As String, ByRef strUser As String, ByRef strPasswort As String) As Boolean
        strServer = RegWertlesen("ProxyServer")
        strPort = RegWertlesen("ProxyPort")
        strUser = RegWertlesen("ProxyUser")
        strPasswort = RegWertlesen("ProxyPasswort")
        ProxyDatenlesen = (strServer <> "")
    End Function

    ' schreibt die Proxydaten (ein leerer Server heißt: kein Proxy), strMsg bleibt "" wenn alles geschrieben wurde
    Public Sub ProxyDatenschreiben(ByVal strServer As String, ByVal strPort As String, ByVal strUser As String, ByVal strPasswort As String, ByRef strMsg As String)
        strMsg = RegWerteschreiben(New String() {"ProxyServer", "ProxyPort", "ProxyUser", "ProxyPasswort"}, New String() {strServer, strPort, strUser, strPasswort})
    End Sub

    ''' <summary>
    ''' Setzt den gespeicherten Proxy für alle Webserviceaufrufe (WebRequest.DefaultWebProxy, den
    ''' der RENBEDORService verwendet). Ohne gespeicherten Proxy wird direkt verbunden.
    ''' </summary>
    Public Sub GetProxydaten()
        Dim strServer As String = "", strPort As String = "", strUser As String = "", strPasswort As String = ""
        Dim aktProxy As WebProxy

        If Not ProxyDatenlesen(strServer, strPort, strUser, strPasswort) Then
            WebRequest.DefaultWebProxy = Nothing
            Exit Sub
        End If
        If strPort <> "" Then
            aktProxy = New WebProxy(strServer, CInt(strPort))
        Else
            aktProxy = New WebProxy(strServer)
        End If
        If strUser <> "" Then
            aktProxy.Credentials = New NetworkCredential(strUser, strPasswort)
        End If
        WebRequest.DefaultWebProxy = aktProxy
    End Sub

End Module

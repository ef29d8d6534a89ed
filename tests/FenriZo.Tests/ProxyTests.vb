Imports System.Net

' The proxy dialog as the settings dialog opens it; GetProxydaten applies what it saved.
Public Class ProxyTests

    ''' <summary>
    ''' Fills the proxy dialog and confirms it with OK; openProxy shows the dialog modally, so the
    ''' watch is set up before the call.
    ''' </summary>
    Private Shared Sub ProxyEintragen(ByVal strServer As String, ByVal strPort As String, ByVal strUser As String, ByVal strPasswort As String)
        Dim fehler = BeimDialog(Of frmOPTKonfiguration)(
            Sub(frm)
                frm.txtServer.Text = strServer
                frm.txtPort.Text = strPort
                frm.txtUser.Text = strUser
                frm.txtPasswort.Text = strPasswort
                frm.butOK.PerformClick()
            End Sub)
        frmDBLokalEingabe.openProxy(Nothing)
        ' Null means filling the fields and clicking OK raised no exception.
        Assert.Null(fehler())
    End Sub

    <Fact>
    Public Sub Gespeicherter_Proxy_gilt_fuer_Webaufrufe_und_leerer_Server_verbindet_direkt()
        Dim strServer As String = "", strPort As String = "", strUser As String = "", strPasswort As String = ""
        ' The stored proxy settings are read into the four strings so Finally can write them back.
        ProxyDatenlesen(strServer, strPort, strUser, strPasswort)
        ' The process-wide default proxy is kept too, because GetProxydaten replaces it.
        Dim aktAlterProxy As IWebProxy = WebRequest.DefaultWebProxy
        Try
            ProxyEintragen("proxy.local", "3128", "hans", "geheim")
            GetProxydaten()
            Dim aktProxy As WebProxy = Assert.IsType(Of WebProxy)(WebRequest.DefaultWebProxy)
            Assert.Equal("proxy.local", aktProxy.Address.Host)
            ' The port comes from the text "3128".
            Assert.Equal(3128, aktProxy.Address.Port)
            Dim aktAnmeldung As NetworkCredential = DirectCast(aktProxy.Credentials, NetworkCredential)
            Assert.Equal("hans", aktAnmeldung.UserName)
            Assert.Equal("geheim", aktAnmeldung.Password)

            ProxyEintragen("", "", "", "")
            GetProxydaten()
            ' With an empty server no proxy is set: DefaultWebProxy is Nothing, so web calls go
            ' direct.
            Assert.Null(WebRequest.DefaultWebProxy)
        Finally
            Dim strMsg As String = ""
            ProxyDatenschreiben(strServer, strPort, strUser, strPasswort, strMsg)
            WebRequest.DefaultWebProxy = aktAlterProxy
        End Try
    End Sub

End Class

''' <summary>
''' Proxy Einstellungen: Server, Port, Benutzer und Passwort, die GetProxydaten vor jedem
''' Webserviceaufruf anwendet. Ein leerer Server heißt direkte Verbindung.
''' </summary>
Public Class frmOPTKonfiguration

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.RENBEDORIcon
    End Sub

    Private Sub frmOPTKonfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strServer As String = "", strPort As String = "", strUser As String = "", strPasswort As String = ""
        ' The four variables start as "", so any value ProxyDatenlesen leaves unset shows as an
        ' empty field.
        modProxy.ProxyDatenlesen(strServer, strPort, strUser, strPasswort)
        txtServer.Text = strServer
        txtPort.Text = strPort
        txtUser.Text = strUser
        txtPasswort.Text = strPasswort
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim strMsg As String = ""
        modProxy.ProxyDatenschreiben(txtServer.Text, txtPort.Text, txtUser.Text, txtPasswort.Text, strMsg)
        ' A non-empty strMsg keeps the dialog open with the entries intact for a retry; only a
        ' successful write closes it.
        If strMsg <> "" Then
            MsgBox("Es konnten die Daten nicht geschrieben werden:" & vbCrLf & vbCrLf & strMsg, MsgBoxStyle.Critical)
        Else
            Close()
        End If
    End Sub

    Private Sub butAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbrechen.Click
        ' Cancel writes nothing, so the stored proxy data stay as they were.
        Close()
    End Sub
End Class

''' <summary>
''' Hauptformular von My.Application. Es bleibt unsichtbar: beim Laden öffnet es die Einstellungen,
''' danach das Web Update, und schließt sich (und damit das Programm), sobald dieses geschlossen ist.
''' </summary>
Public Class frmHaupt

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.RENBEDORIcon
    End Sub

    Private Sub frmHaupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Einstellungen beim Programmstart
        Dim aktGeaendert As New clsGeaendert("", "", "", "")
        Dim frmEinstellungen As New frmDBLokalEingabe
        frmEinstellungen.bolStart = True
        frmEinstellungen.aktGeaendert = aktGeaendert
        frmEinstellungen.StartPosition = FormStartPosition.CenterScreen
        frmEinstellungen.ShowDialog()
        frmEinstellungen.Dispose()

        If aktGeaendert.IDHaupt <> "Close" Then
            strSYSDBPfad = modGetSetRegistryLocalServer.RegDatenlesen()
            SetConnectionString(strSYSDBPfad)

            'Web Update
            Dim frmUpdate As New frmLokalWebUpdate
            frmUpdate.aktfrmHaupt = Me
            frmUpdate.StartPosition = FormStartPosition.CenterScreen
            frmUpdate.ShowDialog()
            frmUpdate.Dispose()
        End If

        Me.Close()
    End Sub
End Class

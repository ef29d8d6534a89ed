Imports System.IO
''' <summary>
''' Fortschrittsfenster des Datenimports: kopiert die Dateien und Ordner von strQuellPfad nach
''' strPfad, ergänzt fehlende Datenbanken aus den Vorlagen und übernimmt dann die Daten
''' (MakeDatenImportCD, danach RENBEDOR2.fgd in RENBEDOR3.fgd). Schließt sich danach selbst.
''' </summary>
Public Class frmFileCopy
    Public strPfad As String 'Datenpfad (Ziel)
    Public strQuellPfad As String 'Quellpfad (CD oder Ordner der gewählten RENBEDOR.fgd)

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.RENBEDORIcon
    End Sub

    Private Sub frmFileCopy_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim strDateien() As String
        Dim strZiel As String
        Dim intDatei As Integer

        Me.Refresh()
        Application.DoEvents()
        Try
            'Dateien und Ordner kopieren
            strDateien = Directory.GetFiles(strQuellPfad, "*", SearchOption.AllDirectories)
            proDateien.Value = 0
            proDateien.Maximum = strDateien.Length
            For intDatei = 0 To strDateien.Length - 1
                strZiel = Path.Combine(strPfad, strDateien(intDatei).Substring(strQuellPfad.Length).TrimStart(Path.DirectorySeparatorChar, "\"c))
                lblDateien.Text = Path.GetFileName(strZiel)
                lblDateien.Refresh()
                Directory.CreateDirectory(Path.GetDirectoryName(strZiel))
                File.Copy(strDateien(intDatei), strZiel, True)
                proDateien.Value = intDatei + 1
                proDateien.Refresh()
            Next

            'fehlende Datenbanken aus den Vorlagen
            For Each strDB As String In New String() {"RENBEDOR3", "FSVIG", "FSVIS"}
                If Not File.Exists(strPfad & "\" & strDB & ".fgd") Then
                    MakeExtractDB(strDB, strPfad, strDB & ".fgd")
                End If
            Next

            'Datenabgleich
            If MakeDatenImportCD(strPfad, Me) Then
                lblDateien.Text = "Daten werden in die aktuelle Datenbank übernommen, bitte warten!"
                lblDateien.Refresh()
                MakeDatenimportRENBEDOR02(strPfad & "\RENBEDOR2.fgd", strPfad & "\RENBEDOR3.fgd")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
        End Try
        Close()
    End Sub
End Class

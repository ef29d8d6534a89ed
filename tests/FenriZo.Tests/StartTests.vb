Imports System.Windows.Forms

' The start form opens the settings dialog first; "Beenden" there ends the program.
Public Class StartTests

    <Fact>
    Public Sub Beenden_in_den_Einstellungen_schliesst_frmHaupt_ohne_Web_Update()
        ' frmHaupt opens the settings dialog, which reads the stored data folder; the old settings
        ' are saved first and written back in Finally.
        Dim strAlterPfad As String = RegDatenlesen(), strAlteZeit As String = RegDatenlesenUpdateTime()
        Dim strMsg As String = ""
        RegDatenschreiben(DatenordnerMitLizenzen(), "0630", strMsg)
        Dim bolEinstellungen As Boolean = False, bolUpdate As Boolean = False
        ' Both watches start before frmHaupt is shown: the first clicks Beenden in the settings
        ' dialog, the second only records whether the update dialog appears.
        Dim fehlerEinstellungen = BeimDialog(Of frmDBLokalEingabe)(
            Sub(frm)
                bolEinstellungen = True
                frm.butBeenden.PerformClick()
            End Sub)
        Dim fehlerUpdate = BeimDialog(Of frmLokalWebUpdate)(Sub(frm) bolUpdate = True)
        Dim frmStart As New frmHaupt
        Try
            frmStart.Show()
            Application.DoEvents()

            Assert.Null(fehlerEinstellungen())
            Assert.Null(fehlerUpdate())
            Assert.True(bolEinstellungen)
            Assert.False(bolUpdate)
            ' frmHaupt is disposed, so Beenden closed it, and bolUpdate shows the update dialog
            ' never opened.
            Assert.True(frmStart.IsDisposed)
        Finally
            frmStart.Dispose()
            RegDatenschreiben(strAlterPfad, strAlteZeit, strMsg)
        End Try
    End Sub

End Class

Imports System.Windows.Forms

' The licence lists of the settings dialog and of the web update, opened as the program
' opens them: the grids show the data folder's licences with the form's column layout.
Public Class LizenzlistenTests

    ''' <summary>
    ''' Returns the header texts of the visible columns in the order of the grid's column
    ''' collection.
    ''' </summary>
    Private Shared Function SichtbareSpalten(ByVal dgGrid As DataGridView) As String()
        Return dgGrid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.HeaderText).ToArray()
    End Function

    <Fact>
    Public Sub Einstellungen_zeigen_die_Lizenzen_des_gespeicherten_Datenordners_ohne_Schluessel_und_Zusatzspalten()
        Dim strAlterPfad As String = RegDatenlesen()
        Dim strAlteZeit As String = RegDatenlesenUpdateTime()
        Dim strMsg As String = ""
        ' The settings dialog reads its data folder from the stored settings, so the folder is
        ' stored before the form is created.
        RegDatenschreiben(DatenordnerMitLizenzen(), "0630", strMsg)
        Dim frmEinstellungen As New frmDBLokalEingabe
        Try
            frmEinstellungen.Show()
            Application.DoEvents()

            Dim dgGrid As DataGridView = frmEinstellungen.dgLizenzen
            Assert.Equal(1, dgGrid.Rows.Count)
            ' Only these six columns are visible; the ID, FreischaltungAm, licence type and
            ' product group columns stay hidden.
            Assert.Equal(New String() {"Lizenznummer", "Name", "Ort", "Lizenzkey", "Registrierung", "Freischaltung"}, SichtbareSpalten(dgGrid))

            ' "Suchen" picks another data folder: the list shows its licence alone.
            Dim strAnderer As String = DatenordnerMitLizenzen()
            ' butPfadSuchen shows a folder dialog modally; this timer runs inside its loop and
            ' finds it as the visible form that is not the settings dialog.
            Dim tmrOrdner As New Timer With {.Interval = 50}
            AddHandler tmrOrdner.Tick,
                Sub()
                    Dim frmOrdner As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot frmEinstellungen AndAlso f.Visible)
                    If frmOrdner Is Nothing Then Exit Sub
                    ' The timer is disposed at the first hit so the dialog is answered only once.
                    tmrOrdner.Dispose()
                    ' Mono's folder dialog form; its owner is the FolderBrowserDialog
                    CType(frmOrdner.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmOrdner), FolderBrowserDialog).SelectedPath = strAnderer
                    ' Setting DialogResult on a modal form closes it, so the folder dialog returns
                    ' OK with the path set above.
                    frmOrdner.DialogResult = DialogResult.OK
                End Sub
            tmrOrdner.Start()
            frmEinstellungen.butPfadSuchen.PerformClick()
            Assert.Equal(strAnderer, frmEinstellungen.txtPfad.Text)
            ' Both folders hold one licence each, so one row shows the list was reloaded from the
            ' new folder rather than extended.
            Assert.Equal(1, dgGrid.Rows.Count)
        Finally
            frmEinstellungen.Dispose()
            RegDatenschreiben(strAlterPfad, strAlteZeit, strMsg)
        End Try
    End Sub

    <Fact>
    Public Sub Webupdate_zeigt_Produktgruppe_Status_Meldungen_und_Lizenz()
        ' The update form works on the global strSYSDBPfad and its connection string, not the
        ' stored settings; Finally resets the path because tests share the globals.
        strSYSDBPfad = DatenordnerMitLizenzen()
        SetConnectionString(strSYSDBPfad)
        Dim frmUpdate As New frmLokalWebUpdate
        Try
            frmUpdate.Show()
            Application.DoEvents()

            ' The grid is found by name, searching nested containers as well.
            Dim dgGrid As DataGridView = CType(frmUpdate.Controls.Find("dgLizenzen", True)(0), DataGridView)
            Assert.Equal(1, dgGrid.Rows.Count)
            Assert.Equal(New String() {"Produktgruppe", "Status", "Meldungen", "Lizenz"}, SichtbareSpalten(dgGrid))
            ' Column indexes count hidden columns too: index 9 holds the product group's name and
            ' index 12 the licence key.
            Assert.Equal("Gruppe Eins", dgGrid.Rows(0).Cells(9).Value)
            Assert.Equal("K1", dgGrid.Rows(0).Cells(12).Value)
        Finally
            frmUpdate.Dispose()
            strSYSDBPfad = ""
        End Try
    End Sub

End Class

Imports C1.Win.C1TrueDBGrid
Public Class frmDBLokalEingabe
    ''' <summary>
    ''' When this is True, leaving with Beenden without saving sets aktGeaendert.IDHaupt to "Close"
    ''' before the form closes, so the caller can tell an exit after start from an ordinary cancel.
    ''' </summary>
    Public Shadows bolStart As Boolean 'Beim Programmstart automatisch aufgerufen?
    ''' <summary>
    ''' The caller must assign this before the form saves or closes, because Datenschreiben,
    ''' butSchreiben_Click and butBeenden_Click set IDHaupt without checking for Nothing: a
    ''' successful save stores the data path, and an exit after start stores "Close".
    ''' </summary>
    Public aktGeaendert As clsGeaendert 'Hier wird bei Close die Info abgelegt ob etwas geändert wurde.
  
    ''' <summary>
    ''' Created in Load and handed by reference to frmDBEingabe in openLizenz, so edits made in that
    ''' dialog change these rows directly; DatenschreibenLizenzen then sends their row states to the
    ''' database.
    ''' </summary>
    Private dtLizenz As DataTable 'Speichert die Lizenzen

    ''' <summary>
    ''' True only while Load fills the controls, so the TextChanged and ValueChanged events raised
    ''' by Datenlesen don't count as user edits, and MouseUp ignores clicks during that time.
    ''' </summary>
    Private bolAufbau As Boolean
    Private bolFilesKopiert As Boolean
    ''' <summary>
    ''' Set by HeadClick so that the next MouseUp or DoubleClick is skipped once, and a click on a
    ''' column header neither selects a row nor opens a licence.
    ''' </summary>
    Private bolHeadclick As Boolean

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.RENBEDORIcon
    End Sub

    ''' <summary>
    ''' Fills the path box and start time from the registry module, then loads the licences only
    ''' when a path is set and its folder holds RENBEDOR.fgd. It runs from Load while bolAufbau is
    ''' True, so none of these assignments enable Schreiben.
    ''' </summary>
    Private Sub Datenlesen()
        Dim strPfad As String
        Dim strUpdateZeit As String
        'Pfad
        strPfad = modGetSetRegistryLocalServer.RegDatenlesen()
        ' An empty registry value leaves the path box empty, which makes openLizenz and
        ' Datenschreiben refuse to go on until a folder is chosen.
        If strPfad = "" Then
            txtPfad.Text = ""
        Else
            txtPfad.Text = strPfad
        End If
        'Updatezeit
        strUpdateZeit = modGetSetRegistryLocalServer.RegDatenlesenUpdateTime
        If strUpdateZeit <> "" Then
            ' The registry holds hours and minutes as written by Datenschreiben; for example
            ' "0730" becomes "073000", which parses to 07:30:00 on the current date. A value of
            ' any other shape makes ParseExact throw FormatException.
            Dim datumzeit As Date = Date.ParseExact(strUpdateZeit & "00", "HHmmss", New Globalization.DateTimeFormatInfo)
            dtpStartzeit.Value = datumzeit
        End If
        'Lizenzen lesen
        If txtPfad.Text <> "" Then
            'prüfen ob Datei vorhanden
            If System.IO.File.Exists(txtPfad.Text & "\RENBEDOR.fgd") Then
                DatenlesenLizenzen()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the Jet database in the chosen folder, replaces the rows of dtLizenz with every
    ''' staLizenzen record and binds the grid to the table's default view, sorted by
    ''' FreischaltungAm. Any error is shown in a message box, and the grid keeps what it showed
    ''' before.
    ''' </summary>
    Private Sub DatenlesenLizenzen()
        Dim dbcom As System.Data.OleDb.OleDbCommand
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dbConn As System.Data.OleDb.OleDbConnection
        Dim strConnection As String
        'anmelden
        strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';Jet OLEDB:Database Locking Mode=0;Data Source='" & txtPfad.Text & "\RENBEDOR3.fgd';"
        dbConn = New System.Data.OleDb.OleDbConnection(strConnection)

        Try
            dbConn.Open()
            Dim strSQL As String
            ' The grid code depends on this column order. Index 0 is IDLizenzen, the key that the
            ' double-click, edit and delete code read. Indexes 7 to 9 are the columns that
            ' ListfillLizenzen hides.
            strSQL = "SELECT staLizenzen.IDLizenzen, staLizenzen.Lizenznummer, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.FreischaltungAm, staLizenzen.IDLizenzart, staLizenzen.IDINTProduktgruppe"
            strSQL = strSQL & " FROM staLizenzen"
            dbcom = New System.Data.OleDb.OleDbCommand(strSQL, dbConn)
            da = New System.Data.OleDb.OleDbDataAdapter(dbcom)
            ' Fill adds to the rows dtLizenz holds, so the licences of a folder read before are cleared first.
            dtLizenz.Clear()
            da.Fill(dtLizenz)
            dtLizenz.DefaultView.Sort = "FreischaltungAm ASC"
            dgLizenzen.DataSource = dtLizenz.DefaultView
            ' The connection is only needed for Fill, so it closes before the grid layout runs;
            ' the Finally block disposes it on the error path as well.
            dbConn.Close()

            ListfillLizenzen()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If da IsNot Nothing Then da.Dispose()
            If dbcom IsNot Nothing Then dbcom.Dispose()
            dbConn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs again after every reload, edit or delete to reapply the layout. It hides and locks
    ''' columns 0, 7, 8 and 9 by index, so they match the SELECT order and not the column names, and
    ''' it then sizes the visible columns.
    ''' </summary>
    Public Sub ListfillLizenzen()
        dtLizenz.DefaultView.ApplyDefaultSort = True
        dgLizenzen.Refresh()

        dgLizenzen.Splits(0, 0).DisplayColumns(0).Visible = False
        dgLizenzen.Splits(0, 0).DisplayColumns(0).Locked = True

        dgLizenzen.Splits(0, 0).DisplayColumns(7).Visible = False
        dgLizenzen.Splits(0, 0).DisplayColumns(7).Locked = True

        dgLizenzen.Splits(0, 0).DisplayColumns(8).Visible = False
        dgLizenzen.Splits(0, 0).DisplayColumns(8).Locked = True

        dgLizenzen.Splits(0, 0).DisplayColumns(9).Visible = False
        dgLizenzen.Splits(0, 0).DisplayColumns(9).Locked = True

        dgLizenzenAutosize()

    End Sub

    ''' <summary>
    ''' Columns 1 to 6 are Lizenznummer through Freischaltung, the ones left visible by
    ''' ListfillLizenzen.
    ''' </summary>
    Private Sub dgLizenzenAutosize()
        dgLizenzen.Splits(0, 0).DisplayColumns(1).AutoSize()
        dgLizenzen.Splits(0, 0).DisplayColumns(2).AutoSize()
        dgLizenzen.Splits(0, 0).DisplayColumns(3).AutoSize()
        dgLizenzen.Splits(0, 0).DisplayColumns(4).AutoSize()
        dgLizenzen.Splits(0, 0).DisplayColumns(5).AutoSize()
        dgLizenzen.Splits(0, 0).DisplayColumns(6).AutoSize()
    End Sub

    ''' <summary>
    ''' Checks that a path is set and that dtLizenz has at least one row, then writes the path and
    ''' start time to the registry. It returns True only when the registry module reports no
    ''' message. Licences are not saved here: each edit or delete has already written them through
    ''' DatenschreibenLizenzen.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        Datenschreiben = False
        If txtPfad.Text = "" Then
            MsgBox("Bitte suchen Sie einen Datenpfad aus!", MsgBoxStyle.Critical)
            butPfadSuchen.Focus()

        ElseIf dtLizenz.Rows.Count = 0 Then
            'prüfen ob mind. eine Lizenz vorhanden ist
            MsgBox("Bitte schalten Sie mindestens eine Lizenz frei!", MsgBoxStyle.Critical)
            butLizenzNeu.Focus()

        Else
            Dim datumzeit As Date
            datumzeit = dtpStartzeit.Value
            ' Stores only hours and minutes, for example 07:30 as "0730"; Datenlesen appends "00"
            ' for seconds when reading it back.
            Dim strStartzeit As String = datumzeit.ToString("HHmm", New Globalization.DateTimeFormatInfo)
            Dim strMsg As String
            ' strMsg is read after the call, and any text in it counts as a failure that keeps the
            ' dialog open.
            modGetSetRegistryLocalServer.RegDatenschreiben(txtPfad.Text, strStartzeit, strMsg)
            If strMsg <> "" Then
                MsgBox("Es konnten die Daten nicht geschrieben werden:" & vbCrLf & vbCrLf & strMsg, MsgBoxStyle.Critical)
            Else
                aktGeaendert.IDHaupt = txtPfad.Text
                Datenschreiben = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds a fresh adapter over the same SELECT as the read, so the command builder can derive
    ''' matching commands. Update then sends every Added, Modified and Deleted row of dtLizenz to
    ''' the database. The command builder can build update and delete commands only when the query
    ''' returns a primary key or unique column.
    ''' </summary>
    Private Sub DatenschreibenLizenzen()
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim custCB As System.Data.OleDb.OleDbCommandBuilder
        Dim dbConn As System.Data.OleDb.OleDbConnection

        Dim strConnection As String
        strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';Jet OLEDB:Database Locking Mode=0;Data Source='" & txtPfad.Text & "\RENBEDOR3.fgd';"
        dbConn = New System.Data.OleDb.OleDbConnection(strConnection)

        Try
            dbConn.Open()
            Dim strSQL As String
            strSQL = "SELECT staLizenzen.IDLizenzen, staLizenzen.Lizenznummer, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.FreischaltungAm, staLizenzen.IDLizenzart, staLizenzen.IDINTProduktgruppe"
            strSQL = strSQL & " FROM staLizenzen"

            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, dbConn)
            custCB = New System.Data.OleDb.OleDbCommandBuilder(da)
            'instanced the dataadapters insert command
            da.InsertCommand = custCB.GetInsertCommand
            da.UpdateCommand = custCB.GetUpdateCommand
            da.Update(dtLizenz)
            ' AcceptChanges marks all rows Unchanged, so the next save doesn't send them again. If
            ' Update throws, this line is skipped and the pending changes stay marked for a later
            ' save.
            dtLizenz.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If custCB IsNot Nothing Then custCB.Dispose()
            If da IsNot Nothing Then da.Dispose()
            dbConn.Dispose()
        End Try

    End Sub

    Private Sub frmDBLokalEingabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = " "

        ' bolAufbau is set before Datenlesen so that filling the controls doesn't turn them red or
        ' enable Schreiben.
        bolAufbau = True
        bolFilesKopiert = False

        'ToolTips for toolbar
        ToolTip1.SetToolTip(butLizenzDelete, "Lizenz löschen")
        ToolTip1.SetToolTip(butLizenzEdit, "Lizenz bearbeiten")
        ToolTip1.SetToolTip(butLizenzNeu, "Neue Lizenz")

        ' The table must exist before Datenlesen and Datenschreiben run: DatenlesenLizenzen clears
        ' it, and Datenschreiben counts its rows even when no data folder was read.
        dtLizenz = New DataTable

        Datenlesen()

        bolAufbau = False
        ' Only later changes to the path or start time enable Schreiben; licence changes don't,
        ' because they are saved at once.
        butSchreiben.Enabled = False

        butBeenden.Focus()
    End Sub

    ''' <summary>
    ''' Opens the current row's licence for editing by its IDLizenzen in column 0, unless the double
    ''' click came right after a header click.
    ''' </summary>
    Private Sub dgLizenzen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLizenzen.DoubleClick
        If bolHeadclick Then
            bolHeadclick = False
        Else
            openLizenz(dgLizenzen.Columns(0).CellValue(dgLizenzen.Row).ToString)
        End If
    End Sub

    Private Sub dgLizenzen_HeadClick(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles dgLizenzen.HeadClick
        bolHeadclick = True
    End Sub

    ''' <summary>
    ''' Makes the row under the click the only selected row, because the Edit and Delete buttons
    ''' require exactly one selected row. Exceptions, for example on an empty grid, are ignored.
    ''' </summary>
    Private Sub dgLizenzen_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgLizenzen.MouseUp
        If Not bolAufbau Then
            If bolHeadclick Then
                bolHeadclick = False
            Else
                'Auswahl und reset
                Try
                    dgLizenzen.Bookmark = dgLizenzen.Row
                    dgLizenzen.SelectedRows.Clear()
                    dgLizenzen.SelectedRows.Add(dgLizenzen.Bookmark)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The form closes only if Datenschreiben succeeded; when validation or the registry write
    ''' fails, it stays open for correction.
    ''' </summary>
    Private Sub butSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSchreiben.Click
        If Datenschreiben() Then
            'Datenbank geändert!!!
            aktGeaendert.IDHaupt = txtPfad.Text
            Close()
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        ' Answering Yes saves as Schreiben does, which closes the dialog once the data is written.
        ' Any other answer closes it without saving.
        If butSchreiben.Enabled Then
            If MsgBox("Sie haben Änderungen an den Einstellungen vorgenommen, wollen Sie diese speichern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                If bolStart Then
                    'Beenden nach Programmstart
                    aktGeaendert.IDHaupt = "Close"
                End If
                Close()
            Else
                butSchreiben_Click(sender, e)
            End If
        Else
            ' When nothing has changed, the form closes at once, with the same "Close" marker when
            ' it was opened at start.
            If bolStart Then
                'Beenden nach Programmstart
                aktGeaendert.IDHaupt = "Close"
            End If
            Close()
        End If
    End Sub

    ''' <summary>
    ''' A chosen folder leads to one of three outcomes. If it already holds data, it is taken as it
    ''' is. If it has no data and the user agrees to import, data is copied in from a CD or from a
    ''' folder the user picks. If the user declines, the path is cleared. Taking a folder runs
    ''' CheckDBLizenzen and reloads the licences. Setting txtPfad enables Schreiben, but the path
    ''' only reaches the registry on save.
    ''' </summary>
    Private Sub butPfadSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPfadSuchen.Click 'Serverpfad suchen
        Dim Ordner As New FolderBrowserDialog
        Dim strOrdnerNew As String
        Dim strOrderOld As String
        Dim strMsg As String = ""

        'FolderBrowserDialog Settings
        Ordner.ShowNewFolderButton = True
        Ordner.Description = "Bitte wählen Sie den Pfad, in dem die Daten erstellt werden sollen bzw. bereits vorhanden sind, aus. Um die Updatefunktionalität zu gewährleisten, sollte dieser Pfad für alle Benutzer Schreibrechte aufweisen."

        If Ordner.ShowDialog = Windows.Forms.DialogResult.OK Then
            strOrdnerNew = Ordner.SelectedPath
            'SCHREIBRECHTE?
            If Not CheckWriteAble(strOrdnerNew) Then
                MsgBox("Der Datenpfad ist schreibgeschützt, daher kann kein Installation erfolgen!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            'prüfen ob sich bereits daten in der Datenbank befinden
            If System.IO.File.Exists(strOrdnerNew & "\RENBEDOR.fgd") Then
                'Pfad übermitteln
                txtPfad.Text = strOrdnerNew

                'suchen ob userdaten doppelt sind und error handler loggen, daraufhin checkdate (wenn alle lizenzinstallationen gelöscht werden sollen, muß das updatedatum hier zurückgesetzt werden
                strMsg = modDatenCheck.CheckDBLizenzen(strOrdnerNew)

                'Lizenzen lesen
                DatenlesenLizenzen()

            Else
                If MsgBox("In dem ausgewählten Pfad " & vbCrLf & vbCrLf & strOrdnerNew & vbCrLf & vbCrLf & " sind noch keine Daten vorhanden." & vbCrLf & vbCrLf & "Wollen Sie die Daten importieren?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    'suche ob daten auf einer cd vorhanden sind
                    Dim dtResult As DataTable = New DataTable
                    Dim drDatarow As DataRow
                    Dim strDataPath As String
                    Dim bolDataPath As Boolean = True
                    ' GetCDROMS fills dtResult with one row per drive in a Drive column, which the
                    ' loop below tests.
                    GetCDROMS(dtResult)
                    Dim lngCnt As Long = 0
                    ' Counts drives holding Daten\RENBEDOR.fgd, and strDataPath keeps the last
                    ' match. The concatenation relies on each Drive value ending in a path
                    ' separator.
                    For Each drDatarow In dtResult.Rows
                        If System.IO.File.Exists(drDatarow("Drive") & "Daten\RENBEDOR.fgd") Then
                            strDataPath = drDatarow("Drive") & "Daten"
                            lngCnt = lngCnt + 1
                        End If
                    Next
                    dtResult.Dispose()

                    ' The CD offer appears only with exactly one match. With zero or two matches,
                    ' bolDataPath stays True and the user picks the source file by hand; declining
                    ' the offer leads to the same place.
                    If lngCnt = 1 Then
                        If MsgBox("Wollen Sie die Daten aus dem CD-ROM-Pfad " & strDataPath & " importieren?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            bolDataPath = False
                        Else
                            bolDataPath = True
                        End If
                    End If

                    If bolDataPath Then
                        'Dateien und Ordner kopieren, Quellpfad suchen
                        Dim dlgQuelldatei As New OpenFileDialog
                        strMsg = System.IO.Path.GetDirectoryName(strOrdnerNew)
                        dlgQuelldatei.Multiselect = False
                        dlgQuelldatei.RestoreDirectory = True
                        ' The filter accepts only a file named RENBEDOR.fgd, so the selected
                        ' file's folder is known to be a data folder.
                        dlgQuelldatei.Filter = ("RENBEDOR Datei (RENBEDOR.fgd)|RENBEDOR.fgd")
                        dlgQuelldatei.FilterIndex = 1
                        If dlgQuelldatei.ShowDialog = Windows.Forms.DialogResult.OK Then
                            strOrderOld = dlgQuelldatei.FileName
                            ' The copy source is the folder of the selected RENBEDOR.fgd, not the
                            ' file.
                            strOrderOld = System.IO.Path.GetDirectoryName(strOrderOld)

                            'Progressbar und Kopieroutine starten
                            Dim frmFileCopy1 As New frmFileCopy
                            frmFileCopy1.strPfad = strOrdnerNew
                            frmFileCopy1.strQuellPfad = strOrderOld
                            frmFileCopy1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                            frmFileCopy1.MaximizeBox = False
                            frmFileCopy1.MinimizeBox = False
                            frmFileCopy1.ShowInTaskbar = False
                            frmFileCopy1.ControlBox = False
                            frmFileCopy1.StartPosition = FormStartPosition.CenterParent
                            ' ShowDialog blocks until the copy form closes, so the path, the
                            ' duplicate check and the licence read below run only after the copy
                            ' is done.
                            frmFileCopy1.ShowDialog()
                            frmFileCopy1.Dispose()

                            'Pfad übermitteln
                            txtPfad.Text = strOrdnerNew

                            'suchen ob userdaten doppelt sind und error handler loggen, daraufhin checkdate
                            strMsg = modDatenCheck.CheckDBLizenzen(strOrdnerNew)

                            'Lizenzen lesen
                            DatenlesenLizenzen()

                        End If
                    Else
                        'Daten von CD kopieren
                        strOrderOld = strDataPath
                        'Progressbar und Kopieroutine starten
                        Dim frmFileCopy1 As New frmFileCopy
                        frmFileCopy1.strPfad = strOrdnerNew
                        frmFileCopy1.strQuellPfad = strOrderOld
                        frmFileCopy1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                        frmFileCopy1.MaximizeBox = False
                        frmFileCopy1.MinimizeBox = False
                        frmFileCopy1.ShowInTaskbar = False
                        frmFileCopy1.ControlBox = False
                        frmFileCopy1.StartPosition = FormStartPosition.CenterParent
                        frmFileCopy1.ShowDialog()
                        frmFileCopy1.Dispose()

                        'Pfad übermitteln
                        txtPfad.Text = strOrdnerNew

                        'suchen ob userdaten doppelt sind und error handler loggen, daraufhin checkdate
                        strMsg = modDatenCheck.CheckDBLizenzen(strOrdnerNew)

                        'Lizenzen lesen
                        DatenlesenLizenzen()

                    End If
                Else
                    ' Declining the import clears the path, so licences can't be opened or saved
                    ' until another folder is chosen.
                    txtPfad.Text = ""
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Called without an ID, openLizenz opens the dialog in new-licence mode.
    ''' </summary>
    Private Sub butLizenzNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLizenzNeu.Click
        openLizenz()
    End Sub

    Private Sub butLizenzEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLizenzEdit.Click
        'Lizenzbearbeiten
        If dgLizenzen.SelectedRows.Count <> 1 Then
            'keine Lizenz ausgewählt
            MsgBox("Bitte wählen Sie einen Eintrag aus!", MsgBoxStyle.Information)
        Else
            ' The ID comes from column 0 of the only selected row and is converted to String when
            ' passed to openLizenz.
            openLizenz(dgLizenzen.Columns(0).CellValue(dgLizenzen.SelectedRows.Item(0)))
        End If

    End Sub

    Private Sub butLizenzDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLizenzDelete.Click
        'Lizenzlöschen
        If dgLizenzen.SelectedRows.Count <> 1 Then
            'keine Lizenz ausgewählt
            MsgBox("Bitte wählen Sie einen Eintrag aus!", MsgBoxStyle.Information)
        Else
            'lizenz löschen ableitung löschen
            If MsgBox("Wollen Sie die ausgewählte und aktivierte Lizenz löschen?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The key is read from column 0 of the only selected row and compared with
                ' IDLizenzen in each row of dtLizenz.
                Dim strLizenzID As String = dgLizenzen.Columns(0).CellValue(dgLizenzen.SelectedRows.Item(0))
                Dim drZeile As DataRow
                'aus datatable löschen
                For Each drZeile In dtLizenz.Rows
                    If drZeile("IDLizenzen") = strLizenzID Then
                        ' For a row that came from the database, Delete only marks it Deleted, so
                        ' that DatenschreibenLizenzen can send a DELETE for it. Exit For ends the
                        ' enumeration right after the change to the row collection.
                        drZeile.Delete()
                        Exit For
                    End If
                Next
                'speichern
                DatenschreibenLizenzen()
                'datagrid neu laden
                ListfillLizenzen()
                'refresh
                Me.Refresh()
            End If

        End If
    End Sub

    ''' <summary>
    ''' An empty ID opens frmDBEingabe with intArt 1 for a new licence; an ID opens it with intArt 2
    ''' to edit that licence. The dialog works on dtLizenz itself. A path is required first, because
    ''' saving afterwards needs the database folder.
    ''' </summary>
    Private Sub openLizenz(Optional ByVal strID As String = "")
        If txtPfad.Text = "" Then
            MsgBox("Bittet wählen Sie zuerst einen Datenpfad aus!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        'lizenzverarbeitung
        Dim frmLizenz As New frmDBEingabe
        ' A new tracker for each dialog, so a change reported by an earlier call can't set off a
        ' save here.
        Dim aktGeaendertLizenz = New clsGeaendert("", "", "", "")

        frmLizenz.aktGeaendert = aktGeaendertLizenz
        If strID = "" Then
            frmLizenz.intArt = 1
            frmLizenz.strIDLizenzen = ""
        Else
            frmLizenz.intArt = 2
            frmLizenz.strIDLizenzen = strID
        End If
        frmLizenz.dtLizenz = dtLizenz
        frmLizenz.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        frmLizenz.MaximizeBox = False
        frmLizenz.MinimizeBox = False
        frmLizenz.ShowInTaskbar = False
        frmLizenz.ControlBox = True
        frmLizenz.StartPosition = FormStartPosition.CenterParent
        frmLizenz.ShowDialog()
        frmLizenz.Dispose()

        ' A non-empty IDHaupt means the dialog reported a change: the rows of dtLizenz are
        ' written, and the grid layout is applied again.
        If aktGeaendertLizenz.IDHaupt <> "" Then
            'Lizenz schreiben
            DatenschreibenLizenzen()
            'datagrid neu laden
            ListfillLizenzen()
            'refresh
            Me.Refresh()
        End If

    End Sub


    ''' <summary>
    ''' Outside Load, any edit to the path turns the text red and enables Schreiben, which also
    ''' makes Beenden ask whether to save.
    ''' </summary>
    Private Sub TXT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPfad.TextChanged
        If Not bolAufbau Then
            sender.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Changing the start time counts as an unsaved change in the same way as editing the path.
    ''' </summary>
    Private Sub dtpStartzeit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartzeit.ValueChanged
        If Not bolAufbau Then
            sender.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If
    End Sub

    Private Sub butProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProxy.Click
        'Proxy
        openProxy(Me)
    End Sub

    ''' <summary>
    ''' Shared, so other forms can open the proxy settings with their own window as owner. The
    ''' dialog is modal and is disposed once it closes.
    ''' </summary>
    Friend Shared Sub openProxy(ByVal frmOwner As IWin32Window)
        Dim frmOPT As New frmOPTKonfiguration
        frmOPT.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        frmOPT.MaximizeBox = False
        frmOPT.MinimizeBox = False
        frmOPT.ShowInTaskbar = False
        frmOPT.ControlBox = False
        frmOPT.StartPosition = FormStartPosition.CenterParent
        frmOPT.ShowDialog(frmOwner)
        frmOPT.Dispose()
    End Sub
End Class

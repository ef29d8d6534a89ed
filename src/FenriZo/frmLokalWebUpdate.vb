Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic
''' <summary>
''' Formular für das lokale Web-Update
''' </summary>
Public Class frmLokalWebUpdate
    Public aktfrmHaupt As frmHaupt
    Public aktGeaendert As clsGeaendert
    Public intArt As Short
    ''' <summary>
    ''' When set to True before the form is first activated, the Activated handler starts
    ''' MakeWebUpdate without a button click.
    ''' </summary>
    Public bolAutoupdate As Boolean = False
    Public bolKeinDatenaufbau As Boolean = False
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Activated fires every time the window regains focus, so this flag limits the startup work to
    ''' the first activation.
    ''' </summary>
    Private bolFirstTime As Boolean = True
    ''' <summary>
    ''' Handed to UpdateWebStart; butBeenden_Click reads it to decide whether to show the splash
    ''' before closing.
    ''' </summary>
    Private bolNeueDaten As Boolean
    ''' <summary>
    ''' A new instance is created on each MakeWebUpdate run. It is disposed on every early exit
    ''' there, and again in RunWorkerCompleted.
    ''' </summary>
    Private aktRENBEDORService As RENBEDORService
    ''' <summary>
    ''' Created as a field initializer, so it belongs to the UI thread, and its ProgressChanged and
    ''' RunWorkerCompleted events run there.
    ''' </summary>
    Private WithEvents bgwCopyThread As New BackgroundWorker()
    ''' <summary>
    ''' These Copy fields act as a mailbox between the worker and the UI: DoWork resets them, and
    ''' ProgressChanged reads them on each report.
    ''' </summary>
    Public strCopyTxtLogText As String
    Public strCopyPgbGesamtText As String
    Public intCopyPgbGesamtValue As Long
    Public strCopyPgbDetailText As String
    Public intCopyPgbDetailValue As Long
    Public intCopyPgbDetailMaximum As Long
    Public strCopyPgbDetailFileText As String
    Public intCopyPgbDetailFileValue As Long
    Public intCopyPgbDetailFileMaximum As Long
    ''' <summary>
    ''' When strCopyDGIDProduktgruppe is not empty, ProgressChanged calls MakeLizenzMeldung and then
    ''' clears all three DG fields. Each message is therefore handled once.
    ''' </summary>
    Public strCopyDGIDProduktgruppe As String
    Public strCopyDGStatus As String
    Public strCopyDGMeldung As String
    ''' <summary>
    ''' DoWork sets this on an exception, timBeenden polls it, and butRENBEDORUpdate_Click resets it
    ''' before each run.
    ''' </summary>
    Public bolCopyFehler As Boolean = False
    ''' <summary>
    ''' Erstellt ein neues Fenster der Klasse frmLokalWebUpdate
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
        Icon = My.Resources.RENBEDORIcon
        Me.SuspendLayout()
        Try
            bolAufbau = True
            bolNeueDaten = False
            ' MakeLizenzListe disposes dtUpdateLizenzenListe before replacing it, so an instance
            ' must exist before the first call.
            dtUpdateLizenzenListe = New DataTable
            MakeLizenzListe()
            bolAufbau = False
            butBeenden.Focus()
            pgbGesamt.Text = ""
            pgbDetail.Text = ""
            pgbFile.Text = ""
            ' The form starts collapsed, with the log hidden. butDetails toggles between the two
            ' states by checking txtLog.Visible.
            FormVerkleinern()
            ' Write access is checked on both the data folder and RENBEDOR3.fgd. Either failing
            ' hides everything except Beenden. An empty strSYSDBPfad skips the check.
            If strSYSDBPfad <> "" Then
                ' The flag can only change from True to False. A failure on the folder is not
                ' undone by a pass on the file, and the reverse holds too.
                Dim bolSchreibrechteVorhanden As Boolean = True
                Dim aktDatenPfadRechte As AccessRightsDetail = CheckAccountRights(strSYSDBPfad)
                If Not (aktDatenPfadRechte.bolFullControl Or aktDatenPfadRechte.bolWrite) Then
                    bolSchreibrechteVorhanden = False
                End If
                aktDatenPfadRechte = CheckAccountRights(strSYSDBPfad & "\RENBEDOR3.fgd")
                If Not (aktDatenPfadRechte.bolFullControl Or aktDatenPfadRechte.bolWrite) Then
                    bolSchreibrechteVorhanden = False
                End If
                If Not bolSchreibrechteVorhanden Then
                    MessageBox.Show("Das Update kann nicht durchgeführt werden, das Sie keine Schreiberechte für den Datenordener und/oder den Datenfile besitzen!", "Schreiberechte nicht vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    butDetails.Visible = False
                    butRENBEDORUpdate.Visible = False
                    butAbbrechen.Visible = False
                    butBeenden.Visible = True
                End If
            End If
        Catch ex As Exception
        End Try
        Me.ResumeLayout()
    End Sub
    Private Sub frmLokalWebUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub frmLokalWebUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If bolFirstTime Then
            bolFirstTime = False
            ' Pumps messages and repaints first, because MakeWebUpdate makes blocking service
            ' calls on the UI thread before the worker starts.
            Application.DoEvents()
            Me.Refresh()
            If bolAutoupdate Then
                MakeWebUpdate()
            End If
        End If
    End Sub
    Private Sub frmLokalWebUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' CancelAsync only sets CancellationPending. The worker stops only where its code checks
        ' that flag.
        If bgwCopyThread.IsBusy Then
            bgwCopyThread.CancelAsync()
        End If
        dtUpdateLizenzenListe.Dispose()
    End Sub
    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        ' The splash is shown with its message, repainted and closed again in Finally, before the
        ' form closes.
        If bolNeueDaten Then
            Dim frmSplash As New frmSplash
            Try
                frmSplash.Show()
                frmSplash.lblNachrichten.Text = "Bitte warten, die Datenstruktur wird aufgebaut"
                frmSplash.lblNachrichten.Refresh()
                Application.DoEvents()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                frmSplash.Close()
                frmSplash.Dispose()
            End Try
        End If
        Me.Close()
    End Sub
    Private Sub butAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbrechen.Click
        ' Sets CancellationPending. DoWork copies it into e.Cancel, so RunWorkerCompleted takes
        ' the Cancelled branch. The button is disabled so the request is sent once.
        bgwCopyThread.CancelAsync()
        butAbbrechen.Enabled = False
    End Sub
    Private Sub butRENBEDORUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRENBEDORUpdate.Click
        ' bolMakeMD5Lokal is a global flag, set from the checkbox before each run.
        If chkMD5Inkl.Checked Then
            bolMakeMD5Lokal = True
        Else
            bolMakeMD5Lokal = False
        End If
        ' Cleared so that a flag left from a previous failed run does not make timBeenden call
        ' MakeWorkerError at once.
        bolCopyFehler = False
        MakeWebUpdate()
    End Sub
    ''' <summary>
    ''' Works in stages on the UI thread: write check, busy UI, reading the global parameters,
    ''' version check, product-group info, list rebuild and status reset. Only the last stage, the
    ''' worker, runs in the background. Each failing stage restores the idle buttons and exits.
    ''' </summary>
    Private Sub MakeWebUpdate()
        Dim strSYSIDProduktgruppe As String, datSYSStichtag As Date, datLastSYSStichtag As Date
        Dim strSYSKunde As String, strSYSOrt As String, strSYSLizenzkey As String, strSYSRegistrierkey As String
        Dim strSYSFreischaltkey As String, strSYSLizenzkeyZusatz As String, strSYSMachineID As String
        If Not CheckWriteAble(strSYSDBPfad, "") Then
            MsgBox("Der Datenpfad ist schreibgeschützt, daher kann kein Update erfolgen!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        lblBitteWarten.Visible = True
        butRENBEDORUpdate.Visible = False
        butBeenden.Visible = False
        butBeenden.Text = "Beenden"
        butBeenden.Appearance.Image = My.Resources.picCloseWindow32
        butAbbrechen.Visible = True
        ' Abbrechen takes Beenden's position, so the two buttons swap in the same spot.
        butAbbrechen.Top = butBeenden.Top
        picAnimation.Visible = True
        txtLog.Text = ""
        ' Log lines are prepended as the time, the text, a line break and then the old text, so
        ' the newest entry is at the top.
        txtLog.Text = Now() & " Updateabfrage wird gestartet" & vbCrLf & txtLog.Text
        pgbGesamt.Text = "Updateabfrage wird gestartet"
        Application.DoEvents()
        Me.Refresh()
        '////////////////////////////////////
        'Paramter aus SysDB auslesen, die zum Update erforderlich sind
        strSYSIDProduktgruppe = modGlobals.strSYSIDProduktgruppe
        datSYSStichtag = modGlobals.datPUBStichtag
        datLastSYSStichtag = modGlobals.datPUBLetzterStichtag
        strSYSKunde = modGlobals.strSYSKunde
        strSYSOrt = modGlobals.strSYSOrt
        strSYSLizenzkey = modGlobals.strSYSLizenzkey
        strSYSRegistrierkey = modGlobals.strSYSRegistrierkey
        strSYSFreischaltkey = modGlobals.strSYSFreischaltkey
        strSYSLizenzkeyZusatz = modGlobals.strSYSLizenzkeyZusatz
        strSYSMachineID = GetMachineID()
        txtLog.Text = Now() & " Parameter werden eingelesen" & vbCrLf & txtLog.Text
        pgbGesamt.Text = "Parameter werden eingelesen"
        Application.DoEvents()
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        '/////////////////////////////////////////
        'Test welche Softwareversion gebraucht wird
        txtLog.Text = Now() & " Updateservice wird initialisiert" & vbCrLf & txtLog.Text
        pgbGesamt.Text = "Updateservice wird initialisiert"
        Application.DoEvents()
        Me.Refresh()
        Dim dblSoftVersion As Double
        ' Called before the service instance is created. A connection failure is reported with a
        ' pointer to the proxy settings.
        GetProxydaten()
        Try
            aktRENBEDORService = New RENBEDORService
            ' Any exception from creating the service or from this call ends the run in the Catch
            ' below.
            dblSoftVersion = aktRENBEDORService.CheckSoftware(1)
        Catch ex As Exception
            MsgBox("Die Verbindung mit dem RENBEDOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Menü/Daten/Proxy Einstellungen.", MsgBoxStyle.Critical)
            Cursor.Current = Cursors.Default
            aktRENBEDORService.Dispose()
            txtLog.Text = Now() & " Die Verbindung mit dem RENBEDOR-Service konnte nicht hergestellt werden." & vbCrLf & txtLog.Text
            pgbGesamt.Text = ""
            Application.DoEvents()
            Me.Refresh()
            Cursor.Current = Cursors.Default
            lblBitteWarten.Visible = False
            butRENBEDORUpdate.Visible = False
            butBeenden.Visible = True
            butAbbrechen.Visible = False
            picAnimation.Visible = False
            Exit Sub
        End Try
        Try
            ' Example: a server value of 3.2 against a local dblSoftwareVersion of 3.1 blocks the
            ' update. A value of 0 or less skips the comparison entirely.
            If dblSoftVersion > 0 Then
                If dblSoftVersion > dblSoftwareVersion Then
                    'Zuerst muss eine neue Softwareversion eingespielt werden
                    txtLog.Text = Now() & " Es wird eine neue Softwareversion benötigt!" & vbCrLf & txtLog.Text
                    MsgBox("Es ist eine neuere Softwareversion vorhanden!" & vbCrLf & vbCrLf & "Bitte installieren Sie diese Version, da vorher kein Update möglich ist!", MsgBoxStyle.Critical)
                    pgbGesamt.Text = "Es wird eine neue Softwareversion benötigt!"
                    Application.DoEvents()
                    Me.Refresh()
                    Cursor.Current = Cursors.Default
                    lblBitteWarten.Visible = False
                    butRENBEDORUpdate.Visible = False
                    butBeenden.Visible = True
                    butAbbrechen.Visible = False
                    picAnimation.Visible = False
                    aktRENBEDORService.Dispose()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
            aktRENBEDORService.Dispose()
            pgbGesamt.Text = ""
            lblBitteWarten.Visible = False
            butRENBEDORUpdate.Visible = False
            butBeenden.Visible = True
            butAbbrechen.Visible = False
            picAnimation.Visible = False
            Exit Sub
        End Try
        '////////////////////////////////////////////////////////////////////
        'Jetzt können wir prüfen, ob eine neue Produktgruppe eingelesen wird
        Dim ProduktgruppenAntwort As UpdateWebDetail
        Try
            ' The first two arguments are "INFO". A non-empty strMeldung in the answer aborts the
            ' run and is shown in the log and in the overall bar.
            ProduktgruppenAntwort = aktRENBEDORService.UpdateProduktgruppenDaten("INFO", "INFO", strSYSMachineID, "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF", "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD")
            If ProduktgruppenAntwort.strMeldung <> "" Then
                txtLog.Text = Now() & " " & ProduktgruppenAntwort.strMeldung & vbCrLf & txtLog.Text
                pgbGesamt.Text = ProduktgruppenAntwort.strMeldung
                Application.DoEvents()
                Me.Refresh()
                Cursor.Current = Cursors.Default
                lblBitteWarten.Visible = False
                butRENBEDORUpdate.Visible = False
                butBeenden.Visible = True
                butAbbrechen.Visible = False
                picAnimation.Visible = False
                aktRENBEDORService.Dispose()
                Exit Sub
            End If
            ' The server dataset is written first, and then the list is rebuilt so the grid shows
            ' the updated product groups.
            WriteProduktgruppenUpdate(ProduktgruppenAntwort.dsServerDaten)
            dgLizenzen.SuspendLayout()
            Try
                MakeLizenzListe()
            Catch ex As Exception
            End Try
            dgLizenzen.ResumeLayout()
            ' Disposed on success too. RunWorkerCompleted disposes the same reference again after
            ' the worker finishes.
            aktRENBEDORService.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
            aktRENBEDORService.Dispose()
            pgbGesamt.Text = ""
            lblBitteWarten.Visible = False
            butRENBEDORUpdate.Visible = False
            butBeenden.Visible = True
            butAbbrechen.Visible = False
            picAnimation.Visible = False
            Exit Sub
        End Try

        '////////////////////////////////////////////////
        'Update erfolgt jetzt im BackgroundWorker-Prozess
        'Hier zuerst die Statuswerte auto. setzen
        dgLizenzen.SuspendLayout()
        Try
            Dim drLNUpdate As DataRow
            ' Every row is marked "wartend" with an empty message before the worker starts.
            ' AcceptChanges leaves the table with no pending edits.
            For Each drLNUpdate In dtUpdateLizenzenListe.Rows
                drLNUpdate.BeginEdit()
                drLNUpdate("Status") = "wartend"
                drLNUpdate("Meldungen") = ""
                drLNUpdate.EndEdit()
            Next
            dtUpdateLizenzenListe.AcceptChanges()
        Catch ex As Exception
        End Try
        dgLizenzen.ResumeLayout()
        Application.DoEvents()
        dgLizenzen.Refresh()
        Application.DoEvents()

        ' Update wird als Thread ausgeführt
        bgwCopyThread.WorkerReportsProgress = True
        bgwCopyThread.WorkerSupportsCancellation = True
        ' The timer polls bolCopyFehler on the UI thread while the worker runs.
        timBeenden.Enabled = True
        timBeenden.Start()
        ' RunWorkerAsync returns at once, so MakeWebUpdate ends while the worker is still running.
        bgwCopyThread.RunWorkerAsync()
    End Sub
    Private Sub bgwCopyThread_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles bgwCopyThread.Disposed

    End Sub
    ''' <summary>
    ''' Exceptions are shown here and set bolCopyFehler for the timer, then passed on to e.Error in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub bgwCopyThread_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCopyThread.DoWork
        Try
            ' The fields are reset before UpdateWebStart, so the first report does not show values
            ' from a previous run.
            strCopyTxtLogText = ""
            strCopyPgbGesamtText = ""
            intCopyPgbGesamtValue = 0
            strCopyPgbDetailText = ""
            intCopyPgbDetailValue = 0
            intCopyPgbDetailMaximum = 0
            strCopyPgbDetailFileText = ""
            intCopyPgbDetailFileValue = 0
            intCopyPgbDetailFileMaximum = 0
            ' The bar belongs to the UI thread, so it is reset there.
            Me.Invoke(New MethodInvoker(Sub()
                                            pgbFile.Text = ""
                                            pgbFile.Value = 0
                                            pgbFile.Maximum = 0
                                        End Sub))
            ' Runs on the background thread. It receives the form, so it can write the Copy
            ' fields, and the worker, so it can report progress and check for cancellation.
            UpdateWebStart(Me, bgwCopyThread, bolNeueDaten)
            ' Taken from CancellationPending, so a cancel request after a normal return still
            ' reaches RunWorkerCompleted as Cancelled.
            e.Cancel = bgwCopyThread.CancellationPending
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            bolCopyFehler = True
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Ignores e.ProgressPercentage and reads the shared fields instead. txtLog is replaced with
    ''' strCopyTxtLogText, so the lines MakeWebUpdate wrote remain only if that text contains them.
    ''' </summary>
    Private Sub bgwCopyThread_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwCopyThread.ProgressChanged
        txtLog.Text = strCopyTxtLogText
        pgbGesamt.Text = strCopyPgbGesamtText
        ' Each Value or Maximum assignment has its own Try, so one rejected value skips only that
        ' bar.
        Try
            pgbGesamt.Value = intCopyPgbGesamtValue
        Catch ex As Exception
        End Try
        pgbDetail.Text = strCopyPgbDetailText
        Try
            ' Maximum is set before Value. Example: with an old Maximum of 0, a new Maximum of 50
            ' and a Value of 10, setting the Value first would fall outside the range.
            pgbDetail.Maximum = intCopyPgbDetailMaximum
            pgbDetail.Value = intCopyPgbDetailValue
        Catch ex As Exception
        End Try
        pgbFile.Text = strCopyPgbDetailFileText
        Try
            pgbFile.Maximum = intCopyPgbDetailFileMaximum
            pgbFile.Value = intCopyPgbDetailFileValue
        Catch ex As Exception
        End Try
        If strCopyDGIDProduktgruppe <> "" Then
            MakeLizenzMeldung(strCopyDGIDProduktgruppe, strCopyDGStatus, strCopyDGMeldung)
            Application.DoEvents()
            strCopyDGIDProduktgruppe = ""
            strCopyDGStatus = ""
            strCopyDGMeldung = ""
        End If

    End Sub
    Private Sub bgwCopyThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCopyThread.RunWorkerCompleted
        ' Cancelled is checked before Error. Only a run without either shows "Weiter" with the OK
        ' image, and both labels lead to butBeenden_Click, which closes the form.
        If e.Cancelled Then
            butBeenden.Text = "Beenden"
            butBeenden.Appearance.Image = My.Resources.picCloseWindow32
        ElseIf e.Error IsNot Nothing Then
            butBeenden.Text = "Beenden"
            butBeenden.Appearance.Image = My.Resources.picCloseWindow32
        Else
            butBeenden.Text = "Weiter"
            butBeenden.Appearance.Image = My.Resources.picOk32
        End If
        Cursor.Current = Cursors.Default
        aktRENBEDORService.Dispose()
        lblBitteWarten.Visible = False
        butRENBEDORUpdate.Visible = False
        butBeenden.Visible = True
        butAbbrechen.Visible = False
        picAnimation.Visible = False
        ' The detail and file bars are cleared, while pgbGesamt keeps its last text and value as
        ' the final status.
        pgbDetail.Text = ""
        pgbDetail.Value = 0
        pgbDetail.Maximum = 0
        pgbFile.Text = ""
        pgbFile.Value = 0
        pgbFile.Maximum = 0
    End Sub
    Private Sub butMeldungenLogfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMeldungenLogfile.Click
        Dim dlgSpeichern As New SaveFileDialog
        dlgSpeichern.Filter = "LOG Dateien (*.log)|*.log"
        dlgSpeichern.FileName = ""
        dlgSpeichern.FilterIndex = 1
        dlgSpeichern.InitialDirectory = "C:\"
        dlgSpeichern.RestoreDirectory = True

        If dlgSpeichern.ShowDialog() = DialogResult.OK Then

            Try
                Me.Cursor = Windows.Forms.Cursors.WaitCursor
                Me.Refresh()
                ' Any existing file is deleted, and the log text is then written to a new file.
                If File.Exists(dlgSpeichern.FileName) Then File.Delete(dlgSpeichern.FileName)

                Dim writer As StreamWriter = File.CreateText(dlgSpeichern.FileName)
                writer.Write(txtLog.Text)
                writer.Close()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                Me.Cursor = Windows.Forms.Cursors.Default
            End Try
        End If
    End Sub
    Private Sub butDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDetails.Click
        If txtLog.Visible Then
            FormVerkleinern()
        Else
            FormVergroessern()
        End If
    End Sub
    ''' <summary>
    ''' Each call shifts the form and the controls by a fixed 340 pixels. It must alternate with
    ''' FormVergroessern, because two calls in a row would shrink the form by 680.
    ''' </summary>
    Private Sub FormVerkleinern()
        Me.SuspendLayout()
        lblMeldungen.Visible = False
        txtLog.Visible = False
        butMeldungenLogfile.Visible = False
        butDetails.Text = "Details anzeigen"
        Me.Height = Me.Height - 340
        lblBitteWarten.Top = lblBitteWarten.Top - 340
        butRENBEDORUpdate.Top = butRENBEDORUpdate.Top - 340
        butBeenden.Top = butBeenden.Top - 340
        ' Abbrechen is aligned to Beenden's new position instead of being shifted on its own.
        butAbbrechen.Top = butBeenden.Top
        Me.ResumeLayout()
        Me.Refresh()
    End Sub
    Private Sub FormVergroessern()
        Me.SuspendLayout()
        lblMeldungen.Visible = True
        txtLog.Visible = True
        butMeldungenLogfile.Visible = True
        butDetails.Text = "Details verbergen"

        Me.Height = Me.Height + 340

        lblBitteWarten.Top = lblBitteWarten.Top + 340
        butRENBEDORUpdate.Top = butRENBEDORUpdate.Top + 340
        butBeenden.Top = butBeenden.Top + 340
        ' Same alignment as in FormVerkleinern, so Abbrechen moves with Beenden.
        butAbbrechen.Top = butBeenden.Top
        Me.ResumeLayout()
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Erstellt ein Liste der im System vorhandenen Lizenznummern/Produktgruppen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MakeLizenzListe()
        ' If the connection fails to open, the method exits before the dispose below, and the
        ' current table and grid stay unchanged.
        Dim dbConn As New OleDbConnection(strConnectionRead)
        Try
            dbConn.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            dbConn.Dispose()
            Exit Sub
        End Try
        ' The grid is bound to this table's DefaultView, so replacing the table requires the new
        ' binding further down.
        dtUpdateLizenzenListe.Dispose()
        dtUpdateLizenzenListe = New DataTable
        Dim dtAppLizenz As New DataTable
        Dim strSQL As String
        Dim dbComm As OleDbCommand
        Dim dbDA As OleDbDataAdapter
        Try
            ' The LEFT JOIN lists every product group even without a licence, with DBNull in the
            ' staLizenzen columns.
            strSQL = "SELECT vgProduktgruppe.IDProduktgruppe, staLizenzen.IDLizenzen, vgProduktgruppe.IDINTProduktgruppe, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.LizenzkeyZusatz, vgProduktgruppe.Bezeichnung"
            strSQL &= " FROM vgProduktgruppe LEFT JOIN staLizenzen ON vgProduktgruppe.IDINTProduktgruppe = staLizenzen.IDINTProduktgruppe"
            strSQL &= " ORDER BY vgProduktgruppe.IDINTProduktgruppe, staLizenzen.IDLizenzen"
            dbComm = New OleDbCommand(strSQL, dbConn)
            dbDA = New OleDbDataAdapter(dbComm)
            dbDA.Fill(dtUpdateLizenzenListe)
            ' The three extra columns follow the ten query columns at positions 10 to 12.
            ' dgLizenzen_InitializeLayout hides and captions columns by these positions.
            dtUpdateLizenzenListe.Columns.Add("Status", Type.GetType("System.String"))
            dtUpdateLizenzenListe.Columns.Add("Meldungen", Type.GetType("System.String"))
            dtUpdateLizenzenListe.Columns.Add("Lizenz", Type.GetType("System.String"))
            dbDA.Dispose()
            dbComm.Dispose()
            ' Only the first row of staAppLizenzen, the one with the lowest AppLizenznummer, is
            ' used later.
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung"
            strSQL &= " FROM staAppLizenzen"
            strSQL &= " ORDER BY AppLizenznummer"
            dbComm = New OleDbCommand(strSQL, dbConn)
            dbDA = New OleDbDataAdapter(dbComm)
            dbDA.Fill(dtAppLizenz)
            dbDA.Dispose()
            dbComm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        Finally
            dbDA.Dispose()
            dbComm.Dispose()
        End Try
        Dim curDC As DataColumn
        For Each curDR As DataRow In dtUpdateLizenzenListe.Rows
            curDR.BeginEdit()
            For Each curDC In dtUpdateLizenzenListe.Columns
                ' Caption defaults to the column name. Only these three columns get "" for DBNull,
                ' so Name, Ort or Lizenzkey can stay DBNull for a group without a licence.
                Select Case curDC.Caption
                    Case "Registrierung", "Freischaltung", "LizenzkeyZusatz"
                        If IsDBNull(curDR.Item(curDC.Caption)) Then
                            curDR.Item(curDC.Caption) = ""
                        End If
                End Select
            Next
            curDR.EndEdit()
        Next
        dtUpdateLizenzenListe.AcceptChanges()
        ' Adds an "Einzel" row with IDINTProduktgruppe 0 from the app licence. Under the sort
        ' below it comes before any group with a higher IDINTProduktgruppe.
        If dtAppLizenz.Rows.Count > 0 Then
            Dim drTempLizenz As DataRow = dtAppLizenz.Rows(0)
            Dim drLNNeu As DataRow = dtUpdateLizenzenListe.NewRow()
            drLNNeu.BeginEdit()
            drLNNeu("IDLizenzen") = drTempLizenz("IDAppLizenzen")
            drLNNeu("IDINTProduktgruppe") = 0
            drLNNeu("IDProduktgruppe") = "Einzel"
            drLNNeu("Name") = drTempLizenz("Name")
            drLNNeu("Ort") = drTempLizenz("Ort")
            drLNNeu("Lizenzkey") = drTempLizenz("Lizenzkey")
            drLNNeu("Registrierung") = drTempLizenz("Registrierung")
            drLNNeu("Freischaltung") = drTempLizenz("Freischaltung")
            drLNNeu("LizenzkeyZusatz") = ""
            drLNNeu("Bezeichnung") = "Einzelbezug"
            drLNNeu.EndEdit()
            dtUpdateLizenzenListe.Rows.Add(drLNNeu)
        End If
        dtUpdateLizenzenListe.AcceptChanges()
        Dim drLNUpdate As DataRow
        For Each drLNUpdate In dtUpdateLizenzenListe.Rows
            drLNUpdate.BeginEdit()
            drLNUpdate("Status") = ""
            drLNUpdate("Meldungen") = ""
            ' The Lizenz column copies Lizenzkey for display, since that column is hidden in the
            ' grid.
            drLNUpdate("Lizenz") = drLNUpdate("Lizenzkey")
            drLNUpdate.EndEdit()
        Next
        dtUpdateLizenzenListe.AcceptChanges()
        ' The sort is set before binding, so the grid shows the rows in product-group order and
        ' then by licence.
        dtUpdateLizenzenListe.DefaultView.Sort = "IDINTProduktgruppe, IDLizenzen"
        dgLizenzen.DataSource = dtUpdateLizenzenListe.DefaultView
        dtUpdateLizenzenListe.DefaultView.ApplyDefaultSort = True
        dbConn.Close()
        dbConn.Dispose()
        dtAppLizenz.Dispose()
    End Sub
    ''' <summary>
    ''' Makes the grid read-only with single-row selection, so the list only shows status and cannot
    ''' be edited.
    ''' </summary>
    Private Sub dgLizenzen_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgLizenzen.InitializeLayout
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        e.Layout.Override.RowAppearance.BackColor = Color.WhiteSmoke
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(245, 245, 224)

        ' The indexes follow MakeLizenzListe's order: 0 to 8 are IDs and keys and stay hidden, and
        ' 9 to 12 are Bezeichnung, Status, Meldungen and Lizenz. A change to the SELECT shifts
        ' these.
        e.Layout.Bands(0).Columns(0).Hidden = True
        e.Layout.Bands(0).Columns(1).Hidden = True
        e.Layout.Bands(0).Columns(2).Hidden = True
        e.Layout.Bands(0).Columns(3).Hidden = True
        e.Layout.Bands(0).Columns(4).Hidden = True
        e.Layout.Bands(0).Columns(5).Hidden = True
        e.Layout.Bands(0).Columns(6).Hidden = True
        e.Layout.Bands(0).Columns(7).Hidden = True
        e.Layout.Bands(0).Columns(8).Hidden = True
        e.Layout.Bands(0).Columns(9).Header.Caption = "Produktgruppe"
        e.Layout.Bands(0).Columns(10).Header.Caption = "Status"
        e.Layout.Bands(0).Columns(11).Header.Caption = "Meldungen"
        e.Layout.Bands(0).Columns(12).Header.Caption = "Lizenz"
        e.Layout.Bands(0).Columns(9).Width = 100
        e.Layout.Bands(0).Columns(10).Width = 100
        e.Layout.Bands(0).Columns(11).Width = 350
        e.Layout.Bands(0).Columns(12).Width = 100
    End Sub
    ''' <summary>
    ''' Runs on the UI thread from ProgressChanged. It repaints the grid and the form and pumps
    ''' messages so that row changes become visible during the run.
    ''' </summary>
    Public Sub MakeLizenzMeldung(ByVal strIDProduktgruppe As String, ByVal strStatus As String, ByVal strMeldung As String)
        dgLizenzen.Refresh()
        Application.DoEvents()
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' MakeWorkerError only sets visibility, so repeated ticks while the flag stays True reapply
    ''' the same state.
    ''' </summary>
    Private Sub timBeenden_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBeenden.Tick
        If bolCopyFehler Then
            MakeWorkerError()
        End If
    End Sub
    ''' <summary>
    ''' Gives the same idle layout as the early exits in MakeWebUpdate. It leaves the Beenden text
    ''' and the disposal of the service to RunWorkerCompleted.
    ''' </summary>
    Public Sub MakeWorkerError()
        Cursor.Current = Cursors.Default
        lblBitteWarten.Visible = False
        butRENBEDORUpdate.Visible = False
        butBeenden.Visible = True
        butAbbrechen.Visible = False
        picAnimation.Visible = False
    End Sub
End Class

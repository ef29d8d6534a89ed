' Runs the web update for every locally stored licence. It handles product-group licences from
' staLizenzen joined with vgProduktgruppe first, then single-purchase app licences from
' staAppLizenzen, and checks each one locally before the RENBEDOR service is asked for data.
' UpdateWebStart drives both loops on a BackgroundWorker and calls GetWebdatenAbo or
' GetWebdatenEinzel per row; GetWebdatenEinzel also calls GetWebdatenWB, which reuses its open
' service object. Progress travels through public fields of the passed frmLokalWebUpdate, which
' are filled and then announced with ReportProgress(0), and through MakeLizenzMeldung, which
' records status and messages in the shared table dtUpdateLizenzenListe. The log text is built
' newest first, with each entry prepended, so the messages for a group are cut from its start by
' comparing lengths.
Imports System.Data.OleDb

Module modUpdateWebStart
    ''' <summary>
    ''' Result of one server session. Only bolNeueDaten is read by UpdateWebStart and
    ''' GetWebdatenEinzel. A function that leaves early returns the default value of this structure,
    ''' so bolNeueDaten is False in that case.
    ''' </summary>
    Private Structure Aktivierung
        Dim bolNeueDaten As Boolean
        Dim strMeldung As String
    End Structure

    ''' <summary>
    ''' Returns True only when both loops ran to the end. A connection or read failure, or a
    ''' cancellation between or during the loops, leaves the initial False. bolNeueDaten becomes
    ''' True if any full product session or any app session reported new data, and each such licence
    ''' gets its last-update date written.
    ''' </summary>
    Public Function UpdateWebStart(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef bolNeueDaten As Boolean) As Boolean
        UpdateWebStart = False

        'Für die DB arbeiten
        Dim sql As String
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter

        'Verbindung zum Backend
        Dim conRead As OleDbConnection

        ' If the backend cannot be opened, the error is shown, the form's error flag is set and
        ' the function returns False. This happens before bolNeueDaten is reset below, so the
        ' caller's value stays as it was.
        Try
            conRead = New OleDbConnection(strConnectionRead)
            conRead.Open()
        Catch ex As System.Exception
            MsgBox(ex.Message)
            frmAktLokalWebUpdate.bolCopyFehler = True
            Exit Function
        End Try

        bolNeueDaten = False

        Dim dtLokaleLizenzen As DataTable
        Dim dtLokaleAppLizenzen As DataTable

        Dim rowUpdLizenz As DataRow
        Dim colUpdLizenz As DataColumn

        dtLokaleLizenzen = New DataTable
        dtLokaleAppLizenzen = New DataTable

        ' Both tables are read completely into memory and the connection is closed before any
        ' server call, so the long web sessions below hold no database connection open.
        Try
            ' LEFT JOIN keeps every product group, including groups without a licence row. Such
            ' rows carry DBNull in all staLizenzen columns and are later updated in content-only
            ' mode. Sorting is by the licence table's group ID and then the licence ID.
            sql = "SELECT vgProduktgruppe.IDProduktgruppe, vgProduktgruppe.IDINTProduktgruppe, vgProduktgruppe.Bezeichnung, staLizenzen.IDLizenzen, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenznummer, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.LizenzkeyZusatz, staLizenzen.IDLizenzart"
            sql = sql & " FROM vgProduktgruppe LEFT JOIN staLizenzen ON vgProduktgruppe.IDINTProduktgruppe = staLizenzen.IDINTProduktgruppe"
            sql = sql & " ORDER BY staLizenzen.IDINTProduktgruppe, staLizenzen.IDLizenzen"

            cmd = New OleDbCommand(sql, conRead)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtLokaleLizenzen)
            da.Dispose()
            cmd.Dispose()

            ' Registrierung, Freischaltung and LizenzkeyZusatz are later passed to String
            ' parameters, and a DBNull there would fail that conversion, so empty strings are put
            ' in. Caption matches the column name because the caption is never set separately.
            ' Name, Ort and Lizenzkey are left untouched here.
            For Each rowUpdLizenz In dtLokaleLizenzen.Rows
                rowUpdLizenz.BeginEdit()
                For Each colUpdLizenz In dtLokaleLizenzen.Columns
                    Select Case colUpdLizenz.Caption
                        Case "Registrierung", "Freischaltung", "LizenzkeyZusatz"
                            If IsDBNull(rowUpdLizenz.Item(colUpdLizenz.Caption)) Then
                                rowUpdLizenz.Item(colUpdLizenz.Caption) = ""
                            End If
                        Case Else
                    End Select
                Next
                rowUpdLizenz.EndEdit()
            Next

            ' This view sort does not affect the Select call further down, which passes its own
            ' sort order.
            dtLokaleLizenzen.DefaultView.Sort = "IDINTProduktgruppe"

            sql = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            sql = sql & " FROM staAppLizenzen"
            sql = sql & " ORDER BY AppLizenznummer"

            cmd = New OleDbCommand(sql, conRead)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtLokaleAppLizenzen)

            ' Only Registrierung and Freischaltung are normalised for app licences, because the
            ' query above reads no LizenzkeyZusatz column from staAppLizenzen.
            For Each rowUpdLizenz In dtLokaleAppLizenzen.Rows
                rowUpdLizenz.BeginEdit()
                For Each colUpdLizenz In dtLokaleAppLizenzen.Columns
                    Select Case colUpdLizenz.Caption
                        Case "Registrierung", "Freischaltung"
                            If IsDBNull(rowUpdLizenz.Item(colUpdLizenz.Caption)) Then
                                rowUpdLizenz.Item(colUpdLizenz.Caption) = ""
                            End If
                        Case Else
                    End Select
                Next
                rowUpdLizenz.EndEdit()
            Next

            dtLokaleAppLizenzen.DefaultView.Sort = "AppLizenznummer"

            da.Dispose()
            cmd.Dispose()
        Catch ex As System.Exception
            MsgBox(ex.Message)
            frmAktLokalWebUpdate.bolCopyFehler = True
            conRead.Close()
            conRead.Dispose()

            Exit Function
        Finally
            da.Dispose()
            cmd.Dispose()
        End Try

        conRead.Close()
        conRead.Dispose()

        Dim rowswebstat() As DataRow
        Dim intZaehler As Integer
        Dim aktLizenzDetail As modLizenz.LizenzDetail
        Dim aktAppLizenzDetail As modAppLizenz.AppLizenzDetail
        Dim datWebStart As Date
        Dim datLetzterStichtag As Date
        Dim aktWebdatenAbo As Aktivierung
        Dim aktWebdatenEinzel As Aktivierung
        Dim bolAbo As Boolean
        Dim datCopyStart As Date
        Dim strCopyStartText As String
        Dim strCopyEndetext As String
        Dim lngLogLaengeEnde As Long
        Dim lngLogLaengeStart As Long

        'Lizenzen abarbeiten
        strSYSMachineID = GetMachineID()

        ' An empty filter selects all rows. The resulting array is sorted by IDINTProduktgruppe,
        ' so the groups are processed in that order.
        rowswebstat = dtLokaleLizenzen.Select("", "IDINTProduktgruppe")

        For intZaehler = 0 To rowswebstat.Length - 1
            rowUpdLizenz = rowswebstat(intZaehler)

            ' bolAbo decides between a full licensed session and a content-only session. It only
            ' becomes True for a readable, valid licence whose type is 3, 4, 7 or 8 and whose
            ' machine number matches this computer. A missing or empty key, or a valid licence of
            ' any other type, keeps it False without a log entry.
            bolAbo = False
            If Not IsDBNull(rowUpdLizenz.Item("Lizenzkey")) Then
                If rowUpdLizenz.Item("Lizenzkey") <> "" Then
                    aktLizenzDetail = GetLizenzGesamtDetail(rowUpdLizenz.Item("Name"), rowUpdLizenz.Item("Ort"), rowUpdLizenz.Item("Lizenzkey"), rowUpdLizenz.Item("Registrierung"), rowUpdLizenz.Item("Freischaltung"), rowUpdLizenz.Item("LizenzkeyZusatz"))

                    ' An empty strMeldung means the licence could be evaluated. Any other text is
                    ' logged as it is and the group is marked as invalid, but the content-only
                    ' session below still runs for this group.
                    If aktLizenzDetail.strMeldung = "" Then
                        If aktLizenzDetail.bolGueltig = True Then

                            If aktLizenzDetail.intLizenzart = 3 Or aktLizenzDetail.intLizenzart = 4 Or aktLizenzDetail.intLizenzart = 7 Or aktLizenzDetail.intLizenzart = 8 Then
                                ' CLng throws if strSYSMachineID is not numeric. No handler
                                ' surrounds this loop, so such an exception propagates out of
                                ' UpdateWebStart.
                                If aktLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                                    bolAbo = True
                                Else
                                    ' The status set here is soon overwritten by in Arbeit and
                                    ' then durchgeführt, because the group is still processed in
                                    ' content-only mode. Only the log entry and the ReportProgress
                                    ' call of this branch remain visible.
                                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Rechner nicht mit Lizenz konform" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                                    frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = rowUpdLizenz.Item("IDProduktgruppe")
                                    frmAktLokalWebUpdate.strCopyDGStatus = "Lizenz ungültig"
                                    frmAktLokalWebUpdate.strCopyDGMeldung = ""
                                    MakeLizenzMeldung(rowUpdLizenz.Item("IDProduktgruppe"), "Lizenz ungültig", "")
                                    bgwCopyThread.ReportProgress(0)
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            End If

                        Else
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Lizenzart ungültig" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = rowUpdLizenz.Item("IDProduktgruppe")
                            frmAktLokalWebUpdate.strCopyDGStatus = "Lizenz ungültig"
                            frmAktLokalWebUpdate.strCopyDGMeldung = ""
                            MakeLizenzMeldung(rowUpdLizenz.Item("IDProduktgruppe"), "Lizenz ungültig", "")
                            bgwCopyThread.ReportProgress(0)
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    Else
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " " & aktLizenzDetail.strMeldung & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = rowUpdLizenz.Item("IDProduktgruppe")
                        frmAktLokalWebUpdate.strCopyDGStatus = "Lizenz ungültig"
                        frmAktLokalWebUpdate.strCopyDGMeldung = ""
                        MakeLizenzMeldung(rowUpdLizenz.Item("IDProduktgruppe"), "Lizenz ungültig", "")
                        bgwCopyThread.ReportProgress(0)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
            End If

            ' datWebStart is the upper date of this group's request, and datLetzterStichtag is the
            ' previous key date derived from now. In a full session GetWebdatenAbo may replace
            ' both with values from the server's licence check.
            datWebStart = Now()
            datLetzterStichtag = GetLetzterStichtag(Now())

            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Update der Produktgruppe: " & rowUpdLizenz.Item("Bezeichnung") & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            ' Records the log length right after the start entry. Later entries are prepended, so
            ' everything added during the session sits at the front. For example, with 1200
            ' characters here and 1650 after the call, Substring(0, 450) yields exactly the 450
            ' characters added by the session.
            lngLogLaengeStart = frmAktLokalWebUpdate.strCopyTxtLogText.Length

            ' Each field is assigned before ReportProgress(0), so the progress handler reads a
            ' complete set of group ID, status and message.
            frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = rowUpdLizenz.Item("IDProduktgruppe")
            System.Windows.Forms.Application.DoEvents()
            frmAktLokalWebUpdate.strCopyDGStatus = "in Arbeit"
            System.Windows.Forms.Application.DoEvents()
            frmAktLokalWebUpdate.strCopyDGMeldung = ""
            System.Windows.Forms.Application.DoEvents()
            MakeLizenzMeldung(rowUpdLizenz.Item("IDProduktgruppe"), "in Arbeit", "")
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            ' Full session with the stored licence data. Only this path can write the last-update
            ' date for IDLizenzen.
            If bolAbo Then
                aktWebdatenAbo = GetWebdatenAbo(frmAktLokalWebUpdate, bgwCopyThread, strSYSMachineID, rowUpdLizenz.Item("IDProduktgruppe"), datWebStart, datLetzterStichtag, rowUpdLizenz.Item("Name"), rowUpdLizenz.Item("Ort"), rowUpdLizenz.Item("Lizenzkey"), rowUpdLizenz.Item("Registrierung"), rowUpdLizenz.Item("Freischaltung"), rowUpdLizenz.Item("LizenzkeyZusatz"), False)
                If aktWebdatenAbo.bolNeueDaten Then
                    bolNeueDaten = True
                    SetDBLastUpdateDatum(rowUpdLizenz.Item("IDLizenzen"), Now())
                End If
            Else
                ' Without a usable subscription the session runs with bolNurInhalt True and fixed
                ' literal name, place and keys. In that mode GetWebdatenAbo skips UpdateStart and
                ' all licence checks. Its result is not examined, so bolNeueDaten and the
                ' last-update date stay unchanged for this group.
                aktWebdatenAbo = GetWebdatenAbo(frmAktLokalWebUpdate, bgwCopyThread, strSYSMachineID, rowUpdLizenz.Item("IDProduktgruppe"), datWebStart, datLetzterStichtag, "INFO", "INFO", "AAAAA-BBBBB-CCCCC-DDDDD-EEEEE-FFFFF", "FFFFF-AAAAA-BBBBB-CCCCC-DDDDD-EEEEE", "EEEEE-FFFFF-AAAAA-BBBBB-CCCCC-DDDDD", "", True)
            End If
            strCopyEndetext = frmAktLokalWebUpdate.strCopyTxtLogText
            lngLogLaengeEnde = frmAktLokalWebUpdate.strCopyTxtLogText.Length

            frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = rowUpdLizenz.Item("IDProduktgruppe")
            System.Windows.Forms.Application.DoEvents()
            frmAktLokalWebUpdate.strCopyDGStatus = "durchgeführt"
            System.Windows.Forms.Application.DoEvents()
            ' The group's message is the part of the log added since lngLogLaengeStart, as in the
            ' example above. It is written to the form field and, through MakeLizenzMeldung,
            ' appended to the group's rows in dtUpdateLizenzenListe.
            frmAktLokalWebUpdate.strCopyDGMeldung = strCopyEndetext.Substring(0, lngLogLaengeEnde - lngLogLaengeStart)
            System.Windows.Forms.Application.DoEvents()
            MakeLizenzMeldung(rowUpdLizenz.Item("IDProduktgruppe"), "durchgeführt", strCopyEndetext.Substring(0, lngLogLaengeEnde - lngLogLaengeStart))
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            ' The end entry is prepended after the message was cut, so it is not part of the
            ' group's message but appears above it in the log.
            frmAktLokalWebUpdate.strCopyTxtLogText = vbCrLf & Now() & " Ende Update der Produktgruppe: " & rowUpdLizenz.Item("Bezeichnung") & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
        Next

        ' The product loop itself does not stop on cancellation, because GetWebdatenAbo only
        ' returns early. The flag is therefore checked here, before the app licences are
        ' processed, and returning here leaves the result False.
        If bgwCopyThread.CancellationPending Then
            Exit Function
        End If

        System.Windows.Forms.Application.DoEvents()

        ' App licences are processed in AppLizenznummer order as read. Unlike the product loop, a
        ' row only gets a server session when it is a valid subscription type bound to this
        ' machine. All rows share the status key Einzel in dtUpdateLizenzenListe.
        For Each rowUpdLizenz In dtLokaleAppLizenzen.Rows

            If bgwCopyThread.CancellationPending Then
                Exit Function
            End If

            bolAbo = False
            ' Name, Ort and Lizenzkey are passed here without a null check; Registrierung and
            ' Freischaltung were normalised above.
            aktAppLizenzDetail = GetAppLizenzGesamtDetail(rowUpdLizenz.Item("Name"), rowUpdLizenz.Item("Ort"), rowUpdLizenz.Item("Lizenzkey"), rowUpdLizenz.Item("Registrierung"), rowUpdLizenz.Item("Freischaltung"))

            If aktAppLizenzDetail.strMeldung = "" Then
                If aktAppLizenzDetail.bolGueltig = True Then

                    ' Valid licences of any other type fall through without a log entry or a
                    ' status change.
                    If aktAppLizenzDetail.intLizenzart = 3 Or aktAppLizenzDetail.intLizenzart = 4 Or aktAppLizenzDetail.intLizenzart = 7 Or aktAppLizenzDetail.intLizenzart = 8 Then
                        If aktAppLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then

                            datCopyStart = Now()
                            datLetzterStichtag = GetLetzterStichtag(Now())

                            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Update der Einzelbezugs-Lizenz: " & rowUpdLizenz.Item("Lizenzkey") & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            ' Marks the start of this licence's portion of the log, using the same
                            ' length arithmetic as in the product loop.
                            lngLogLaengeStart = frmAktLokalWebUpdate.strCopyTxtLogText.Length
                            frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = "Einzel"
                            frmAktLokalWebUpdate.strCopyDGStatus = "in Arbeit"
                            frmAktLokalWebUpdate.strCopyDGMeldung = ""
                            MakeLizenzMeldung("Einzel", "in Arbeit", "")
                            bgwCopyThread.ReportProgress(0)
                            System.Windows.Forms.Application.DoEvents()

                            aktWebdatenEinzel = GetWebdatenEinzel(frmAktLokalWebUpdate, bgwCopyThread, strSYSMachineID, rowUpdLizenz.Item("Name"), rowUpdLizenz.Item("Ort"), rowUpdLizenz.Item("Lizenzkey"), rowUpdLizenz.Item("Registrierung"), rowUpdLizenz.Item("Freischaltung"))
                            If aktWebdatenEinzel.bolNeueDaten Then
                                bolNeueDaten = True
                                SetDBLastAppUpdateDatum(rowUpdLizenz.Item("IDAppLizenzen"), Now())
                            End If
                            strCopyEndetext = frmAktLokalWebUpdate.strCopyTxtLogText
                            lngLogLaengeEnde = frmAktLokalWebUpdate.strCopyTxtLogText.Length

                            ' Unlike the product loop, the end entry is prepended before the form
                            ' fields are set. The message is still taken from strCopyEndetext, the
                            ' copy made before that entry, so it excludes the end line.
                            frmAktLokalWebUpdate.strCopyTxtLogText = vbCrLf & Now() & " Ende Update der Einzelbezugs-Lizenz: " & rowUpdLizenz.Item("Lizenzkey") & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = "Einzel"
                            frmAktLokalWebUpdate.strCopyDGStatus = "durchgeführt"
                            frmAktLokalWebUpdate.strCopyDGMeldung = strCopyEndetext.Substring(0, lngLogLaengeEnde - lngLogLaengeStart)
                            MakeLizenzMeldung("Einzel", "durchgeführt", strCopyEndetext.Substring(0, lngLogLaengeEnde - lngLogLaengeStart))
                            bgwCopyThread.ReportProgress(0)
                            System.Windows.Forms.Application.DoEvents()
                        Else
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Rechner nicht mit Lizenz konform" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = "Einzel"
                            frmAktLokalWebUpdate.strCopyDGStatus = "Lizenz ungültig"
                            frmAktLokalWebUpdate.strCopyDGMeldung = ""
                            MakeLizenzMeldung("Einzel", "Lizenz ungültig", "")
                            bgwCopyThread.ReportProgress(0)
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    End If

                Else
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Lizenzart ungültig" & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = "Einzel"
                    frmAktLokalWebUpdate.strCopyDGStatus = "Lizenz ungültig"
                    frmAktLokalWebUpdate.strCopyDGMeldung = ""
                    MakeLizenzMeldung("Einzel", "Lizenz ungültig", "")
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                End If
            Else
                frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " " & aktAppLizenzDetail.strMeldung & vbCrLf & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyDGIDProduktgruppe = "Einzel"
                frmAktLokalWebUpdate.strCopyDGStatus = "Lizenz ungültig"
                frmAktLokalWebUpdate.strCopyDGMeldung = ""
                MakeLizenzMeldung("Einzel", "Lizenz ungültig", "")
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()
            End If
        Next

        ' Reached only when neither loop was cancelled. The two tables are disposed only on this
        ' path.
        UpdateWebStart = True

        dtLokaleLizenzen.Dispose()
        dtLokaleAppLizenzen.Dispose()
    End Function

    ''' <summary>
    ''' Runs one server session for a product group and returns whether new data were written. With
    ''' bolNurInhalt False it sends client information, checks and possibly refreshes the licence,
    ''' and takes the date range from the server. With True it only checks the software version and
    ''' then requests content for the given range. After connecting, each exit path sends a status
    ''' through UpdateEnde.
    ''' </summary>
    Private Function GetWebdatenAbo(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByVal strLocalMachineID As String, ByVal strLokalIDProduktgruppe As String, ByVal datLocalStichdatum As Date, ByVal datLocalLetztesStichdatum As Date, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String, ByVal strLocalLizenzkeyZusatz As String, ByVal bolNurInhalt As Boolean) As Aktivierung
        Dim strServerStatusUp As String = ""
        Dim dsServerDaten As DataSet
        Dim dsUpdateDaten As DataSet
        Dim strSrvLogParameter As String = ""
        Dim strIDProduktgruppe As String
        Dim datStichdatum As Date
        Dim datLetztesStichdatum As Date
        Dim strLocalMeldung As String
        Dim strName As String
        Dim strOrt As String
        Dim strLizenzkey As String
        Dim strRegistrierkey As String
        Dim strFreischaltkey As String
        Dim strMachineID As String

        ' Cancelled before any server contact, so the function returns the default result with
        ' bolNeueDaten False and logs nothing.
        If bgwCopyThread.CancellationPending = True Then Exit Function

        'WebAbfrage!
        frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updateabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

        ' The licence values and dates are copied into locals because the licence steps below may
        ' replace the release key and both dates, and the later requests must use the replaced
        ' values.
        strIDProduktgruppe = strLokalIDProduktgruppe
        datStichdatum = datLocalStichdatum
        datLetztesStichdatum = datLocalLetztesStichdatum
        strName = strLocalName
        strOrt = strLocalOrt
        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        Dim objRenbedorService As RENBEDORService = Nothing
        Dim dblLocalSoftwareVersion As Double
        Dim aktLizenzWebDetail As LizenzWebDetail
        Dim aktCheckLizenzDetail As CheckLizenzDetail
        Dim aktUpdateWebDetail As UpdateWebDetail

        Try

            'Erste Prüfung auf Verbindung zum Server und Lizenzgültigkeit
            'Verbindung zum RENBEDOR Server herstellen, wenn nicht ging, wird Funktion abgebrochen
            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Verbindung mit dem RENBEDOR Server wird aufgenommen" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Verbindung mit dem RENBEDOR Server wird aufgenommen"
            ' intCopyPgbGesamtValue counts the overall stages: 1 connect, 2 fetch, 3 compare, 4
            ' write, and 5 for finished, stopped or failed.
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 1
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            objRenbedorService = New RENBEDORService

            ' In content-only mode no UpdateStart is sent, so strSrvLogParameter keeps its initial
            ' value for every UpdateEnde call of this session.
            If bolNurInhalt = False Then
                'ClientInfo für Datenabgleich erstellen
                dsUpdateDaten = New DataSet
                dsUpdateDaten.Tables.Add("ClientInfo")
                dsUpdateDaten.Tables("ClientInfo").Columns.Add("Name", System.Type.GetType("System.String"))
                dsUpdateDaten.Tables("ClientInfo").Columns.Add("Inhalt", System.Type.GetType("System.String"))
                ' The ClientInfo table with Name and Inhalt columns is filled with
                ' operating-system details and sent with UpdateStart. The returned strIntern
                ' identifies this session in every later UpdateEnde call.
                MakeOperatingSystemInformation(dsUpdateDaten.Tables("ClientInfo"))

                '1. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird erstellt
                'UID zurückgeben lassen
                strSrvLogParameter = objRenbedorService.UpdateStart(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsUpdateDaten).strIntern
                dsUpdateDaten.Dispose()
            End If

            '1. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird erstellt
            dblLocalSoftwareVersion = objRenbedorService.CheckSoftware(1)

            ' CheckSoftware(1) returns the version the server requires; a value of zero or below
            ' skips this check. When the required version is higher than dblSoftwareVersion, the
            ' session ends with NEIN and no data are requested.
            If dblLocalSoftwareVersion > 0 Then
                If dblLocalSoftwareVersion > dblSoftwareVersion Then
                    strServerStatusUp = Now() & " Es wird eine neue Softwareversion benötigt!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es wird eine neue Softwareversion benötigt!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                    objRenbedorService.Dispose()
                    Exit Function
                End If
            End If

            'Abbruch durch Cancel angewählt?
            If bgwCopyThread.CancellationPending Then
                ' Cancelled after connecting, so the server still receives an ABBRUCH status. The
                ' service object is released in Finally.
                strServerStatusUp = Now() & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerStatusUp))
                Exit Function
            End If

            ' Licence maintenance with the server, only for real licences. The key supplement is
            ' refreshed, an expired key date triggers reactivation, and CheckLizenz fixes the date
            ' range used for the data request.
            If bolNurInhalt = False Then
                '2. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                aktLizenzWebDetail = objRenbedorService.CheckLicenseZusatz(strName, strOrt, strLizenzkey)

                ' The new supplement is only stored when the server returned no message. If the
                ' local write fails, the old value stays in use.
                If aktLizenzWebDetail.strMeldung = "" Then
                    'Lizenzkeyzusatz wird in der Lizenztabelle upgedated
                    If WriteLizenzZusatzUpdate(strLizenzkey, strRegistrierkey, aktLizenzWebDetail.strLizenzkeyZusatz) = True Then
                        strLocalLizenzkeyZusatz = aktLizenzWebDetail.strLizenzkeyZusatz
                    End If
                End If

                ' Once the global key date datPUBLizenzStichtag has passed, the licence is
                ' reactivated. After a successful local write, the new release key is used for the
                ' next calls and the end date becomes now.
                If datPUBLizenzStichtag < Now() Then
                    aktLizenzWebDetail = objRenbedorService.ReAktivateLicense(strName, strOrt, strLizenzkey, strRegistrierkey)

                    If aktLizenzWebDetail.strMeldung = "" Then
                        If WriteLizenzUpdate(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, aktLizenzWebDetail.strFreischaltkey) = True Then
                            strFreischaltkey = aktLizenzWebDetail.strFreischaltkey
                            datStichdatum = Now()
                        End If
                    End If
                End If

                ' Any message from CheckLizenz ends the session with NEIN before data are
                ' requested. Otherwise the server's dates replace the local range, so the period
                ' logged below shows the server's values.
                aktCheckLizenzDetail = objRenbedorService.CheckLizenz(datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

                If Not aktCheckLizenzDetail.strMeldung = "" Then
                    strServerStatusUp = Now() & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktCheckLizenzDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                    '3. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird bereitgestellt
                    Exit Function
                End If

                datStichdatum = aktCheckLizenzDetail.datStichdatum
                datLetztesStichdatum = aktCheckLizenzDetail.datLetztesStichdatum
            End If

            'Abbruch durch Cancel angewählt?
            If bgwCopyThread.CancellationPending Then
                strServerStatusUp = Now() & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerStatusUp))
                Exit Function
            End If

            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Serverabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updates für den Zeitraum von " & datLetztesStichdatum & " bis " & datStichdatum & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeholt"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 2
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            ' The request uses the release key and date range as they stand after the licence
            ' steps above.
            aktUpdateWebDetail = objRenbedorService.UpdateServerDaten(strIDProduktgruppe, datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            ' A message from UpdateServerDaten ends the session with NEIN. There is no return
            ' here, so control continues to the final cancellation check.
            If Not aktUpdateWebDetail.strMeldung = "" Then
                strServerStatusUp = Now() & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktUpdateWebDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()
            Else
                '5. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird verarbeitet und ausgewertet
                'XML wird von localclient bereitgestellt und ausgewertet

                dsServerDaten = aktUpdateWebDetail.dsServerDaten
                ' dsUpdateDaten is reused as the empty target of the comparison. In full mode the
                ' earlier ClientInfo set has already been disposed.
                dsUpdateDaten = New DataSet

                '6. Schritt wird von localclient bereitgestellt und ausgewertet lokaler Datenabgleich!
                frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Lokaler Datenabgleich wurde gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeglichen"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 3
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()

                ' MakeServerClientAbgleich compares the server data with the local data and fills
                ' dsUpdateDaten. Only the answer YES leads to writing; any other answer takes the
                ' no-updates path.
                strLocalMeldung = MakeServerClientAbgleich(dsUpdateDaten, dsServerDaten, strIDProduktgruppe, datStichdatum, datLetztesStichdatum, bolNurInhalt)

                If strLocalMeldung = "YES" Then
                    'Daten müssen geholt werden
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Es sind Updates verfügbar" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updates werden geschrieben" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden geschrieben, Download von Dateien wird durchgeführt"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 4
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()

                    '7. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                    '8. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                    WriteUpdateServerClient(dsUpdateDaten, frmAktLokalWebUpdate, bgwCopyThread, objRenbedorService, datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, bolNurInhalt)

                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()

                    ' Set only after WriteUpdateServerClient returned without an exception. An
                    ' exception there goes to the Catch below before this flag is set.
                    GetWebdatenAbo.bolNeueDaten = True

                    strServerStatusUp = Now() & " Updatevorgang beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("JA"), strClientInfoEncrypt(strServerStatusUp))
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    'Es müssen keine Daten geholt werden
                    strServerStatusUp = Now() & " Es wurden keine Updates gefunden" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    ' The no-updates path ends with LEER, releases the service here and returns,
                    ' and the Finally block runs as well. The result flag is set True on this path
                    ' too, so UpdateWebStart also writes the last-update date then.
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updatevorgang beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("LEER"), strClientInfoEncrypt(strServerStatusUp))
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                    objRenbedorService.Dispose()

                    GetWebdatenAbo.bolNeueDaten = True

                    Exit Function
                End If
            End If

            'Abbruch durch Cancel angewählt?
            If bgwCopyThread.CancellationPending Then
                ' This check is reached only after the YES path or a server message, because the
                ' no-updates path has already returned.
                strServerStatusUp = Now() & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerStatusUp))
                Exit Function
            End If
        Catch ex As System.Exception
            ' Any exception in the session is logged, sent to the server with NEIN if possible,
            ' and flagged on the form. The inner Try keeps a failing UpdateEnde, for example when
            ' the service object was never created, from leaving this handler.
            strServerStatusUp = Now() & " Fehler " & ex.Message & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es ist ein Fehler aufgetreten"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
            Try
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
            Catch
            End Try
            ' The error flag is set but nothing is rethrown, so the caller receives a normal
            ' return value and continues with the next group.
            frmAktLokalWebUpdate.bolCopyFehler = True
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()
        Finally
            objRenbedorService.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs one server session for a single-purchase app licence. Unlike the product session it has
    ''' no product group, always sends UpdateStart, and checks the licence with CheckAppLizenz.
    ''' After the content step it also runs GetWebdatenWB on the same service object. The result is
    ''' True only when app updates were written.
    ''' </summary>
    Private Function GetWebdatenEinzel(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByVal strLocalMachineID As String, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Aktivierung
        Dim dsServerDaten As DataSet
        Dim dsUpdateDaten As DataSet
        Dim strSrvLogParameter As String = ""
        Dim strIDProduktgruppe As String
        Dim strLocalMeldung As String
        Dim strServerStatusUp As String = ""
        Dim strName As String
        Dim strOrt As String
        Dim strLizenzkey As String
        Dim strRegistrierkey As String
        Dim strFreischaltkey As String
        Dim strMachineID As String

        Dim aktWebBSVariante As Aktivierung

        frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updateabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

        ' An empty product group is passed to UpdateServerDaten for app licences.
        strIDProduktgruppe = ""
        strName = strLocalName
        strOrt = strLocalOrt
        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        Dim objRenbedorService As RENBEDORService = Nothing
        Dim aktCheckLizenzDetail As CheckAppLizenzDetail
        Dim aktUpdateWebDetail As UpdateWebDetail

        Try

            'Erste Prüfung auf Verbindung zum Server und Lizenzgültigkeit
            'Verbindung zum RENBEDOR Server herstellen, wenn nicht ging, wird Funktion abgebrochen
            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Verbindung mit dem RENBEDOR Server wird aufgenommen" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Verbindung mit dem RENBEDOR Server wird aufgenommen"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 1
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            objRenbedorService = New RENBEDORService

            'ClientInfo für Datenabgleich erstellen
            dsUpdateDaten = New DataSet
            dsUpdateDaten.Tables.Add("ClientInfo")
            dsUpdateDaten.Tables("ClientInfo").Columns.Add("Name", System.Type.GetType("System.String"))
            dsUpdateDaten.Tables("ClientInfo").Columns.Add("Inhalt", System.Type.GetType("System.String"))
            MakeOperatingSystemInformation(dsUpdateDaten.Tables("ClientInfo"))

            '1. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird erstellt
            'UID zurückgeben lassen
            strSrvLogParameter = objRenbedorService.UpdateStart(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, dsUpdateDaten).strIntern
            dsUpdateDaten.Dispose()

            '1. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird erstellt
            Dim dblLocalSoftwareVersion As Double
            ' Same version check as in the product session; a required version above
            ' dblSoftwareVersion ends with NEIN before the licence is checked.
            dblLocalSoftwareVersion = objRenbedorService.CheckSoftware(1)

            If dblLocalSoftwareVersion > 0 Then
                If dblLocalSoftwareVersion > dblSoftwareVersion Then
                    strServerStatusUp = Now() & " Es wird eine neue Softwareversion benötigt!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es wird eine neue Softwareversion benötigt!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                    objRenbedorService.Dispose()
                    Exit Function
                End If
            End If

            'Abbruch durch Cancel angewählt?
            If bgwCopyThread.CancellationPending Then
                ' Cancelled after UpdateStart and the version check, so the server receives
                ' ABBRUCH before the licence is checked.
                strServerStatusUp = Now() & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerStatusUp))
                Exit Function
            End If

            'Lizenz checken
            aktCheckLizenzDetail = objRenbedorService.CheckAppLizenz(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

            ' A licence message ends the session with NEIN. There is no early return, so control
            ' continues to the final cancellation check.
            If Not aktCheckLizenzDetail.strMeldung = "" Then
                strServerStatusUp = Now() & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktCheckLizenzDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()
                '3. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird bereitgestellt
            Else
                frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Serverabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updates werden abgeholt" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeholt"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 2
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()

                ' The key date returned by CheckAppLizenz is passed for both ends of the range.
                aktUpdateWebDetail = objRenbedorService.UpdateServerDaten(strIDProduktgruppe, aktCheckLizenzDetail.datStichdatum, aktCheckLizenzDetail.datStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

                'Abbruch durch Cancel angewählt?
                If bgwCopyThread.CancellationPending Then
                    ' Checked right after the fetch, before the received data are compared or
                    ' written.
                    strServerStatusUp = Now() & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerStatusUp))
                    Exit Function
                End If

                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()

                If Not aktUpdateWebDetail.strMeldung = "" Then
                    strServerStatusUp = Now() & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktUpdateWebDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    '5. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird verarbeitet und ausgewertet
                    'XML wird von localclient bereitgestellt und ausgewertet

                    dsServerDaten = aktUpdateWebDetail.dsServerDaten

                    '6. Schritt wird von localclient bereitgestellt und ausgewertet lokaler Datenabgleich!
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Lokaler Datenabgleich wurde gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeglichen"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 3
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()

                    dsUpdateDaten = New DataSet

                    ' Compares the received app data with the local data and fills dsUpdateDaten;
                    ' YES means there is something to write.
                    strLocalMeldung = MakeAppServerClientAbgleich(dsUpdateDaten, dsServerDaten)

                    If strLocalMeldung = "YES" Then
                        'Daten müssen geholt werden
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Es sind Updates verfügbar" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Updates werden geschrieben" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden geschrieben, Download von Dateien wird durchgeführt"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 4
                        bgwCopyThread.ReportProgress(0)
                        System.Windows.Forms.Application.DoEvents()
                        '7. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                        '8. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                        WriteUpdateAppServerClient(dsUpdateDaten, frmAktLokalWebUpdate, bgwCopyThread, objRenbedorService, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)
                        bgwCopyThread.ReportProgress(0)
                        System.Windows.Forms.Application.DoEvents()

                        ' Set before the dictionary step, so the app result stays True even if
                        ' GetWebdatenWB reports an error. The dictionary result is not examined on
                        ' this path.
                        GetWebdatenEinzel.bolNeueDaten = True

                        'An die WB Variante dieser Lizenz auch ein Zugriff, damit WB Roaming Clients die Updates direkt mitbekommen!
                        'WB Variante schreiben
                        aktWebBSVariante = GetWebdatenWB(frmAktLokalWebUpdate, bgwCopyThread, objRenbedorService, strMachineID, strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)


                        strServerStatusUp = Now() & " Updatevorgang beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                        frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                        objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("JA"), strClientInfoEncrypt(strServerStatusUp))
                        bgwCopyThread.ReportProgress(0)
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        'Variante Webbasiert holen, da dies eine Einzellizenz ist und keine Updates dafür verfügbar sind
                        'WB Variante schreiben
                        aktWebBSVariante = GetWebdatenWB(frmAktLokalWebUpdate, bgwCopyThread, objRenbedorService, strMachineID, strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)

                        ' Without app updates, the dictionary result only chooses the status sent
                        ' with UpdateEnde: JA when dictionary data were written, LEER otherwise.
                        ' The function's own flag is set False afterwards in both cases, so
                        ' UpdateWebStart writes no app update date.
                        If aktWebBSVariante.bolNeueDaten = True Then
                            strServerStatusUp = Now() & " Updatevorgang beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("JA"), strClientInfoEncrypt(strServerStatusUp))
                        Else
                            'Es müssen keine Daten geholt werden
                            strServerStatusUp = Now() & " Es wurden keine Updates gefunden" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                            frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
                            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("LEER"), strClientInfoEncrypt(strServerStatusUp))
                        End If

                        bgwCopyThread.ReportProgress(0)
                        System.Windows.Forms.Application.DoEvents()
                        GetWebdatenEinzel.bolNeueDaten = False
                    End If
                    ' Disposed on both the YES path and the other path. After a server message
                    ' dsUpdateDaten is never created here.
                    dsUpdateDaten.Dispose()
                End If
            End If

            'Abbruch durch Cancel angewählt?
            If bgwCopyThread.CancellationPending Then
                ' Final cancellation check, reached after any of the outcomes above that did not
                ' return.
                strServerStatusUp = Now() & " Abbruch" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("ABBRUCH"), strClientInfoEncrypt(strServerStatusUp))
                Exit Function
            End If
        Catch ex As System.Exception
            ' Same error handling as the product session: the error is logged, NEIN is sent if
            ' possible, and the form's error flag is set without rethrowing.
            strServerStatusUp = Now() & " Fehler  " & ex.Message & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyTxtLogText = strServerStatusUp
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es ist ein Fehler aufgetreten"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
            Try
                objRenbedorService.UpdateEnde(strSrvLogParameter, strClientInfoEncrypt("NEIN"), strClientInfoEncrypt(strServerStatusUp))
            Catch
            End Try
            frmAktLokalWebUpdate.bolCopyFehler = True
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()
        Finally
            objRenbedorService.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Fetches and writes dictionary data for an app licence through the caller's open service
    ''' object, which it neither creates, releases nor reports to with UpdateEnde. It calls
    ''' UpdateWBDaten with no product group and now as both dates. The result is True only after
    ''' dictionary updates were written. A server message returns False, and an error sets the
    ''' form's error flag without rethrowing.
    ''' </summary>
    Private Function GetWebdatenWB(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef aktRENBEDORService As RENBEDORService, ByVal strLocalMachineID As String, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Aktivierung
        Dim dsServerDaten As DataSet
        Dim strMeldung As String = ""
        Dim strLocalMeldung As String
        Dim strName As String
        Dim strOrt As String
        Dim strLizenzkey As String
        Dim strRegistrierkey As String
        Dim strFreischaltkey As String
        Dim strMachineID As String

        Dim aktUpdateWebDetail As UpdateWebDetail

        strName = strLocalName
        strOrt = strLocalOrt
        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        Try
            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Wörterbuch Serverabfrage wird gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Wörterbuch Updates werden abgeholt" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

            ' The overall stage value is not changed here, so the bar keeps the caller's stage
            ' until the compare step sets it to 3.
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Daten werden abgeholt"
            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            aktUpdateWebDetail = aktRENBEDORService.UpdateWBDaten("", Now(), Now(), strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, True)

            bgwCopyThread.ReportProgress(0)
            System.Windows.Forms.Application.DoEvents()

            ' A server message is logged and the function returns the default result with
            ' bolNeueDaten False; unlike the other sessions, the stage value is not moved to 5.
            If Not aktUpdateWebDetail.strMeldung = "" Then
                strMeldung = Now() & " Wörterbuch Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktUpdateWebDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = strMeldung
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()
            Else
                '5. Schritt setzen Klientenabfrage beim Server wird ausgeführt XML wird verarbeitet und ausgewertet
                'XML wird von localclient bereitgestellt und ausgewertet

                dsServerDaten = aktUpdateWebDetail.dsServerDaten

                '6. Schritt wird von localclient bereitgestellt und ausgewertet lokaler Datenabgleich!
                frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Wörterbuch Lokaler Datenabgleich wurde gestartet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Daten werden abgeglichen"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 3
                bgwCopyThread.ReportProgress(0)
                System.Windows.Forms.Application.DoEvents()

                Dim dsWBUpdateDaten As DataSet

                dsWBUpdateDaten = New DataSet

                ' MakeWBServerClientAbgleich fills dsWBUpdateDaten from the server data; YES means
                ' there are dictionary rows to write.
                strLocalMeldung = MakeWBServerClientAbgleich(dsWBUpdateDaten, dsServerDaten)

                If strLocalMeldung = "YES" Then
                    'Daten müssen geholt werden
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Es sind Wörterbuch Updates verfügbar" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Wörterbuch Updates werden geschrieben" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Daten werden geschrieben"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 4
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()

                    '7. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                    '8. Schritt setzen Klientenabfrage beim Server wird geprüft XML wird ausgewertet
                    WriteUpdateWBServerClient(dsWBUpdateDaten, frmAktLokalWebUpdate, bgwCopyThread, aktRENBEDORService, strMachineID, strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()

                    GetWebdatenWB.bolNeueDaten = True

                    strMeldung = Now() & " Wörterbuch Updatevorgang beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strMeldung
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Updatevorgang beendet"
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    'Es müssen keine Daten geholt werden
                    strMeldung = Now() & " Es wurden keine Wörterbuch Updates gefunden" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyTxtLogText = strMeldung
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Updatevorgang beendet"
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    bgwCopyThread.ReportProgress(0)
                    System.Windows.Forms.Application.DoEvents()

                    GetWebdatenWB.bolNeueDaten = False
                End If

                ' Logged after both compare outcomes, but not after a server message or an error.
                frmAktLokalWebUpdate.strCopyTxtLogText = Now() & " Wörterbuch Serverabfrage wird beendet" & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText

                dsWBUpdateDaten.Dispose()

            End If


        Catch ex As System.Exception
            ' Errors are logged with a dictionary prefix and flagged on the form. The caller's
            ' session continues, and the caller later sends its own UpdateEnde status.
            strMeldung = Now() & " Wörterbuch Updatevorgang: Fehler  " & ex.Message & vbCrLf & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyTxtLogText = strMeldung
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Updatevorgang: Es ist ein Fehler aufgetreten"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
            frmAktLokalWebUpdate.bolCopyFehler = True
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Sets the status of every row in dtUpdateLizenzenListe whose IDProduktgruppe equals the given
    ''' key, and appends a non-empty message plus a line break to Meldungen. A key without rows
    ''' changes nothing. For example, a call with key 12, status durchgeführt and message abc gives
    ''' each row with IDProduktgruppe 12 the Status durchgeführt and adds abc and CRLF to the end of
    ''' Meldungen.
    ''' </summary>
    Private Sub MakeLizenzMeldung(ByVal strIDProduktgruppe As String, ByVal strStatus As String, ByVal strMeldung As String)
        Dim intZaehler As Integer
        Dim updLizenzRow As DataRow
        Dim rowsLizenz() As DataRow
        ' The key is placed in single quotes inside the filter expression, so it is compared as
        ' text. The app loop relies on this when it passes the key Einzel.
        rowsLizenz = dtUpdateLizenzenListe.Select("IDProduktgruppe = '" & strIDProduktgruppe & "'", "")

        For intZaehler = 0 To rowsLizenz.Length - 1
            updLizenzRow = rowsLizenz(intZaehler)
            updLizenzRow.BeginEdit()
            updLizenzRow("Status") = strStatus
            If strMeldung <> "" Then
                updLizenzRow("Meldungen") &= strMeldung & vbCrLf
            End If
            updLizenzRow.EndEdit()
        Next

        ' Commits the edits so the table carries no pending row changes between calls.
        dtUpdateLizenzenListe.AcceptChanges()
    End Sub
End Module

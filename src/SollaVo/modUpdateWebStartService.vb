Imports System.Data.OleDb

''' <summary>
''' Holds the service's web update: UpdateWebStart reads the local licences and calls GetWebdatenWB
''' for each one bound to this machine, and both report only by putting timestamped lines in front
''' of the same strErr string.
''' </summary>
Module modUpdateWebStartService

    ''' <summary>
    ''' Update des Dienstes: prüft jede Einzelbezugs-Lizenz aus staAppLizenzen und holt für jede
    ''' gültige Lizenz dieses Rechners die Wörterbuchdaten. strErr sammelt alle Meldungen (neueste
    ''' zuerst), die der Dienst in seine Logdatei schreibt. bolOK ist True, wenn alle Lizenzen
    ''' abgearbeitet wurden.
    ''' </summary>
    Public Sub UpdateWebStart(ByRef strErr As String, ByRef bolOK As Boolean)
        Dim sql As String
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim conRead As OleDbConnection
        Dim dtLokaleAppLizenzen As New DataTable
        Dim rowUpdLizenz As DataRow
        Dim colUpdLizenz As DataColumn
        Dim aktAppLizenzDetail As modAppLizenz.AppLizenzDetail

        ' bolOK stays False until the very end, so an early Exit Sub or an exception escaping the
        ' loop leaves it False; strErr is overwritten here, so any text the caller passed in is
        ' lost.
        bolOK = False
        strErr = Now() & " Updateabfrage wird gestartet" & vbCrLf

        Try
            conRead = New OleDbConnection(strConnectionRead)
            conRead.Open()
            sql = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            sql = sql & " FROM staAppLizenzen"
            sql = sql & " ORDER BY AppLizenznummer"
            cmd = New OleDbCommand(sql, conRead)
            da = New OleDbDataAdapter(cmd)
            ' Every row of staAppLizenzen is loaded, sorted by AppLizenznummer, so licences are
            ' checked and logged in that order; the loop below works on this in-memory table only.
            da.Fill(dtLokaleAppLizenzen)
            da.Dispose()
            cmd.Dispose()
            conRead.Close()
            conRead.Dispose()
        Catch ex As Exception
            ' A read failure puts the error above the start line and returns with bolOK still
            ' False.
            strErr = Now() & " Fehler  " & ex.Message & vbCrLf & strErr
            Exit Sub
        End Try

        ' Registrierung und Freischaltung werden als String übergeben, daher DBNull zu ""
        For Each rowUpdLizenz In dtLokaleAppLizenzen.Rows
            For Each colUpdLizenz In dtLokaleAppLizenzen.Columns
                Select Case colUpdLizenz.ColumnName
                    Case "Registrierung", "Freischaltung"
                        If IsDBNull(rowUpdLizenz.Item(colUpdLizenz.ColumnName)) Then
                            rowUpdLizenz.Item(colUpdLizenz.ColumnName) = ""
                        End If
                End Select
            Next
        Next

        ' The machine ID is read once into the shared strSYSMachineID before any licence is
        ' checked, and every row is compared with this same value.
        strSYSMachineID = GetMachineID()

        For Each rowUpdLizenz In dtLokaleAppLizenzen.Rows
            aktAppLizenzDetail = GetAppLizenzGesamtDetail(rowUpdLizenz.Item("Name"), rowUpdLizenz.Item("Ort"), rowUpdLizenz.Item("Lizenzkey"), rowUpdLizenz.Item("Registrierung"), rowUpdLizenz.Item("Freischaltung"))

            ' The checks run in a fixed order: a message from the licence decoding wins, then
            ' validity, then the licence kind, then the machine match; each row logs at most one
            ' refusal line and the loop goes on with the next row.
            If aktAppLizenzDetail.strMeldung = "" Then
                If aktAppLizenzDetail.bolGueltig = True Then
                    ' andere Lizenzarten werden ohne Meldung übergangen
                    If aktAppLizenzDetail.intLizenzart = 3 Or aktAppLizenzDetail.intLizenzart = 4 Or aktAppLizenzDetail.intLizenzart = 7 Or aktAppLizenzDetail.intLizenzart = 8 Then
                        ' CLng needs a numeric machine ID; a non-numeric one raises an exception
                        ' that nothing here catches, so the method ends with bolOK False. An ID
                        ' "1234" matches only a licence whose intHDNrGesamt is 1234.
                        If aktAppLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                            ' Each line goes in front of strErr, so the newest entry is on top;
                            ' GetWebdatenWB prepends its own lines in between, so in the final
                            ' text the end line stands above them and this start line below.
                            strErr = Now() & " Update der Einzelbezugs-Lizenz: " & rowUpdLizenz.Item("Lizenzkey") & vbCrLf & strErr
                            ' GetWebdatenWB catches its own exceptions, so a failing server call
                            ' for one licence does not stop the loop over the remaining rows.
                            GetWebdatenWB(strErr, strSYSMachineID, rowUpdLizenz.Item("Name"), rowUpdLizenz.Item("Ort"), rowUpdLizenz.Item("Lizenzkey"), rowUpdLizenz.Item("Registrierung"), rowUpdLizenz.Item("Freischaltung"))
                            strErr = Now() & " Ende Update der Einzelbezugs-Lizenz: " & rowUpdLizenz.Item("Lizenzkey") & vbCrLf & strErr
                        Else
                            strErr = Now() & " Rechner nicht mit Lizenz konform" & vbCrLf & strErr
                        End If
                    End If
                Else
                    strErr = Now() & " Lizenzart ungültig" & vbCrLf & strErr
                End If
            Else
                strErr = Now() & " " & aktAppLizenzDetail.strMeldung & vbCrLf & strErr
            End If
        Next

        dtLokaleAppLizenzen.Dispose()
        ' True means every row was visited, not that any update succeeded; an empty table also
        ' ends here with True.
        bolOK = True
    End Sub

    ''' <summary>
    ''' Prüft die Lizenz beim Server, holt die Wörterbuchliste, gleicht sie mit FSVWB.fgd ab und schreibt die
    ''' Änderungen. Fehler und Servermeldungen landen in strErr.
    ''' </summary>
    Private Sub GetWebdatenWB(ByRef strErr As String, ByVal strMachineID As String, ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String)
        ' Starts as Nothing so the Finally block disposes the service only if it was actually
        ' created.
        Dim objRenbedorService As RENBEDORService = Nothing
        Dim aktUpdateWebDetail As UpdateWebDetail
        Dim dsServerDaten As DataSet
        Dim dsWBUpdateDaten As DataSet
        Dim strLocalMeldung As String

        Try
            strErr = Now() & " Wörterbuch Serverabfrage wird gestartet" & vbCrLf & strErr
            objRenbedorService = New RENBEDORService

            'Lizenz beim Server checken
            Dim aktCheckLizenzDetail As CheckAppLizenzDetail = objRenbedorService.CheckAppLizenz(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)
            ' The licence must pass the server check before any dictionary data is requested; on a
            ' message the method leaves here, and Finally still disposes the service.
            If Not aktCheckLizenzDetail.strMeldung = "" Then
                strErr = Now() & " Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktCheckLizenzDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & vbCrLf & strErr
                Exit Sub
            End If

            aktUpdateWebDetail = objRenbedorService.UpdateWBDaten("", Now(), Now(), strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, True)

            If Not aktUpdateWebDetail.strMeldung = "" Then
                strErr = Now() & " Wörterbuch Serverabfrage wurde mit der Meldung" & vbCrLf & vbCrLf & aktUpdateWebDetail.strMeldung & vbCrLf & vbCrLf & "beendet!" & vbCrLf & strErr
            Else
                dsServerDaten = aktUpdateWebDetail.dsServerDaten
                strErr = Now() & " Wörterbuch Lokaler Datenabgleich wurde gestartet" & vbCrLf & strErr
                dsWBUpdateDaten = New DataSet
                ' The comparison builds dsWBUpdateDaten from dsServerDaten; only the exact result
                ' "YES" leads to writing, while any other result counts as no updates and its text
                ' is not logged.
                strLocalMeldung = MakeWBServerClientAbgleich(dsWBUpdateDaten, dsServerDaten)

                If strLocalMeldung = "YES" Then
                    strErr = Now() & " Es sind Wörterbuch Updates verfügbar" & vbCrLf & strErr
                    ' die Meldungen des Schreibens werden vor strErr gestellt
                    WriteUpdateWBServerClient(dsWBUpdateDaten, strErr, objRenbedorService, strMachineID, strName, strOrt, strLizenzkey, strRegistrierkey, strFreischaltkey)
                    strErr = Now() & " Wörterbuch Updatevorgang beendet" & vbCrLf & strErr
                Else
                    strErr = Now() & " Es wurden keine Wörterbuch Updates gefunden" & vbCrLf & strErr
                End If
                dsWBUpdateDaten.Dispose()
            End If
        Catch ex As Exception
            ' Any exception from the service calls, the comparison or the write step ends the
            ' update of this licence with one error line.
            strErr = Now() & " Wörterbuch Updatevorgang: Fehler  " & ex.Message & vbCrLf & strErr
        Finally
            If objRenbedorService IsNot Nothing Then
                objRenbedorService.Dispose()
            End If
        End Try
    End Sub

End Module
